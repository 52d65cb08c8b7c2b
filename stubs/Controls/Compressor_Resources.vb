' Stand-in for the Compressor Resources program's window, which cannot be had here: a plain window.
Namespace Compressor_Resources

    Public Class frmCompressorResourcesMain
        Inherits Form

        Public Sub New()
            Text = "Compressor Resources"
            ClientSize = New Size(400, 300)
            StartPosition = FormStartPosition.Manual
            Dim label As New Label
            label.Text = "Compressor Resources"
            label.Dock = DockStyle.Fill
            label.TextAlign = ContentAlignment.MiddleCenter
            Controls.Add(label)
        End Sub

    End Class

End Namespace
