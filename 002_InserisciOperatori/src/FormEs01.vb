' Runs an arithmetic exercise: four numbers sit in fixed labels, and the pupil clicks the three
' labels between them to place +, - and = so that the equation holds. Load binds the label arrays.
' Shown resets the score control and builds the first exercise, and each Avanti click builds the
' next one after a correct answer. Confirm checks the operators, evaluates both sides left to
' right and scores the attempt. It stores solved equations and wrong-attempt marks in
' ElencoAddizioni, which StampaScheda writes to an OpenOffice text document or a PDF.
Imports Lib_Bririvex

Public Class FormEs01

    ''' <summary>
    ''' Counts the exercises generated, including the one on screen; it is also the ElencoAddizioni
    ''' row of the current exercise and the last row StampaScheda prints.
    ''' </summary>
    Dim QuantiFatti As Integer = 0
    Dim MioRandom As New Random
    ''' <summary>
    ''' Rows 1 and up are used, and row 0 stays empty because QuantiFatti is incremented before any
    ''' write. Column 0 holds the solved equation and column 1 holds one asterisk per wrong attempt.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"
    ''' <summary>
    ''' Filled by ImpostaMatrici from Label0 to Label3: the four numbers in display order.
    ''' </summary>
    Dim EtichetteNumeri(3) As Label
    ''' <summary>
    ''' Filled from Label11 to Label13; operator C sits between numbers C and C+1, which
    ''' PrimoAddendo and SecondoAddendo rely on.
    ''' </summary>
    Dim EtichetteOperatori(2) As Label

#Region "Inizio programma"

    '-----------------------------------------------------------------------------------
    'Al primo caricamento
    '------

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Randomize()
        ImpostaForm(Me)
        ' Must run before Shown, since GeneraEsercizio writes through the label arrays.
        ImpostaMatrici()
    End Sub


    Private Sub ImpostaMatrici()
        For A As Integer = 0 To 3
            EtichetteNumeri(A) = RecuperaLabel(A)
        Next
        For A As Integer = 0 To 2
            EtichetteOperatori(A) = RecuperaLabel(A + 11)
            ' Only the operator labels get a click handler; each click cycles the clicked label's
            ' operator.
            AddHandler EtichetteOperatori(A).Click, AddressOf LabelOperatori_Click
        Next
    End Sub

    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim ControlloCorrente As Control
        Dim Risultato As Label = Nothing

        ' Only the form's direct children are searched, so a label placed inside a container is
        ' not found and Nothing is returned.
        For Each ControlloCorrente In Me.Controls
            If TypeOf ControlloCorrente Is Label Then
                If ControlloCorrente.Name = "Label" & NumeroMatrice.ToString.Trim Then
                    Risultato = ControlloCorrente
                End If
            End If
        Next
        Return Risultato
    End Function

    '-----------------------------------------------------------------------------------
    'Quando mostra la scheda
    '------
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ColoreEtichetteBase
        LabelConsegna.ForeColor = ColoreEtichetteBase

        ' The right and wrong feedback images are loaded from the immaginirinforzo folder beside
        ' the executable.
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        CtrlEsattiErratiOrizzontale1.Azzera()
        GeneraEsercizio()

    End Sub

