<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEs03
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ExtendedBackgroundProperties1 As FengariSystem.Windows.Forms.ExtendedBackgroundProperties = New FengariSystem.Windows.Forms.ExtendedBackgroundProperties()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEs03))
        Me.EserciziCompletatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiudiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WinFormResizer1 = New FengariSystem.Windows.Forms.WinFormResizer(Me.components)
        Me.PulsanteAvanti = New System.Windows.Forms.Button()
        Me.LabelConsegna = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CtrlEsattiErratiOrizzontale1 = New Lib_Bririvex.ctrlEsattiErratiOrizzontale()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.EserciziEseguitiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApriFoglioOpenOfficeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApriPDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiudiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label0 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ButtonConferma = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ApriCartellaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'EserciziCompletatiToolStripMenuItem
        '
        Me.EserciziCompletatiToolStripMenuItem.Name = "EserciziCompletatiToolStripMenuItem"
        Me.EserciziCompletatiToolStripMenuItem.Size = New System.Drawing.Size(117, 20)
        Me.EserciziCompletatiToolStripMenuItem.Text = "E&sercizi completati"
        '
        'SalvaPDFToolStripMenuItem
        '
        Me.SalvaPDFToolStripMenuItem.Name = "SalvaPDFToolStripMenuItem"
        Me.SalvaPDFToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SalvaPDFToolStripMenuItem.Text = "PDF"
        '
        'ChiudiToolStripMenuItem
        '
        Me.ChiudiToolStripMenuItem.Name = "ChiudiToolStripMenuItem"
        Me.ChiudiToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ChiudiToolStripMenuItem.Text = "Chiudi"
        '
        'WinFormResizer1
        '
        Me.WinFormResizer1.Name = "WinFormResizer1"
        Me.WinFormResizer1.ReferenceDpi = 120
        Me.WinFormResizer1.ReferenceHeight = 1080
        Me.WinFormResizer1.ReferenceWidth = 1920
        Me.WinFormResizer1.SaveTargetBounds = False
        Me.WinFormResizer1.Target = Me
        '
        'PulsanteAvanti
        '
        Me.PulsanteAvanti.BackColor = System.Drawing.SystemColors.Control
        Me.PulsanteAvanti.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        ExtendedBackgroundProperties1.ImageLayoutStyle = FengariSystem.Windows.Forms.ImageLayoutStyles.Zoom
        Me.WinFormResizer1.SetExtendedBackground(Me.PulsanteAvanti, ExtendedBackgroundProperties1)
        Me.PulsanteAvanti.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PulsanteAvanti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PulsanteAvanti.Image = CType(resources.GetObject("PulsanteAvanti.Image"), System.Drawing.Image)
        Me.PulsanteAvanti.Location = New System.Drawing.Point(818, 645)
        Me.PulsanteAvanti.Name = "PulsanteAvanti"
        Me.PulsanteAvanti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PulsanteAvanti.Size = New System.Drawing.Size(109, 63)
        Me.PulsanteAvanti.TabIndex = 83
        Me.PulsanteAvanti.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PulsanteAvanti.UseVisualStyleBackColor = False
        '
        'LabelConsegna
        '
        Me.LabelConsegna.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelConsegna.ForeColor = System.Drawing.Color.White
        Me.LabelConsegna.Location = New System.Drawing.Point(211, 648)
        Me.LabelConsegna.Name = "LabelConsegna"
        Me.LabelConsegna.Size = New System.Drawing.Size(520, 63)
        Me.LabelConsegna.TabIndex = 43
        Me.LabelConsegna.Text = "Clicca sulle etichette per inserire gli operatori."
        Me.LabelConsegna.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(196, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 80)
        Me.Label1.TabIndex = 193
        Me.Label1.Text = "88"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(358, 285)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 80)
        Me.Label2.TabIndex = 194
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(520, 285)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 80)
        Me.Label3.TabIndex = 195
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CtrlEsattiErratiOrizzontale1
        '
        Me.CtrlEsattiErratiOrizzontale1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlEsattiErratiOrizzontale1.ColoreEtichette = System.Drawing.Color.Black
        Me.CtrlEsattiErratiOrizzontale1.DimensioneFont = 10
        Me.CtrlEsattiErratiOrizzontale1.Location = New System.Drawing.Point(18, 641)
        Me.CtrlEsattiErratiOrizzontale1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.CtrlEsattiErratiOrizzontale1.Name = "CtrlEsattiErratiOrizzontale1"
        Me.CtrlEsattiErratiOrizzontale1.Size = New System.Drawing.Size(188, 67)
        Me.CtrlEsattiErratiOrizzontale1.StringaErrati = "Errati"
        Me.CtrlEsattiErratiOrizzontale1.StringaEsatti = "Esatti"
        Me.CtrlEsattiErratiOrizzontale1.TabIndex = 203
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EserciziEseguitiToolStripMenuItem, Me.ChiudiToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(960, 24)
        Me.MenuStrip1.TabIndex = 204
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'EserciziEseguitiToolStripMenuItem
        '
        Me.EserciziEseguitiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApriFoglioOpenOfficeToolStripMenuItem, Me.ApriPDFToolStripMenuItem, Me.ApriCartellaToolStripMenuItem})
        Me.EserciziEseguitiToolStripMenuItem.Name = "EserciziEseguitiToolStripMenuItem"
        Me.EserciziEseguitiToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
        Me.EserciziEseguitiToolStripMenuItem.Text = "Esercizi eseguiti"
        '
        'ApriFoglioOpenOfficeToolStripMenuItem
        '
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Name = "ApriFoglioOpenOfficeToolStripMenuItem"
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ApriFoglioOpenOfficeToolStripMenuItem.Text = "Apri foglio OpenOffice"
        '
        'ApriPDFToolStripMenuItem
        '
        Me.ApriPDFToolStripMenuItem.Name = "ApriPDFToolStripMenuItem"
        Me.ApriPDFToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ApriPDFToolStripMenuItem.Text = "Apri PDF"
        '
        'ChiudiToolStripMenuItem1
        '
        Me.ChiudiToolStripMenuItem1.Name = "ChiudiToolStripMenuItem1"
        Me.ChiudiToolStripMenuItem1.Size = New System.Drawing.Size(54, 20)
        Me.ChiudiToolStripMenuItem1.Text = "Chiudi"
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.White
        Me.Label0.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label0.Location = New System.Drawing.Point(34, 285)
        Me.Label0.Name = "Label0"
        Me.Label0.Size = New System.Drawing.Size(80, 80)
        Me.Label0.TabIndex = 205
        Me.Label0.Text = "88"
        Me.Label0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Verdana", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(120, 285)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 80)
        Me.Label11.TabIndex = 206
        Me.Label11.Text = "+"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Verdana", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(282, 285)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 80)
        Me.Label12.TabIndex = 207
        Me.Label12.Text = "+"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Verdana", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(444, 285)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 80)
        Me.Label13.TabIndex = 208
        Me.Label13.Text = "+"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonConferma
        '
        Me.ButtonConferma.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonConferma.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonConferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonConferma.Image = CType(resources.GetObject("ButtonConferma.Image"), System.Drawing.Image)
        Me.ButtonConferma.Location = New System.Drawing.Point(429, 473)
        Me.ButtonConferma.Name = "ButtonConferma"
        Me.ButtonConferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonConferma.Size = New System.Drawing.Size(103, 69)
        Me.ButtonConferma.TabIndex = 209
        Me.ButtonConferma.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonConferma.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Verdana", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(606, 285)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 80)
        Me.Label14.TabIndex = 211
        Me.Label14.Text = "+"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(682, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 80)
        Me.Label4.TabIndex = 210
        Me.Label4.Text = "Label5"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(844, 285)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 80)
        Me.Label5.TabIndex = 212
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Verdana", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(768, 285)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 80)
        Me.Label15.TabIndex = 213
        Me.Label15.Text = "+"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ApriCartellaToolStripMenuItem
        '
        Me.ApriCartellaToolStripMenuItem.Name = "ApriCartellaToolStripMenuItem"
        Me.ApriCartellaToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ApriCartellaToolStripMenuItem.Text = "Apri cartella"
        '
        'FormEs03
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(960, 720)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonConferma)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label0)
        Me.Controls.Add(Me.CtrlEsattiErratiOrizzontale1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PulsanteAvanti)
        Me.Controls.Add(Me.LabelConsegna)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormEs03"
        CType(Me.WinFormResizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WinFormResizer1 As FengariSystem.Windows.Forms.WinFormResizer
    Friend WithEvents ChiudiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelConsegna As System.Windows.Forms.Label
    Friend WithEvents EserciziCompletatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvaPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PulsanteAvanti As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CtrlEsattiErratiOrizzontale1 As Lib_Bririvex.ctrlEsattiErratiOrizzontale
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EserciziEseguitiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiudiToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApriFoglioOpenOfficeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApriPDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label0 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents ButtonConferma As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ApriCartellaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
