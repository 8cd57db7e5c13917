Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("DMKSoftware.CodeGenerators.Tools.StronglyTypedResourceBuilderEx", "2.7.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Reflection.Obfuscation(Exclude:=true, ApplyToMembers:=true)>  _
    Friend Class Res

        Private Shared ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("Landador.Res", GetType(Res).Assembly)

        Friend Shared ReadOnly Property Constant() As String
            Get
                Return ResourceManager.GetString("Constant")
            End Get
        End Property

        Friend Shared ReadOnly Property Constant2() As String
            Get
                Return ResourceManager.GetString("Constant2")
            End Get
        End Property

        Friend Shared ReadOnly Property Definition() As String
            Get
                Return ResourceManager.GetString("Definition")
            End Get
        End Property
    End Class
End Namespace
