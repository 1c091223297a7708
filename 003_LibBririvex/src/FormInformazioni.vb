''' <summary>
''' Information dialog whose link labels pass fixed mail and web addresses to the operating system's
''' default handlers, while its close button dismisses the form.
''' </summary>
Public Class FormInformazioni

    Private Sub ButtonChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChiudi.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' A mailto URI passed to Process.Start opens the default mail client.
        System.Diagnostics.Process.Start("mailto:laura@bianchi.example")

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Starting a web address opens the registered default browser.
        System.Diagnostics.Process.Start("https://www.bianchi.example")
    End Sub
End Class
