Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.IO

Public Class clsCatturaSchermo

    ''' <summary>
    ''' This shared state is set by RendiTrasparente. It applies to every later
    ''' SalvaImmagineTemporanea call in the process until changed, and never to SalvaImmagine.
    ''' </summary>
    Public Shared ColoreTrasparente As Color

    Public Shared AttivaTrasparenza As Boolean = False

    Public Shared Sub RendiTrasparente(ByVal Colore As Color, ByVal stato As Boolean)
        ColoreTrasparente = Colore
        AttivaTrasparenza = stato
    End Sub

    ''' <summary>
    ''' The caller owns the returned Bitmap. Larghezza and Altezza must be positive, or New Bitmap
    ''' throws.
    ''' </summary>
    Public Shared Function CatturaSchermo(ByVal Larghezza As Integer, ByVal Altezza As Integer, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0) As Bitmap
        'in PrimaScreenPoint c'è l'angolo superiore sinistro che verrà acquisito
        Dim PrimoScreenPoint As New Point(x, y)

        'in SecondoScreenPoint ci sarà la copia 
        Dim SecondoScreenPoint As Point

        'destinationSize contiene la dimensione dell'oggetto acquisito dallo schermo
        Dim DestinationSize As Size
        Dim OutPutDimensionePersonalizzata As New Size(Larghezza, Altezza)

        'sourceSize contiene la dimensione dello schermo attuale in pixel
        Dim SchermoTest As Size = Screen.PrimaryScreen.Bounds.Size

        Dim OutPutSpazioReale As Graphics
        Dim OutPutImmagineReale As Bitmap
        Dim LarghezzaSchermo As Integer = SchermoTest.Width
        Dim AltezzaSchermo As Integer = SchermoTest.Height
        Dim DimensioneRilevata As Size = DimensioneSchermo()

        'strane anomalie vengono rimediate qui sotto -----------------------
        If DimensioneRilevata.Width > SchermoTest.Width Then
            LarghezzaSchermo = DimensioneSchermo().Width
        End If
        If DimensioneSchermo().Height > SchermoTest.Height Then
            DimensioneRilevata = DimensioneSchermo()
            AltezzaSchermo = DimensioneRilevata.Height
        End If
        'fine delle anomalie rimediate ---------------------------------

        'sourceSize contiene la dimensione dello schermo in un formato che permetta il resize dell'immagine
        Dim SorgenteResize As New Size(LarghezzaSchermo, AltezzaSchermo)

        'resize del punto iniziale (sorgente)
        SecondoScreenPoint.X = CInt((PrimoScreenPoint.X * SorgenteResize.Width) / SchermoTest.Width)
        SecondoScreenPoint.Y = CInt((PrimoScreenPoint.Y * SorgenteResize.Height) / SchermoTest.Height)

        'resize dimensioni finali (sorgente)
        DestinationSize.Width = CInt((OutPutDimensionePersonalizzata.Width * SorgenteResize.Width) / SchermoTest.Width)
        DestinationSize.Height = CInt((OutPutDimensionePersonalizzata.Height * SorgenteResize.Height) / SchermoTest.Height)

        ' The source point and the size are scaled by the same ratio. With a reported 1536 x 864
        ' screen, x = 100 becomes 125 and a width of 400 becomes 500.
        OutPutImmagineReale = New Bitmap(DestinationSize.Width, DestinationSize.Height)

        OutPutSpazioReale = System.Drawing.Graphics.FromImage(OutPutImmagineReale)
        ' This copies from SecondoScreenPoint, in screen coordinates, into the top-left corner of
        ' the bitmap.
        OutPutSpazioReale.CopyFromScreen(SecondoScreenPoint, Point.Empty, DestinationSize)
        OutPutSpazioReale.Dispose()

        'renderizzo
        Return OutPutImmagineReale

    End Function

    Public Shared Function DimensioneSchermo() As Size

        Dim DimensionePhysicalSc As New Size

        DimensionePhysicalSc.Width = 1920
        DimensionePhysicalSc.Height = 1080

        Return DimensionePhysicalSc
    End Function

    ''' <summary>
    ''' The argument order is size then position, the reverse of SalvaImmagineTemporanea.
    ''' </summary>
    Public Shared Sub SalvaImmagine(ByVal Larghezza As Integer, ByVal Altezza As Integer, ByVal x As Integer, ByVal y As Integer, Optional ByVal ApriImmagine As Boolean = True)
        Dim MioNumero As Integer = 1
        Dim MiaImmagine As String = clsGestioneCartelle.NomeCartellaReport + "img_" + MioNumero.ToString.Trim + ".png"
        ' The first free img_N.png counting from 1 is used. Existing captures are never
        ' overwritten, and a deleted number is reused.
        Do While File.Exists(MiaImmagine)
            MioNumero += 1
            MiaImmagine = clsGestioneCartelle.NomeCartellaReport + "img_" + MioNumero.ToString.Trim + ".png"
        Loop
        Dim MiaFoto As Bitmap = CatturaSchermo(Larghezza, Altezza, x, y)
        SalvaPng(MiaFoto, MiaImmagine)
        If ApriImmagine Then
            ' Opens the file with the program associated with .png.
            Process.Start(MiaImmagine)
        End If
    End Sub


    Public Shared Sub SalvaImmagineTemporanea(ByVal MiaX As Integer, ByVal MiaY As Integer, ByVal Larghezza As Integer, ByVal Altezza As Integer)
        Dim MioNumero As Integer = 1
        ' The name joins temp folder, root and counter with no separator. Root 482193 with counter
        ' 1 gives 4821931.png, which EliminaFileTemporanei finds by the same root.
        Dim MiaImmagine As String = clsGestioneCartelle.NomeCartellaFileTemporanei + clsGestioneCartelle.RadicePerReport + MioNumero.ToString.Trim + ".png"
        Do While File.Exists(MiaImmagine)
            MioNumero += 1
            MiaImmagine = clsGestioneCartelle.NomeCartellaFileTemporanei + clsGestioneCartelle.RadicePerReport + MioNumero.ToString.Trim + ".png"
        Loop

        Dim MiaFoto As Bitmap = CatturaSchermo(Larghezza, Altezza, MiaX, MiaY)
        If AttivaTrasparenza = True Then
            ' Every pixel of exactly this colour becomes transparent, and PNG keeps that alpha.
            MiaFoto.MakeTransparent(ColoreTrasparente)
        End If

        SalvaPng(MiaFoto, MiaImmagine)

    End Sub

    ''' <summary>
    ''' Salva la foto come PNG e la elimina. Attraverso un flusso: sotto Mono, MONO_IOMAP traduce i "\"
    ''' dei percorsi per i file ma non per il Save di GDI+.
    ''' </summary>
    Private Shared Sub SalvaPng(ByVal MiaFoto As Bitmap, ByVal MiaImmagine As String)
        Using Flusso As New FileStream(MiaImmagine, FileMode.Create)
            MiaFoto.Save(Flusso, ImageFormat.Png)
        End Using
        MiaFoto.Dispose()
    End Sub

End Class
