' Runs a drill in which six numbers are shown and the pupil sets the five operators between them
' so that the whole chain, including the last number, works out to zero. On Load the number and
' operator labels are gathered into arrays, and on Shown the score control is prepared and
' GeneraEsercizio builds the first chain. Clicking an operator label cycles it between plus and
' minus. ButtonConferma checks the chain through PrimoAddendo and records the outcome in
' ElencoAddizioni, and PulsanteAvanti starts a new chain. StampaScheda writes the score and the
' recorded rows to an OpenOffice document or a PDF.
Imports Lib_Bririvex

Public Class FormEs07

    ''' <summary>
    ''' Counts the exercises generated and is also the ElencoAddizioni row of the current one. It is
    ''' incremented before its first use, so row 0 stays empty and rows start at 1.
    ''' </summary>
    Dim QuantiFatti As Integer = 0
    Dim MioRandom As New Random()
    ''' <summary>
    ''' Rows run from 0 to 200. Column 0 holds the solved chain as text, and column 1 gathers one
    ''' "*" for each wrong confirmation.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"

    Dim NumBase As Integer = 4
    ''' <summary>
    ''' VB bounds are upper bounds, so this gives six number labels (0 to 5) and five operator
    ''' labels (0 to 4). Operator i sits between number i and number i + 1.
    ''' </summary>
    Dim EtichetteNumeri(NumBase + 1) As Label
    Dim EtichetteOperatori(NumBase) As Label

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        Randomize()
        ImpostaForm(Me)
        ImpostaMatrici()
    End Sub

    Private Sub ImpostaMatrici()
        Dim Indice As Integer

        ' Numbers come from Label0 to Label5 and operators from Label11 to Label15. This must run
        ' before GeneraEsercizio, which the Load-then-Shown order ensures.
        For Indice = 0 To NumBase + 1
            EtichetteNumeri(Indice) = RecuperaLabel(Indice)
        Next


        For Indice = 0 To NumBase
            EtichetteOperatori(Indice) = RecuperaLabel(Indice + 11)
            AddHandler EtichetteOperatori(Indice).Click, AddressOf LabelOperatori_Click
        Next

    End Sub

    ''' <summary>
    ''' Looks only at controls placed directly on the form and returns the last Label whose name
    ''' matches, or Nothing if none does, in which case later uses of that array entry would fail.
    ''' </summary>
    Private Function RecuperaLabel(NumeroMatrice As Integer) As Label

        Dim C As Control
        Dim LabelTrovata As Label = Nothing

        For Each C In Me.Controls
            If TypeOf C Is Label AndAlso C.Name = "Label" & NumeroMatrice.ToString.Trim Then
                LabelTrovata = C
            End If
        Next


        Return LabelTrovata

    End Function

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ColoreEtichetteBase
        LabelConsegna.ForeColor = ColoreEtichetteBase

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

    Private Sub StampaScheda(SePdf As Boolean)
        Try
            clsOO_Testo.ControllaPresenzaOpenOffice()
            If clsOO_Testo.ControllaPresenzaOpenOffice() = False Then
                MsgBox("Non trovo OpenOffice installato su questo computer", vbCritical + vbOKOnly, "Azione annullata")
                Exit Sub
            End If

            clsOO_Testo.CreaDocumentoNascosto()
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(TitoloEsercizio)

            Dim Indice As Integer

            Dim sTmp As String

            sTmp = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text

            clsOO_Testo.ScriviTesto(sTmp, 0)

            ' Starts at row 1 because of how QuantiFatti is counted. The current exercise is
            ' listed too, with empty text if it has not been solved yet.
            For Indice = 1 To QuantiFatti
                sTmp = ElencoAddizioni(Indice, 0)
                ' Only rows with at least one wrong attempt get their stars in parentheses.
                If ElencoAddizioni(Indice, 1) > "" Then
                    sTmp = sTmp & " (" & ElencoAddizioni(Indice, 1) & ")"
                End If
                clsOO_Testo.ScriviTesto(sTmp, 0)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try

        ' Reached only when every step inside the Try succeeded.
        If SePdf = True Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If



    End Sub

    Private Sub GeneraEsercizio()
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False

        CtrlEsattiErratiOrizzontale1.NessunaFaccia()

        QuantiFatti = QuantiFatti + 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)

        Dim Indice As Integer

        For Indice = 0 To NumBase + 1
            EtichetteNumeri(Indice).Text = ""
        Next

        For Indice = 0 To NumBase
            EtichetteOperatori(Indice).Text = ""
            EtichetteOperatori(Indice).Tag = "0"
        Next

        ' genero il primo 

        Dim Primo As Integer
        Dim Secondo As Integer
        Dim Terzo As Integer
        Dim Quarto As Integer
        Dim Quinto As Integer

        Dim Risultato As Integer = 0


        ' Next(1, 10) returns a value from 1 to 9.
        Primo = MioRandom.Next(1, 10)
        Secondo = MioRandom.Next(1, 10)

        Dim Segno As Integer = MioRandom.Next(2)


        Dim Prova As Integer = 0
        If Segno = 0 Then  '' +
            Risultato = Primo + Secondo
        Else
            Risultato = Primo - Secondo
            ' The minus branch redraws both numbers until the difference is at least 4. After this
            ' step Risultato is 2 to 18 with plus, or 4 to 8 with minus.
            Do While Risultato < 4
                Primo = MioRandom.Next(1, 10)
                Secondo = MioRandom.Next(1, 10)
                Risultato = Primo - Secondo
            Loop

        End If

        ' genero il secondo
        Terzo = MioRandom.Next(1, 10)
        ' Minus is allowed only when Risultato is at least 4, because the loop below needs
        ' Risultato - Terzo to be at least 3 with Terzo at least 1. With 2 or 3 it could never
        ' exit.
        Segno = If(Risultato >= 4, MioRandom.Next(2), 0)

        Prova = 0
        If Segno = 0 Then  '' +
            Prova = Risultato + Terzo

        Else
            Prova = Risultato - Terzo
            Do While Prova < 3
                Terzo = MioRandom.Next(1, 10)
                Prova = Risultato - Terzo
            Loop

        End If
        Risultato = Prova

        ' genero il terzo
        Quarto = MioRandom.Next(1, 10)
        ' No guard is needed here: after step two Risultato is at least 3, so Quarto = 1 always
        ' ends the loop.
        Segno = MioRandom.Next(2)

        Prova = 0
        If Segno = 0 Then  '' +
            Prova = Risultato + Quarto

        Else
            Prova = Risultato - Quarto
            Do While Prova < 2
                Quarto = MioRandom.Next(1, 10)
                Prova = Risultato - Quarto
            Loop

        End If
        Risultato = Prova


        ' genero il quarto
        Quinto = Risultato
        Segno = MioRandom.Next(2)

        Prova = 0
        If Segno = 0 Then  '' +
            Prova = Risultato + Quinto

        Else
            Prova = Risultato - Quinto
            Do While Prova < 1
                Quinto = MioRandom.Next(1, 10)
                Prova = Risultato - Quinto
            Loop

        End If
        Risultato = Prova

        ' Example: 7 - 2 = 5, then 5 + 3 = 8, then 8 - 6 = 2, then 2 + 2 = 4. This shows 7 2 3 6 2
        ' 4.
        EtichetteNumeri(0).Text = Primo
        EtichetteNumeri(1).Text = Secondo
        EtichetteNumeri(2).Text = Terzo
        EtichetteNumeri(3).Text = Quarto
        EtichetteNumeri(4).Text = Quinto
        EtichetteNumeri(5).Text = Risultato
        Label6.Text = "0"

    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ChiudiToolStripMenuItem1.Click
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub LabelOperatori_Click(sender As Object, e As EventArgs)
        ' Tag holds a string and is converted implicitly through late binding on sender. Clicks go
        ' from "0" to 1 (+), then 2 (-), then wrap back to 1 (+), so an operator never returns to
        ' empty once set.
        Dim mioTag As Integer = sender.tag
        mioTag = mioTag + 1

        If mioTag = 3 Then
            mioTag = 1
        End If

        sender.Tag = mioTag.ToString.Trim

        Select Case mioTag

            Case 0
                sender.text = ""

            Case 1

                sender.text = "+"

            Case 2

                sender.text = "-"

        End Select
    End Sub

    Private Sub ButtonConferma_Click(sender As Object, e As EventArgs) Handles ButtonConferma.Click

        Dim Indice As Integer

        ' Because operators cannot be cleared, this only catches labels never clicked.
        For Indice = 0 To NumBase
            If EtichetteOperatori(Indice).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next


        ' Any operator combination that brings the chain to zero is accepted, not only the one
        ' used to generate it.
        If PrimoAddendo() = 0 Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()

            ' The chain is stored only on success, e.g. "7 - 2 + 3 - 6 + 2 - 4".
            ElencoAddizioni(QuantiFatti, 0) = ""
            For Indice = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(Indice).Text & " " & EtichetteOperatori(Indice).Text & " "
            Next
            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(NumBase + 1).Text
        Else
            ' Wrong attempts only add a star and leave ButtonConferma enabled, so the pupil can
            ' retry the same chain.
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()

        End If

    End Sub

    ''' <summary>
    ''' Evaluates strictly left to right, with no precedence. The fifth operator applies to the
    ''' Risultato label, so "-" there subtracts the target and a correct chain gives 0. CInt works
    ''' because every number label is filled from an Integer.
    ''' </summary>
    Private Function PrimoAddendo() As Integer

        Dim RisultatoOpe As Integer = CInt(EtichetteNumeri(0).Text)
        Dim Indice As Integer
        For Indice = 0 To NumBase
            Select Case EtichetteOperatori(Indice).Text
                Case "+"
                    RisultatoOpe = RisultatoOpe + CInt(EtichetteNumeri(Indice + 1).Text)
                Case "-"
                    RisultatoOpe = RisultatoOpe - CInt(EtichetteNumeri(Indice + 1).Text)

            End Select
        Next

        Return RisultatoOpe

    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Opens the report folder path in whatever the system associates with it.
        System.Diagnostics.Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
End Class
