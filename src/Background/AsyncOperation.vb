Imports System.ComponentModel
Imports System.Threading

Namespace Background

	''' <summary>
	''' Operation run by DoWork on a worker thread, with cancellation. When a Target is given, every
	''' event is posted to the Target's thread with BeginInvoke (never Invoke, so a thread blocked
	''' in CancelAndWait cannot deadlock the worker); without one, events are raised on the worker.
	''' Exactly one of Completed, Cancelled (AcknowledgeCancel) or Failed (DoWork threw) ends a run.
	''' </summary>
	Public MustInherit Class AsyncOperation

		Private mTarget As ISynchronizeInvoke
		Private ReadOnly mLock As New Object
		Private mIsRunning As Boolean
		Private mCancelRequested As Boolean
		Private mCancelAcknowledged As Boolean

		Public Event Completed(ByVal sender As Object, ByVal e As EventArgs)
		Public Event Cancelled(ByVal sender As Object, ByVal e As EventArgs)
		Public Event Failed(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
		Public Event [Error](ByVal sender As Object, ByVal e As MsgEventArgs)
		Public Event Log(ByVal sender As Object, ByVal e As MsgEventArgs)
		Public Event Progress(ByVal sender As Object, ByVal e As MsgEventArgs)
		Public Event Percent(ByVal sender As Object, ByVal e As PercentEventArgs)

		Public Sub New()
		End Sub

		Public Sub New(ByVal target As ISynchronizeInvoke)
			mTarget = target
		End Sub

		''' <summary>The work of one run; it runs on the worker thread.</summary>
		Protected MustOverride Sub DoWork()

		Protected ReadOnly Property Target() As ISynchronizeInvoke
			Get
				Return mTarget
			End Get
		End Property

		''' <summary>True from Start until the worker thread has finished.</summary>
		Public ReadOnly Property IsRunning() As Boolean
			Get
				SyncLock mLock
					Return mIsRunning
				End SyncLock
			End Get
		End Property

		Protected ReadOnly Property CancelRequested() As Boolean
			Get
				SyncLock mLock
					Return mCancelRequested
				End SyncLock
			End Get
		End Property

#Region "Avvio e cancellazione"
		''' <summary>Starts DoWork on a new background thread.</summary>
		Protected Sub Start()
			SyncLock mLock
				mIsRunning = True
				mCancelRequested = False
				mCancelAcknowledged = False
			End SyncLock
			Dim t As New Thread(AddressOf esegui)
			t.IsBackground = True
			t.Start()
		End Sub

		''' <summary>Asks the running DoWork to stop; DoWork sees it through CancelRequested.</summary>
		Public Overridable Sub Cancel()
			SyncLock mLock
				mCancelRequested = True
			End SyncLock
		End Sub

		''' <summary>Cancels and blocks the calling thread until the worker has finished.</summary>
		Public Sub CancelAndWait()
			Cancel()
			SyncLock mLock
				Do While mIsRunning
					Monitor.Wait(mLock)
				Loop
			End SyncLock
		End Sub

		''' <summary>DoWork calls this when it stops because of a cancel; raises Cancelled once.</summary>
		Protected Sub AcknowledgeCancel()
			SyncLock mLock
				If mCancelAcknowledged Then
					Return
				End If
				mCancelAcknowledged = True
			End SyncLock
			post(CancelledEvent, EventArgs.Empty)
		End Sub

		Private Sub esegui()
			Dim fallito As Boolean = False
			Try
				DoWork()
			Catch ex As Exception
				fallito = True
				post(FailedEvent, New ThreadExceptionEventArgs(ex))
			End Try
			Dim completato As Boolean
			SyncLock mLock
				completato = Not fallito AndAlso Not mCancelAcknowledged
			End SyncLock
			Try
				If completato Then
					OnCompleted()
				End If
			Finally
				SyncLock mLock
					mIsRunning = False
					Monitor.PulseAll(mLock)
				End SyncLock
			End Try
		End Sub
#End Region

#Region "Eventi"
		''' <summary>Called on the worker thread when DoWork ended normally; raises Completed.</summary>
		Protected Overridable Sub OnCompleted()
			post(CompletedEvent, EventArgs.Empty)
		End Sub

		Protected Sub OnLog(ByVal msg As String)
			post(LogEvent, New MsgEventArgs(msg))
		End Sub

		''' <summary>
		''' Posts the handlers of an event to the Target's thread without waiting; with no Target
		''' runs them here.
		''' </summary>
		Private Sub post(ByVal handler As [Delegate], ByVal e As EventArgs)
			If handler Is Nothing Then
				Return
			End If
			If mTarget Is Nothing Then
				handler.DynamicInvoke(Me, e)
				Return
			End If
			Try
				mTarget.BeginInvoke(handler, New Object() {Me, e})
			Catch ex As InvalidOperationException
				' The target's window is gone (the form was closed while the run ended): nobody is
				' left to receive the event.
			End Try
		End Sub
#End Region

	End Class

	Public Class MsgEventArgs
		Inherits EventArgs

		Private mMessage As String

		Public Sub New(ByVal message As String)
			mMessage = message
		End Sub

		Public ReadOnly Property Message() As String
			Get
				Return mMessage
			End Get
		End Property
	End Class

	Public Class PercentEventArgs
		Inherits EventArgs
	End Class

	''' <summary>Source of a cancel request for an operation (event Cancel).</summary>
	Public Class Stato
		Public Event Cancel(ByVal sender As Object, ByVal e As EventArgs)
	End Class

End Namespace
