''' <summary>
''' Runs each of the eight exercise forms through the scoring and navigation rules. Every test runs
''' inside Esegui on its own STA thread and reads and answers the form through Quesito. The theories
''' over Esercizi give one case per exercise number, 1 to 8, and ApriEsercizio opens that exercise
''' from the menu. The tests check these rules: a wrong answer counts in Errati and leaves Avanti
''' disabled, and a right one counts in Esatti and locks Conferma until Avanti brings a new
''' exercise. More than two hundred exercises are each counted and kept in ElencoAddizioni.
''' Incomplete or misplaced signs are refused with a message and no score, and a box cycles through
''' its signs.
''' </summary>
Public Class TestEsercizi

    ''' <summary>
    ''' Each row is one Object() holding the exercise number, as MemberData needs; for example, the
    ''' fourth row is {4}.
    ''' </summary>
    Public Shared ReadOnly Property Esercizi As IEnumerable(Of Object()) = Enumerable.Range(1, 8).Select(Function(Numero) New Object() {Numero})

    <Theory>
    <MemberData(NameOf(Esercizi))>
    Public Sub Esercizio_SbagliatoContaInErrati_GiustoInEsatti_AvantiNeDaUnAltro(ByVal Numero As Integer)
        Esegui(Sub()
                   Dim Esercizio As New Quesito(ApriEsercizio(Numero))
                   Dim Avanti As Button = CType(Esercizio.Forma.Controls("PulsanteAvanti"), Button)
                   Dim Conferma As Button = CType(Esercizio.Forma.Controls("ButtonConferma"), Button)

                   ' Sbagliata is the first placement that the test's own rule rejects, so the
                   ' answer is wrong without relying on the form's check. For equalities it still
                   ' has exactly one "=".
                   Esercizio.Inserisci(Esercizio.Sbagliata)
                   ' No message box may appear, because a complete, well-formed but wrong answer
                   ' is scored rather than refused.
                   Assert.Empty(Esercizio.Conferma())
                   Assert.Equal("Esatti: 0", Esercizio.Punteggio.EtichettaEsatti.Text)
                   Assert.Equal("Errati: 1", Esercizio.Punteggio.EtichettaErrati.Text)
                   Assert.False(Avanti.Enabled)

                   ' The same exercise is then solved, so the score must show one right and one
                   ' wrong answer.
                   Esercizio.Inserisci(Esercizio.Soluzione)
                   Assert.Empty(Esercizio.Conferma())
                   Assert.Equal("Esatti: 1", Esercizio.Punteggio.EtichettaEsatti.Text)
                   Assert.Equal("Errati: 1", Esercizio.Punteggio.EtichettaErrati.Text)
                   ' After a right answer Conferma is disabled, so the same exercise cannot be
                   ' scored twice.
                   Assert.False(Conferma.Enabled)

                   Avanti.PerformClick()
                   Assert.True(Conferma.Enabled)
                   Assert.False(Avanti.Enabled)
                   Assert.All(Esercizio.Caselle, Sub(Casella) Assert.Equal("", Casella.Text))
                   ' A new Quesito is needed because the form now shows new numbers, and the old
                   ' Numeri belong to the previous exercise.
                   Dim Nuovo As New Quesito(Esercizio.Forma)
                   Nuovo.Inserisci(Nuovo.Soluzione)
                   Nuovo.Conferma()
                   ' The count carries over across exercises, so two right answers give 2.
                   Assert.Equal("Esatti: 2", Nuovo.Punteggio.EtichettaEsatti.Text)
               End Sub)
    End Sub

    ' A pupil goes past the two hundredth exercise of one opening: each is still counted and kept
    <Theory>
    <MemberData(NameOf(Esercizi))>
    Public Sub Esercizio_OltreIlDuecentesimo_ConfermaLoContaETieneOgniEsercizio(ByVal Numero As Integer)
        Esegui(Sub()
                   ' The form is opened once and reused, so all 201 exercises belong to one
                   ' opening.
                   Dim Forma As Form = ApriEsercizio(Numero)
                   Dim Testi As New List(Of String)
                   ' 201 goes one past two hundred, which is the bound this test is about.
                   For Volta As Integer = 1 To 201
                       Dim Esercizio As New Quesito(Forma)
                       Dim Segni() As String = Esercizio.Soluzione
                       Esercizio.Inserisci(Segni)
                       Assert.Empty(Esercizio.Conferma())
                       Testi.Add(Esercizio.Testo(Segni))
                       CType(Forma.Controls("PulsanteAvanti"), Button).PerformClick()
                   Next
                   Assert.Equal("Esatti: 201", New Quesito(Forma).Punteggio.EtichettaEsatti.Text)
                   ' ElencoAddizioni is read by reflection. Row 0 is not compared, and rows 1 to
                   ' 201 must hold the text of each exercise in order, as Quesito.Testo writes it,
                   ' for example "5 + 2 = 9 - 2".
                   Dim Elenco(,) As String = Forma.GetType.GetField("ElencoAddizioni", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Forma)
                   Assert.Equal(Testi, Enumerable.Range(1, 201).Select(Function(Riga) Elenco(Riga, 0)))
               End Sub)
    End Sub

    <Theory>
    <MemberData(NameOf(Esercizi))>
    Public Sub Conferma_RifiutaUnOperatoreMancante_EPerLeUguaglianzeNessunoODueUguali(ByVal Numero As Integer)
        Esegui(Sub()
                   Dim Esercizio As New Quesito(ApriEsercizio(Numero))
                   ' Soluzione supplies a correct placement, so each refusal below comes only from
                   ' the rule being checked.
                   Dim Segni() As String = Esercizio.Soluzione

                   ' The last box left empty
                   Esercizio.Inserisci(Segni.Take(Segni.Length - 1).ToArray)
                   ' Inserisci stops one box short, so the last box keeps its text, which is empty
                   ' on a freshly opened exercise.
                   Assert.Equal({"Non hai inserito tutti gli operatori"}, Esercizio.Conferma())

                   ' Races have no "=" at all, so the two "=" checks apply only to equalities.
                   If Not Esercizio.Corsa Then
                       ' All "+" leaves no "=", and all "=" puts three to five of them in these
                       ' exercises.
                       Esercizio.Inserisci(Segni.Select(Function(S) "+").ToArray)
                       Assert.Equal({"Non hai inserito il segno ="}, Esercizio.Conferma())
                       Esercizio.Inserisci(Segni.Select(Function(S) "=").ToArray)
                       Assert.Equal({"Devi inserire solo una volta il segno ="}, Esercizio.Conferma())
                   End If
                   ' Refused answers leave both counts at zero.
                   Assert.Equal("Esatti: 0", Esercizio.Punteggio.EtichettaEsatti.Text)
                   Assert.Equal("Errati: 0", Esercizio.Punteggio.EtichettaErrati.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Casella_UnClicCambiaIlSegnoInCiclo_SenzaTornareVuota()
        Esegui(Sub()
                   Dim Uguaglianza As New Quesito(ApriEsercizio(1))
                   Dim Visti As New List(Of String)
                   ' Four clicks are made from an empty box, so the fourth shows that the cycle
                   ' wraps to "+" without passing through empty.
                   For Clic As Integer = 1 To 4
                       Clicca(Uguaglianza.Caselle(0))
                       Visti.Add(Uguaglianza.Caselle(0).Text)
                   Next
                   Assert.Equal({"+", "-", "=", "+"}, Visti)
               End Sub)
    End Sub

End Class
