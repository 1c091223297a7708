' Runs an exercise where four numbers are shown with three blank operator labels between them, and
' the pupil clicks each label to cycle through +, - and =, then confirms. The check evaluates both
' sides of the single = and compares them. GeneraEsercizio builds A1 ± A2 ± A3 with non-negative
' results and shows it either in order or reversed. Each exercise advances QuantiFatti and fills
' one row of ElencoAddizioni, which StampaScheda later writes to an OpenOffice document.
' ImpostaMatrici must run on Load, before Shown generates the first exercise, because every other
' method uses the label arrays.
Imports Lib_Bririvex

Public Class FormEs04

    ''' <summary>
    ''' Exercise counter and row index into ElencoAddizioni. Row 0 is never used, because the
    ''' counter is incremented before its first use.
    ''' </summary>
    Private QuantiFatti As Integer = 0
    Private MioRandom As New Random
    ''' <summary>
    ''' Column 0 holds the solved expression text, and column 1 holds one "*" per wrong attempt. It
    ''' is passed to AllargaElenco with the current count before each new row is used.
    ''' </summary>
    Private ElencoAddizioni(200, 1) As String
    Private Colore As String = "blu"
    ''' <summary>
    ''' Holds Label0 to Label3. Operator label i sits between number labels i and i+1.
    ''' </summary>
    Private EtichetteNumeri(3) As Label
    ''' <summary>
    ''' Holds Label11 to Label13.
    ''' </summary>
    Private EtichetteOperatori(2) As Label


#Region "Dichiarazioni"


    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Randomize()
        ImpostaForm(Me)
        ImpostaMatrici()
    End Sub
    ''' <summary>
    ''' Attaching the handler here means all three operator labels share LabelOperatori_Click.
    ''' </summary>
    Private Sub ImpostaMatrici()
        For i As Integer = 0 To 3
            EtichetteNumeri(i) = RecuperaLabel(i)
        Next
        For i As Integer = 0 To 2
            EtichetteOperatori(i) = RecuperaLabel(i + 11)
            AddHandler EtichetteOperatori(i).Click, AddressOf LabelOperatori_Click
        Next
    End Sub
    ''' <summary>
    ''' Searches only the form's direct children, so a label inside a container is not found and
    ''' Nothing is returned.
    ''' </summary>
    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim M As Control
        Dim L As Label = Nothing

        For Each M In Me.Controls
            If TypeOf M Is Label Then
                If M.Name = "Label" & NumeroMatrice.ToString.Trim Then
                    L = DirectCast(M, Label)
                End If
            End If
        Next
        Return L
    End Function
    ''' <summary>
    ''' Loads the feedback images from a folder under the application directory, resets the score
    ''' control, and then shows the first exercise.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ColoreEtichetteBase
        LabelConsegna.ForeColor = ColoreEtichetteBase

        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        CtrlEsattiErratiOrizzontale1.Azzera()
        GeneraEsercizio()
    End Sub
    Private Sub PulsanteAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PulsanteAvanti.Click
        GeneraEsercizio()
    End Sub
    Private Sub ApriFoglioOpenOfficeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click

        StampaScheda(False)
    End Sub

    Private Sub ApriPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub


#End Region

