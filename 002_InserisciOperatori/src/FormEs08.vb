' Runs an arithmetic exercise in which the student puts a plus or minus sign between six generated
' numbers so that the whole chain adds up to zero. GeneraEsercizio builds the numbers and
' LabelOperatori_Click cycles each sign label. ButtonConferma_Click then checks the chain through
' PrimoAddendo and records the outcome. QuantiFatti and ElencoAddizioni are shared: each new
' exercise claims the next row, the confirm handler fills it, and StampaScheda prints rows 1
' through QuantiFatti. ImpostaMatrici must run at load before Me_Shown generates the first
' exercise, because generation writes through the label arrays.
Imports System.Windows.Forms
Imports Lib_Bririvex

Public Class FormEs08

    ''' <summary>
    ''' Counts the exercises started, and is also the row of ElencoAddizioni that the current
    ''' exercise writes to.
    ''' </summary>
    Private QuantiFatti As Integer = 0
    Private MioRandom As New Random
    ''' <summary>
    ''' Column 0 holds the text of the solved chain and column 1 holds one asterisk per wrong
    ''' confirmation; row 0 is never written.
    ''' </summary>
    Private ElencoAddizioni(200, 1) As String
    Private Colore As String = "blu"
    Private NumBase As Integer = 4
    ''' <summary>
    ''' With NumBase at 4 this gives six number labels (indexes 0 to 5) and five operator labels (0
    ''' to 4); operator i sits between number i and number i+1.
    ''' </summary>
    Private EtichetteNumeri(NumBase + 1) As Label
    Private EtichetteOperatori(NumBase) As Label

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Randomize()

        ImpostaForm(Me)

        ImpostaMatrici()

    End Sub

    ''' <summary>
    ''' Imposta le matrici necessarie per l'esercizio
    ''' </summary>
    Private Sub ImpostaMatrici()
        'Impostazione numeri a disposizione
        For index As Integer = 0 To NumBase + 1
            ' The number slots map to the controls named Label0 through Label5.
            EtichetteNumeri(index) = RecuperaLabel(index)
        Next

        For index As Integer = 0 To NumBase
            ' The operator slots map to Label11 through Label15; each of these must exist, or
            ' AddHandler has no label to attach to.
            EtichetteOperatori(index) = RecuperaLabel(index + 11)
            AddHandler EtichetteOperatori(index).Click, AddressOf LabelOperatori_Click
        Next
    End Sub

    ''' <summary>
    ''' Recupera la Label dalla form che ha il numero in input nel nome
    ''' </summary>
    ''' <remarks>Se non trova una label con quel numero restituisce nothing.</remarks>
    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim LabelTrovata As Label = Nothing
        Dim oggetto As Control
        ' Only the form's direct children are searched, so a label nested inside another container
        ' is not found.
        For Each oggetto In Me.Controls
            If TypeOf oggetto Is Label Then
                If oggetto.Name = "Label" & NumeroMatrice.ToString.Trim Then LabelTrovata = CType(oggetto, Label)
            End If
        Next
        Return LabelTrovata
    End Function

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Me.CtrlEsattiErratiOrizzontale1.ColoreEtichette = ColoreEtichetteBase
        Me.LabelConsegna.ForeColor = ColoreEtichetteBase

        'Impostazione immagini per indicatori Esatto/Sbagliato
        Me.CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        ' The correct and wrong counters start from zero before the first exercise is generated.
        Me.CtrlEsattiErratiOrizzontale1.Azzera()

        GeneraEsercizio()
    End Sub

    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub

    Private Sub ApriFoglioOpenOfficeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub ApriPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub

    ''' <summary>
    ''' Stampa la scheda svolta. 
    ''' </summary>
    ''' <param name="SePdf">Se vero, viene creato un pDF, altrimenti viene lanciato Open Office</param>
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        Dim Temp As String
        'apro openoffice writer e creo un nuovo documento di testo
        Try
            clsOO_Testo.ControllaPresenzaOpenOffice()
            If Not clsOO_Testo.ControllaPresenzaOpenOffice() Then
                MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
                Return
            End If
            clsOO_Testo.CreaDocumentoNascosto()
            'scrivo la data e il titolo 
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(TitoloEsercizio)
            Temp = Me.CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & Me.CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            clsOO_Testo.ScriviTesto(Temp, 0)
            ' Rows start at 1 because GeneraEsercizio raises the count before filling a row; an
            ' exercise never solved leaves column 0 empty.
            For Quanti As Integer = 1 To Me.QuantiFatti
                Temp = Me.ElencoAddizioni(Quanti, 0)
                ' Two wrong tries print as "(**)"; a row with none fails the comparison and gets
                ' no parentheses.
                If Me.ElencoAddizioni(Quanti, 1) > "" Then Temp = Temp & " (" & Me.ElencoAddizioni(Quanti, 1) & ")"
                clsOO_Testo.ScriviTesto(Temp, 0)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Return
        End Try

        ' This is reached only when every write above succeeded, since the Catch block returns.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If

    End Sub

    Private Sub GeneraEsercizio()

        ' Confirm is live and Next is locked until the current chain is answered correctly.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()
        ' Rows of ElencoAddizioni start at 1 because the count rises before each exercise; past
        ' row 200 the array grows.
        QuantiFatti += 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)

        For Quanti As Integer = 0 To NumBase + 1
            EtichetteNumeri(Quanti).Text = ""
        Next
        For index As Integer = 0 To NumBase
            EtichetteOperatori(index).Text = ""
            ' The tag is the sign state, and resetting it to "0" makes the first click show "+".
            EtichetteOperatori(index).Tag = "0"
        Next


        Dim operatore As Integer
        Dim addend1 As Integer
        Dim addend2 As Integer
        Dim addend3 As Integer
        Dim addend4 As Integer
        Dim addend5 As Integer
        Dim tot As Integer
        Dim risultato As Integer

        risultato = 0

        ' Next(1, 20) excludes its upper bound, so each addend lies between 1 and 19.
        addend1 = MioRandom.Next(1, 20)
        addend2 = MioRandom.Next(1, 20)
        operatore = MioRandom.Next(2)
        If operatore = 0 Then
            risultato = addend1 + addend2
        Else
            risultato = addend1 - addend2

            ' A difference below 4 is redrawn, so both numbers are picked again until they give at
            ' least 4.
            Do While risultato < 4
                addend1 = MioRandom.Next(1, 20)
                addend2 = MioRandom.Next(1, 20)
                risultato = addend1 - addend2
            Loop
        End If

        addend3 = MioRandom.Next(1, 20)
        ' An addition above can yield only 2 or 3, and in that case the sign is forced to plus so
        ' that the next subtraction can't drop below 3.
        operatore = If(risultato >= 4, MioRandom.Next(2), 0)
        tot = 0
        If operatore = 0 Then
            tot = risultato + addend3
        Else
            tot = risultato - addend3
            ' For example, with risultato 7 the loop redraws until addend3 is 4 or less.
            Do While tot < 3
                addend3 = MioRandom.Next(1, 20)
                tot = risultato - addend3
            Loop
        End If
        risultato = tot

        ' risultato is at least 3 here, so an addend4 of 1 always meets the limit of 2 and the
        ' loop ends.
        addend4 = MioRandom.Next(1, 20)
        operatore = MioRandom.Next(2)
        tot = 0
        If operatore = 0 Then
            tot = risultato + addend4
        Else
            tot = risultato - addend4
            Do While tot < 2
                addend4 = MioRandom.Next(1, 20)
                tot = risultato - addend4
            Loop
        End If
        risultato = tot

        ' addend5 starts equal to risultato, so a plus doubles it; a minus gives 0, which fails
        ' the check and starts a redraw.
        addend5 = risultato
        operatore = MioRandom.Next(2)
        tot = 0
        If operatore = 0 Then
            tot = risultato + addend5
        Else
            tot = risultato - addend5
            Do While tot < 1
                addend5 = MioRandom.Next(1, 20)
                tot = risultato - addend5
            Loop
        End If
        risultato = tot

        EtichetteNumeri(0).Text = CStr(addend1)
        EtichetteNumeri(1).Text = CStr(addend2)
        EtichetteNumeri(2).Text = CStr(addend3)
        EtichetteNumeri(3).Text = CStr(addend4)
        EtichetteNumeri(4).Text = CStr(addend5)
        ' Example: the numbers 10, 3, 6, 5, 8, 16 are solved by 10 - 3 + 6 - 5 + 8 - 16 = 0.
        EtichetteNumeri(5).Text = CStr(risultato)
        ' Label6 shows 0, the value that ButtonConferma_Click requires the whole chain to reach.
        Me.Label6.Text = "0"

    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChiudiToolStripMenuItem1.Click
        FormMenu.Show()
        Me.Close()
    End Sub

    Private Sub LabelOperatori_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is late-bound here, and the tag string is converted to the current sign state.
        Dim Operatore As Integer = CInt(sender.tag)
        Operatore += 1
        ' The state goes from 0 to 1 ("+") and then alternates between plus and minus; clicking
        ' never returns a label to blank.
        If Operatore = 3 Then Operatore = 1
        sender.Tag = Operatore.ToString.Trim

        Select Case Operatore
            Case 0
                sender.text = ""
            Case 1
                sender.text = "+"
            Case 2
                sender.text = "-"
        End Select
    End Sub

    Private Sub ButtonConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConferma.Click
        ' All five labels must hold a sign, because PrimoAddendo skips a blank operator along with
        ' the number that follows it.
        For index As Integer = 0 To NumBase
            If EtichetteOperatori(index).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next

        If PrimoAddendo() = 0 Then
            'esatto
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()
            ' Column 0 is rebuilt from the labels; for the example above it becomes "10 - 3 + 6 -
            ' 5 + 8 - 16".
            ElencoAddizioni(QuantiFatti, 0) = ""
            For Quanti As Integer = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) &= EtichetteNumeri(Quanti).Text & " " & EtichetteOperatori(Quanti).Text & " "
            Next

            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(NumBase + 1).Text
        Else
            ' Each wrong try adds one asterisk, and concatenating onto an unset cell yields "*".
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            'Errato
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()
        End If
    End Sub

    Private Function PrimoAddendo() As Integer
        'serve per ottenere il valore il primo addendo
        Dim Risultato As Integer = CInt(EtichetteNumeri(0).Text)
        For Quanti As Integer = 0 To NumBase
            Dim Operatore As String = EtichetteOperatori(Quanti).Text
            If Operatore = "+" Then
                Risultato += CInt(EtichetteNumeri(Quanti + 1).Text)
            ElseIf Operatore = "-" Then
                Risultato -= CInt(EtichetteNumeri(Quanti + 1).Text)
            End If
        Next
        Return Risultato
    End Function

    Private Sub ApriCartellaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Opens the report folder through the shell.
        Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
End Class
