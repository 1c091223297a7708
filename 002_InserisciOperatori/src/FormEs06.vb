' Runs an arithmetic exercise that shows six numbers; the pupil clicks the five operator labels
' between them to choose +, - or =, so that both sides of a single = are equal. Load gathers the
' labels into two arrays. Shown resets the score control and generates the first exercise, and
' each Avanti click generates the next one. Confirming evaluates the two sides separately, then
' updates the score and records the solved line, or marks an error, in ElencoAddizioni at row
' QuantiFatti. The menu can write that record to an OpenOffice document or a PDF.
Imports Lib_Bririvex

Public Class FormEs06
    ''' <summary>
    ''' Counts generated exercises and is the ElencoAddizioni row of the current one; it is raised
    ''' before use, so rows start at 1 and row 0 is never written.
    ''' </summary>
    Dim QuantiFatti As Integer = 0
    Dim MioRandom As Random = New Random
    ''' <summary>
    ''' Column 0 holds the solved line as text, and column 1 holds one asterisk per wrong
    ''' confirmation.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"

    Dim NumBase As Integer = 4               ' Diventeranno 5 elementi
    Dim EtichetteNumeri(NumBase + 1) As Label           ' Le etichette che conterrano i numeri 
    ''' <summary>
    ''' Operator label i sits between number labels i and i + 1, which is how PrimoAddendo and
    ''' SecondoAddendo pair them.
    ''' </summary>
    Dim EtichetteOperatori(NumBase) As Label           ' Le etichette che conterrano gli operatori 

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Randomize()
        ModuloBase.ImpostaForm(Me)
        ' Must run before Shown, since GeneraEsercizio writes through both label arrays.
        ImpostaMatrici()
    End Sub

    Private Sub ImpostaMatrici()
        ' Number labels are Label0 to Label5 and operator labels are Label11 to Label15; only the
        ' operator labels get the click handler.
        For conta As Integer = 0 To NumBase + 1
            EtichetteNumeri(conta) = RecuperaLabel(conta)
        Next
        For conta As Integer = 0 To NumBase
            EtichetteOperatori(conta) = RecuperaLabel(conta + 11)
            AddHandler EtichetteOperatori(conta).Click, AddressOf LabelOperatori_Click
        Next
    End Sub

    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim MioControllo As Control
        Dim TrovatoControllo As Label = Nothing

        ' Only the form's direct controls are searched, so a label inside a panel is not found and
        ' Nothing is returned; if names repeat, the last match wins.
        For Each MioControllo In Me.Controls
            If TypeOf (MioControllo) Is Label Then
                If MioControllo.Name = "Label" & NumeroMatrice.ToString.Trim Then
                    TrovatoControllo = MioControllo
                End If
            End If
        Next
        Return TrovatoControllo
    End Function

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ModuloBase.ColoreEtichetteBase
        LabelConsegna.ForeColor = ModuloBase.ColoreEtichetteBase

        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif",
                                                 My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        ' Clears the score before the first exercise is generated.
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
        Dim PrimaRiga As String
        Dim Conta As Integer
        Dim NuovaRiga As String

        Try
            clsOO_Testo.ControllaPresenzaOpenOffice()
            If clsOO_Testo.ControllaPresenzaOpenOffice() = False Then
                MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
                Exit Sub
            End If
            clsOO_Testo.CreaDocumentoNascosto()
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(ModuloBase.TitoloEsercizio)

            ' The sheet's first line is the current correct and wrong counts, as shown on the
            ' score control.
            PrimaRiga = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text + " - " + CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            clsOO_Testo.ScriviTesto(PrimaRiga, 0)

            ' Covers every generated exercise, including the current one; a line solved after two
            ' errors prints as its text followed by (**).
            For Conta = 1 To QuantiFatti
                NuovaRiga = ElencoAddizioni(Conta, 0)
                If ElencoAddizioni(Conta, 1) > "" Then
                    NuovaRiga = NuovaRiga + " (" + ElencoAddizioni(Conta, 1) + ")"
                End If
                clsOO_Testo.ScriviTesto(NuovaRiga, 0)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try

        ' Saving runs outside the Try, so its exceptions are not caught here; only the PDF branch
        ' closes the document in this method.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If
    End Sub
    Private Sub GeneraEsercizio()
        Dim Conta As Integer
        Dim NumeroRegola As Integer
        Dim NumeroUno As Integer
        Dim NumeroDue As Integer
        Dim NumeroTre As Integer
        Dim NumeroQuattro As Integer
        Dim NumeroCinque As Integer
        Dim Somma As Integer
        Dim Ris As Integer

        ' Confirm stays enabled and Avanti disabled until the pupil answers correctly.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()
        ' The new exercise takes the next row before AllargaElenco is called with that row number.
        QuantiFatti += 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)

        For Conta = 0 To NumBase + 1
            EtichetteNumeri(Conta).Text = ""
        Next

        For Conta = 0 To NumBase
            EtichetteOperatori(Conta).Text = ""
            ' Tag holds the operator state as text; "0" makes the first click show +.
            EtichetteOperatori(Conta).Tag = "0"
        Next
        Somma = 0

        ' Next(1, 20) gives 1 to 19, and Next(2) picks 0 for addition or 1 for subtraction.
        NumeroUno = MioRandom.Next(1, 20)
        NumeroDue = MioRandom.Next(1, 20)
        NumeroRegola = MioRandom.Next(2)
        If NumeroRegola = 0 Then
            Somma = NumeroUno + NumeroDue
        Else
            Somma = NumeroUno - NumeroDue
            ' Redraws both numbers until the first result is at least 3.
            While Somma < 3
                NumeroUno = MioRandom.Next(1, 20)
                NumeroDue = MioRandom.Next(1, 20)
                Somma = NumeroUno - NumeroDue
            End While
        End If
        NumeroTre = MioRandom.Next(1, 20)
        ' Subtraction is allowed only when Somma is at least 3, because it must leave at least 2.
        ' An addition of 1 + 1 gives 2, and from 2 no NumeroTre of 1 or more could leave 2, so the
        ' loop would never end.
        NumeroRegola = If(Somma >= 3, MioRandom.Next(2), 0)
        Ris = 0
        If NumeroRegola = 0 Then
            Ris = Somma + NumeroTre
        Else
            Ris = Somma - NumeroTre
            While Ris < 2
                NumeroTre = MioRandom.Next(1, 20)
                Ris = Somma - NumeroTre
            End While
        End If
        Somma = Ris

        NumeroQuattro = MioRandom.Next(1, 20)
        NumeroRegola = MioRandom.Next(2)
        Ris = 0
        If NumeroRegola = 0 Then
            Ris = Somma + NumeroQuattro
        Else
            Ris = Somma - NumeroQuattro
            ' The required minimum drops by one at each step (2, then 1, then 0), so subtracting 1
            ' always satisfies it and every loop can finish; the final result is never negative.
            While Ris < 1
                NumeroQuattro = MioRandom.Next(1, 20)
                Ris = Somma - NumeroQuattro
            End While
        End If
        Somma = Ris

        NumeroCinque = MioRandom.Next(1, 20)
        NumeroRegola = MioRandom.Next(2)
        Ris = 0
        If NumeroRegola = 0 Then
            Ris = Somma + NumeroCinque
        Else
            Ris = Somma - NumeroCinque
            While Ris < 0
                NumeroCinque = MioRandom.Next(1, 20)
                Ris = Somma - NumeroCinque
            End While
        End If
        Somma = Ris

        ' Example: 12 - 5 = 7, 7 + 4 = 11, 11 - 9 = 2, 2 + 6 = 8 shows 12 5 4 9 6 8, or reversed 8
        ' 6 9 4 5 12, where 8 = 6 - 9 + 4 - 5 + 12 is a valid answer. Only equality is checked, so
        ' any operators that balance are accepted.
        NumeroRegola = MioRandom.Next(2)
        If NumeroRegola = 0 Then
            EtichetteNumeri(0).Text = NumeroUno
            EtichetteNumeri(1).Text = NumeroDue
            EtichetteNumeri(2).Text = NumeroTre
            EtichetteNumeri(3).Text = NumeroQuattro
            EtichetteNumeri(4).Text = NumeroCinque
            EtichetteNumeri(5).Text = Somma
        Else
            EtichetteNumeri(5).Text = NumeroUno
            EtichetteNumeri(4).Text = NumeroDue
            EtichetteNumeri(3).Text = NumeroTre
            EtichetteNumeri(2).Text = NumeroQuattro
            EtichetteNumeri(1).Text = NumeroCinque
            EtichetteNumeri(0).Text = Somma
        End If
    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ChiudiToolStripMenuItem1.Click
        ' Shows the menu form before closing this one.
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub LabelOperatori_Click(sender As Object, e As EventArgs)
        Dim Quale As Integer

        ' Tag is read back as an integer. The cycle is 1, 2, 3, 1, so after the first click a
        ' label never returns to blank; only GeneraEsercizio resets it.
        Quale = sender.tag
        Quale += 1
        If Quale = 4 Then Quale = 1
        sender.Tag = Quale.ToString.Trim
        Select Case Quale
            Case 0
                sender.Text = ""
            Case 1
                sender.Text = "+"
            Case 2
                sender.Text = "-"
            Case 3
                sender.Text = "="
        End Select
    End Sub

    Private Sub ButtonConferma_Click(sender As Object, e As EventArgs) Handles ButtonConferma.Click
        Dim Conta As Integer
        Dim QuantiUguali As Integer
        Dim Secondo As Integer
        Dim Primo As Integer

        ' All five operators must be set and exactly one must be =, otherwise the attempt is
        ' rejected without counting as an error.
        For Conta = 0 To NumBase
            If EtichetteOperatori(Conta).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next

        QuantiUguali = 0
        For Conta = 0 To NumBase
            If EtichetteOperatori(Conta).Text = "=" Then
                QuantiUguali += 1
            End If
        Next
        If QuantiUguali = 0 Then
            MsgBox("Non hai inserito il segno =")
            Exit Sub
        End If
        If QuantiUguali > 1 Then
            MsgBox("Devi inserire solo una volta il segno =")
            Exit Sub
        End If
        Primo = PrimoAddendo()
        Secondo = SecondoAddendo()

        ' The exercise is solved when the totals on the two sides of the = are equal.
        If Primo = Secondo Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            ModuloBase.SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()
            ' Builds the record as alternating numbers and operators, e.g. "12 - 5 + 4 - 9 + 6 =
            ' 8".
            ElencoAddizioni(QuantiFatti, 0) = ""
            For Conta = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) + EtichetteNumeri(Conta).Text + " " + EtichetteOperatori(Conta).Text + " "
            Next
            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) + EtichetteNumeri(NumBase + 1).Text

        Else
            ' Each wrong confirmation appends one asterisk, and the exercise stays open for
            ' another try.
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) + "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            ModuloBase.SuonoNo()
        End If
    End Sub


    Private Function PrimoAddendo() As Integer
        Dim TotaleCorrente As Integer
        Dim MioConta As Integer

        ' Starts from the first number and applies each operator to the number on its right until
        ' the =, so 12 - 5 + 4 - 9 + 6 = 8 returns 8.
        TotaleCorrente = EtichetteNumeri(0).Text
        For MioConta = 0 To NumBase
            Select Case EtichetteOperatori(MioConta).Text
                Case "+"
                    TotaleCorrente += CInt(EtichetteNumeri(MioConta + 1).Text)
                Case "-"
                    TotaleCorrente -= CInt(EtichetteNumeri(MioConta + 1).Text)
                Case "="
                    Return TotaleCorrente
            End Select
        Next
        Return TotaleCorrente
    End Function
    Private Function SecondoAddendo() As Integer
        Dim TotaleCorrente As Integer
        Dim MioConta As Integer
        Dim SuccessivoNumero As Boolean

        ' Operators before the = are skipped. The number after the = starts the total, and each
        ' later operator applies to the number on its right, so 8 = 6 - 9 + 4 - 5 + 12 returns 8.
        TotaleCorrente = 0
        SuccessivoNumero = False
        For MioConta = 0 To NumBase
            Select Case EtichetteOperatori(MioConta).Text
                Case "+"
                    If SuccessivoNumero = True Then
                        TotaleCorrente += CInt(EtichetteNumeri(MioConta + 1).Text)
                    End If
                Case "-"
                    If SuccessivoNumero = True Then
                        TotaleCorrente -= CInt(EtichetteNumeri(MioConta + 1).Text)
                    End If
                Case "="
                    SuccessivoNumero = True
                    TotaleCorrente += CInt(EtichetteNumeri(MioConta + 1).Text)
            End Select
        Next
        Return TotaleCorrente
    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Opens the report folder with the shell's default handler.
        System.Diagnostics.Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
End Class
