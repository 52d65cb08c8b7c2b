''' <summary>The splash window shown while the main window loads; MainForm closes it.</summary>
Public Class SplashForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(480, 300)
        Me.BackgroundImage = ImageResources.eRCM_Points_Report_Splash_2023
        Me.BackgroundImageLayout = ImageLayout.Stretch
    End Sub

End Class