#End Region

    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub

    Private Sub ApriFoglioOpenOfficeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub ApriPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        Try
            clsOO_Testo.ControllaPresenzaOpenOffice()
            Dim Esito As Boolean = clsOO_Testo.ControllaPresenzaOpenOffice

            If Esito = False Then
                Dim Msg As String
                Msg = "Non trovo OpenOffice installato su questo computer"
                MsgBox(Msg, MsgBoxStyle.Critical, "Azione annullata")
                Exit Sub
            Else
                ' The report is built in a hidden document: the date, the title, a score line made
                ' from the control's two counters, then one line per exercise.
                clsOO_Testo.CreaDocumentoNascosto()

                clsOO_Testo.InserisciData()
                clsOO_Testo.InserisciTitolo(TitoloEsercizio)

                Dim Riga As String
                Riga = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
                clsOO_Testo.ScriviTesto(Riga, 0)

                Dim Testo As String
                ' Rows run from 1 to QuantiFatti, so the exercise on screen is included; until it
                ' is solved its column 0 is empty and only its asterisks, if any, are printed.
                For A As Integer = 1 To QuantiFatti
                    Testo = ElencoAddizioni(A, 0)
                    ' Any nonempty marks string compares greater than empty, so a row solved after
                    ' two misses prints as, for example, 5 + 2 = 3 + 4 (**).
                    If ElencoAddizioni(A, 1) > "" Then
                        Testo = Testo & " (" & ElencoAddizioni(A, 1) & ")"
                    End If

                    clsOO_Testo.ScriviTesto(Testo, 0)
                Next
            End If
        Catch ex As Exception
            ' Any failure while building the document shows its message and returns before
            ' anything is saved.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try


        If SePdf = True Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If

    End Sub

    Private Sub GeneraEsercizio()
        ' Avanti stays disabled until ButtonConferma accepts an answer, so an exercise cannot be
        ' skipped while unsolved.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()

        QuantiFatti += 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)
        For A As Integer = 0 To 3
            EtichetteNumeri(A).Text = ""
        Next
        For A As Integer = 0 To 2
            EtichetteOperatori(A).Text = ""
            ' Tag holds the operator cycle state as text; "0" means no operator has been chosen
            ' yet, so the first click shows +.
            EtichetteOperatori(A).Tag = "0"
        Next

        Dim D1, D2, D3 As Integer
        Dim S As Integer
        Dim Somma As Integer = 0

        ' Next(1, 10) gives 1 to 9, and Next(2) gives 0 or 1, choosing addition or subtraction.
        D1 = MioRandom.Next(1, 10)
        D2 = MioRandom.Next(1, 10)
        S = MioRandom.Next(2)

        If S = 0 Then
            Somma = D1 + D2
        Else
            Somma = D1 - D2
            ' For subtraction both numbers are redrawn until the difference is at least 1, so 3 -
            ' 7 is rejected and 8 - 5 = 3 is kept.
            Do Until Somma >= 1
                D1 = MioRandom.Next(1, 10)
                D2 = MioRandom.Next(1, 10)
                Somma = D1 - D2
            Loop
        End If

        D3 = MioRandom.Next(1, 10)
        S = MioRandom.Next(2)
        Dim Risultato As Integer = 0

        If S = 0 Then
            Risultato = Somma + D3
        Else
            Risultato = Somma - D3
            ' Only D3 is redrawn; because Somma is at least 1, some D3 always keeps the result at
            ' 0 or above, for example D3 up to 3 when Somma is 3.
            Do Until Risultato >= 0
                D3 = MioRandom.Next(1, 10)
                Risultato = Somma - D3
            Loop
        End If

        ' The numbers appear either in generation order or reversed: 8 - 5 - 2 = 1 shows as 8, 5,
        ' 2, 1 or as 1, 2, 5, 8, and the latter is solvable as 1 + 2 + 5 = 8.
        S = MioRandom.Next(2)
        If S = 0 Then
            EtichetteNumeri(0).Text = D1
            EtichetteNumeri(1).Text = D2
            EtichetteNumeri(2).Text = D3
            EtichetteNumeri(3).Text = Risultato
        Else
            EtichetteNumeri(3).Text = D1
            EtichetteNumeri(2).Text = D2
            EtichetteNumeri(1).Text = D3
            EtichetteNumeri(0).Text = Risultato
        End If
    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChiudiToolStripMenuItem1.Click
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub LabelOperatori_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Tag is converted late-bound from the string set in GeneraEsercizio; incrementing it and
        ' wrapping 4 back to 1 cycles +, -, = and never returns the label to empty.
        Dim TagTemp As Integer = sender.tag
        TagTemp += 1
        If TagTemp = 4 Then
            TagTemp = 1
        End If
        sender.Tag = TagTemp.ToString.Trim

        Select Case TagTemp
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


    Private Sub ButtonConferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonConferma.Click
        'Controllo che siano stati inseriti tutti gli operatori
        For A As Integer = 0 To 2
            If EtichetteOperatori(A).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next

        'Controllo che ci sia soltanto un segno =
        Dim NumeroSegni As Integer = 0

        For A As Integer = 0 To 2
            If EtichetteOperatori(A).Text = "=" Then
                NumeroSegni += 1
            End If
        Next

        If NumeroSegni = 0 Then
            MsgBox("Non hai inserito il segno =")
            Exit Sub
        ElseIf NumeroSegni > 1 Then
            MsgBox("Devi inserire solo una volta il segno =")
            Exit Sub
        End If

        Dim MioPrimoAddendo, MioSecondoAddendo As Integer

        ' PrimoAddendo evaluates the part before = and SecondoAddendo the part after it, so any
        ' placement that balances counts as correct, not only the generated one.
        MioPrimoAddendo = PrimoAddendo()
        MioSecondoAddendo = SecondoAddendo()

        If MioPrimoAddendo = MioSecondoAddendo Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()


            ' The solved equation is stored as numbers and operators separated by single spaces,
            ' for example 8 - 5 - 2 = 1.
            ElencoAddizioni(QuantiFatti, 0) = ""

            For C As Integer = 0 To 2
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(C).Text & " " & EtichetteOperatori(C).Text & " "
            Next
            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(3).Text

        Else
            ' Each wrong attempt adds one asterisk to this exercise's row; the asterisks remain
            ' after the exercise is later solved.
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()

        End If
    End Sub

    Private Function PrimoAddendo() As Integer
        ' Ho nella matrice EtichetteOperatori tutti gli operatori
        'quindi li elaboro fino ad arrivare all'uguale
        Dim MioTotale As Integer
        ' Label text is converted to Integer implicitly, and evaluation runs strictly left to
        ' right: 8 - 5 - 2 = 1 gives 8, then 3, then 1, and returns 1 at the =.
        MioTotale = EtichetteNumeri(0).Text

        For C As Integer = 0 To 2
            Select Case EtichetteOperatori(C).Text
                Case "+"
                    MioTotale = MioTotale + EtichetteNumeri(C + 1).Text
                Case "-"
                    MioTotale = MioTotale - EtichetteNumeri(C + 1).Text
                Case "="
                    Return MioTotale
            End Select
        Next

        ' Reached only when no = is present, which ButtonConferma rules out before calling.
        Return MioTotale

    End Function

    Private Function SecondoAddendo() As Integer
        ' Operators before the = are ignored; the = adds the number after it to 0, and any later +
        ' or - applies to the numbers that follow, so 5 + 2 = 3 + 4 gives 3 and then 7.
        Dim MioTotale As Integer = 0
        Dim HoTrovatoLuguale As Boolean = False

        For C As Integer = 0 To 2
            Select Case EtichetteOperatori(C).Text
                Case "+"
                    If HoTrovatoLuguale = True Then
                        MioTotale = MioTotale + EtichetteNumeri(C + 1).Text
                    End If
                Case "-"
                    If HoTrovatoLuguale = True Then
                        MioTotale = MioTotale - EtichetteNumeri(C + 1).Text
                    End If
                Case "="
                    HoTrovatoLuguale = True
                    MioTotale = MioTotale + EtichetteNumeri(C + 1).Text
            End Select
        Next
        Return MioTotale

    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' The report folder path is handed to the shell, which opens it with its default handler.
        Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub

End Class
