''' <summary>The Import help window: the import example picture.</summary>
Public Class ImportHelpForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Import Help"
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Dim picture As New PictureBox
        ' Fill docking keeps the picture covering the whole client area whenever the window is
        ' resized.
        picture.Dock = DockStyle.Fill
        ' Zoom scales the image without distorting its aspect ratio.
        picture.SizeMode = PictureBoxSizeMode.Zoom
        picture.Image = ImageResources.ImportExample
        Me.Controls.Add(picture)
    End Sub

End Class
