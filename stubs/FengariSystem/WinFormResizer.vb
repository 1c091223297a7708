' Stand-in for the FengariSystem.Windows.Forms component (WinFormResizer and its extended
' background), which can't be had here: only the members the forms' Designers call, written from
' those calls. When the Target is resized, its controls are scaled (bounds and font) by the ratio
' of the new client size to the designed one.
Imports System.ComponentModel

Public Enum ImageLayoutStyles
    NotSet
    PictureBox
    Centered
    Stretch
    Zoom
End Enum

Public Class ExtendedBackgroundProperties
    Public Property ImageLayoutStyle As ImageLayoutStyles = ImageLayoutStyles.NotSet
End Class

Public Class WinFormResizer
    Inherits Component
    Implements ISupportInitialize

    Public Property Name As String
    Public Property MaintainAspectRatio As Boolean
    Public Property ReferenceDpi As Integer
    Public Property ReferenceWidth As Integer
    Public Property ReferenceHeight As Integer
    Public Property SaveTargetBounds As Boolean

    Private m_Target As Form
    Private DimensioneProgetto As Size
    Private ReadOnly Originali As New Dictionary(Of Control, Tuple(Of Rectangle, Font))

    Public Sub New(ByVal Contenitore As IContainer)
        Contenitore.Add(Me)
    End Sub

    Public Property Target As Form
        Get
            Return m_Target
        End Get
        Set(ByVal value As Form)
            If m_Target IsNot Nothing Then RemoveHandler m_Target.Resize, AddressOf Target_Resize
            m_Target = value
            If m_Target IsNot Nothing Then AddHandler m_Target.Resize, AddressOf Target_Resize
        End Set
    End Property

    Public Sub SetExtendedBackground(ByVal Controllo As Control, ByVal Proprieta As ExtendedBackgroundProperties)
        Select Case Proprieta.ImageLayoutStyle
            Case ImageLayoutStyles.PictureBox
                Controllo.BackgroundImageLayout = ImageLayout.None
            Case ImageLayoutStyles.Centered
                Controllo.BackgroundImageLayout = ImageLayout.Center
            Case ImageLayoutStyles.Stretch
                Controllo.BackgroundImageLayout = ImageLayout.Stretch
            Case ImageLayoutStyles.Zoom
                Controllo.BackgroundImageLayout = ImageLayout.Zoom
        End Select
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    ' The Designer calls EndInit once the Target's controls are laid out: that layout is the designed one.
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        If m_Target Is Nothing Then Exit Sub
        DimensioneProgetto = m_Target.ClientSize
        Originali.Clear()
        For Each Controllo As Control In m_Target.Controls
            Originali(Controllo) = Tuple.Create(Controllo.Bounds, Controllo.Font)
        Next
    End Sub

    Private Sub Target_Resize(ByVal sender As Object, ByVal e As EventArgs)
        If Originali.Count = 0 OrElse DimensioneProgetto.Width = 0 OrElse DimensioneProgetto.Height = 0 Then Exit Sub
        Dim RapportoX As Single = m_Target.ClientSize.Width / DimensioneProgetto.Width
        Dim RapportoY As Single = m_Target.ClientSize.Height / DimensioneProgetto.Height
        If MaintainAspectRatio Then
            RapportoX = Math.Min(RapportoX, RapportoY)
            RapportoY = RapportoX
        End If
        If RapportoX <= 0 OrElse RapportoY <= 0 Then Exit Sub
        For Each Voce In Originali
            Dim Limiti As Rectangle = Voce.Value.Item1
            Voce.Key.Bounds = New Rectangle(CInt(Limiti.X * RapportoX), CInt(Limiti.Y * RapportoY), CInt(Limiti.Width * RapportoX), CInt(Limiti.Height * RapportoY))
            Voce.Key.Font = New Font(Voce.Value.Item2.FontFamily, Voce.Value.Item2.Size * Math.Min(RapportoX, RapportoY), Voce.Value.Item2.Style, Voce.Value.Item2.Unit)
        Next
    End Sub

End Class
