Imports System.IO

''' <summary>
''' Riquadro del punteggio: una faccina e, affiancate, le etichette degli esatti e degli errati.
''' </summary>
Public Class ctrlEsattiErratiOrizzontale
    Inherits UserControl

    ''' <summary>
    ''' The field is read-only, but callers may read and change the label itself. Its Text is the
    ''' word, a colon and the count, for example "Esatti: 2".
    ''' </summary>
    Public ReadOnly EtichettaEsatti As New Label With {.AutoSize = True, .Dock = DockStyle.Left}
    Public ReadOnly EtichettaErrati As New Label With {.AutoSize = True, .Dock = DockStyle.Left}
    ''' <summary>
    ''' The face stays hidden until the first answer, and MostraFaccia makes it square.
    ''' </summary>
    Private ReadOnly Faccia As New PictureBox With {.Dock = DockStyle.Left, .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False}

    Private Esatti As Integer = 0
    Private Errati As Integer = 0
    Private m_StringaEsatti As String = "Esatti"
    Private m_StringaErrati As String = "Errati"
    Private ImmagineSi As Image
    Private ImmagineNo As Image

    Public Sub New()
        ' L'ultimo aggiunto viene ancorato per primo: faccina, esatti, errati da sinistra a destra
        Me.Controls.Add(EtichettaErrati)
        Me.Controls.Add(EtichettaEsatti)
        Me.Controls.Add(Faccia)
        ' Writes "Esatti: 0" and "Errati: 0" before any property is set.
        AggiornaEtichette()
    End Sub

    Public Property ColoreEtichette As Color
        Get
            ' The setter keeps both labels the same color, so the getter reads only the first.
            Return EtichettaEsatti.ForeColor
        End Get
        Set(ByVal value As Color)
            EtichettaEsatti.ForeColor = value
            EtichettaErrati.ForeColor = value
        End Set
    End Property

    Public Property DimensioneFont As Single
        Get
            Return EtichettaEsatti.Font.Size
        End Get
        Set(ByVal value As Single)
            ' The new font takes the control's family at the given size, and both labels then
            ' share one Font object.
            EtichettaEsatti.Font = New Font(Me.Font.FontFamily, value)
            EtichettaErrati.Font = EtichettaEsatti.Font
        End Set
    End Property

    Public Property StringaEsatti As String
        Get
            Return m_StringaEsatti
        End Get
        Set(ByVal value As String)
            m_StringaEsatti = value
            ' Changing the word rewrites the label at once and keeps the count.
            AggiornaEtichette()
        End Set
    End Property

    Public Property StringaErrati As String
        Get
            Return m_StringaErrati
        End Get
        Set(ByVal value As String)
            m_StringaErrati = value
            AggiornaEtichette()
        End Set
    End Property

    ''' <summary>
    ''' Carica le due faccine dai file, leggendone i byte: il file resta libero.
    ''' </summary>
    Public Sub ImpostaImmagini(ByVal FileSi As String, ByVal FileNo As String)
        ' The MemoryStream stays open because Image.FromStream needs it for the life of the image.
        ' If the second file fails, ImmagineSi has already been replaced.
        ImmagineSi = Image.FromStream(New MemoryStream(File.ReadAllBytes(FileSi)))
        ImmagineNo = Image.FromStream(New MemoryStream(File.ReadAllBytes(FileNo)))
    End Sub

    Public Sub Azzera()
        Esatti = 0
        Errati = 0
        AggiornaEtichette()
        ' A reset also hides the face, so no earlier verdict stays on screen.
        NessunaFaccia()
    End Sub

    Public Sub NessunaFaccia()
        Faccia.Visible = False
    End Sub

    Public Sub Esatto()
        Esatti += 1
        ' If ImmagineSi was never loaded, the face is shown empty.
        MostraFaccia(ImmagineSi)
    End Sub

    Public Sub Errato()
        Errati += 1
        MostraFaccia(ImmagineNo)
    End Sub

    Private Sub MostraFaccia(ByVal Immagine As Image)
        AggiornaEtichette()
        ' Setting the width to the control's height makes the box square, for example 40×40 for a
        ' control 40 pixels tall, and Zoom fits the face inside it.
        Faccia.Width = Me.Height
        Faccia.Image = Immagine
        Faccia.Visible = True
    End Sub

    Private Sub AggiornaEtichette()
        EtichettaEsatti.Text = m_StringaEsatti & ": " & Esatti.ToString
        EtichettaErrati.Text = m_StringaErrati & ": " & Errati.ToString
    End Sub

End Class
