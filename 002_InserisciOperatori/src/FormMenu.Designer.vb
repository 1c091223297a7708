<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMenu
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMenu))
    Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
    Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
    Me.IndicazioniDusoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
    Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
    Me.ButtonEsci = New System.Windows.Forms.Button()
    Me.Button3 = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Button4 = New System.Windows.Forms.Button()
    Me.Button5 = New System.Windows.Forms.Button()
    Me.Button6 = New System.Windows.Forms.Button()
    Me.Button7 = New System.Windows.Forms.Button()
    Me.Button8 = New System.Windows.Forms.Button()
    Me.MainMenu1.SuspendLayout()
    CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MainMenu1
    '
    Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo})
    Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
    Me.MainMenu1.Name = "MainMenu1"
    Me.MainMenu1.Size = New System.Drawing.Size(960, 24)
    Me.MainMenu1.TabIndex = 17
    '
    'mnuInfo
    '
    Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IndicazioniDusoToolStripMenuItem, Me.mnuAbout})
    Me.mnuInfo.Name = "mnuInfo"
    Me.mnuInfo.Size = New System.Drawing.Size(86, 20)
    Me.mnuInfo.Text = "Informazioni"
    '
    'IndicazioniDusoToolStripMenuItem
    '
    Me.IndicazioniDusoToolStripMenuItem.Name = "IndicazioniDusoToolStripMenuItem"
    Me.IndicazioniDusoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
    Me.IndicazioniDusoToolStripMenuItem.Text = "Indicazioni d'uso"
    '
    'mnuAbout
    '
    Me.mnuAbout.Name = "mnuAbout"
    Me.mnuAbout.Size = New System.Drawing.Size(163, 22)
    Me.mnuAbout.Text = "about"
    '
    'WinFormResizer1
    '
    Me.WinFormResizer1.MaintainAspectRatio = True
    Me.WinFormResizer1.Name = "WinFormResizer1"
    Me.WinFormResizer1.ReferenceDpi = 120
    Me.WinFormResizer1.ReferenceHeight = 900
    Me.WinFormResizer1.ReferenceWidth = 1440
    Me.WinFormResizer1.SaveTargetBounds = False
    Me.WinFormResizer1.Target = Me
    '
    'ButtonEsci
    '
    Me.ButtonEsci.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ButtonEsci.Image = CType(resources.GetObject("ButtonEsci.Image"), System.Drawing.Image)
    Me.ButtonEsci.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.ButtonEsci.Location = New System.Drawing.Point(678, 576)
    Me.ButtonEsci.Name = "ButtonEsci"
    Me.ButtonEsci.Size = New System.Drawing.Size(270, 100)
    Me.ButtonEsci.TabIndex = 32
    Me.ButtonEsci.Text = "&Esci"
    Me.ButtonEsci.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.ButtonEsci.UseVisualStyleBackColor = True
    '
    'Button3
    '
    Me.Button3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button3.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
    Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button3.Location = New System.Drawing.Point(11, 402)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(270, 100)
    Me.Button3.TabIndex = 42
    Me.Button3.Text = "Inserisci gli operatori - 3°"
    Me.Button3.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button3.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.Button2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button2.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
    Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button2.Location = New System.Drawing.Point(11, 228)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(270, 100)
    Me.Button2.TabIndex = 41
    Me.Button2.Text = "Inserisci gli operatori - 2°"
    Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button2.UseVisualStyleBackColor = True
    '
    'Button1
    '
    Me.Button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button1.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
    Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button1.Location = New System.Drawing.Point(11, 54)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(270, 100)
    Me.Button1.TabIndex = 40
    Me.Button1.Text = "Inserisci gli operatori - 1°"
    Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button4
    '
    Me.Button4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button4.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
    Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button4.Location = New System.Drawing.Point(345, 402)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(270, 100)
    Me.Button4.TabIndex = 45
    Me.Button4.Text = "Inserisci gli operatori - 6°"
    Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button4.UseVisualStyleBackColor = True
    '
    'Button5
    '
    Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.Button5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button5.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
    Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button5.Location = New System.Drawing.Point(345, 228)
    Me.Button5.Name = "Button5"
    Me.Button5.Size = New System.Drawing.Size(270, 100)
    Me.Button5.TabIndex = 44
    Me.Button5.Text = "Inserisci gli operatori - 5°"
    Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button5.UseVisualStyleBackColor = True
    '
    'Button6
    '
    Me.Button6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button6.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
    Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button6.Location = New System.Drawing.Point(345, 54)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(270, 100)
    Me.Button6.TabIndex = 43
    Me.Button6.Text = "Inserisci gli operatori - 4°"
    Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button6.UseVisualStyleBackColor = True
    '
    'Button7
    '
    Me.Button7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button7.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
    Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button7.Location = New System.Drawing.Point(678, 54)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(270, 100)
    Me.Button7.TabIndex = 46
    Me.Button7.Text = "Corsa allo 0 - 1°"
    Me.Button7.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button7.UseVisualStyleBackColor = True
    '
    'Button8
    '
    Me.Button8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button8.ForeColor = System.Drawing.Color.AliceBlue
    Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
    Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.Button8.Location = New System.Drawing.Point(678, 228)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(270, 100)
    Me.Button8.TabIndex = 47
    Me.Button8.Text = "Corsa allo 0 - 2°"
    Me.Button8.TextAlign = System.Drawing.ContentAlignment.BottomRight
    Me.Button8.UseVisualStyleBackColor = True
    '
    'FormMenu
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(960, 720)
    Me.Controls.Add(Me.Button8)
    Me.Controls.Add(Me.Button7)
    Me.Controls.Add(Me.Button4)
    Me.Controls.Add(Me.Button5)
    Me.Controls.Add(Me.Button6)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.ButtonEsci)
    Me.Controls.Add(Me.MainMenu1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Name = "FormMenu"
    Me.Text = "FormMenu"
    Me.MainMenu1.ResumeLayout(False)
    Me.MainMenu1.PerformLayout()
    CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
  Public WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
  Friend WithEvents ButtonEsci As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents IndicazioniDusoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Button4 As System.Windows.Forms.Button
  Friend WithEvents Button5 As System.Windows.Forms.Button
  Friend WithEvents Button6 As System.Windows.Forms.Button
  Friend WithEvents Button7 As System.Windows.Forms.Button
  Friend WithEvents Button8 As System.Windows.Forms.Button
End Class