#Region "Generazione Report"
    ''' <summary>
    ''' Steps run in order: check for OpenOffice, create a hidden document, write date and title,
    ''' write the score line, then one line per exercise from 1 to QuantiFatti. Any exception shows
    ''' its message and returns before anything is saved.
    ''' </summary>
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        Dim Testo As String
        Dim i As Integer
        Dim r As String
        Try

            clsOO_Testo.ControllaPresenzaOpenOffice()
            If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
                MsgBox("Non trovo OpenOffice installato su questo computer", MsgBoxStyle.Critical, "Azione annullata")
                Exit Sub
            End If

            'creo il file
            clsOO_Testo.CreaDocumentoNascosto()


            'scrivo il titolo
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(TitoloEsercizio)

            Testo = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            clsOO_Testo.ScriviTesto(Testo, 0)

            For i = 1 To QuantiFatti
                r = ElencoAddizioni(i, 0)
                ' Nothing compares as empty here. A row "5 + 3 = 8" with "**" prints "5 + 3 = 8
                ' (**)", and an unsolved current row prints only " (*)" or an empty line.
                If ElencoAddizioni(i, 1) > "" Then r = r & " (" & ElencoAddizioni(i, 1) & ")"
                clsOO_Testo.ScriviTesto(r, 0)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try
        ' The PDF path saves and closes the document, while the other path only saves it.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If

    End Sub

#End Region

#Region "Generazione Esercizio"



    Private Sub GeneraEsercizio()
        ' Confirm stays enabled and Next stays disabled until a correct answer reverses them.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()
        QuantiFatti += 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)

        For i As Integer = 0 To 3
            EtichetteNumeri(i).Text = ""
        Next
        For i As Integer = 0 To 2
            EtichetteOperatori(i).Text = ""
            ' Tag "0" restarts each operator's click cycle.
            EtichetteOperatori(i).Tag = "0"
        Next

        Dim A, R, Risultato As Integer
        Dim A1, A2, A3 As Integer
        R = 0
        ' Next(1, 20) returns values from 1 to 19.
        A1 = MioRandom.Next(1, 20)
        A2 = MioRandom.Next(1, 20)
        A = MioRandom.Next(2)

        'primo conteggio
        If A = 0 Then
            R = A1 + A2
        Else
            R = A1 - A2

            'nel caso di segno negativo devo evitare il risultato negativo
            While R < 1
                A1 = MioRandom.Next(1, 20)
                A2 = MioRandom.Next(1, 20)
                R = A1 - A2
            End While
        End If

        'creo il terzo elemento
        A3 = MioRandom.Next(1, 20)
        A = MioRandom.Next(2)
        Risultato = 0
        If A = 0 Then
            Risultato = R + A3
        Else
            Risultato = R - A3

            'nel caso di segno diverso devo evitare il risultato negativo
            While Risultato < 0
                A3 = MioRandom.Next(1, 20)
                Risultato = R - A3
            End While
        End If

        A = MioRandom.Next(2)
        ' The reversed layout puts the result first, so the correct placement becomes "Risultato =
        ' A3 ± A2 ± A1".
        If A = 0 Then
            ' Integers are assigned to Text through implicit conversion.
            EtichetteNumeri(0).Text = A1
            EtichetteNumeri(1).Text = A2
            EtichetteNumeri(2).Text = A3
            EtichetteNumeri(3).Text = Risultato
        Else
            EtichetteNumeri(3).Text = A1
            EtichetteNumeri(2).Text = A2
            EtichetteNumeri(1).Text = A3
            EtichetteNumeri(0).Text = Risultato
        End If


    End Sub
#End Region

    ''' <summary>
    ''' Shows FormMenu before closing this form.
    ''' </summary>
    Private Sub ChiudiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChiudiToolStripMenuItem1.Click
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses late binding on sender, so Tag and Text are resolved at run time. Clicks cycle the Tag
    ''' through 1, 2, 3, 1 to show "+", "-", "=", so once clicked a label cannot return to blank
    ''' until GeneraEsercizio resets it.
    ''' </summary>
    Private Sub LabelOperatori_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim L As Integer = CInt(sender.tag)
        L += 1

        If L = 4 Then L = 1

        sender.Tag = L.ToString.Trim
        Select Case L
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
    ''' Requires all three operators and exactly one "=", then accepts any placement whose two sides
    ''' are equal, not only the generated one.
    ''' </summary>
    Private Sub ButtonConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConferma.Click
        Dim QuantiUguali, i As Integer

        For i = 0 To 2
            If EtichetteOperatori(i).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next

        QuantiUguali = 0
        For i = 0 To 2
            If EtichetteOperatori(i).Text = "=" Then QuantiUguali += 1
        Next

        If QuantiUguali = 0 Then
            MsgBox("Non hai inserito il segno =")
            Exit Sub
        End If

        If QuantiUguali > 1 Then
            MsgBox("Devi inserire solo una volta il segno =")
            Exit Sub
        End If

        If PrimoAddendo() = SecondoAddendo() Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()

            ' Builds the row text from the labels as shown. For example, "12 - 5 = 3 + 4" is
            ' stored as "12 - 5 = 3 + 4".
            ElencoAddizioni(QuantiFatti, 0) = ""
            For i = 0 To 2
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(i).Text & " " & EtichetteOperatori(i).Text & " "
            Next

            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(3).Text

        Else

            ' A wrong answer keeps Confirm enabled, so each retry adds another star.
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            SuonoNo()

        End If
    End Sub


    ''' <summary>
    ''' Starts from the first number and applies each operator to the number after it until "=" is
    ''' reached. For 12 - 5 = 3 + 4 this gives 12, then 7, and returns at "=".
    ''' </summary>
    Private Function PrimoAddendo() As Integer
        Dim R, i As Integer

        R = CInt(EtichetteNumeri(0).Text)
        For i = 0 To 2
            Select Case EtichetteOperatori(i).Text
                Case "+"
                    R += CInt(EtichetteNumeri(i + 1).Text)
                Case "-"
                    R -= CInt(EtichetteNumeri(i + 1).Text)
                Case "="
                    Return R
            End Select
        Next
        Return R
    End Function
    ''' <summary>
    ''' Operators before "=" are skipped while Trovato is False. At "=" the next number starts the
    ''' sum, and later operators apply to their following numbers. For 12 - 5 = 3 + 4 this gives 3
    ''' and then 7, which matches PrimoAddendo.
    ''' </summary>
    Private Function SecondoAddendo() As Integer
        Dim R, i As Integer
        Dim Trovato As Boolean
        R = 0
        Trovato = False
        For i = 0 To 2
            Select Case EtichetteOperatori(i).Text
                Case "+"
                    If Trovato = True Then R += CInt(EtichetteNumeri(i + 1).Text)
                Case "-"
                    If Trovato = True Then R -= CInt(EtichetteNumeri(i + 1).Text)
                Case "="
                    Trovato = True
                    R = R + CInt(EtichetteNumeri(i + 1).Text)
            End Select


        Next
        'devo trovato il secondo addendo
        Return R
    End Function

    ''' <summary>
    ''' Opens the report folder path through the shell.
    ''' </summary>
    Private Sub ApriCartellaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        System.Diagnostics.Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
End Class
