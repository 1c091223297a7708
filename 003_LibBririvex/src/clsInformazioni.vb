''' <summary>
''' Fills and shows the program's information dialog. It writes the given name and version into its
''' labels, applies one of five background, text and link colour schemes, and builds the usage
''' notice, adding one line when ArchiviModificabili is set. The dialog is shown modally and
''' disposed as soon as it closes, so each call builds a fresh form.
''' </summary>
Public Class clsInformazioni

    ''' <summary>
    ''' This is its own colour list, separate from the QualiColori enum in clsColoriForm; each
    ''' member names the dialog's background colour.
    ''' </summary>
    Public Enum QualiColori
        BluRoyal
        VerdeForest
        Sienna
        Tan
        Lavanda
    End Enum

    ''' <summary>
    ''' Mostra la finestra delle informazioni e la elimina quando viene chiusa
    ''' </summary>
    ''' <param name="NomeSoftware">indica il nome per il software</param>
    ''' <param name="Colori">indica i colori che caratterizzano lo sfondo del form e gli elementi che lo compongono</param>
    ''' <param name="ArchiviModificabili">per indicare che il software può modificare dei file esterni</param>
    Public Shared Sub InformazioniMie(ByVal NomeSoftware As String, ByVal VersioneSoftware As String, _
                                        Optional ByVal Colori As QualiColori = QualiColori.BluRoyal, _
                                        Optional ByVal ArchiviModificabili As Boolean = False)

        Dim FormInfo As New FormInformazioni
        FormInfo.LabelNomeSw.Text = NomeSoftware
        FormInfo.LabelVersione.Text = VersioneSoftware

        'colore di background
        Dim MioColoreBackground As Color = Color.RoyalBlue
        ' The defaults equal the BluRoyal scheme, so an integer outside the enum gives the same
        ' look as the default argument.
        Dim MioColoreScrittura As Color = Color.White
        Dim ColoreLink As Color = Color.LemonChiffon

        Select Case Colori
            Case QualiColori.BluRoyal
                MioColoreBackground = Color.RoyalBlue
                MioColoreScrittura = Color.White
                ColoreLink = Color.LemonChiffon

            Case QualiColori.VerdeForest
                MioColoreBackground = Color.ForestGreen
                MioColoreScrittura = Color.White
                ColoreLink = Color.LemonChiffon

            Case QualiColori.Sienna
                MioColoreBackground = Color.Sienna
                MioColoreScrittura = Color.White
                ColoreLink = Color.LemonChiffon

            Case QualiColori.Tan
                MioColoreBackground = Color.Tan
                MioColoreScrittura = Color.SaddleBrown
                ColoreLink = Color.OrangeRed

            Case QualiColori.Lavanda
                MioColoreBackground = Color.Lavender
                MioColoreScrittura = Color.Navy
                ColoreLink = Color.Maroon

        End Select

        FormInfo.BackColor = MioColoreBackground
        FormInfo.LabelNomeSw.ForeColor = MioColoreScrittura
        FormInfo.LabelVersione.ForeColor = MioColoreScrittura
        ' All four text labels share one colour and both links share another. Only LinkColor is
        ' set on the links, so their visited and active colours stay as they were.
        FormInfo.LabelNomeMio.ForeColor = MioColoreScrittura
        FormInfo.LabelInfo.ForeColor = MioColoreScrittura
        FormInfo.LinkLabel1.LinkColor = ColoreLink
        FormInfo.LinkLabel2.LinkColor = ColoreLink
        Dim Testo As String = ""
        Testo = "Questo software può essere copiato, distribuito ed utilizzato liberamente."
        Testo += ControlChars.NewLine
        Testo += "Se ne esclude la decompilazione e qualsiasi utilizzo a scopo di lucro."
        If ArchiviModificabili Then
            Testo += ControlChars.NewLine
            Testo += "E' ammessa la modifica di tutti gli archivi esterni."
        End If
        FormInfo.LabelInfo.Text = Testo
        ' ShowDialog blocks until the user closes the window. A form shown modally is not disposed
        ' when it closes, so Dispose is called right after.
        FormInfo.ShowDialog()
        FormInfo.Dispose()

    End Sub

End Class
