' Shows the license text, and either ends the application on rejection or, on acceptance, writes
' LicenseAccept = "1" under the current user's registry key and closes. Printing copies the text
' into a field that the page handler trims page by page until nothing is left.
Imports Microsoft.Win32

Public Class LicenseForm

    Private Sub LicenseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the caret at the start with nothing selected, so the license text opens
        ' unhighlighted.
        txtLegal.SelectionStart = 0
        txtLegal.SelectionLength = 0
        txtLegal.Select()
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub cmdReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReject.Click
        End
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Dim regKey As RegistryKey
        ' OpenSubKey does not create the key, so it must already exist; True opens it for writing.
        regKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", True)
        regKey.SetValue("LicenseAccept", "1")
        regKey.Close()
        Me.Close()
    End Sub
    Private HtmlSourceToPrint As String
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        HtmlSourceToPrint = Me.txtLegal.Text
        If PrintDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim nChars As Integer = 0
        Dim nLines As Integer = 0
        ' Measure string.
        e.Graphics.MeasureString(HtmlSourceToPrint, Me.Font, CType(e.MarginBounds.Size, SizeF), System.Drawing.StringFormat.GenericTypographic, nChars, nLines)
        ' Draw String
        e.Graphics.DrawString(HtmlSourceToPrint, Me.Font, System.Drawing.Brushes.Black, e.MarginBounds, System.Drawing.StringFormat.GenericTypographic)
        ' Remove the portion of the string that has been printed.
        HtmlSourceToPrint = HtmlSourceToPrint.Substring(nChars)
        ' Check for more pages
        e.HasMorePages = (HtmlSourceToPrint.Length > 0)

    End Sub
End Class
