Public Class clsSuoni

    ''' <summary>
    ''' Percorso del file .wav da suonare
    ''' </summary>
    Public Property FileName As String = ""

    ''' <summary>
    ''' Suona il file e ritorna a suono finito; un file mancante o non valido solleva un'eccezione.
    ''' </summary>
    Public Sub PlaySync()
        Using Lettore As New System.Media.SoundPlayer(FileName)
            Lettore.PlaySync()
        End Using
    End Sub

End Class
