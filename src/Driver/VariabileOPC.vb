' Defines stand-alone OPC tags that are not polled from a device, plus a module that owns the
' project's connection list, its options and the StartCommunication tag. InitConnessioni binds the
' connection list to a TreeView's root nodes and must run before the other module members, because
' they dereference that state. Writes to StartCommunication start or stop the driver through the
' main form's menu handlers, and the resulting value is reported back through the ByRef argument.
Namespace Driver

  Public Class VariabileOPC

    Private mName As String
    Private mDescription As String
    Private mHandleOPC As Integer

    Private mValue As Object
    Private mIsWritable As Boolean
    Private mParent As TreeNode

    Public Sub New(ByVal name As String, ByVal description As String, ByVal isWritable As Boolean, ByVal initialValue As Object, ByVal parent As TreeNode)
      mName = name
      mDescription = description
      mValue = initialValue
      mIsWritable = isWritable
      mParent = parent
    End Sub

    Public ReadOnly Property Name() As String
      Get
        Return mName
      End Get
    End Property

    Public Property Description() As String
      Get
        Return mDescription
      End Get
      Set(ByVal value As String)
        mDescription = value
      End Set
    End Property

    Public Property HandleOPC() As Integer
      Get
        Return mHandleOPC
      End Get
      Set(ByVal value As Integer)
        mHandleOPC = value
      End Set
    End Property

    ''' <summary>
    ''' Storing a value also publishes it with Good quality once a handle has been assigned; with a
    ''' handle of zero or less, only the field changes.
    ''' </summary>
    Public Property Value() As Object
      Get
        Return mValue
      End Get
      Set(ByVal value As Object)
        mValue = value
        ' Aggiornamento TAG OPC
        If HandleOPC > 0 Then OPC.UpdateTag(HandleOPC, Me.Value, OPC.Quality.Good)
      End Set
    End Property

    Public ReadOnly Property IsWritable() As Boolean
      Get
        Return mIsWritable
      End Get
    End Property

    Public ReadOnly Property Parent() As TreeNode
      Get
        Return mParent
      End Get
    End Property

    Public ReadOnly Property Dispositivo() As Dispositivo
      Get
        Return TryCast(mParent, Dispositivo)
      End Get
    End Property

    Public ReadOnly Property Connessione() As Connessione
      Get
        Return TryCast(mParent, Connessione)
      End Get
    End Property

    ''' <summary>
    ''' Builds the dotted OPC path from the parent: connection C1, device D1 and name X give
    ''' C1.D1.X; under a connection alone it gives C1.X; with no parent, just the name; any other
    ''' parent type gives an empty string.
    ''' </summary>
    Public ReadOnly Property NameOPC() As String

      Get

        If mParent Is Nothing Then

          Return Name
        Else
          Dim disp As Dispositivo = TryCast(mParent, Dispositivo)
          If disp Is Nothing Then
            Dim conn As Connessione = TryCast(mParent, Connessione)
            If conn Is Nothing Then

              Return String.Empty
            Else

              Return conn.Nome & "." & Name
            End If
          Else

            Return disp.Connessione.Nome & "." & disp.Nome & "." & Name
          End If

        End If
      End Get

    End Property

  End Class

  Public Module modConnessioni

    ''' <summary>
    ''' This is the TreeView's own root node collection, so adding a connection here also shows it
    ''' in the tree.
    ''' </summary>
    Private mConnessioni As TreeNodeCollection

    Private mOpzioniProgetto As ProjectOptions

    Private mVariableStartCommunication As VariabileOPC

    Public ReadOnly Property Connessioni() As TreeNodeCollection
      Get
        Return mConnessioni
      End Get
    End Property

    Public Property OpzioniProgetto() As ProjectOptions
      Get
        Return mOpzioniProgetto
      End Get
      Set(ByVal value As ProjectOptions)
        mOpzioniProgetto = value
      End Set
    End Property

    Public ReadOnly Property VariableStartCommunication() As VariabileOPC
      Get
        Return mVariableStartCommunication
      End Get
    End Property

    Public Sub InitConnessioni(ByVal tv As TreeView)

      mConnessioni = tv.Nodes

      mOpzioniProgetto = New ProjectOptions
      mVariableStartCommunication = New VariabileOPC("StartCommunication", String.Empty, True, False, Nothing)

    End Sub

    Public Function ConnessioneDalNome(ByVal nome As String) As Connessione

      Dim conn As Connessione

      ' The typed loop variable casts each root node, so every root node must be a Connessione.
      For Each conn In Connessioni
        If conn.Nome = nome Then
          Return conn
        End If
      Next

      Return Nothing

    End Function

    Public Function IsPresent(ByVal nome As String) As Boolean

      Dim conn As Connessione

      For Each conn In Connessioni
        If conn.Nome = nome Then
          Return True
        End If
      Next

      Return False

    End Function

    ''' <summary>
    ''' Rejects a name that is already present with the Error0 text, then adds the node, registers
    ''' its OPC items and marks the project modified. Any failure is rethrown as a new exception
    ''' carrying only the message.
    ''' </summary>
    Public Function AggiungiConnessione(ByVal conn As Connessione) As Connessione

      Try

        If IsPresent(conn.Text) Then
          Throw New Exception(My.Resources.TestiCommon.Error0)
        End If

        Connessioni.Add(conn)

        ' Aggiunta Item OPC
        conn.AddOPCItems()

        ' Aggiornamento modifiche progetto
        SetModificato()

        Return conn

      Catch ex As Exception

        Throw New Exception(ex.Message)

      End Try

    End Function

    Public Sub AddOPCItems()

      OPC.AddOPCItem(mVariableStartCommunication)

    End Sub

    Public Sub RemoveOPCItems()

      OPC.RemoveOPCItem(mVariableStartCommunication)

    End Sub

    Public Function GetHandleOPC(ByVal nomeVar As String) As Integer

      Select Case nomeVar

        Case "StartCommunication"
          Return mVariableStartCommunication.HandleOPC

      End Select

      ' -1 signals a name with no module-level tag.
      Return -1

    End Function

    ''' <summary>
    ''' newVal is ByRef so the caller receives the value actually applied. Unconvertible input and
    ''' writes equal to the current value are ignored. True starts the driver only when at least one
    ''' connection exists; otherwise, e.g. True with an empty tree, the driver is stopped and newVal
    ''' comes back False.
    ''' </summary>
    Public Sub WriteOPCVariable(ByVal var As VariabileOPC, ByRef newVal As Object)

      Select Case var.Name

        Case "StartCommunication"

          Dim newValue As Boolean
          Try
            newValue = CBool(newVal)
          Catch ex As Exception
            newValue = CBool(var.Value)
            Exit Sub
          End Try

          If newValue = CBool(var.Value) Then
            Exit Sub
          End If

          If newValue AndAlso mConnessioni.Count > 0 Then

            ' Avvio driver
            modMain.FormMain.msStart_Click(Nothing, Nothing)
            var.Value = True
            newVal = True

          Else
            ' Arresto driver
            modMain.FormMain.msStop_Click(Nothing, Nothing)
            var.Value = False
            newVal = False
          End If

      End Select

    End Sub

  End Module

End Namespace
