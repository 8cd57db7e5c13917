' Defines a settings object holding a tree of connections, each with its devices, and each device
' with its variables. Every list is exposed through a getter-only property, so callers fill the
' existing lists rather than replacing them.
Imports Landador.Configurazione
Imports Landador.Driver

Public Class OPCServerData
    Inherits UserSettingsBase

    Public Sub New()
        MyBase.New(False)
    End Sub

    Private mConnectionData As New List(Of ConnData)

    Public ReadOnly Property ConnectionData() As List(Of ConnData)
        Get
            Return mConnectionData
        End Get
    End Property
End Class

Public Class ConnData
    Public Name As String = String.Empty
    ''' <summary>
    ''' Defaults for a new connection: TCP, remote port 502, empty host, 9600 baud and port 1.
    ''' </summary>
    Public ConnType As TipiConnessione = TipiConnessione.ConnTCP
    Public RemotePort As Integer = 502
    Public RemoteHost As String = String.Empty
    Public BaudRate As Integer = 9600
    Public Port As Integer = 1

    Private mDevices As New List(Of DevData)

    Public ReadOnly Property Devices() As List(Of DevData)
        Get
            Return mDevices
        End Get
    End Property

End Class
Public Class DevData
    Public Name As String = String.Empty
    Public Address As Integer = -1
    Public MaxByteData As Integer = 4

    Private mVariables As New List(Of VarData)
    Public ReadOnly Property Variables() As List(Of VarData)
        Get
            Return mVariables
        End Get
    End Property

End Class

Public Class VarData
    Public Name As String = String.Empty
    Public Type As Integer = 4
    Public Address As Integer = 0
    Public DataType As Integer
    Public Description As String = String.Empty
End Class
