<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Compressor Resources"

    ''' <summary>
    ''' Created here so the Visible check never meets Nothing. This first instance is never shown
    ''' because it is not visible yet, so the first click replaces it with a new one.
    ''' </summary>
    Private _resourcesForm As New Compressor_Resources.frmCompressorResourcesMain()

#End Region

#Region "Globals Module"

    Private _cancelRequested As Boolean

    Private _baseTitle As String

    Private _forceClose As Boolean

    Private _currentFileName As String
    Private _accumulatedWarnings As String

#End Region

    Private _components As System.ComponentModel.IContainer

#Region "Form Constructor"

    ''' <summary>
    ''' InitializeComponent must run before any control or WithEvents field is used, because it
    ''' creates and wires them.
    ''' </summary>
    Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Compressor Resources"

    Private Sub ToggleResourcesForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompressorResources.Click

        If _resourcesForm.Visible Then
            ' Setting TopMost on and straight back off brings the open window to the front without
            ' leaving it pinned above other applications.
            _resourcesForm.TopMost = True
            _resourcesForm.TopMost = False
        Else
            ' A form shown with Show is disposed when the user closes it, so a fresh instance is
            ' needed each time; reusing the old one would throw on Show.
            _resourcesForm = New Compressor_Resources.frmCompressorResourcesMain
            ' Centres the window over the main form. Example: main form at X = 100 and 800 wide,
            ' resources window 400 wide, gives X = 100 + (800 - 400) / 2 = 300. An odd difference
            ' gives a half, which CInt rounds to the nearest even number.
            _resourcesForm.Location = New System.Drawing.Point(CInt(Me.Location.X + (Me.Width - _resourcesForm.Width) / 2), CInt(Me.Location.Y + (Me.Height - _resourcesForm.Height) / 2))
            _resourcesForm.Show()
        End If

    End Sub

#End Region

#Region "Form Event Handlers"

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles mnuExit.Click
        ' Close raises FormClosing, so any closing handler still runs and can cancel the exit.
        Me.Close()
    End Sub

    Private Sub ShowLegalInfo(sender As Object, e As EventArgs) Handles mnuLegalInfo.Click
        ' This is the shared default instance, and a modal dialog is hidden rather than disposed
        ' when it closes. These settings therefore stay in place for any later use of
        ' My.Forms.LicenseForm, which must set its own values.
        My.Forms.LicenseForm.cmdReject.Visible = False
        My.Forms.LicenseForm.TextBox1.Visible = False
        ' The button text comes from the report resources, so it follows the current language
        ' instead of a fixed string.
        My.Forms.LicenseForm.cmdAccept.Text = ReportHelpers.Resources.GetString("sOk")
        ' Passing Me as owner keeps the dialog modal over the main form and above it in the window
        ' order.
        My.Forms.LicenseForm.ShowDialog(Me)
    End Sub

    Private Sub ShowAboutDialog(sender As Object, e As EventArgs) Handles mnuAbout.Click
        My.Forms.AboutForm.ShowDialog(Me)
    End Sub

    Private Sub OnWebsiteClick(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' On .NET Framework, Process.Start with a URL goes through the shell and opens the default
        ' browser. It throws if no handler is registered for the scheme.
        System.Diagnostics.Process.Start("http://www.vendor.example/")
    End Sub

#End Region

End Class
