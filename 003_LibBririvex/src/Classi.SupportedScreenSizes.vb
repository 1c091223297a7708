Public Class SupportedScreenSizes

    ''' <summary>
    ''' Restituisce le dimensioni degli schermi di questo computer come "LarghezzaxAltezza";
    ''' con NomeDispositivo vuoto li elenca tutti, altrimenti solo quello con quel nome.
    ''' </summary>
    Public Function GetSizesAsStrings(ByVal NomeDispositivo As String) As String()
        Dim Dimensioni As New List(Of String)
        For Each Schermo As Screen In Screen.AllScreens
            If NomeDispositivo = "" OrElse Schermo.DeviceName = NomeDispositivo Then
                Dimensioni.Add(Schermo.Bounds.Width.ToString & "x" & Schermo.Bounds.Height.ToString)
            End If
        Next
        Return Dimensioni.ToArray
    End Function

End Class
