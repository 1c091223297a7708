''' <summary>
''' Esempio delle chiamate di Lib_Bririvex che il programma non fa: catture dello schermo nelle
''' cartelle dei report e dei file temporanei, pulizia dei temporanei e colori di contrasto.
''' </summary>
Module Esempio

    Sub Main()
        ' Archive and report root are set up before any folder name is printed or used below.
        clsGestioneCartelle.TrovaCartellaArchivio()
        clsGestioneCartelle.ImpostaRadicePerReport()
        Console.WriteLine("Report: " & clsGestioneCartelle.NomeCartellaReport)
        Console.WriteLine("Temporanei: " & clsGestioneCartelle.NomeCartellaFileTemporanei & " (radice " & clsGestioneCartelle.RadicePerReport & ")")
        Console.WriteLine("Schermo: " & clsCatturaSchermo.DimensioneSchermo.ToString)

        clsCatturaSchermo.RendiTrasparente(Color.Black, True)
        clsCatturaSchermo.SalvaImmagineTemporanea(0, 0, 320, 200)
        clsCatturaSchermo.SalvaImmagine(320, 200, 0, 0, False)
        ' Both folders are listed, so the output shows where each of the two captures landed.
        Elenca("Salvati nei report", clsGestioneCartelle.NomeCartellaReport)
        Elenca("Salvati nei temporanei", clsGestioneCartelle.NomeCartellaFileTemporanei)

        clsGestioneCartelle.EliminaFileTemporanei(clsGestioneCartelle.RadicePerReport)
        ' The temporary folder is listed again after cleaning the report root, so the output shows
        ' what that cleanup left there.
        Elenca("Rimasti nei temporanei dopo la pulizia della radice", clsGestioneCartelle.NomeCartellaFileTemporanei)

        ' Four colors of different brightness show the contrast color for both dark and light
        ' inputs.
        For Each Colore As Color In {Color.Red, Color.Navy, Color.Gray, Color.White}
            Console.WriteLine("Contrasto di " & Colore.Name & ": " & clsColoriForm.ColoreContrasto(Colore).ToString)
        Next
    End Sub

    Private Sub Elenca(ByVal Titolo As String, ByVal Cartella As String)
        Console.WriteLine(Titolo & ":")
        ' Directory.GetFiles lists only the files directly in Cartella, not those in subfolders,
        ' and throws if the folder does not exist.
        For Each NomeFile As String In Directory.GetFiles(Cartella)
            Console.WriteLine("  " & Path.GetFileName(NomeFile))
        Next
    End Sub

End Module
