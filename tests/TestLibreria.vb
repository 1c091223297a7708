Imports Lib_Bririvex

Public Class TestLibreria

    ''' <summary>
    ''' Report and Temporanei are the "report" and "tmp" folders under CartellaProgramma, and the
    ''' tests below assert on their exact contents.
    ''' </summary>
    Private ReadOnly Report As String = Path.Combine(CartellaProgramma, "report")
    Private ReadOnly Temporanei As String = Path.Combine(CartellaProgramma, "tmp")

    Private Shared Function Nomi(ByVal Cartella As String) As String()
        ' Returns every file path relative to Cartella, sorted so that arrays can be compared
        ' whatever order the file system lists them in; for example, with Cartella "/x/tmp" the
        ' file "/x/tmp/sotto/a.png" becomes "sotto/a.png", because Substring skips the folder and
        ' its separator, which assumes Cartella has no trailing separator.
        Return Directory.GetFiles(Cartella, "*", SearchOption.AllDirectories).Select(Function(F) F.Substring(Cartella.Length + 1)).OrderBy(Function(F) F).ToArray
    End Function

    <Fact>
    Public Sub SalvaImmagine_UsaIlPrimoNumeroLibero_SaltandoIFileCheCiSono()
        Esegui(Sub()
                   clsGestioneCartelle.TrovaCartellaArchivio()
                   ' Only earlier img_*.png files are removed, so the numbering starts from a
                   ' known state while other report files stay.
                   For Each Vecchia As String In Directory.GetFiles(Report, "img_*.png")
                       File.Delete(Vecchia)
                   Next
                   ' Empty placeholders hold numbers 1 and 3, so the two saves must take 2, the
                   ' first free number, and then 4, skipping the existing 3.
                   File.WriteAllText(Path.Combine(Report, "img_1.png"), "")
                   File.WriteAllText(Path.Combine(Report, "img_3.png"), "")

                   clsCatturaSchermo.SalvaImmagine(8, 8, 0, 0, False)
                   clsCatturaSchermo.SalvaImmagine(8, 8, 0, 0, False)
                   ' The filter keeps only img_ names, so other files in the report folder do not
                   ' affect the comparison.
                   Assert.Equal({"img_1.png", "img_2.png", "img_3.png", "img_4.png"}, Nomi(Report).Where(Function(N) N.StartsWith("img_")))
                   ' The bytes are read into a MemoryStream so that the Bitmap does not keep the
                   ' file open; the check proves that a real PNG was written, not just a file with
                   ' the right name.
                   Using Immagine As New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(Report, "img_2.png"))))
                       Assert.Equal(Imaging.ImageFormat.Png.Guid, Immagine.RawFormat.Guid)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SalvaImmagineTemporanea_NomeDiRadiceEContatore_TrasparenzaSoloSeAccesa()
        Esegui(Sub()
                   clsGestioneCartelle.TrovaCartellaArchivio()
                   ' Emptying tmp first makes the exact list of names at the end predictable.
                   clsGestioneCartelle.EliminaFileTemporanei()
                   ' A red window under the captured area
                   Dim Rossa As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                                               .Location = New Point(0, 0), .Size = New Size(600, 600), .BackColor = Color.Red}
                   ' The red form must be on screen and painted before the capture, hence the wait
                   ' for Visible followed by roughly one more second.
                   Rossa.Show()
                   Attendi(Function() Rossa.Visible)
                   Dim Limite As Date = Now.AddSeconds(1)
                   Attendi(Function() Now > Limite)

                   ' The root fixes the temporary names: the root followed by a counter, here
                   ' 4821931 and then 4821932.
                   clsGestioneCartelle.RadicePerReport = "482193"
                   clsCatturaSchermo.RendiTrasparente(Color.Red, False)
                   clsCatturaSchermo.SalvaImmagineTemporanea(100, 100, 4, 4)
                   clsCatturaSchermo.RendiTrasparente(Color.Red, True)
                   clsCatturaSchermo.SalvaImmagineTemporanea(100, 100, 4, 4)
                   ' Transparency is switched back off, so tests that capture later are not
                   ' affected by this shared setting.
                   clsCatturaSchermo.RendiTrasparente(Color.Red, False)

                   Assert.Equal({"4821931.png", "4821932.png"}, Nomi(Temporanei))
                   Dim Pixel As Func(Of String, Color) = Function(Nome)
                                                             Using Immagine As New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(Temporanei, Nome))))
                                                                 Return Immagine.GetPixel(1, 1)
                                                             End Using
                                                         End Function
                   ' ToArgb is compared because Color equality also looks at the name, and the
                   ' named Color.Red would not equal an unnamed red read from a pixel.
                   Assert.Equal(Color.Red.ToArgb, Pixel("4821931.png").ToArgb)
                   ' With transparency on, the red pixel must come out fully transparent.
                   Assert.Equal(0, Pixel("4821932.png").A)
               End Sub)
    End Sub

    <Fact>
    Public Sub EliminaFileTemporanei_ConRadiceTogliePerPrefissoAncheNelleSottocartelle_SenzaRadiceTutto()
        ' Starts from an empty tmp folder.
        clsGestioneCartelle.TrovaCartellaArchivio()
        clsGestioneCartelle.EliminaFileTemporanei()
        Directory.CreateDirectory(Path.Combine(Temporanei, "sotto"))
        ' Files for roots 123456 (one of them in "sotto"), 1234567, 654321 and 777777 (in
        ' "sotto").
        For Each Nome As String In {"1234561.png", "12345671.png", "6543211.png", Path.Combine("sotto", "1234562.png"), Path.Combine("sotto", "7777771.png")}
            File.WriteAllText(Path.Combine(Temporanei, Nome), "")
        Next

        ' The root is a prefix: 123456 also takes the files of root 1234567
        clsGestioneCartelle.EliminaFileTemporanei("123456")
        ' 1234561.png, 12345671.png and sotto/1234562.png are gone; only the files of the other
        ' two roots remain.
        Assert.Equal({"6543211.png", Path.Combine("sotto", "7777771.png")}, Nomi(Temporanei))

        clsGestioneCartelle.EliminaFileTemporanei()
        Assert.Empty(Nomi(Temporanei))
        ' Deleting with no root removes files only; the subfolder itself must survive.
        Assert.True(Directory.Exists(Path.Combine(Temporanei, "sotto")))
    End Sub

    <Fact>
    Public Sub ColoreContrasto_InverteRossoVerdeBlu_ConservaLAlfa_EVicinoAlGrigioMedioDaBianco()
        ' Each channel becomes 255 minus its value: Red (255,0,0) gives (0,255,255), and Navy
        ' (0,0,128) gives (255,255,127).
        Assert.Equal(Color.FromArgb(0, 255, 255).ToArgb, clsColoriForm.ColoreContrasto(Color.Red).ToArgb)
        Assert.Equal(Color.FromArgb(255, 255, 127).ToArgb, clsColoriForm.ColoreContrasto(Color.Navy).ToArgb)
        ' The alpha of 100 is copied unchanged, and only the colour channels are inverted.
        Assert.Equal(Color.FromArgb(100, 0, 255, 255).ToArgb, clsColoriForm.ColoreContrasto(Color.FromArgb(100, 255, 0, 0)).ToArgb)
        ' Mid greys 128 and 127 would invert to almost the same grey, so White is returned
        ' instead; without ToArgb, the result must be the named Color.White itself.
        Assert.Equal(Color.White, clsColoriForm.ColoreContrasto(Color.FromArgb(128, 128, 128)))
        Assert.Equal(Color.White, clsColoriForm.ColoreContrasto(Color.FromArgb(127, 127, 127)))
        ' A grey of 120 lies outside that band and is simply inverted: 255 - 120 = 135.
        Assert.Equal(Color.FromArgb(135, 135, 135).ToArgb, clsColoriForm.ColoreContrasto(Color.FromArgb(120, 120, 120)).ToArgb)
    End Sub

    <Fact>
    Public Sub ColoraEtichetteESfumatura_RicoloranoSoloLeEtichetteDirette_LaSfumaturaSoloIlTitolo()
        Esegui(Sub()
                   Dim Forma As New Form
                   Dim Titolo As New Label With {.Name = "LabelTitoloProgramma", .ForeColor = Color.Black}
                   Dim Altra As New Label With {.Name = "Altra", .ForeColor = Color.Black}
                   Dim Pulsante As New Button With {.ForeColor = Color.Black}
                   Dim Pannello As New Panel
                   ' A label with the title's name but nested in a panel checks that only the
                   ' form's direct controls are touched.
                   Dim Interna As New Label With {.Name = "LabelTitoloProgramma", .ForeColor = Color.Black}
                   Pannello.Controls.Add(Interna)
                   Forma.Controls.AddRange({Titolo, Altra, Pulsante, Pannello})

                   ' A Graphics taken from a small bitmap gives the gradient routine a surface
                   ' without drawing on screen.
                   Using Superficie As Graphics = Graphics.FromImage(New Bitmap(10, 10))
                       clsColoriForm.SfumaFormOrizzontale(clsColoriForm.QualiColori.AquaNavy, Forma, Superficie)
                   End Using
                   ' The gradient turns only the direct LabelTitoloProgramma Gold; the other
                   ' label, the button and the nested title label stay black.
                   Assert.Equal({Color.Gold, Color.Black, Color.Black, Color.Black}, {Titolo.ForeColor, Altra.ForeColor, Pulsante.ForeColor, Interna.ForeColor})

                   clsColoriForm.ColoraEtichette(Color.Red, Forma)
                   ' ColoraEtichette recolours every direct Label whatever its name, but neither
                   ' the button nor the label inside the panel.
                   Assert.Equal({Color.Red, Color.Red, Color.Black, Color.Black}, {Titolo.ForeColor, Altra.ForeColor, Pulsante.ForeColor, Interna.ForeColor})
               End Sub)
    End Sub

End Class
