Public Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Publish date is the executable's last write time, so it changes whenever that file is
        ' rewritten.
        Dim strExeFileLastModifiedDate As String = IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location).ToShortDateString

        Me.lblVersion.Text = "Version: " & My.Application.Info.Version.ToString
        Me.lblPublishDate.Text = "Publish Date: " & strExeFileLastModifiedDate
        Me.lblCopyright.Text = My.Application.Info.Copyright
        Me.lblKernelVersion.Text = "Kernel Version: " & ReportHelpers.Controls(1).KernelVersion()
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick, lblCopyright.MouseClick, lblPublishDate.MouseClick, lblVersion.MouseClick, lblKernelVersion.MouseClick, Me.MouseClick
        Me.Close()
    End Sub

    Private Sub AboutForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Me.Close()
    End Sub
End Class
