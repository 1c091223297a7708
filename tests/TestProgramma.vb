Imports CateneAddizioni

Public Class TestProgramma

    <Fact>
    Public Sub Avvio_CreaLeCartelle_ApreIlMenu_EdEsciChiudeIlProgramma()
        ' Removing both folders first means the later check proves that startup creates them.
        For Each Cartella As String In {"report", "tmp"}
            If Directory.Exists(Path.Combine(CartellaProgramma, Cartella)) Then Directory.Delete(Path.Combine(CartellaProgramma, Cartella), True)
        Next
        Esegui(Sub()
                   Dim Passi As New List(Of String)
                   ' A Windows Forms timer ticks on the UI thread inside the message loop started
                   ' by Application.Run, so it can drive the forms while Run blocks this code.
                   Dim Orologio As New Timer With {.Interval = 200}
                   AddHandler Orologio.Tick, Sub()
                                                 Dim Avvio As FormAvvio = Aperto(Of FormAvvio)()
                                                 Dim Menu As FormMenu = Aperto(Of FormMenu)()
                                                 ' Passi.Count serves as the step counter: the menu
                                                 ' step requires exactly two entries, so if the
                                                 ' folders were missing, "cartelle" is not recorded,
                                                 ' the menu is never closed by the test, and the
                                                 ' final assertion cannot pass.
                                                 If Avvio IsNot Nothing AndAlso Passi.Count = 0 Then
                                                     Passi.Add("avvio")
                                                     If Directory.Exists(Path.Combine(CartellaProgramma, "report")) AndAlso Directory.Exists(Path.Combine(CartellaProgramma, "tmp")) Then Passi.Add("cartelle")
                                                     Avvio.Button1.PerformClick()
                                                 ElseIf Menu IsNot Nothing AndAlso Avvio Is Nothing AndAlso Passi.Count = 2 Then
                                                     ' The start screen has closed and the program goes on with the menu
                                                     Passi.Add("menu")
                                                     ' Clicking Esci is expected to end the program,
                                                     ' which lets Application.Run return.
                                                     Menu.ButtonEsci.PerformClick()
                                                 End If
                                             End Sub
                   Orologio.Start()
                   ' The program's own start: the application framework shows FormAvvio
                   Global.CateneAddizioni.My.MyProject.Application.Run(New String() {})
                   ' The timer is disposed only after the message loop has ended.
                   Orologio.Dispose()
                   Assert.Equal({"avvio", "cartelle", "menu"}, Passi)
               End Sub, 60)
    End Sub

    <Theory>
    <InlineData(1, "Inserisci gli operatori - 1°")>
    <InlineData(2, "Inserisci gli operatori - 2°")>
    <InlineData(3, "Inserisci gli operatori - 3°")>
    <InlineData(4, "Inserisci gli operatori - 4°")>
    <InlineData(5, "Inserisci gli operatori - 5°")>
    <InlineData(6, "Inserisci gli operatori - 6°")>
    <InlineData(7, "Corsa allo 0 - 1°")>
    <InlineData(8, "Corsa allo 0 - 2°")>
    Public Sub Menu_IlPulsanteApreIlSuoEsercizio_EChiudiTornaAlMenu(ByVal Numero As Integer, ByVal Didascalia As String)
        Esegui(Sub()
                   Dim Esercizio As Form = ApriEsercizio(Numero)
                   ' Opening exercise Numero must set the shared title and close or hide the menu.
                   Assert.Equal(Didascalia, ModuloBase.TitoloEsercizio)
                   Assert.Null(Aperto(Of FormMenu)())

                   CType(Membro(Esercizio, "ChiudiToolStripMenuItem1"), ToolStripMenuItem).PerformClick()
                   ' DoEvents lets the queued close and reopen run before the form states are
                   ' checked.
                   Application.DoEvents()
                   Assert.True(Esercizio.IsDisposed)
                   Assert.NotNull(Aperto(Of FormMenu)())
               End Sub)
    End Sub

    <Fact>
    Public Sub Informazioni_About_MostraNomeVersioneTemaELicenza_EChiudiLoChiude()
        Esegui(Sub()
                   Dim Visto As New Dictionary(Of String, Object)
                   ' The menu's default instance is shown so that its About item can be clicked.
                   Global.CateneAddizioni.My.MyProject.Forms.FormMenu.Show()
                   ConDialoghi(Sub() Global.CateneAddizioni.My.MyProject.Forms.FormMenu.mnuAbout.PerformClick(),
                               Sub(Info As Form)
                                   ' Values are copied inside the dialog handler, because the
                                   ' dialog is closed afterwards and the assertions run only after
                                   ' ConDialoghi returns.
                                   For Each Nome As String In {"LabelNomeSw", "LabelVersione", "LabelInfo"}
                                       Visto(Nome) = Info.Controls(Nome).Text
                                   Next
                                   Visto("Sfondo") = Info.BackColor
                                   Visto("Scritte") = Info.Controls("LabelNomeSw").ForeColor
                                   CType(Info.Controls("ButtonChiudi"), Button).PerformClick()
                               End Sub)
                   Assert.Equal("Calcolo rapido: inserisci gli operatori", Visto("LabelNomeSw"))
                   Assert.Equal("versione 2.0", Visto("LabelVersione"))
                   Assert.Equal(Color.RoyalBlue, Visto("Sfondo"))
                   Assert.Equal(Color.White, Visto("Scritte"))
                   Assert.Equal("Questo software può essere copiato, distribuito ed utilizzato liberamente." & vbCrLf &
                                "Se ne esclude la decompilazione e qualsiasi utilizzo a scopo di lucro.", Visto("LabelInfo"))
               End Sub)
    End Sub

End Class
