Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region " Screenshot "

    ''' <summary>
    ''' Takes a screenshot of the program.
    ''' </summary>
    Private Sub CopyWindowToClipboard()

        'Take screenshot and copy to clipboard
        Dim bmp As Bitmap = CaptureScreenRegion(Me.Location.X, Me.Location.Y, Me.Width, Me.Height)
        Dim msgResult As New ACI_Message_Box.ACIMsgBox
        Clipboard.SetImage(bmp)
        msgResult.Display(ReportHelpers.Resources.GetString("sCapturedWindow"), vbOKOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")

    End Sub

    ''' <summary>
    ''' Opens the software manual.
    ''' </summary>
    Private Sub OpenManualClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuManual.Click

        Try
            ' Built from the program's own folder, not the working directory, so Windows opens the
            ' PDF with its associated viewer.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\" & "eRCM PointsReport Manual.pdf")
        Catch ex As Exception
            ' Any start failure lands here, such as a missing file or no associated viewer.
            Dim msgResult As New ACI_Message_Box.ACIMsgBox
            msgResult.Display("Unable to open the software manual. Verify that you have Adobe Reader installed and that the manual is located in the installation directory of this program.", vbOKOnly, "eRCM Points Report", "", "Ok", "")

        End Try

    End Sub

    ''' <summary>
    ''' Shows the base condition warnings that LoadViewerFiles gathered.
    ''' </summary>
    Private Sub ShowBaseConditionWarnings(ByVal sender As Object, ByVal e As EventArgs) Handles lblBaseConditions.Click

        Dim msgResult As New ACI_Message_Box.ACIMsgBox
        Call msgResult.Display(_accumulatedWarnings, vbOKOnly, "eRCM Points Report", "", ReportHelpers.Resources.GetString("sOk"), "")

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, because other managed objects
            ' may already be gone when called from the finalizer.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
