Imports System.Reflection

''' <summary>
''' Calls the generator directly rather than clicking through exercises, so thousands of exercises
''' fit within the 90-second limit.
''' </summary>
Public Class TestGenerazione

    ' Many exercises in a row through the form's own GeneraEsercizio, each solved by the form's own rule
    <Theory>
    <InlineData(3, 3000)>
    <InlineData(6, 10000)>
    <InlineData(7, 1000)>
    <InlineData(8, 4000)>
    Public Sub GeneraEsercizio_TornaSempre_ConUnEsercizioCheLaRegolaDelFormRisolve(ByVal Numero As Integer, ByVal Quanti As Integer)
        Esegui(Sub()
                   Dim Forma As Form = ApriEsercizio(Numero)
                   ' Looks up a non-public instance method of the form by name, so the form's own
                   ' generator and sums are used.
                   Dim Metodo As Func(Of String, MethodInfo) = Function(Nome) Forma.GetType.GetMethod(Nome, BindingFlags.NonPublic Or BindingFlags.Instance)
                   For Volta As Integer = 1 To Quanti
                       Metodo("GeneraEsercizio").Invoke(Forma, Nothing)
                       Dim Esercizio As New Quesito(Forma)
                       ' Soluzione throws if no placement satisfies the test's rule, so an
                       ' unsolvable exercise fails here.
                       Dim Segni() As String = Esercizio.Soluzione
                       For I As Integer = 0 To Segni.Length - 1
                           ' Setting Text directly skips the click cycle of each box.
                           Esercizio.Caselle(I).Text = Segni(I)
                       Next
                       If Esercizio.Corsa Then
                           ' For a race, the chain under the test's solution must come to 0 by the
                           ' form's reckoning; for an equality, the form's two sides must match.
                           Assert.Equal(0, Metodo("PrimoAddendo").Invoke(Forma, Nothing))
                       Else
                           Assert.Equal(Metodo("PrimoAddendo").Invoke(Forma, Nothing), Metodo("SecondoAddendo").Invoke(Forma, Nothing))
                       End If
                   Next
               End Sub, 90)
    End Sub

End Class
