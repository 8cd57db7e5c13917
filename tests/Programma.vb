Imports System.Threading
Imports Landador.Finestre

''' <summary>
''' Starts the program once for all tests, as its own Main does, on a UI thread of its own, and
''' runs test code on that thread. Dialogs and message boxes opened by the program are found
''' among the open forms and answered from the test.
''' </summary>
Public Class Programma
	Implements IDisposable

	Private mThread As Thread

	Public Sub New()
		Dim t As New Thread(Sub() modMain.Main())
		mThread = t
		t.SetApartmentState(ApartmentState.STA)
		t.IsBackground = True
		t.Start()
		Dim fine As DateTime = Now.AddSeconds(60)
		Do Until modMain.FormMain IsNot Nothing AndAlso modMain.FormMain.IsHandleCreated
			If Now > fine Then Throw New TimeoutException("the main window did not open")
			Thread.Sleep(100)
		Loop
		Attendi(Function() modMain.FormMain.Visible AndAlso modMain.FormMain.Text.Length > 0)
	End Sub

	''' <summary>Ends the program through File > Exit, with the driver stopped and nothing to save.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		Esegui(Sub()
				   If modMain.DriverAvviato Then Form.msStop_Click(Nothing, Nothing)
				   modMain.ResetModificato()
				   Form.msFileEsci.PerformClick()
			   End Sub)
		mThread.Join(20000)
	End Sub

	''' <summary>Leaves the program as a test needs it: driver stopped, a new empty project.</summary>
	Public Sub Nuovo()
		Esegui(Sub()
				   If modMain.DriverAvviato Then Form.msStop_Click(Nothing, Nothing)
				   modMain.ResetModificato()
				   Form.msFileNuovo.PerformClick()
			   End Sub)
	End Sub

	Public ReadOnly Property Form() As frmMain
		Get
			Return modMain.FormMain
		End Get
	End Property

	''' <summary>Runs the code on the program's UI thread and returns its result.</summary>
	Public Function Esegui(Of T)(ByVal f As Func(Of T)) As T
		Return DirectCast(Form.Invoke(f), T)
	End Function

	Public Sub Esegui(ByVal a As Action)
		Form.Invoke(a)
	End Sub

	''' <summary>Waits, letting the program run, until the condition (checked on the UI thread) holds.</summary>
	Public Sub Attendi(ByVal condizione As Func(Of Boolean), Optional ByVal ms As Integer = 10000)
		Dim fine As DateTime = Now.AddMilliseconds(ms)
		Do Until Esegui(condizione)
			If Now > fine Then Throw New TimeoutException("condition not met in " & ms & " ms")
			Thread.Sleep(50)
		Loop
	End Sub

	''' <summary>
	''' Starts an action that opens a modal form on the UI thread, waits for the form of type T
	''' (or, with nomeTipo, whose type name contains it, as for a message box) and runs agisci on
	''' it there; returns once the action has finished.
	''' </summary>
	Public Sub Dialogo(Of T As Form)(ByVal apri As Action, ByVal agisci As Action(Of T), Optional ByVal nomeTipo As String = Nothing)
		Dim r As IAsyncResult = Form.BeginInvoke(apri)
		Dim f As T = Nothing
		Attendi(Function()
					For Each x As Form In Application.OpenForms
						If TypeOf x Is T AndAlso (nomeTipo Is Nothing OrElse x.GetType.Name.Contains(nomeTipo)) AndAlso x.Visible Then f = DirectCast(x, T) : Return True
					Next
					Return False
				End Function)
		Esegui(Sub() agisci(f))
		If Not r.AsyncWaitHandle.WaitOne(10000) Then Throw New TimeoutException("the action did not end")
		Form.EndInvoke(r)
	End Sub

	''' <summary>Answers the message box that the action opens; returns its text.</summary>
	Public Function Messaggio(ByVal apri As Action, ByVal risposta As DialogResult) As String
		Dim testo As String = Nothing
		Dialogo(Of Form)(apri, Sub(f)
								   testo = TestoDi(f)
								   f.DialogResult = risposta
							   End Sub, "MessageBox")
		Return testo
	End Function

	Private Shared Function TestoDi(ByVal c As Control) As String
		Dim s As String = String.Empty
		For Each x As Control In c.Controls
			s &= x.Text & " " & TestoDi(x)
		Next
		Return s
	End Function

End Class

<CollectionDefinition("Programma")>
Public Class CollezioneProgramma
	Implements ICollectionFixture(Of Programma)
End Class

''' <summary>A client of the OPC stand-in's loopback protocol (port WTOPCSVR_PORT).</summary>
Public Class ClienteOPC
	Implements IDisposable

	Private mClient As Net.Sockets.TcpClient
	Private mLettore As IO.StreamReader
	Private mScrittore As IO.StreamWriter

	Public Sub New()
		mClient = New Net.Sockets.TcpClient("127.0.0.1", CInt(Environment.GetEnvironmentVariable("WTOPCSVR_PORT")))
		mClient.ReceiveTimeout = 10000
		mLettore = New IO.StreamReader(mClient.GetStream)
		mScrittore = New IO.StreamWriter(mClient.GetStream) With {.AutoFlush = True, .NewLine = vbLf}
	End Sub

	''' <summary>Sends one command; returns its reply line (for list, the lines before "end").</summary>
	Public Function Comando(ByVal testo As String) As String
		mScrittore.WriteLine(testo)
		If Not testo.StartsWith("list") Then Return mLettore.ReadLine()
		Dim righe As New List(Of String)
		Do
			Dim r As String = mLettore.ReadLine()
			If r Is Nothing OrElse r = "end" Then Exit Do
			righe.Add(r)
		Loop
		Return String.Join(vbLf, righe)
	End Function

	''' <summary>The value and quality of a tag as the list shows them.</summary>
	Public Function Tag(ByVal nome As String) As String()
		Dim r() As String = Comando("read " & nome).Split(ControlChars.Tab)
		Return New String() {r(1), r(2)}
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		mClient.Close()
	End Sub
End Class
