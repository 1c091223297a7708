Imports System.Media
Imports System.Windows.Forms
Imports Lib_Bririvex

Module ModuloBase

  Public TitoloEsercizio As String = ""
  Public RadiceReport As String = "" ' Utile in seguito per discriminare il materiale di consultazione
  Public ColoreEtichetteBase As Color = Color.AliceBlue

  ' Contiene il numero del tipo di esercizio corrente, valore numerico che in ogni form andrà impostato e sarà utile
  ' al momento della registrazione
  Public QualeEsercizio As Integer = 0

  ''' <summary>
  ''' Icon and maximised state are set before the Try, so a missing or unreadable "Bigmaus.cur" only
  ''' leaves the default cursor.
  ''' </summary>
  Public Sub ImpostaForm(ByRef QualeForm As Form)

    QualeForm.Icon = FormAvvio.Icon
    QualeForm.WindowState = FormWindowState.Maximized

    Try

      QualeForm.Cursor = New System.Windows.Forms.Cursor("Bigmaus.cur")

      ' Only direct children of the form get the cursor; controls nested inside containers keep
      ' their own.
      For Each ctr As Control In QualeForm.Controls

        ctr.Cursor = New System.Windows.Forms.Cursor("Bigmaus.cur")

      Next

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Quando la riga QualeRiga non sta nell'elenco degli esercizi, ne raddoppia le righe: quelle già
  ''' scritte restano.
  ''' </summary>
  Public Sub AllargaElenco(ByRef Elenco(,) As String, ByVal QualeRiga As Integer)
    If QualeRiga <= Elenco.GetUpperBound(0) Then Exit Sub
    Dim NuovoElenco(QualeRiga * 2, Elenco.GetUpperBound(1)) As String
    Array.Copy(Elenco, NuovoElenco, Elenco.Length)
    Elenco = NuovoElenco
  End Sub

  Public Sub SuonoSi()

    Try
      Dim suono = New clsSuoni()
      suono.FileName = Application.StartupPath & "\suoni\si.wav"
      suono.PlaySync()
    Catch ex As Exception

    End Try

  End Sub
  Public Sub SuonoNo()

    Try
      Dim suono = New clsSuoni()
      suono.FileName = Application.StartupPath & "\suoni\no.wav"
      suono.PlaySync()
    Catch ex As Exception

    End Try

  End Sub

  Public Sub SuonoIns()

    Try
      Dim suono = New clsSuoni()
      suono.FileName = Application.StartupPath & "\suoni\ins.wav"
      suono.PlaySync()
    Catch ex As Exception

    End Try

  End Sub

End Module
