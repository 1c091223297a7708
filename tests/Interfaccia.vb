Imports System.Reflection
Imports System.Threading
Imports CateneAddizioni

' Each test runs on its own STA thread, as the program runs its forms, and within a time limit;
' the default form instances belong to that thread, so each test starts from fresh forms.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Interfaccia

    Public ReadOnly CartellaProgramma As String = Path.GetDirectoryName(GetType(FormAvvio).Assembly.Location)

    ' The menu's buttons in the order of the exercises FormEs01..FormEs08
    Public ReadOnly PulsantiMenu() As String = {"Button1", "Button2", "Button3", "Button6", "Button5", "Button4", "Button7", "Button8"}

    Public Sub Esegui(ByVal Azione As Action, Optional ByVal Secondi As Integer = 120)
        Dim Errore As Exception = Nothing
        Dim Filo As New Thread(Sub()
                                   Try
                                       Azione()
                                   Catch ex As Exception
                                       Errore = ex
                                   Finally
                                       For Each Aperta As Form In Application.OpenForms.Cast(Of Form).ToList
                                           Aperta.Dispose()
                                       Next
                                   End Try
                               End Sub) With {.IsBackground = True}
        Filo.SetApartmentState(ApartmentState.STA)
        Filo.Start()
        Assert.True(Filo.Join(Secondi * 1000), "the test did not come back within " & Secondi & " s")
        If Errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Errore).Throw()
    End Sub

    Public Sub Attendi(ByVal Condizione As Func(Of Boolean), Optional ByVal Secondi As Integer = 20)
        Dim Limite As Date = Now.AddSeconds(Secondi)
        Do Until Condizione()
            Assert.True(Now < Limite, "condition not reached within " & Secondi & " s")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Public Function Aperto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(F) F.Visible AndAlso Not F.IsDisposed)
    End Function

    ' A new temporary folder holding an executable shell script of that name, for PATH
    Public Function CartellaConScript(ByVal Nome As String, ByVal Corpo As String) As String
        Dim Cartella As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName)
        Directory.CreateDirectory(Cartella)
        File.WriteAllText(Path.Combine(Cartella, Nome), "#!/bin/sh" & vbLf & Corpo & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(Cartella, Nome) & """").WaitForExit()
        Return Cartella
    End Function

    ' A Friend member (control or menu item) of a form, by name
    Public Function Membro(ByVal Oggetto As Object, ByVal Nome As String) As Object
        Return Oggetto.GetType.GetProperty(Nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Oggetto)
    End Function

    Public Sub Clicca(ByVal Controllo As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Controllo, {EventArgs.Empty})
    End Sub

    ' Runs Azione while a timer closes each message box, keeping its text, and hands any other modal window to Risposta
    Public Function ConDialoghi(ByVal Azione As Action, Optional ByVal Risposta As Action(Of Form) = Nothing) As List(Of String)
        Dim Messaggi As New List(Of String)
        Dim Orologio As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Orologio.Tick, Sub()
                                      For Each Modale As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.Modal AndAlso F.Visible).ToList
                                          Dim Testo As FieldInfo = Modale.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                          If Testo IsNot Nothing Then
                                              Messaggi.Add(CStr(Testo.GetValue(Modale)))
                                              Modale.Close()
                                          Else
                                              Risposta(Modale)
                                          End If
                                      Next
                                  End Sub
        Orologio.Start()
        Try
            Azione()
        Finally
            Orologio.Dispose()
        End Try
        Return Messaggi
    End Function

    ' Opens exercise Numero from the menu, as the program does, and waits for it to be shown
    Public Function ApriEsercizio(ByVal Numero As Integer) As Form
        Global.CateneAddizioni.My.MyProject.Forms.FormMenu.Show()
        CType(Global.CateneAddizioni.My.MyProject.Forms.FormMenu.Controls(PulsantiMenu(Numero - 1)), Button).PerformClick()
        Dim Esercizio As Form = Nothing
        Attendi(Function()
                    Esercizio = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.Name = "FormEs0" & Numero AndAlso F.Visible)
                    Return Esercizio IsNot Nothing AndAlso Esercizio.Controls("Label0").Text <> ""
                End Function)
        Return Esercizio
    End Function

End Module

' The exercise on screen, read and answered through its own controls
Public Class Quesito

    Public ReadOnly Forma As Form
    Public ReadOnly Numeri() As Integer
    Public ReadOnly Caselle() As Label
    Public ReadOnly Corsa As Boolean

    Public Sub New(ByVal Esercizio As Form)
        Forma = Esercizio
        Dim Numero As Integer = CInt(Esercizio.Name.Substring(7))
        Corsa = Numero >= 7
        Dim QuanteCaselle As Integer = {3, 4, 5, 3, 4, 5, 5, 5}(Numero - 1)
        Numeri = Enumerable.Range(0, QuanteCaselle + 1).Select(Function(I) CInt(Esercizio.Controls("Label" & I).Text)).ToArray
        Caselle = Enumerable.Range(11, QuanteCaselle).Select(Function(I) CType(Esercizio.Controls("Label" & I), Label)).ToArray
    End Sub

    ' The test's own reading of the rule: left to right on each side of the one "=", or the chain to 0
    Public Function Giusto(ByVal Segni() As String) As Boolean
        Dim Lati() As Integer = {Numeri(0), 0}
        Dim Lato As Integer = 0
        For I As Integer = 0 To Segni.Length - 1
            Select Case Segni(I)
                Case "=" : Lato = 1 : Lati(1) = Numeri(I + 1)
                Case "+" : Lati(Lato) += Numeri(I + 1)
                Case "-" : Lati(Lato) -= Numeri(I + 1)
            End Select
        Next
        If Corsa Then Return Lati(0) = 0
        Return Segni.Count(Function(S) S = "=") = 1 AndAlso Lati(0) = Lati(1)
    End Function

    ' Every placement of the signs: with exactly one "=" for the equalities, of + and - for the races
    Public Function Combinazioni() As IEnumerable(Of String())
        Dim Simboli() As String = If(Corsa, {"+", "-"}, {"+", "-", "="})
        Dim Tutte As IEnumerable(Of String()) = {New String() {}}
        For I As Integer = 1 To Caselle.Length
            Tutte = Tutte.SelectMany(Function(Parziale) Simboli.Select(Function(S) Parziale.Concat({S}).ToArray))
        Next
        Return Tutte.Where(Function(Segni) Corsa OrElse Segni.Count(Function(S) S = "=") = 1)
    End Function

    Public Function Soluzione() As String()
        Return Combinazioni.First(Function(Segni) Giusto(Segni))
    End Function

    Public Function Sbagliata() As String()
        Return Combinazioni.First(Function(Segni) Not Giusto(Segni))
    End Function

    ' Clicks each box until it shows its sign
    Public Sub Inserisci(ByVal Segni() As String)
        For I As Integer = 0 To Segni.Length - 1
            Do Until Caselle(I).Text = Segni(I)
                Clicca(Caselle(I))
            Loop
        Next
    End Sub

    Public Function Conferma() As List(Of String)
        Return ConDialoghi(Sub() CType(Forma.Controls("ButtonConferma"), Button).PerformClick())
    End Function

    Public ReadOnly Property Punteggio As Lib_Bririvex.ctrlEsattiErratiOrizzontale
        Get
            Return CType(Forma.Controls("CtrlEsattiErratiOrizzontale1"), Lib_Bririvex.ctrlEsattiErratiOrizzontale)
        End Get
    End Property

    Public Function Testo(ByVal Segni() As String) As String
        Return String.Join(" ", Numeri.Select(Function(N, I) If(I = 0, "", Segni(I - 1) & " ") & N.ToString))
    End Function

End Class
