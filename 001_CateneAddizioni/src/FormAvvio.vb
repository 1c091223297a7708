''' <summary>
''' Start form that paints a yellow-green to dark-green horizontal gradient, applies shared form
''' setup and a custom cursor on load, finds the archive folder, and hands over to FormMenu on
''' click.
''' </summary>
Public Class FormAvvio
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Chiamata al metodo condiviso
        Lib_Bririvex.clsColoriForm.SfumaFormOrizzontale(Lib_Bririvex.clsColoriForm.QualiColori.YellowGreenDarkGreen, Me, e.Graphics)
    End Sub

    Private Sub FormAvvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ModuloBase.ImpostaForm(Me)

        Try
            ' The cursor file path is relative to the working directory, and any load failure is
            ' swallowed so the default cursor stays. Only top-level controls get it, not nested
            ' ones.
            Me.Cursor = New Cursor("Bigmaus.cur")
            For Each vcontrol As Control In Me.Controls
                vcontrol.Cursor = New Cursor("Bigmaus.cur")
            Next
        Catch ex As Exception

        End Try

        Lib_Bririvex.clsGestioneCartelle.TrovaCartellaArchivio()

    End Sub

    Private Sub ButtonAvvio_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Shows FormMenu before closing this form.
        FormMenu.Show()
        Me.Close()

    End Sub
End Class
