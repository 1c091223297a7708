' Holds the folder paths and the file-name root that the screen-capture code uses to build its
' file names, and deletes temporary files. The report folder starts empty and the temp folder
' starts as the system temp path. TrovaCartellaArchivio must run first to point both at folders
' beside the executable. EliminaFileTemporanei can use the root as a name prefix to delete just
' one group of files.
Imports System.IO.File
Imports System.IO

Public Class clsGestioneCartelle

#Region " Id Cartelle ove collocare i file "

    Private Shared m_NomeCartellaReport As String = ""
    ''' <summary>
    ''' GetTempPath already ends with a separator, so a file name can be appended directly. This
    ''' value holds until TrovaCartellaArchivio replaces it with the tmp folder.
    ''' </summary>
    Private Shared m_NomeCartellaFileTemporanei As String = System.IO.Path.GetTempPath()

    Public Shared ReadOnly Property NomeCartellaReport() As String
        Get
            Return m_NomeCartellaReport
        End Get
    End Property

    Public Shared ReadOnly Property NomeCartellaFileTemporanei() As String
        Get
            Return m_NomeCartellaFileTemporanei
        End Get
    End Property

#End Region

#Region " Radici nel Nome dei File "

    Private Shared m_RadicePerReport As String = ""

    Public Shared Property RadicePerReport() As String
        Get
            Return m_RadicePerReport
        End Get
        Set(ByVal value As String)
            m_RadicePerReport = value
        End Set
    End Property

    ''' <summary>
    ''' Imposta una radice casuale da usare nel nome dei file salvati,
    ''' utile per raggruppare più file sotto una stessa base di nome
    ''' </summary>
    Public Shared Sub ImpostaRadicePerReport()

        Dim MioCasuale As New Random
        ' The upper bound of Next is exclusive, so the root is a 6- to 8-digit number from 100000
        ' to 99999998.
        m_RadicePerReport = MioCasuale.Next(100000, 99999999).ToString.Trim

    End Sub

#End Region

#Region " Recupera il nome delle cartelle "

    Public Shared Sub TrovaCartellaArchivio()

        Dim MiaCartella As String = My.Application.Info.DirectoryPath
        ' The separator is a fixed backslash, and both stored paths end with it so a file name can
        ' be appended without adding one.
        Dim MioSeparatore As String = "\"

        'Directory per i report
        m_NomeCartellaReport = MiaCartella + MioSeparatore + "report" + MioSeparatore
        If Directory.Exists(m_NomeCartellaReport) = False Then Directory.CreateDirectory(m_NomeCartellaReport)

        'Directory per i file temporanei
        m_NomeCartellaFileTemporanei = MiaCartella + MioSeparatore + "tmp" + MioSeparatore
        If Directory.Exists(m_NomeCartellaFileTemporanei) = False Then Directory.CreateDirectory(m_NomeCartellaFileTemporanei)

    End Sub

    Public Shared Sub EliminaFileTemporanei(Optional ByVal RadiceTmp As String = "")

        If RadiceTmp = "" Then

            ' tutti i files divisi nelle varie cartelle
            Dim MyDir As New DirectoryInfo(m_NomeCartellaFileTemporanei)
            For Each MyFile As FileInfo In MyDir.GetFiles("*.*", SearchOption.AllDirectories)
                Try
                    Delete(MyFile.FullName)

                Catch ex As Exception
                End Try

            Next

        Else

            ' solo i file della radice
            Dim MyDir As New DirectoryInfo(m_NomeCartellaFileTemporanei)
            ' This matches names that begin with the root: with root 4821930, the temporary
            ' capture 48219301.png is deleted. Only files are removed and folders stay; a file
            ' that fails to delete is skipped and the loop goes on.
            For Each MyFile As FileInfo In MyDir.GetFiles(RadiceTmp + "*.*", SearchOption.AllDirectories)
                Try
                    Delete(MyFile.FullName)

                Catch ex As Exception
                End Try

            Next

        End If

    End Sub

#End Region


End Class
