Module ModuloBase

    ' Variabili Pubbliche
    Public TitoloEsercizio As String = "" ' Verrà personalizzato in base al colore
    Public RadiceReport As String = "" ' Utile in seguito per discriminare il materiale di consultazione
    Public ColoreEtichetteBase As System.Drawing.Color = System.Drawing.Color.Navy

    ' Contiene il numero del tipo di esercizio corrente, valore numerico che in ogni form andrà impostato e sarà utile
    ' al momento della registrazione
    Public QualeEsercizio As Integer = 0

    ' icona e forma
    Public Sub ImpostaForm(ByRef QualeForm As System.Windows.Forms.Form)
        ' The icon comes from FormAvvio, so every form shares the startup window's icon.
        QualeForm.Icon = FormAvvio.Icon
        QualeForm.WindowState = FormWindowState.Maximized
    End Sub

    Public Sub SuonoSi()
        ' Any failure in loading or playing is swallowed, so a missing sound file leaves the
        ' exercise silent instead of stopping it.
        Try
            ' Suono di conferma effetti positivi
            Dim iSuoni As New Lib_Bririvex.clsSuoni With {.FileName = Application.StartupPath & "\suoni\" & "si.wav"}
            iSuoni.PlaySync()
        Catch ex As Exception

        End Try

    End Sub

    Public Sub SuonoNo()
        ' Same pattern as SuonoSi; only the file name under the suoni folder changes.
        Try
            ' Suono di errore in inserimento
            Dim iSuoni As New Lib_Bririvex.clsSuoni With {.FileName = Application.StartupPath & "\suoni\" & "no.wav"}
            iSuoni.PlaySync()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SuonoIns()
        Try
            ' Suono di risposta inserita
            Dim iSuoni As New Lib_Bririvex.clsSuoni With {.FileName = Application.StartupPath & "\suoni\" & "ins.wav"}
            iSuoni.PlaySync()
        Catch ex As Exception

        End Try
    End Sub


End Module
