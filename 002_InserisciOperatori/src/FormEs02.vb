' Runs an arithmetic exercise where the pupil fills the four gaps between five numbers with +, -
' or = so that the equation holds. When the form is shown, GeneraEsercizio builds a chain of three
' random single-digit operations whose partial results never go below zero, then lays out the five
' numbers forwards or reversed. Clicks on the operator labels cycle their sign, and ButtonConferma
' checks the answer by evaluating each side of the "=" with PrimoAddendo and SecondoAddendo. Each
' exercise gets a row in ElencoAddizioni, which StampaScheda writes to an OpenOffice document or a
' PDF.
Imports Lib_Bririvex
Imports Lib_Bririvex.clsOO_Testo
Imports Lib_Bririvex.clsGestioneCartelle
Imports System.Math
Public Class FormEs02
    ''' <summary>
    ''' Number of exercises generated so far, and also the row of ElencoAddizioni that belongs to
    ''' the current exercise.
    ''' </summary>
    Dim QuantiFatti As Integer = 0
    Dim MioRandom As New Random
    ''' <summary>
    ''' Column 0 holds the equation text once it is solved. Column 1 collects one "*" for each wrong
    ''' confirmation.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"
    'numero operatori da cercare per volta
    Dim NumBase As Integer = 3
    'etichette con i numeri
    Dim EtichetteNumeri(NumBase + 1) As Label
    'etichette con gli operatori
    Dim EtichetteOperatori(NumBase) As Label


    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Randomize()
        ImpostaForm(Me)
        ImpostaMatrici()

    End Sub


    ''' <summary>
    ''' Fills the arrays from designer labels by name: the numbers come from Label0 to Label4 and
    ''' the operators from Label11 to Label14. Only the operator labels get a click handler. This
    ''' runs on Load, before Shown builds the first exercise, so the arrays are ready when
    ''' GeneraEsercizio uses them.
    ''' </summary>
    Private Sub ImpostaMatrici()
        Dim Quale As Integer
        For Quale = 0 To NumBase + 1
            EtichetteNumeri(Quale) = RecuperaLabel(Quale)
        Next
        For Quale = 0 To NumBase
            EtichetteOperatori(Quale) = RecuperaLabel(Quale + 11)
            AddHandler EtichetteOperatori(Quale).Click, AddressOf LabelOperatori_Click
        Next
    End Sub

    ''' <summary>
    ''' Looks only at the form's direct child controls for a Label named "Label" plus the index, and
    ''' returns Nothing when none matches.
    ''' </summary>
    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim Ogg As Control
        Dim Ris As Label = Nothing

        For Each Ogg In Me.Controls
            If TypeOf Ogg Is Label Then
                If Ogg.Name = "Label" & NumeroMatrice.ToString.Trim Then Ris = Ogg
            End If
        Next

        Return Ris
    End Function

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ColoreEtichetteBase
        LabelConsegna.ForeColor = ColoreEtichetteBase

        ' The feedback images are loaded from the immaginirinforzo folder next to the executable.
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        CtrlEsattiErratiOrizzontale1.Azzera()
        GeneraEsercizio()
    End Sub

    Private Sub PulsanteAvanti_Click(sender As Object, e As EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub

    Private Sub ApriFoglioOpenOfficeToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub ApriPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        Dim StringaEsiti As String
        Try
            Dim Quale As Integer
            Dim Str As String

            ' verifico se c'è OpenOffice
            ControllaPresenzaOpenOffice()
            If Not ControllaPresenzaOpenOffice() Then
                MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
                Exit Sub
            End If

            ' creo il documento
            CreaDocumentoNascosto()
            ' e ci inserisco qualcosa
            InserisciData()

            InserisciTitolo(TitoloEsercizio)

            ' The first line of the sheet is the tally control's correct and wrong label texts
            ' joined by " - ".
            StringaEsiti = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            ScriviTesto(StringaEsiti, 0)

            For Quale = 1 To QuantiFatti
                Str = ElencoAddizioni(Quale, 0)

                ' A row with no wrong tries gets no bracket. For example, two wrong tries followed
                ' by a success print "7 - 3 = 2 + 2 (**)".
                If ElencoAddizioni(Quale, 1) > "" Then
                    Str &= " (" & ElencoAddizioni(Quale, 1) & ")"
                End If
                ScriviTesto(Str, 0)
            Next Quale
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try

        ' stampo o salvo in PDF
        If SePdf Then
            SalvaPDF()
            ChiudiDocumento()
        Else
            SalvaDocumento()
        End If
    End Sub


    Private Sub GeneraEsercizio()
        Dim Quale As Integer
        Dim A, B, C, D, E As Integer
        Dim MioRisultato As Integer
        Dim RisultatoParziale As Integer

        ' Confirm stays enabled and Next stays disabled until the answer is right.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()

        ' The counter moves on before any answer, so row 0 of ElencoAddizioni is never used. A
        ' skipped exercise leaves an empty row. Past row 200 the array grows.
        QuantiFatti += 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)

        ' svuota le questioncelle
        For Quale = 0 To NumBase + 1
            EtichetteNumeri(Quale).Text = ""
        Next
        For Quale = 0 To NumBase
            EtichetteOperatori(Quale).Text = ""
            ' Tag "0" marks an empty gap, and the click handler reads it to pick the next sign.
            EtichetteOperatori(Quale).Tag = "0"
        Next

        'mi genero 5 cifre
        MioRisultato = 0

        'primo addendo
        B = MioRandom.Next(1, 10)
        'secondo addendo
        C = MioRandom.Next(1, 10)
        'segno tra i 2 addendi
        A = MioRandom.Next(2)
        'inserisco
        If A = 0 Then
            'scelgo +
            MioRisultato = B + C

        Else
            'scelgo -
            MioRisultato = B - C
            ' Redraws both numbers until the difference is at least 2. For example, 3 - 8 is
            ' replaced until a draw such as 7 - 3 = 4 comes up. After this step MioRisultato is at
            ' least 2 with either sign, since the smallest sum is 1 + 1.
            Do Until MioRisultato >= 2
                'scelgo numeri che diano il risultato positivo
                B = MioRandom.Next(1, 10)
                C = MioRandom.Next(1, 10)
                MioRisultato = B - C

            Loop

        End If


        'aggiungo il terzo addendo al precedente risultato
        'riapplico il ciclo
        D = MioRandom.Next(1, 10)
        A = MioRandom.Next(2)
        RisultatoParziale = 0
        'inserisco
        If A = 0 Then
            'scelgo +
            RisultatoParziale = MioRisultato + D

        Else
            'scelgo -
            RisultatoParziale = MioRisultato - D
            ' MioRisultato is at least 2 here, so D = 1 always satisfies the condition and the
            ' loop can end. Afterwards the partial result is at least 1.
            Do Until RisultatoParziale >= 1
                'scelgo numeri che diano il risultato positivo
                D = MioRandom.Next(1, 10)
                RisultatoParziale = MioRisultato - D

            Loop

        End If
        MioRisultato = RisultatoParziale


        'aggiungo il quarto addendo al precedente risultato
        'riapplico il ciclo
        E = MioRandom.Next(1, 10)
        A = MioRandom.Next(2)
        RisultatoParziale = 0
        'inserisco
        If A = 0 Then
            'scelgo +
            RisultatoParziale = MioRisultato + E

        Else
            'scelgo -
            RisultatoParziale = MioRisultato - E
            ' E = 1 always works here as well, and the final result may be 0, for example 1 - 1.
            Do Until RisultatoParziale >= 0
                'scelgo numeri che diano il risultato positivo
                E = MioRandom.Next(1, 10)
                RisultatoParziale = MioRisultato - E

            Loop

        End If
        MioRisultato = RisultatoParziale


        'adesso inserisco
        'rende casuale l'ordine
        A = MioRandom.Next(2)

        ' The numbers appear either as B, C, D, E and then the result, or as the result followed
        ' by E, D, C, B. This lets the correct "=" sit in the last gap or the first.
        If A = 0 Then

            EtichetteNumeri(0).Text = B
            EtichetteNumeri(1).Text = C
            EtichetteNumeri(2).Text = D
            EtichetteNumeri(3).Text = E
            EtichetteNumeri(4).Text = MioRisultato


        Else

            EtichetteNumeri(4).Text = B
            EtichetteNumeri(3).Text = C
            EtichetteNumeri(2).Text = D
            EtichetteNumeri(1).Text = E
            EtichetteNumeri(0).Text = MioRisultato

        End If

    End Sub


    Private Sub ChiudiToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ChiudiToolStripMenuItem1.Click
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each click adds one to the Tag and wraps 4 back to 1, so the sign cycles +, -, =. After the
    ''' first click a gap never returns to empty. Tag and Text are reached by late binding on
    ''' sender, and the string Tag is converted to Integer implicitly.
    ''' </summary>
    Private Sub LabelOperatori_Click(sender As Object, e As EventArgs)
        'tag può essere
        '0 vuoto
        '1 addizione
        '2 sottrazione
        '3 uguale
        Dim Cosa As Integer

        Cosa = sender.tag

        Cosa = Cosa + 1
        If Cosa = 4 Then Cosa = 1

        sender.Tag = Cosa.ToString.Trim

        Select Case Cosa
            Case 0
                sender.text = ""
            Case 1
                sender.text = "+"
            Case 2
                sender.text = "-"
            Case 3
                sender.text = "="
        End Select


    End Sub

    Private Sub ButtonConferma_Click(sender As Object, e As EventArgs) Handles ButtonConferma.Click
        Dim N1 As Integer
        Dim Conta As Integer
        Dim Primo As Integer
        Dim Secondo As Integer

        'controllo che siano stati inseriti tutti gli operatori

        For N1 = 0 To NumBase
            ' Every gap must hold a sign before the equation is checked; otherwise the pupil is
            ' told and nothing is recorded.
            If EtichetteOperatori(N1).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next

        Conta = 0
        For N1 = 0 To NumBase
            If EtichetteOperatori(N1).Text = "=" Then Conta += 1
        Next
        ' Exactly one "=" is required, which PrimoAddendo and SecondoAddendo rely on to split the
        ' two sides.
        If Conta = 0 Then
            MsgBox("Non hai inserito il segno =")
            Exit Sub
        ElseIf Conta > 1 Then
            MsgBox("Devi inserire solo una volta il segno =")
            Exit Sub
        End If


        Primo = PrimoAddendo()
        Secondo = SecondoAddendo()

        ' On success the equation text is rebuilt from the labels, for example "7 - 3 = 2 + 2". A
        ' wrong try only adds one "*" and leaves Confirm enabled for another attempt.
        If Primo = Secondo Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()

            ElencoAddizioni(QuantiFatti, 0) = ""

            For N1 = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(N1).Text & " " & EtichetteOperatori(N1).Text & " "
            Next N1

            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(NumBase + 1).Text


        Else
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()
        End If
    End Sub

    ''' <summary>
    ''' Works strictly left to right from the first number and returns as soon as it meets "=". For
    ''' 7 - 3 = 2 + 2 it gives 4. If "=" is in the first gap, the result is just the first number.
    ''' </summary>
    Private Function PrimoAddendo() As Integer
        Dim Quale As Integer
        Dim Risultato As Integer
        Dim Operatore As String

        Risultato = EtichetteNumeri(0).Text
        For Quale = 0 To NumBase
            Operatore = EtichetteOperatori(Quale).Text
            Select Case Operatore
                Case "+"
                    Risultato = Risultato + CInt(EtichetteNumeri(Quale + 1).Text)
                Case "-"
                    Risultato = Risultato - CInt(EtichetteNumeri(Quale + 1).Text)
                Case "="
                    Return Risultato
            End Select
        Next Quale
        Return Risultato
    End Function

    ''' <summary>
    ''' Ignores the signs before "=", starts from the number just after it, and applies the
    ''' remaining signs. For 7 - 3 = 2 + 2 it gives 2 + 2 = 4.
    ''' </summary>
    Private Function SecondoAddendo() As Integer
        Dim Quale As Integer
        Dim Risultato As Integer
        Dim Operatore As String
        Dim FaccioCalcoli As Boolean

        'deve restituire il risultato dopo l'uguale
        Risultato = 0
        FaccioCalcoli = False

        For Quale = 0 To NumBase
            Operatore = EtichetteOperatori(Quale).Text

            Select Case Operatore
                Case "+"
                    If FaccioCalcoli Then Risultato += CInt(EtichetteNumeri(Quale + 1).Text)
                Case "-"
                    If FaccioCalcoli Then Risultato -= CInt(EtichetteNumeri(Quale + 1).Text)
                Case "="
                    FaccioCalcoli = True
                    Risultato += CInt(EtichetteNumeri(Quale + 1).Text)
            End Select
        Next Quale
        Return Risultato
    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Opens the report folder with the shell's default handler for folders.
        Process.Start(NomeCartellaReport)
    End Sub
End Class
