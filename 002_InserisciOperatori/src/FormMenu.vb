' Runs the exercise menu: painting fills the background with a horizontal gradient, and loading
' applies the shared setup from ImpostaForm. Each exercise button copies its own caption into the
' shared TitoloEsercizio before showing its exercise form and closing the menu, so the title is
' already set when the new form appears. The help item plays an instructional video, and the exit
' button ends the application.
Imports System.Media
Imports System.Windows.Forms
Imports Lib_Bririvex
Imports Lib_Bririvex.clsColoriForm

Public Class FormMenu

  Protected Overrides Sub OnPaint(e As PaintEventArgs)
    SfumaFormOrizzontale(clsColoriForm.QualiColori.AquaDarkBlue, Me, e.Graphics)
  End Sub

  Private Sub FormMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ImpostaForm(Me)
  End Sub

  Private Sub ButtonEsci_Click(sender As System.Object, _
                          e As System.EventArgs) Handles ButtonEsci.Click

    ' Exit runs first, and the empty Catch swallows any exception raised by the following Close.
    Application.Exit()
    Try
      Me.Close()
    Catch ex As Exception

    End Try

  End Sub

  Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
    clsInformazioni.InformazioniMie("Calcolo rapido: inserisci gli operatori", "versione 2.0", clsInformazioni.QualiColori.BluRoyal, False)
  End Sub

  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    ' sender is read late-bound, so the clicked button's caption becomes the exercise title.
    TitoloEsercizio = sender.text
    FormEs01.Show()
    Me.Close()
  End Sub

  Private Sub IndicazioniDusoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IndicazioniDusoToolStripMenuItem.Click

    Dim nomeVideo As String = "InserisciOperatori.mp4"

    Try
      CaricaFileConParametriERimaniInAttesa(Me, nomeVideo)
    Catch ex As Exception
      ' If the helper throws, the video is opened through the shell from the indicazioni folder in
      ' the application directory; a failure here is not caught.
      Process.Start(My.Application.Info.DirectoryPath & "\indicazioni\" & nomeVideo)
    End Try

  End Sub

  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    TitoloEsercizio = sender.text
    FormEs02.Show()
    Me.Close()
  End Sub

  Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    TitoloEsercizio = sender.text
    FormEs03.Show()
    Me.Close()
  End Sub

  ''' <summary>
  ''' Button numbers do not follow form numbers: Button6 opens FormEs04, while Button4 opens
  ''' FormEs06.
  ''' </summary>
  Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
    TitoloEsercizio = sender.text
    FormEs04.Show()
    Me.Close()
  End Sub

  Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
    TitoloEsercizio = sender.text
    FormEs05.Show()
    Me.Close()
  End Sub

  Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    TitoloEsercizio = sender.text
    FormEs06.Show()
    Me.Close()
  End Sub

  Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
    TitoloEsercizio = sender.text
    FormEs07.Show()
    Me.Close()
  End Sub

  Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
    TitoloEsercizio = sender.text
    FormEs08.Show()
    Me.Close()
  End Sub

End Class
