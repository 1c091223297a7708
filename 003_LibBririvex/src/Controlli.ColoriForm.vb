''' <summary>
''' Paints a form's background with a two-colour gradient that runs from top to bottom, taken from a
''' fixed list of named pairs. It also recolours a form's labels and derives a contrasting colour
''' from a base colour. SfumaFormOrizzontale maps a QualiColori value to a top colour, a bottom
''' colour and a title colour. It fills the client area with the gradient on a Graphics surface the
''' caller supplies, then sets the title label's text colour. ColoraEtichette and ColoreContrasto
''' share no state with it: every method is Shared and works only on its arguments, so they can be
''' called in any order.
''' </summary>
Public Class clsColoriForm

#Region " Funzione e Sottoprocedure Pubbliche "

    ''' <summary>
    ''' Each name joins the top and bottom gradient colours, in that order. The third colour of each
    ''' pair, used for the title label, is set in SfumaFormOrizzontale and is not part of the name.
    ''' </summary>
    Public Enum QualiColori
        AntiqueWhitePeru
        AquaBlue
        AquaCadetBlue
        AquaDarkBlue
        AquaNavy
        AzureDarkBlue
        AzureDarkTurquoise
        AzureViolet
        IvoryWheat
        FloralWhiteBlueViolet
        GoldBrown
        GoldenrodChocolate
        GoldForestGreen
        GoldSienna
        LavenderBlushBlueViolet
        LavenderBlushChocolate
        LavenderBlushSlateBlue
        LightGreenDarkGreen
        LightYellowGold
        LightYellowOrange
        LightYellowOrangeRed
        LinenDarkGoldenrod
        MintCreamPowderBlue
        NavajoWhiteSaddleBrown
        PaleGoldenrodForestGreen
        PaleGreenDarkGreen
        PapayaWhipThistle
        ThistleDarkSlateBlue
        ThistleMediumSlateBlue
        ThistleSlateBlue
        YellowGreenDarkGreen
        YellowOrangeRed
        LemonChiffonDarkGoldenRod
    End Enum

    ''' <summary>
    ''' Sfuma verticalmente dall'alto verso il basso tra i 2 colori indicati come parte alta
    ''' e parte bassa dello sfondo.
    ''' </summary>
    ''' <param name="NomeSfumatura">Indica quali colori utilizzare</param>
    ''' <param name="QualeForm">Form nel quale disegnare la sfumatura</param>
    ''' <param name="MioFormGraphics">superficie sulla quale disegnare la sfumatura</param>
    Public Shared Sub SfumaFormOrizzontale(ByVal NomeSfumatura As QualiColori, ByRef QualeForm As Form, ByRef MioFormGraphics As Graphics)

        ' These are fallback colours: every QualiColori member has its own Case below, so they
        ' apply only when an integer outside the enum is passed as NomeSfumatura.
        Dim MiaParteAlta As Color = Color.Aqua
        Dim MiaParteBassa As Color = Color.Navy
        Dim MiaParteEtichette As Color = Color.LightCyan

        Dim MioGraphics As Graphics = MioFormGraphics

        'assegno i colori
        Select Case NomeSfumatura
            ' Each Case sets all three colours together, so nothing carries over between choices;
            ' the third colour is used only for the title label further down.
            Case QualiColori.AntiqueWhitePeru
                MiaParteAlta = Color.AntiqueWhite
                MiaParteBassa = Color.Peru
                MiaParteEtichette = Color.Brown


            Case QualiColori.GoldBrown
                MiaParteAlta = Color.Gold
                MiaParteBassa = Color.Brown
                MiaParteEtichette = Color.WhiteSmoke


            Case QualiColori.GoldForestGreen
                MiaParteAlta = Color.Gold
                MiaParteBassa = Color.ForestGreen
                MiaParteEtichette = Color.Brown


            Case QualiColori.AquaNavy
                MiaParteAlta = Color.Aqua
                MiaParteBassa = Color.Navy
                MiaParteEtichette = Color.Gold

            Case QualiColori.AquaCadetBlue
                MiaParteAlta = Color.Aqua
                MiaParteBassa = Color.CadetBlue
                MiaParteEtichette = Color.Gold

            Case QualiColori.AquaDarkBlue
                MiaParteAlta = Color.Aqua
                MiaParteBassa = Color.DarkBlue
                MiaParteEtichette = Color.Gold

            Case QualiColori.YellowGreenDarkGreen
                MiaParteAlta = Color.YellowGreen
                MiaParteBassa = Color.DarkGreen
                MiaParteEtichette = Color.LightYellow

            Case QualiColori.NavajoWhiteSaddleBrown
                MiaParteAlta = Color.NavajoWhite
                MiaParteBassa = Color.SaddleBrown
                MiaParteEtichette = Color.Navy

            Case QualiColori.ThistleSlateBlue
                MiaParteAlta = Color.Thistle
                MiaParteBassa = Color.SlateBlue
                MiaParteEtichette = Color.White

            Case QualiColori.ThistleDarkSlateBlue
                MiaParteAlta = Color.Thistle
                MiaParteBassa = Color.DarkSlateBlue
                MiaParteEtichette = Color.White

            Case QualiColori.ThistleMediumSlateBlue
                MiaParteAlta = Color.Thistle
                MiaParteBassa = Color.MediumSlateBlue
                MiaParteEtichette = Color.White

            Case QualiColori.IvoryWheat
                MiaParteAlta = Color.Ivory
                MiaParteBassa = Color.Wheat
                MiaParteEtichette = Color.Maroon

            Case QualiColori.PaleGreenDarkGreen
                MiaParteAlta = Color.PaleGreen
                MiaParteBassa = Color.DarkGreen
                MiaParteEtichette = Color.WhiteSmoke

            Case QualiColori.PaleGoldenrodForestGreen
                MiaParteAlta = Color.PaleGoldenrod
                MiaParteBassa = Color.ForestGreen
                MiaParteEtichette = Color.DarkGreen


            Case QualiColori.LavenderBlushBlueViolet
                MiaParteAlta = Color.LavenderBlush
                MiaParteBassa = Color.BlueViolet
                MiaParteEtichette = Color.Yellow


            Case QualiColori.MintCreamPowderBlue
                MiaParteAlta = Color.MintCream
                MiaParteBassa = Color.PowderBlue
                MiaParteEtichette = Color.Navy


            Case QualiColori.LavenderBlushChocolate
                MiaParteAlta = Color.LavenderBlush
                MiaParteBassa = Color.Chocolate
                MiaParteEtichette = Color.Maroon

            Case QualiColori.AquaBlue
                MiaParteAlta = Color.Aqua
                MiaParteBassa = Color.Blue
                MiaParteEtichette = Color.Yellow

            Case QualiColori.GoldenrodChocolate
                MiaParteAlta = Color.Goldenrod
                MiaParteBassa = Color.Chocolate
                MiaParteEtichette = Color.Navy

            Case QualiColori.LinenDarkGoldenrod
                MiaParteAlta = Color.Linen
                MiaParteBassa = Color.DarkGoldenrod
                MiaParteEtichette = Color.Maroon

            Case QualiColori.AzureDarkTurquoise
                MiaParteAlta = Color.Azure
                MiaParteBassa = Color.DarkTurquoise
                MiaParteEtichette = Color.Navy

            Case QualiColori.AzureDarkBlue
                MiaParteAlta = Color.Azure
                MiaParteBassa = Color.DarkBlue
                MiaParteEtichette = Color.Navy

            Case QualiColori.AzureViolet
                MiaParteAlta = Color.Azure
                MiaParteBassa = Color.Violet
                MiaParteEtichette = Color.Navy

            Case QualiColori.PapayaWhipThistle
                MiaParteAlta = Color.PapayaWhip
                MiaParteBassa = Color.Thistle
                MiaParteEtichette = Color.Navy

            Case QualiColori.FloralWhiteBlueViolet
                MiaParteAlta = Color.FloralWhite
                MiaParteBassa = Color.BlueViolet
                MiaParteEtichette = Color.Navy

            Case QualiColori.YellowOrangeRed
                MiaParteAlta = Color.Yellow
                MiaParteBassa = Color.OrangeRed
                MiaParteEtichette = Color.Navy

            Case QualiColori.LightYellowOrange
                MiaParteAlta = Color.LightYellow
                MiaParteBassa = Color.Orange
                MiaParteEtichette = Color.Navy

            Case QualiColori.LightYellowOrangeRed
                MiaParteAlta = Color.LightYellow
                MiaParteBassa = Color.OrangeRed
                MiaParteEtichette = Color.Navy

            Case QualiColori.LightYellowGold
                MiaParteAlta = Color.LightYellow
                MiaParteBassa = Color.Gold
                MiaParteEtichette = Color.Navy

            Case QualiColori.GoldSienna
                MiaParteAlta = Color.Gold
                MiaParteBassa = Color.Sienna
                MiaParteEtichette = Color.Navy

            Case QualiColori.LightGreenDarkGreen
                MiaParteAlta = Color.LightGreen
                MiaParteBassa = Color.DarkGreen
                MiaParteEtichette = Color.Navy

            Case QualiColori.LavenderBlushSlateBlue
                MiaParteAlta = Color.LavenderBlush
                MiaParteBassa = Color.SlateBlue
                MiaParteEtichette = Color.Navy

            Case QualiColori.LemonChiffonDarkGoldenRod
                MiaParteAlta = Color.LemonChiffon
                MiaParteBassa = Color.DarkGoldenrod
                MiaParteEtichette = Color.Navy


        End Select

        'creo lo sfondo con GradientBrush 
        Dim MioPennello As System.Drawing.Drawing2D.LinearGradientBrush
        ' The brush runs along Y from 0 to the form's outer Height, so the colour changes only
        ' from top to bottom and stays the same across any row. The fill that follows covers only
        ' the client rectangle.
        MioPennello = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, QualeForm.Height), MiaParteAlta, MiaParteBassa)
        ' MioGraphics is not disposed here: the surface stays the caller's.
        MioGraphics.FillRectangle(MioPennello, QualeForm.ClientRectangle)
        MioPennello.Dispose()

        ' cambio il colore dell'etichetta con il titolo del programma
        Dim MyControlli As Control
        ' Only direct children of the form are visited, so a label inside a panel or group box is
        ' not recoloured. Of those labels, only the one named LabelTitoloProgramma gets the third
        ' colour.
        For Each MyControlli In QualeForm.Controls
            If TypeOf (MyControlli) Is Label Then
                If MyControlli.Name = "LabelTitoloProgramma" Then
                    MyControlli.ForeColor = MiaParteEtichette
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' colora le etichette sulla superficie del form
    ''' </summary>
    ''' <param name="ColoreEtichette">Colore da dare alle etichette nel form</param>
    ''' <param name="QualeForm">indica il form nel quale applicare il colore</param>
    Public Shared Sub ColoraEtichette(ByVal ColoreEtichette As Color, ByRef QualeForm As Form)

        ' Sets the text colour of every Label that is a direct child of the form, the title label
        ' included, and leaves the background alone. Labels nested in container controls keep
        ' their colour.
        Dim MyControlli As Control
        For Each MyControlli In QualeForm.Controls
            If TypeOf (MyControlli) Is Label Then
                MyControlli.ForeColor = ColoreEtichette
            End If
        Next

    End Sub

    ''' <summary>
    ''' emette un colore come contrasto del colore base indicato
    ''' </summary>
    ''' <param name="ColoreBase">Colore dal quale estrarre un colore in contrasto</param>
    ''' <remarks>il colore deve essere ben saturato, il risultato del contrasto
    ''' è enfatizzato in tal modo
    ''' </remarks>
    Public Shared Function ColoreContrasto(ByVal ColoreBase As Color) As Color

        ' ToArgb packs alpha, red, green and blue into one signed Integer with alpha in the top
        ' byte, so opaque colours give negative values.
        Dim intColore As Integer = ColoreBase.ToArgb
        ' Xor with the alpha mask followed by Not restores the alpha byte and inverts only red,
        ' green and blue: opaque red FFFF0000 becomes FF00FFFF, which is cyan.
        Dim intComplemento As Integer = Not (intColore Xor &HFF000000)
        ' Both values share the same alpha byte, so the difference is just the gap between the
        ' inverted and the original 24-bit colour. That gap stays within plus or minus 16777215
        ' and cannot overflow; for red it is 65535 - 16711680 = -16646145.
        Dim ColoreDifferenziale As Integer = intComplemento - intColore
        If ColoreDifferenziale < 0 Then
            ColoreDifferenziale = ColoreDifferenziale * -1
        End If

        ' The gap is small only for colours whose 24-bit value lies close to the midpoint 7FFFFF,
        ' where the inverse looks almost the same. Gray (128, 128, 128) gives |16777215 - 2 ×
        ' 8421504| = 65793, which is below the limit, so White is returned.
        If ColoreDifferenziale < 66000 Then
            Return Color.White
        End If

        ' Otherwise the inverted colour keeps the base colour's alpha, so a translucent input
        ' gives an equally translucent contrast.
        Return Color.FromArgb(intComplemento)

    End Function

#End Region

End Class
