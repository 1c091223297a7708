Imports CateneAddizioni

Public Class TestIndicazioni

    ''' <summary>
    ''' Goes four levels up from the test binaries' folder, where the stubs folder is expected.
    ''' </summary>
    Private Shared ReadOnly Radice As String = Path.GetFullPath(Path.Combine(CartellaProgramma, "..", "..", "..", ".."))

    ' Chooses Informazioni, Indicazioni d'uso with PATH set to Percorso; returns the messages shown
    Private Shared Function Indicazioni(ByVal Percorso As String, ByVal Menu As Action(Of FormMenu)) As List(Of String)
        ' PATH belongs to the whole process, so it is saved and restored in Finally even when
        ' Esegui fails.
        Dim PathOriginale As String = Environment.GetEnvironmentVariable("PATH")
        Dim Messaggi As List(Of String) = Nothing
        Try
            Environment.SetEnvironmentVariable("PATH", Percorso)
            Esegui(Sub()
                       Dim Forma As FormMenu = Global.CateneAddizioni.My.MyProject.Forms.FormMenu
                       Forma.Show()
                       Messaggi = ConDialoghi(Sub() Forma.IndicazioniDusoToolStripMenuItem.PerformClick())
                       ' Menu runs inside Esegui while the form still exists, because Esegui
                       ' disposes every open form once the action ends.
                       Menu(Forma)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", PathOriginale)
        End Try
        Return Messaggi
    End Function

    <Fact>
    Public Sub IndicazioniDuso_AvviaIlLettoreSulVideo_EPoiRimostraIlMenu()
        ' This test's own MP4Player.exe runs the stand-in and keeps what it prints
        Dim Cartella As String = CartellaConScript("MP4Player.exe", """" & Path.Combine(Radice, "stubs", "player", "MP4Player.exe") & """ ""$@"" > ""$(dirname ""$0"")/uscita.txt""" & vbLf & "echo $? >> ""$(dirname ""$0"")/uscita.txt""")
        Dim Uscita As String = Path.Combine(Cartella, "uscita.txt")
        Try
            Dim MenuVisibile As Boolean
            ' The script folder comes first in PATH, so its MP4Player.exe is found before any
            ' other. No message may appear.
            Assert.Empty(Indicazioni(Cartella & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"), Sub(Menu) MenuVisibile = Menu.Visible))
            Assert.True(MenuVisibile)
            ' Two lines are expected: the stub's message with the video path under the program
            ' folder, then exit code 0.
            Assert.Equal({"MP4Player (stand-in): playing " & Path.Combine(CartellaProgramma, "indicazioni", "InserisciOperatori.mp4"), "0"}, File.ReadAllLines(Uscita))
        Finally
            ' Removes the script folder and uscita.txt even when an assertion fails.
            Directory.Delete(Cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub IndicazioniDuso_SenzaLettore_DiceCheNonLoTrova_EIlMenuRestaVisibile()
        Dim MenuVisibile As Boolean
        ' With only the temp folder as PATH, no player is expected to be found.
        Dim Messaggi As List(Of String) = Indicazioni(Path.GetTempPath, Sub(Menu) MenuVisibile = Menu.Visible)
        ' The expected path is joined with "\" as plain text, not with Path.Combine.
        Assert.Equal({"Non trovo il file " & CartellaProgramma & "\indicazioni\MP4Player.exe"}, Messaggi)
        Assert.True(MenuVisibile)
    End Sub

End Class
