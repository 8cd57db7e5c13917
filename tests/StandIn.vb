''' <summary>
''' The device stand-in (stubs/ModbusDevice) started as the peer of a test; what it prints is kept.
''' </summary>
Public Class StandIn
	Implements IDisposable

	Private ReadOnly mProcesso As Process
	Private ReadOnly mRighe As New List(Of String)

	Public Sub New(ByVal argomenti As String)
		Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StandIn).Assembly.Location),
			"..", "..", "..", "..", "stubs", "ModbusDevice", "bin", "Release", "net48", "ModbusDevice.exe"))
		Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & argomenti) With {
			.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True}
		mProcesso = Process.Start(psi)
		AddHandler mProcesso.OutputDataReceived, Sub(s, e)
													 If e.Data IsNot Nothing Then SyncLock mRighe : mRighe.Add(e.Data) : End SyncLock
												 End Sub
		mProcesso.BeginOutputReadLine()
		Attendi(Function(r) r.Contains(" slave "))
	End Sub

	''' <summary>The lines printed so far.</summary>
	Public ReadOnly Property Righe() As String()
		Get
			SyncLock mRighe
				Return mRighe.ToArray
			End SyncLock
		End Get
	End Property

	''' <summary>Waits until a printed line satisfies the condition; returns it.</summary>
	Public Function Attendi(ByVal condizione As Func(Of String, Boolean), Optional ByVal ms As Integer = 10000) As String
		Dim fine As DateTime = Now.AddMilliseconds(ms)
		Do
			Dim r As String = Righe.FirstOrDefault(condizione)
			If r IsNot Nothing Then Return r
			If Now > fine Then Throw New TimeoutException("the stand-in did not print the line")
			Threading.Thread.Sleep(50)
		Loop
	End Function

	''' <summary>A line for its standard input (e.g. "nocarrier").</summary>
	Public Sub Scrivi(ByVal riga As String)
		mProcesso.StandardInput.WriteLine(riga)
		mProcesso.StandardInput.Flush()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Not mProcesso.HasExited Then mProcesso.Kill()
		mProcesso.WaitForExit(5000)
	End Sub
End Class

Public Module Porte
	''' <summary>A loopback TCP port that is free now (for a stand-in to listen on).</summary>
	Public Function PortaLibera() As Integer
		Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
		l.Start()
		Dim porta As Integer = DirectCast(l.LocalEndpoint, Net.IPEndPoint).Port
		l.Stop()
		Return porta
	End Function
End Module
