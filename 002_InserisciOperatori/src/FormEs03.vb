' Runs an exercise where the student places +, - or = between six displayed numbers so that they
' form a true equality. Load binds the number and operator labels by name into two arrays, and
' Shown then builds the first exercise. GeneraEsercizio fills the labels, clicks on operator
' labels cycle their sign, and ButtonConferma checks the answer by evaluating both sides with
' PrimoAddendo and SecondoAddendo. QuantiFatti and ElencoAddizioni are shared by generation,
' checking and printing: each exercise gets its own row, which collects the solved equality and
' one star per wrong attempt. StampaScheda writes those rows to an OpenOffice text document, saved
' as is or as PDF.
Imports Lib_Bririvex

Public Class FormEs03
    'Variabili private alla maschera
    Dim QuantiFatti As Integer = 0 'Quesiti fatti finora
    ''' <summary>
    ''' A single generator serves every draw in GeneraEsercizio, including the retries inside its
    ''' loops.
    ''' </summary>
    Dim MioRandom As New Random()
    ''' <summary>
    ''' Rows are indexed by QuantiFatti, which is incremented before its first use. Row 0 stays
    ''' empty and rows 1 and up hold exercises. Column 0 holds the solved equality and column 1 the
    ''' error stars.
    ''' </summary>
    Dim ElencoAddizioni(200, 1) As String
    Dim Colore As String = "blu"
    Dim NumBase As Integer = 4
    Dim EtichetteNumeri(NumBase + 1) As Label
    Dim EtichetteOperatori(NumBase) As Label

#Region "Gestione della Maschera"
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Randomize()

        ModuloBase.ImpostaForm(Me)

        ' Must run before Shown calls GeneraEsercizio, which writes to both label arrays.
        ImpostaMatrici()
    End Sub

    ''' <summary>
    ''' Numbers are bound to Label0 to Label5 and operators to Label11 to Label15. For example,
    ''' operator index 2 becomes Label13. Only operator labels get the click handler.
    ''' </summary>
    Private Sub ImpostaMatrici()
        For I = 0 To NumBase + 1
            EtichetteNumeri(I) = RecuperaLabel(I)
        Next

        For I = 0 To NumBase
            EtichetteOperatori(I) = RecuperaLabel(I + 11)
            AddHandler EtichetteOperatori(I).Click, AddressOf LabelOperatori_Click
        Next
    End Sub

    ''' <summary>
    ''' Only the form's top-level Controls are searched. If no label has the name, Nothing is
    ''' returned. If several match, the last one found wins.
    ''' </summary>
    Private Function RecuperaLabel(ByVal NumeroMatrice As Integer) As Label
        Dim ControlloCorrente As Control
        Dim LabelCorrente As Label = Nothing

        For Each ControlloCorrente In Me.Controls
            If TypeOf (ControlloCorrente) Is Label Then
                If ControlloCorrente.Name = "Label" & NumeroMatrice.ToString().Trim Then
                    LabelCorrente = ControlloCorrente
                End If
            End If
        Next

        Return LabelCorrente
    End Function

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        CtrlEsattiErratiOrizzontale1.ColoreEtichette = ModuloBase.ColoreEtichetteBase
        LabelConsegna.ForeColor = ModuloBase.ColoreEtichetteBase

        'Vado a cercare le immaginne
        CtrlEsattiErratiOrizzontale1.ImpostaImmagini(My.Application.Info.DirectoryPath & "\immaginirinforzo\si.gif", My.Application.Info.DirectoryPath & "\immaginirinforzo\no.gif")
        ' Resets the correct/wrong display before the first exercise is generated.
        CtrlEsattiErratiOrizzontale1.Azzera()

        'Genera un quesito
        GeneraEsercizio()
    End Sub

    Private Sub PulsanteAvanti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PulsanteAvanti.Click
        'Genera un quesito
        GeneraEsercizio()
    End Sub

    Private Sub ApriFoglioOpenOfficeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApriFoglioOpenOfficeToolStripMenuItem.Click
        StampaScheda(False)
    End Sub

    Private Sub ApriPDFToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApriPDFToolStripMenuItem.Click
        StampaScheda(True)
    End Sub

    ''' <summary>
    ''' The Try covers only the existence check and the writing of the text. Saving happens after
    ''' it, so the document is complete before SalvaPDF or SalvaDocumento runs.
    ''' </summary>
    Private Sub StampaScheda(ByVal SePdf As Boolean)
        'E' la stessa routine a prescindere dai quesiti che sono a risposta multipla o scelta aperta.
        'Entrambi possono esssere aggregati in una ListBox
        Dim StringaEsiti As String
        Dim I As Integer
        Dim NuovaRiga As String

        Try
            'Ora passo a stampare con open office
            clsOO_Testo.ControllaPresenzaOpenOffice()

            If clsOO_Testo.ControllaPresenzaOpenOffice = False Then
                MsgBox("Non trovo OpenOffice installato su questo computer", vbCritical, "Azione annullata")
                Exit Sub
            End If


            'Ok quindi posso procedere alla generazione del compito
            'Qui ho poi definito nella prima pagina le due colonne e le tre sezioni

            'CREO DOCUMENTO NASCOSTO
            clsOO_Testo.CreaDocumentoNascosto()
            clsOO_Testo.InserisciData()
            clsOO_Testo.InserisciTitolo(ModuloBase.TitoloEsercizio)

            'Ora creo l'intestazione dael tabella che rappresenta il quesito completo
            'Devo mettere in alto esatto o errato
            StringaEsiti = CtrlEsattiErratiOrizzontale1.EtichettaEsatti.Text & " - " & CtrlEsattiErratiOrizzontale1.EtichettaErrati.Text
            ' The header is the current text of the correct and wrong counters, joined by " - ".
            clsOO_Testo.ScriviTesto(StringaEsiti, 0)


            ' Rows start at 1, matching the increment-before-use in GeneraEsercizio. An exercise
            ' not yet solved has an empty equality column, so its line holds only its stars, if
            ' any.
            For I = 1 To QuantiFatti
                NuovaRiga = ElencoAddizioni(I, 0)
                ' A row with two wrong attempts prints as, for example, "7 - 4 - 1 - 1 - 1 = 0
                ' (**)". A row solved first time prints with no brackets.
                If ElencoAddizioni(I, 1) > "" Then
                    NuovaRiga = NuovaRiga & " (" & ElencoAddizioni(I, 1) & ")"
                End If

                clsOO_Testo.ScriviTesto(NuovaRiga, 0)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Azione annullata")
            Exit Sub
        End Try

        ' PDF output closes the document after saving. The other branch saves and leaves it open.
        If SePdf Then
            clsOO_Testo.SalvaPDF()
            clsOO_Testo.ChiudiDocumento()
        Else
            clsOO_Testo.SalvaDocumento()
        End If
    End Sub


#End Region

#Region "Gestione della Generazione dei Quesiti"
    Private Sub GeneraEsercizio()
        Dim ValoreBase, Val1, Val2, Val3, Val4, TempReale As Integer
        Dim Op, I As Integer

        ' Confirm stays enabled until a correct answer, and Avanti is re-enabled only then, so
        ' each exercise must be solved before moving on.
        ButtonConferma.Enabled = True
        PulsanteAvanti.Enabled = False
        CtrlEsattiErratiOrizzontale1.NessunaFaccia()

        QuantiFatti = QuantiFatti + 1
        AllargaElenco(ElencoAddizioni, QuantiFatti)
        For I = 0 To NumBase + 1
            EtichetteNumeri(I).Text = ""
        Next

        For I = 0 To NumBase
            EtichetteOperatori(I).Text = ""
            ' The tag "0" makes the first click on an operator label show "+".
            EtichetteOperatori(I).Tag = "0"
        Next

        ' Each subtraction step retries until its running total reaches a floor: at least 3, then
        ' 2, then 1, then 0. Every intermediate total therefore stays non-negative, and the final
        ' result is 0 or more. The second step subtracts only from a total of 3 or more, so drawing
        ' 1 always meets each floor and every loop can end. Next(1, 10) yields 1 to 9.
        TempReale = 0
        ValoreBase = MioRandom.Next(1, 10)
        Val2 = MioRandom.Next(1, 10)
        Op = MioRandom.Next(2)
        If Op = 0 Then
            TempReale = ValoreBase + Val2
        Else
            TempReale = ValoreBase - Val2
            ' This retry redraws both numbers, because ValoreBase could also be too small to reach
            ' 3.
            Do While TempReale < 3
                ValoreBase = MioRandom.Next(1, 10)
                Val2 = MioRandom.Next(1, 10)
                TempReale = ValoreBase - Val2
            Loop

        End If


        ' Worked case: 7 - 4 = 3, so subtraction is allowed here. Only Val1 = 1 keeps the total at
        ' 2 or more, so the loop redraws until it gets 1. The next two steps likewise force 1,
        ' reaching 1 and then 0.
        Val1 = MioRandom.Next(1, 10)
        Op = If(TempReale >= 3, MioRandom.Next(2), 0)
        Dim Temp As Integer = 0
        If Op = 0 Then
            Temp = TempReale + Val1
        Else
            Temp = TempReale - Val1

            Do While Temp < 2
                Val1 = MioRandom.Next(1, 10)
                Temp = TempReale - Val1
            Loop
        End If
        TempReale = Temp
        '=====================

        Val3 = MioRandom.Next(1, 10)
        Op = MioRandom.Next(2)
        Temp = 0
        If Op = 0 Then
            Temp = TempReale + Val3
        Else
            Temp = TempReale - Val3
            Do While Temp < 1
                Val3 = MioRandom.Next(1, 10)
                Temp = TempReale - Val3
            Loop
        End If
        TempReale = Temp


        Val4 = MioRandom.Next(1, 10)
        Op = MioRandom.Next(2)
        Temp = 0
        If Op = 0 Then
            Temp = TempReale + Val4
        Else
            Temp = TempReale - Val4
            Do While Temp < 0
                Val4 = MioRandom.Next(1, 10)
                Temp = TempReale - Val4
            Loop
        End If
        TempReale = Temp

        ' The numbers appear in computation order (ValoreBase, Val2, Val1, Val3, Val4), with the
        ' result last. Alternatively the whole row is reversed, with the result in the first
        ' label. The operators are never shown, so the student must supply all of them.
        Op = MioRandom.Next(2)
        If Op = 0 Then
            EtichetteNumeri(0).Text = ValoreBase
            EtichetteNumeri(1).Text = Val2
            EtichetteNumeri(2).Text = Val1
            EtichetteNumeri(3).Text = Val3
            EtichetteNumeri(4).Text = Val4
            EtichetteNumeri(5).Text = TempReale
        Else
            EtichetteNumeri(5).Text = ValoreBase
            EtichetteNumeri(4).Text = Val2
            EtichetteNumeri(3).Text = Val1
            EtichetteNumeri(2).Text = Val3
            EtichetteNumeri(1).Text = Val4
            EtichetteNumeri(0).Text = TempReale
        End If

    End Sub

    Private Sub ChiudiToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChiudiToolStripMenuItem1.Click
        ' Shows the menu form again before this form closes.
        FormMenu.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all five operator labels. The tag stored as text cycles 1, 2, 3, 1, which shows
    ''' "+", "-", "=" and then "+" again on each click.
    ''' </summary>
    Private Sub LabelOperatori_Click(ByVal sender As Object, ByVal e As EventArgs)
        'Modulo che controlla quale label è stata premuta
        Dim Tag As Integer

        Tag = sender.tag
        Tag = Tag + 1
        If Tag = 4 Then
            Tag = 1
        End If

        sender.Tag = Tag.ToString.Trim

        Select Case Tag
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

    Private Sub ButtonConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonConferma.Click
        'VEDO COME E' SE E' ESATTA O SBAGLIATA
        Dim I As Integer
        Dim QuantiUguali As Integer

        ' Validation runs in order: every operator is set, then exactly one "=" is present. Only
        ' then are the two sides compared.
        For I = 0 To NumBase
            If EtichetteOperatori(I).Text = "" Then
                MsgBox("Non hai inserito tutti gli operatori")
                Exit Sub
            End If
        Next


        QuantiUguali = 0
        For I = 0 To NumBase
            If EtichetteOperatori(I).Text = "=" Then
                QuantiUguali = QuantiUguali + 1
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


        'Ok ora vedo se è esatto o no
        If PrimoAddendo() = SecondoAddendo() Then
            CtrlEsattiErratiOrizzontale1.Esatto()
            ModuloBase.SuonoIns()
            ButtonConferma.Enabled = False
            PulsanteAvanti.Enabled = True
            PulsanteAvanti.Focus()

            ' The row is rebuilt from the labels, alternating number and operator and ending with
            ' the last number. For example, it gives "7 - 4 - 1 - 1 - 1 = 0".
            ElencoAddizioni(QuantiFatti, 0) = ""
            For I = 0 To NumBase
                ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(I).Text & " " & EtichetteOperatori(I).Text & " "
            Next
            ElencoAddizioni(QuantiFatti, 0) = ElencoAddizioni(QuantiFatti, 0) & EtichetteNumeri(NumBase + 1).Text
        Else
            ' Each wrong attempt adds one star to this exercise's row. Confirm stays enabled, so
            ' the student can try again.
            ElencoAddizioni(QuantiFatti, 1) = ElencoAddizioni(QuantiFatti, 1) & "*"
            CtrlEsattiErratiOrizzontale1.Errato()
            ModuloBase.SuonoNo()
        End If
    End Sub

    ''' <summary>
    ''' Evaluates strictly left to right with no precedence. It starts from the first number and
    ''' applies each operator to the number after it, stopping at "=". For example, 7 - 4 - 1 - 1 -
    ''' 1 = 0 gives 0.
    ''' </summary>
    Private Function PrimoAddendo() As Integer
        Dim RisCorrente As Integer

        'La prima etichetta contiene o un valore o un valore traformato
        RisCorrente = EtichetteNumeri(0).Text
        For I = 0 To NumBase
            Select Case EtichetteOperatori(I).Text
                Case "+"
                    RisCorrente = RisCorrente + CInt(EtichetteNumeri(I + 1).Text)
                Case "-"
                    RisCorrente = RisCorrente - CInt(EtichetteNumeri(I + 1).Text)
                Case "="
                    Return RisCorrente
            End Select
        Next
        Return RisCorrente
    End Function

    ''' <summary>
    ''' Ignores every operator before "=". The number right after "=" becomes the starting value,
    ''' and later operators apply left to right. For example, "0 = 7 - 4 - 1 - 1 - 1" gives 7, then
    ''' 0. If "=" is the last operator, the right side is just the last number.
    ''' </summary>
    Private Function SecondoAddendo() As Integer
        Dim RisCorrente As Integer

        RisCorrente = 0
        Dim HoTrovatoLuguale As Boolean = False
        For I = 0 To NumBase
            Select Case EtichetteOperatori(I).Text
                Case "+"
                    If HoTrovatoLuguale = True Then
                        RisCorrente = RisCorrente + CInt(EtichetteNumeri(I + 1).Text)
                    End If

                Case "-"
                    If HoTrovatoLuguale = True Then
                        RisCorrente = RisCorrente - CInt(EtichetteNumeri(I + 1).Text)
                    End If

                Case "="
                    'Devo muovere la prima etichetta
                    HoTrovatoLuguale = True
                    RisCorrente = RisCorrente + CInt(EtichetteNumeri(I + 1).Text)
            End Select
        Next
        Return RisCorrente
    End Function


    Private Sub ApriCartellaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApriCartellaToolStripMenuItem.Click
        ' Passes the report folder path to Process.Start, which opens it through the shell.
        System.Diagnostics.Process.Start(clsGestioneCartelle.NomeCartellaReport)
    End Sub
#End Region
End Class
