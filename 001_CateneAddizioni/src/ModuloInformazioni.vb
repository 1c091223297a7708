Module ModuloInformazioni
    ''' <summary>
    ''' Shared by every call and reused for each launch.
    ''' </summary>
    Private MioProcesso As New Process

    Public Sub CaricaFileConParametriERimaniInAttesa(ByVal QualeForm As Form, ByVal ParametriAvvio As String)
        ' Parametri:
        ' QualeForm: form chiamante. La sua visibilità viene disabilitata allo start e riabilitata al termine del processo
        ' Stringa di avvio

        ' Ambientazione
        Dim PercorsoDirectoryIndicazioni As String = My.Application.Info.DirectoryPath & "\indicazioni\"
        Dim QualeApplicazione As String = "MP4Player.exe"
        ' The quotes keep a path containing spaces as a single argument.
        ParametriAvvio = """" & My.Application.Info.DirectoryPath & "\indicazioni\" & ParametriAvvio & """"
        ' Chiamata e attesa
        Try
            ' Frees the previous run before reuse; any error here is ignored.
            MioProcesso.Close()
        Catch ex As Exception

        End Try
        MioProcesso.StartInfo.Arguments = ParametriAvvio
        MioProcesso.StartInfo.FileName = QualeApplicazione
        MioProcesso.StartInfo.WorkingDirectory = PercorsoDirectoryIndicazioni

        Try
            MioProcesso.Start()
            ' The form is hidden only after a successful Start; WaitForExit then blocks the UI
            ' until the player closes.
            QualeForm.Visible = False
            MioProcesso.WaitForExit()
            QualeForm.Visible = True
        Catch ex As Exception
            MsgBox("Non trovo il file " & PercorsoDirectoryIndicazioni & QualeApplicazione, MsgBoxStyle.Critical, "Azione annullata")
        End Try
    End Sub

End Module
