Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

Namespace My

    ''' <summary>The start: the splash shows while MainForm loads.</summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            ' The splash is shown on this thread so that MainForm's load can close it.
            Global.CompressorApp.SplashForm.Show()
            Global.CompressorApp.SplashForm.Refresh()
            Me.MainForm = Global.CompressorApp.MainForm
        End Sub

        Private Sub OnStartup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            ' The installer's one step the program needs: its registry key.
            Registry.CurrentUser.CreateSubKey("Software\NORLETEC's eRCM Points Report\").Close()
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf OnAssemblyResolve
        End Sub

        ''' <summary>Loads a DLL that the exe carries as an embedded resource ("CompressorApp.Name.dll").</summary>
        Private Function OnAssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As Reflection.Assembly
            Dim fileName As String = New Reflection.AssemblyName(args.Name).Name & ".dll"
            Dim resourceName As String = "CompressorApp." & fileName
            If Reflection.Assembly.GetExecutingAssembly().GetManifestResourceInfo(resourceName) Is Nothing Then Return Nothing
            If EmbeddedAssemblyLoader.FindLoadedAssembly(args.Name) Is Nothing Then
                EmbeddedAssemblyLoader.LoadEmbeddedAssembly(resourceName, fileName)
            End If
            Return EmbeddedAssemblyLoader.FindLoadedAssembly(args.Name)
        End Function

    End Class

End Namespace
