Imports Lib_Bririvex

Public Class TestReport

    Private ReadOnly Report As String = Path.Combine(CartellaProgramma, "report")

    ' Two exercises of FormEs02: the first right after one error, the second right at once
    Private Function DueEsercizi() As String()
        ' First exercise: one wrong answer, then the right one; the solution is kept before
        ' PulsanteAvanti moves the form on, and it builds the first expected line, marked " (*)".
        Dim Primo As New Quesito(ApriEsercizio(2))
        Primo.Inserisci(Primo.Sbagliata)
        Primo.Conferma()
        Dim Soluzione As String() = Primo.Soluzione
        Primo.Inserisci(Soluzione)
        Primo.Conferma()
        CType(Primo.Forma.Controls("PulsanteAvanti"), Button).PerformClick()
        Dim Secondo As New Quesito(Primo.Forma)
        Secondo.Inserisci(Secondo.Soluzione)
        Secondo.Conferma()
        ' Expected report lines in order: today's date, title, score (two right, one wrong), then
        ' one line per exercise.
        Return {Date.Today.ToLongDateString, "Inserisci gli operatori - 2°", "Esatti: 2 - Errati: 1",
                Primo.Testo(Soluzione) & " (*)", Secondo.Testo(Secondo.Soluzione)}
    End Function

    Private Sub Scegli(ByVal Voce As String)
        Dim Esercizio As Form = Aperto(Of CateneAddizioni.FormEs02)()
        ' Clicks the named menu item on the open FormEs02 and requires that no message box was
        ' shown.
        Dim Messaggi As List(Of String) = ConDialoghi(Sub() CType(Membro(Esercizio, Voce), ToolStripMenuItem).PerformClick())
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub ApriPDF_ScriveNelReportUnPdfConData_Titolo_Punteggio_EdOgniEsercizioConLeSueStelle()
        Esegui(Sub()
                   clsGestioneCartelle.TrovaCartellaArchivio()
                   ' A snapshot taken before export lets Except(...).Single find exactly one new
                   ' PDF.
                   Dim Prima As String() = Directory.GetFiles(Report, "*.pdf")
                   Dim Righe As String() = DueEsercizi()

                   Scegli("ApriPDFToolStripMenuItem")
                   Dim Pdf As String = Directory.GetFiles(Report, "*.pdf").Except(Prima).Single
                   ' pdftotext must be on PATH; the "-" argument sends the extracted text to
                   ' standard output.
                   Dim Lettura As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                   Dim Testo As String() = Lettura.StandardOutput.ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                   ' pdftotext may drop the spaces between a number and its sign
                   Assert.Equal(Righe.Select(Function(Riga) Riga.Replace(" ", "")), Testo.Select(Function(Riga) Riga.Replace(" ", "").Trim(ChrW(12))).Where(Function(Riga) Riga <> ""))
                   ' The PDF export must leave no .fodt file in tmp.
                   Assert.Empty(Directory.GetFiles(Path.Combine(CartellaProgramma, "tmp"), "*.fodt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ApriFoglio_SenzaOpenOfficeLoDice_ConOpenOfficeScriveIlDocumentoNelReportELoApre()
        Dim Cartella As String = CartellaConScript("soffice", "printf '%s\n' ""$@"" > ""$(dirname ""$0"")/chiamata.txt""")
        Dim Chiamata As String = Path.Combine(Cartella, "chiamata.txt")
        Dim PathOriginale As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Esegui(Sub()
                       clsGestioneCartelle.TrovaCartellaArchivio()
                       Dim Prima As String() = Directory.GetFiles(Report, "*.fodt")
                       Dim Righe As String() = DueEsercizi()
                       Dim Esercizio As Form = Aperto(Of CateneAddizioni.FormEs02)()

                       ' With PATH set to the temp folder alone, no soffice can be found, so the
                       ' export must report this and write no .fodt.
                       Environment.SetEnvironmentVariable("PATH", Path.GetTempPath)
                       Assert.Equal({"Non trovo OpenOffice installato su questo computer"},
                                    ConDialoghi(Sub() CType(Membro(Esercizio, "ApriFoglioOpenOfficeToolStripMenuItem"), ToolStripMenuItem).PerformClick()))
                       Assert.Equal(Prima, Directory.GetFiles(Report, "*.fodt"))

                       ' This test's own soffice records how it is called
                       Environment.SetEnvironmentVariable("PATH", Cartella & Path.PathSeparator & PathOriginale)
                       Scegli("ApriFoglioOpenOfficeToolStripMenuItem")
                       Dim Documento As String = Directory.GetFiles(Report, "*.fodt").Except(Prima).Single
                       ' The script may run after the click returns, so the test waits until it
                       ' has written its output.
                       Attendi(Function() File.Exists(Chiamata) AndAlso File.ReadAllText(Chiamata) <> "")
                       ' A single line equal to the new document's path means that soffice
                       ' received exactly that one argument.
                       Assert.Equal(Documento, File.ReadAllText(Chiamata).Trim)
                       Dim Testo As String = File.ReadAllText(Documento)
                       ' Every expected line must appear as the text of an element in the .fodt
                       ' XML.
                       Assert.All(Righe, Sub(Riga) Assert.Contains(">" & Riga & "</", Testo))
                   End Sub)
        Finally
            ' PATH is restored and the script folder deleted even when an assertion has failed.
            Environment.SetEnvironmentVariable("PATH", PathOriginale)
            Directory.Delete(Cartella, True)
        End Try
    End Sub

End Class
