Imports System.IO
Imports Microsoft.Win32
Imports CompressorApp

' The help and tool menus, followed through the main window.
Public Class HelpAndToolsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own dialog-answering timer
    ''' and its own main window.
    ''' </summary>
    Private ReadOnly _answers As Timer = StartTests.AnswerDialogs()
    Private ReadOnly _main As MainForm = StartTests.StartMainWindow()

    ''' <summary>
    ''' ReportHelpers is a module, so DataChanged and AnswerNo would otherwise carry into the next
    ''' test. DataChanged is cleared before Close runs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ReportHelpers.DataChanged = False
        StartTests.AnswerNo = False
        _main.Close()
        _answers.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first recorded answer that begins with the form name and a colon, or Nothing if
    ''' that form never appeared. For example, "AboutForm" matches "AboutForm:..." but not
    ''' "AboutFormX:...".
    ''' </summary>
    Private Shared Function Shown(ByVal formName As String) As String
        Return StartTests.Answered.FirstOrDefault(Function(t) t.StartsWith(formName & ":"))
    End Function

    <Fact>
    Public Sub AboutLegalImportHelpResourcesAndCapture()
        _main.mnuAbout.PerformClick()
        Assert.Contains("Kernel Version: " & ReportHelpers.Controls(1).KernelVersion(), Shown("AboutForm"))

        _main.mnuLegalInfo.PerformClick()
        Assert.NotNull(Shown("LicenseForm"))
        Assert.False(CompressorApp.My.MyProject.Forms.LicenseForm.cmdReject.Visible)

        _main.mnuImportHelp.PerformClick()
        Assert.True(CompressorApp.My.MyProject.Forms.ImportHelpForm.Visible)

        _main.mnuCompressorResources.PerformClick()
        Dim resources = Application.OpenForms.OfType(Of Compressor_Resources.frmCompressorResourcesMain)().Single()
        ' The resources window is expected to be centred horizontally on the main window. For
        ' example, a main window at X 100 and 800 wide, with a resources window 400 wide, gives
        ' 100 + 200 = 300.
        Assert.Equal(CInt(_main.Location.X + (_main.Width - resources.Width) / 2), resources.Location.X)

        _main.mnuCaptureWindow.PerformClick()
        Assert.Contains(StartTests.Answered, Function(t) t.Contains(ReportHelpers.Resources.GetString("sCapturedWindow")))
    End Sub

    <Fact>
    Public Sub UpdateAsksAndNoCancelsYesClosesForInstall()
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "test-update-description.txt"), "99.0.0.0")
        ' With AnswerNo set, the update question is declined, so the main window stays visible and
        ' does not close for install.
        StartTests.AnswerNo = True
        _main.mnuUpdates.PerformClick()
        Assert.Contains(StartTests.Answered, Function(t) t.Contains(ReportHelpers.Resources.GetString("sUpdateWarning")))
        Assert.False(_main.AutomaticUpdater1.ClosingForInstall)
        Assert.True(_main.Visible)

        ' Answering yes closes the main window for install, hides it, and leaves the LicenseAccept
        ' registry value empty.
        StartTests.AnswerNo = False
        _main.mnuUpdates.PerformClick()
        Assert.True(_main.AutomaticUpdater1.ClosingForInstall)
        Assert.False(_main.Visible)
        Assert.Equal("", Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\").GetValue("LicenseAccept"))
    End Sub

    <Fact>
    Public Sub ExitWithUnsavedChangesAsksAndNoKeepsTheProgramOpen()
        ' When DataChanged is true, Exit asks about unsaved work, and answering No keeps the
        ' window open.
        ReportHelpers.DataChanged = True
        StartTests.AnswerNo = True
        _main.mnuExit.PerformClick()
        Assert.Contains(StartTests.Answered, Function(t) t.Contains(ReportHelpers.Resources.GetString("sNotSavedWarning")))
        Assert.True(_main.Visible)
    End Sub

    <Fact>
    Public Sub ViewerOfAMissingUnitFileOpensTheStationConfiguration()
        ' Unit 1 names a file that does not exist, so opening the viewer for the first list entry
        ' shows the station configuration dialog.
        ReportHelpers.Layout.Units(1).FileName = Path.Combine(Path.GetTempPath(), "no such unit.rvf")
        _main.ListBox1.SelectedIndex = 0
        _main.mnueRCMViewer.PerformClick()
        Assert.NotNull(Shown("StationConfigForm"))
    End Sub

End Class
