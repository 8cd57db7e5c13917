Namespace Finestre
Public Class frmAbout

    ''' <summary>
    ''' Each property reads and writes its control directly and keeps no copy, so the getter returns
    ''' whatever the control currently shows, including the designer's text until a caller sets a
    ''' value.
    ''' </summary>
    Public Property LogoImage() As Image
        Get
            Return picLogo.Image
        End Get
        Set(ByVal value As Image)
            picLogo.Image = value
        End Set
    End Property

    Public Property ApplicationName() As String
        Get
            Return lblApplicationName.Text
        End Get
        Set(ByVal value As String)
            lblApplicationName.Text = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return lblVersion.Text
        End Get
        Set(ByVal value As String)
            lblVersion.Text = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return lblCompany.Text
        End Get
        Set(ByVal value As String)
            lblCompany.Text = value
        End Set
    End Property

    Public Property Copyright() As String
        Get
            Return lblCopyright.Text
        End Get
        Set(ByVal value As String)
            lblCopyright.Text = value
        End Set
    End Property

    Public Property Web() As String
        Get
            Return lblWeb.Text
        End Get
        Set(ByVal value As String)
            lblWeb.Text = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return lblEmail.Text
        End Get
        Set(ByVal value As String)
            lblEmail.Text = value
        End Set
    End Property

    ' Shows the line naming the library the program is built on.
    Public WriteOnly Property ByLandador() As Boolean
        Set(ByVal value As Boolean)
            ' False hides the label; since the property is write-only, callers cannot read the
            ' current state back.
            lblByLandador.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Load runs once, when the form is first shown: ApplicationName has to be set before then or
    ''' the title keeps only the resource text, and a later change updates the label but never the
    ''' title.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The title from the resources ends with "su ", the application's name follows.
        Me.Text = Me.Text & ApplicationName
    End Sub

End Class
End Namespace
