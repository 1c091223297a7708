' Runs a drill on a five-number chain: the child clicks the four slots between the numbers to
' choose plus, minus or equals until the two sides balance. Load builds the label arrays first,
' then Shown generates the first exercise. Each exercise takes one row of ElencoAddizioni, indexed
' by QuantiFatti. ButtonConferma_Click fills that row, and StampaScheda later writes all rows to
' an OpenOffice sheet or PDF.
Imports Lib_Bririvex

Public Class FormEs05

    ''' <summary>
    ''' Count of exercises generated so far. It is incremented before use, so rows of
    ''' ElencoAddizioni start at 1 and row 0 stays unused.
    ''' </summary>
    Dim QuantiFatti As Integer = 0
    Dim MioRandom As New Random
    ''' <summary>
    ''' Column 0 holds the solved equation text and column 1 collects one "*" per wrong attempt, for
    ''' example "**" after two errors.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"
    Dim NumBase As Integer = 3
    ''' <summary>
    ''' Five number labels, indices 0 to 4, taken from controls named Label0 to Label4.
    ''' </summary>
    Dim EtichetteNumeri(NumBase + 1) As Label
    ''' <summary>
    ''' Four operator labels, indices 0 to 3. Slot J sits between number J and number J+1.
    ''' </summary>
    Dim EtichetteOperatori(NumBase) As Label

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Randomize()
        ImpostaForm(Me)
        ' Must run before GeneraEsercizio in Me_Shown, which writes through both arrays.
        ImpostaMatrici()
    End Sub

    Private Sub ImpostaMatrici()
        ' dobbiamo interagire coi Label che hanno nomi "Label" seguito dal numero
        ' copiamo le etichette in una matrice ordinata
        For J As Integer = 0 To NumBase + 1
            EtichetteNumeri(J) = RecuperaLabel(J)
        Next
        ' mettendo le relative etichette anche come eventi clic
        For J As Integer = 0 To NumBase
            ' Operator labels are Label11 to Label14, so slot 0 maps to Label11.
            EtichetteOperatori(J) = RecuperaLabel(J + 11)
            AddHandler EtichetteOperatori(J).Click, AddressOf LabelOperatori_Click
        Next J
    End Sub

    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim C As Control
        Dim LabelTrovata As Label = Nothing
        ' Returns Nothing if no label has the name. A later match would replace an earlier one.
        For Each C In Me.Controls
            If TypeOf C Is Label Then
                If C.Name = "Label" + NumeroMatrice.ToString.Trim Then
                    LabelTrovata = CType(C, Label)
                End If
            End If
        Next C
        Return LabelTrovata
    End Function

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ModuloBase.ColoreEtichetteBase
        LabelConsegna.ForeColor = ModuloBase.ColoreEtichetteBase
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath + "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath + "\immaginirinforzo\no.gif")
        CtrlEsattiErratiOrizzontale1.Azzera()
        ' Comes after Azzera, so the first exercise starts with a reset score.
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


    ''' <summary>
    ''' Lists one line per exercise, 1 to QuantiFatti. The current exercise is included even if it
    ''' has not been solved yet.
    ''' </summary>
    Private Sub StampaScheda(SePdf As Boolean)
        Try
            clsOO_Testo.ControllaPresenzaOpenOffice()
            If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
                MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
                Exit Sub
            End If
            clsOO_Testo.CreaDocumentoNascosto()
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(TitoloEsercizio)
            ' The first line of the sheet is the correct and wrong counts shown by the score
            ' control.
            Dim RigaRisultati As String = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text + " - " + CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            clsOO_Testo.ScriviTesto(RigaRisultati, 0)
            Dim LineaDaScrivere As String
            For J As Integer = 1 To QuantiFatti
                LineaDaScrivere = ElencoAddizioni(J, 0)
                ' Column 1 is non-empty only after a wrong attempt, so its asterisks are added in
                ' parentheses, e.g. "5 + 3 - 2 = 6 (**)".
                If ElencoAddizioni(J, 1) > "" Then
                    LineaDaScrivere += " (" + ElencoAddizioni(J, 1) + ")"
                End If
                clsOO_Testo.ScriviTesto(LineaDaScrivere, 0)
            Next J
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try
        ' Exit Sub above skips saving when OpenOffice is missing or a step above has failed.
        If SePdf Then
            ' The PDF branch closes the document after saving, while the other branch only saves
            ' it.
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()

        End If
    End Sub

    ''' <summary>
    ''' Builds the exercise by running totals from numbers in 1 to 19, because Next(1, 20) excludes
    ''' 20. Each subtraction is redrawn until its total is high enough, so the chain never goes
    ''' negative.
    ''' </summary>
    Private Sub GeneraEsercizio()
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()
        QuantiFatti += 1
        ' Called after the increment, so the row for the new exercise exists before
        ' ButtonConferma_Click writes into it.
        AllargaElenco(ElencoAddizioni, QuantiFatti)
        ' cancello tutto
        For J As Integer = 0 To NumBase + 1
            EtichetteNumeri(J).Text = ""
        Next
        For J As Integer = 0 To NumBase
            EtichetteOperatori(J).Text = ""
            ' Tag "0" makes the first click on a slot show "+".
            EtichetteOperatori(J).Tag = "0"
        Next
        ' QUindi genero
        Dim Inserito1 As Integer
        Dim Inserito2 As Integer
        Dim Inserito3 As Integer
        Dim Inserito4 As Integer
        Dim operatore As Integer
        Dim Risultato As Integer
        Risultato = 0
        Inserito1 = MioRandom.Next(1, 20)
        Inserito2 = MioRandom.Next(1, 20)
        operatore = MioRandom.Next(2)
        If operatore = 0 Then
            Risultato = Inserito1 + Inserito2
        Else
            Risultato = Inserito1 - Inserito2
            ' On a subtraction, both numbers are redrawn until the first partial total is at least
            ' 2, e.g. 9 - 7 = 2.
            Do While Risultato < 2
                Inserito1 = MioRandom.Next(1, 20)
                Inserito2 = MioRandom.Next(1, 20)
                Risultato = Inserito1 - Inserito2
            Loop
        End If
        Inserito3 = MioRandom.Next(1, 20)
        operatore = MioRandom.Next(2)
        Dim RisultatoNuovo As Integer = 0
        If operatore = 0 Then
            RisultatoNuovo = Risultato + Inserito3
        Else
            RisultatoNuovo = Risultato - Inserito3
            ' The second total is kept at 1 or more.
            Do While RisultatoNuovo < 1
                Inserito3 = MioRandom.Next(1, 20)
                RisultatoNuovo = Risultato - Inserito3
            Loop
        End If
        Risultato = RisultatoNuovo
        Inserito4 = MioRandom.Next(1, 20)
        operatore = MioRandom.Next(2)
        RisultatoNuovo = 0
        If operatore = 0 Then
            RisultatoNuovo = Risultato + Inserito4
        Else
            RisultatoNuovo = Risultato - Inserito4
            ' The final total may be 0, e.g. 4 - 4.
            Do While RisultatoNuovo < 0
                Inserito4 = MioRandom.Next(1, 20)
                RisultatoNuovo = Risultato - Inserito4
            Loop
        End If
        Risultato = RisultatoNuovo
        ' e impasto le caselle
        operatore = MioRandom.Next(2)
        ' Half the time the numbers read first to last, with the total at the end. Otherwise they
        ' are reversed, with the total first, so "=" may belong in the first slot.
        If operatore = 0 Then
            EtichetteNumeri(0).Text = CStr(Inserito1)
            EtichetteNumeri(1).Text = CStr(Inserito2)
            EtichetteNumeri(2).Text = CStr(Inserito3)
            EtichetteNumeri(3).Text = CStr(Inserito4)
            EtichetteNumeri(4).Text = CStr(Risultato)
        Else
            EtichetteNumeri(4).Text = CStr(Inserito1)
            EtichetteNumeri(3).Text = CStr(Inserito2)
            EtichetteNumeri(2).Text = CStr(Inserito3)
            EtichetteNumeri(1).Text = CStr(Inserito4)
            EtichetteNumeri(0).Text = CStr(Risultato)
        End If
    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ChiudiToolStripMenuItem1.Click
        My.Forms.FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub LabelOperatori_Click(sender As Object, e As EventArgs)
        ' smista il Tag fra 1,2 e 3 aggiornando il testo
        Dim ValoreTag As Integer
        ' sender is late-bound, so Tag and text are read and written without a cast. The Tag holds
        ' the current operator code as text.
        ValoreTag = CInt(sender.tag)
        ValoreTag += 1
        ' The cycle is 1 "+", 2 "-", 3 "=", then back to 1. A slot therefore cannot return to
        ' empty once clicked.
        If ValoreTag = 4 Then
            ValoreTag = 1
        End If
        sender.Tag = ValoreTag.ToString.Trim
        Select Case ValoreTag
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

    ''' <summary>
    ''' Comparison runs only when every slot has an operator and there is exactly one "=".
    ''' </summary>
    Private Sub ButtonConferma_Click(sender As Object, e As EventArgs) Handles ButtonConferma.Click
        ' controllo che siano messi tutti gli operatori
        For J As Integer = 0 To NumBase
            If EtichetteOperatori(J).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next
        'Conto i segni =
        Dim SegniUguali As Integer = 0
        For J As Integer = 0 To NumBase
            If EtichetteOperatori(J).Text = "=" Then
                SegniUguali += 1
            End If
        Next J
        If SegniUguali = 0 Then
            MsgBox("Non hai inserito il segno =")
            Exit Sub
        End If
        If SegniUguali > 1 Then
            MsgBox("Devi inserire solo una volta il segno =")
            Exit Sub
        End If
        ' Example: 12 - 4 + 3 - 1 = 10. Both sides equal 10, so the answer counts as exact.
        If PrimoAddendo() = SecondoAddendo() Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()
            ' The row is rebuilt as text such as "12 - 4 + 3 - 1 = 10". Confirm is then disabled,
            ' so the row is written only once.
            ElencoAddizioni(QuantiFatti, 0) = ""
            For J As Integer = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) += EtichetteNumeri(J).Text + " " + EtichetteOperatori(J).Text + " "
            Next
            ElencoAddizioni(QuantiFatti, 0) += EtichetteNumeri(NumBase + 1).Text
        Else
            ' Wrong attempts accumulate in column 1. The exercise stays open so the child can
            ' retry.
            ElencoAddizioni(QuantiFatti, 1) += "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()
        End If

    End Sub

    ''' <summary>
    ''' Starts from number 0 and applies each operator to the next number until the "=" slot,
    ''' returning the left side. For 12 - 4 + 3 - 1 = 10 it returns 10 at slot 3.
    ''' </summary>
    Private Function PrimoAddendo() As Integer
        Dim RelRisultato As Integer
        RelRisultato = CInt(EtichetteNumeri(0).Text)
        For J As Integer = 0 To NumBase
            Select Case EtichetteOperatori(J).Text
                Case "+"
                    RelRisultato += CInt(EtichetteNumeri(J + 1).Text)
                Case "-"
                    RelRisultato -= CInt(EtichetteNumeri(J + 1).Text)
                Case "="
                    Return RelRisultato
            End Select
        Next
        Return RelRisultato
    End Function

    ''' <summary>
    ''' Ignores every slot before "=". At "=" it takes the next number, then applies later
    ''' operators. For 10 = 4 + 3 + 2 + 1 it gives 4, 7, 9, 10.
    ''' </summary>
    Private Function SecondoAddendo() As Integer
        Dim RelRisultato As Integer = 0
        Dim DopoUguale As Boolean = False
        For J As Integer = 0 To NumBase
            Select Case EtichetteOperatori(J).Text
                Case "+"
                    If DopoUguale Then
                        RelRisultato += CInt(EtichetteNumeri(J + 1).Text)
                    End If
                Case "-"
                    If DopoUguale Then
                        RelRisultato -= CInt(EtichetteNumeri(J + 1).Text)
                    End If
                Case "="
                    DopoUguale = True
                    RelRisultato += CInt(EtichetteNumeri(J + 1).Text)
            End Select
        Next
        Return RelRisultato
    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Opens the report folder with the shell's default handler for folders.
        System.Diagnostics.Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
End Class
