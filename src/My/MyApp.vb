Option Strict On
Option Explicit On

Namespace My

    ''' <remarks>For more information about this class, please see https://go.microsoft.com/fwlink/?LinkID=533244.</remarks>
    Class MyApp
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

        ''' <summary>
        ''' As a single instance, a second launch is handed to the running one through
        ''' StartupNextInstance. The app ends when the main form closes, and My.Settings is not
        ''' saved automatically.
        ''' </summary>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        Protected Overrides Sub OnCreateMainForm()
            MainForm = FormMain
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateSplashScreen()
            SplashScreen = Nothing
        End Sub

        Private Sub MyApp_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            If Not Logger Is Nothing Then Logger.Dispose()
        End Sub

        ''' <summary>
        ''' Startup is raised before OnCreateMainForm, so modMain.Init runs before FormMain is
        ''' created.
        ''' </summary>
        Private Sub MyApp_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            modMain.Init()
        End Sub

        ''' <summary>
        ''' The exception is logged before the message box, so it is recorded even if the box is
        ''' never dismissed. ExitApplication is left at its default, so the app still ends
        ''' afterwards.
        ''' </summary>
        Private Sub MyApp_UnhandledException(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If Not Logger Is Nothing Then Logger.WriteException(e.Exception.ToString)
            MsgBox(e.Exception.ToString, vbCritical, AssemblyVersion.Name)
        End Sub

        Private Sub MyApp_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            ' In questo evento è possibile inserire le operazioni eseguite quando l'applicazione passa
            ' dalla modalità online a quella offline in uno scenario di rete.
            ' Per ulteriori informazioni, vedere la documentazione
            ' relativa agli eventi delle applicazioni su http://go.microsoft.com/fwlink/?LinkId=153602.
        End Sub

        ''' <summary>
        ''' Later launches raise this in the running instance. It is empty, so they simply end.
        ''' </summary>
        Private Sub MyApp_StartupNextInstance(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' Nell'evento è possibile inserire le operazioni eseguite in una seconda istanza dell'applicazione, se consentita.
            ' Per ulteriori informazioni, vedere la documentazione relativa
            ' agli eventi delle applicazioni su http://go.microsoft.com/fwlink/?LinkId=153602.
        End Sub

    End Class

End Namespace
