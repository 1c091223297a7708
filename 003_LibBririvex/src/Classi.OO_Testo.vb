Imports System.IO
Imports System.Text

''' <summary>
''' Scrive la scheda degli esercizi come documento di testo di OpenOffice (ODF piatto, .fodt) e la
''' apre in OpenOffice, oppure la converte in PDF con OpenOffice senza finestra.
''' </summary>
Public Class clsOO_Testo

    Private Shared PercorsoOpenOffice As String = ""
    Private Shared Documento As StringBuilder = Nothing
    Private Shared FileTemporaneo As String = ""

    ''' <summary>
    ''' Allineamenti nella numerazione di OpenOffice: 0 sinistra, 1 destra, 2 giustificato, 3 centro
    ''' </summary>
    Private Shared ReadOnly Allineamenti() As String = {"start", "end", "justify", "center"}

    ''' <summary>
    ''' Cerca il programma soffice nel PATH e, su Windows, nelle cartelle di OpenOffice e
    ''' LibreOffice sotto Programmi; ne tiene il percorso.
    ''' </summary>
    Public Shared Function ControllaPresenzaOpenOffice() As Boolean
        Dim Cartelle As New List(Of String)(Environment.GetEnvironmentVariable("PATH").Split(Path.PathSeparator))
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            For Each Programmi As String In {Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)}
                If Directory.Exists(Programmi) Then
                    For Each Nome As String In {"OpenOffice*", "LibreOffice*"}
                        For Each Cartella As String In Directory.GetDirectories(Programmi, Nome)
                            Cartelle.Add(Cartella & "\program")
                        Next
                    Next
                End If
            Next
        End If

        For Each Cartella As String In Cartelle
            For Each NomeFile As String In {"soffice", "soffice.exe"}
                If File.Exists(Cartella & Path.DirectorySeparatorChar & NomeFile) Then
                    PercorsoOpenOffice = Cartella & Path.DirectorySeparatorChar & NomeFile
                    Return True
                End If
            Next
        Next
        PercorsoOpenOffice = ""
        Return False
    End Function

    Public Shared Sub CreaDocumentoNascosto()
        Documento = New StringBuilder
    End Sub

    Public Shared Sub InserisciData()
        ScriviTesto(Date.Today.ToLongDateString, 0)
    End Sub

    Public Shared Sub InserisciTitolo(ByVal Titolo As String)
        Documento.AppendLine("<text:h text:outline-level=""1"">" & Security.SecurityElement.Escape(Titolo) & "</text:h>")
    End Sub

    Public Shared Sub ScriviTesto(ByVal Testo As String, ByVal Allineamento As Integer)
        Documento.AppendLine("<text:p text:style-name=""P" & Allineamento.ToString & """>" & Security.SecurityElement.Escape(Testo) & "</text:p>")
    End Sub

    ''' <summary>
    ''' Salva il documento nella cartella dei report e lo apre in OpenOffice.
    ''' </summary>
    Public Shared Sub SalvaDocumento()
        Dim NomeFile As String = ScriviFile(clsGestioneCartelle.NomeCartellaReport)
        Process.Start(PercorsoOpenOffice, """" & NomeFile & """")
    End Sub

    ''' <summary>
    ''' Converte il documento in PDF nella cartella dei report, con OpenOffice senza finestra e con
    ''' un profilo utente suo, così da non passare il lavoro a una finestra di OpenOffice aperta.
    ''' </summary>
    Public Shared Sub SalvaPDF()
        FileTemporaneo = ScriviFile(clsGestioneCartelle.NomeCartellaFileTemporanei)
        Dim Profilo As String = Percorso(clsGestioneCartelle.NomeCartellaFileTemporanei) & "profilo_oo"
        Dim Avvio As New ProcessStartInfo(PercorsoOpenOffice)
        Avvio.Arguments = "--headless ""-env:UserInstallation=" & New Uri(Profilo).AbsoluteUri & """ --convert-to pdf --outdir """ &
            Percorso(clsGestioneCartelle.NomeCartellaReport) & """ """ & FileTemporaneo & """"
        Avvio.UseShellExecute = False
        Using Conversione As Process = Process.Start(Avvio)
            Conversione.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Chiude il documento nascosto e cancella il suo file temporaneo.
    ''' </summary>
    Public Shared Sub ChiudiDocumento()
        Documento = Nothing
        If FileTemporaneo <> "" AndAlso File.Exists(FileTemporaneo) Then File.Delete(FileTemporaneo)
        FileTemporaneo = ""
    End Sub

    Private Shared Function ScriviFile(ByVal Cartella As String) As String
        Dim NomeFile As String = Percorso(Cartella) & "scheda_" & Now.ToString("yyyyMMdd_HHmmss") & ".fodt"
        Dim Stili As New StringBuilder
        For A As Integer = 0 To Allineamenti.Length - 1
            Stili.Append("<style:style style:name=""P" & A.ToString & """ style:family=""paragraph""><style:paragraph-properties fo:text-align=""" & Allineamenti(A) & """/></style:style>")
        Next
        File.WriteAllText(NomeFile, "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
            "<office:document xmlns:office=""urn:oasis:names:tc:opendocument:xmlns:office:1.0"" xmlns:style=""urn:oasis:names:tc:opendocument:xmlns:style:1.0"" " &
            "xmlns:text=""urn:oasis:names:tc:opendocument:xmlns:text:1.0"" xmlns:fo=""urn:oasis:names:tc:opendocument:xmlns:xsl-fo-compatible:1.0"" " &
            "office:version=""1.2"" office:mimetype=""application/vnd.oasis.opendocument.text"">" & vbLf &
            "<office:automatic-styles>" & Stili.ToString & "</office:automatic-styles>" & vbLf &
            "<office:body><office:text>" & vbLf & Documento.ToString & "</office:text></office:body></office:document>" & vbLf)
        Return NomeFile
    End Function

    ''' <summary>
    ''' Le cartelle sono scritte con "\": per un programma esterno servono col separatore del sistema.
    ''' </summary>
    Private Shared Function Percorso(ByVal Cartella As String) As String
        Return Cartella.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

End Class
