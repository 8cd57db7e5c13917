Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("DMKSoftware.CodeGenerators.Tools.StronglyTypedResourceBuilderEx", "2.7.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Reflection.Obfuscation(Exclude:=true, ApplyToMembers:=true)>  _
    Friend Class Res

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared _internalSyncObject As Object

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        Friend Shared ReadOnly Property InternalSyncObject() As Object

            Get
                If (OBJECT.ReferenceEquals(_internalSyncObject, Nothing)) Then
                    Dim objNew As New Object
                    System.Threading.Interlocked.CompareExchange(_internalSyncObject, objNew, Nothing)
                End If
                Return _internalSyncObject
            End Get
        End Property

        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Threading.Monitor.Enter(InternalSyncObject)
                    Try
                        If Object.ReferenceEquals(resourceMan, Nothing) Then
                            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Landador.Res", GetType(Res).Assembly)
                            Global.System.Threading.Interlocked.Exchange(resourceMan, temp)
                        End If
                    Finally
                        Threading.Monitor.Exit(InternalSyncObject)
                    End Try
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Constant() As String
            Get
                Return ResourceManager.GetString("Constant", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Constant2() As String
            Get
                Return ResourceManager.GetString("Constant2", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Definition() As String
            Get
                Return ResourceManager.GetString("Definition", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
