Imports Microsoft.Win32
Imports CompressorApp

' The program's forms share one state (ReportHelpers), so its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    Private Const KeyName As String = "Software\NORLETEC's eRCM Points Report\"

    ''' <summary>
    ''' Answers the dialogs the program shows (each runs its own message loop): the licence with
    ''' Accept, a message box with its default button. Dispose the timer to stop.
    ''' </summary>
    Friend Shared Function AnswerDialogs() As Timer
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                                       Dim license = TryCast(shown, LicenseForm)
                                       If license IsNot Nothing Then
                                           license.cmdAccept.PerformClick()
                                       ElseIf shown.AcceptButton IsNot Nothing Then
                                           shown.AcceptButton.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ' Job 1: the first start shows the licence agreement; Accept stores LicenseAccept and the main
    ' window loads with ten kernels, the unit list and the grid, and closes the splash.
    <Fact>
    Public Sub FirstStartAcceptsLicenceAndLoadsMainWindow()
        Registry.CurrentUser.CreateSubKey(KeyName).SetValue("LicenseAccept", "")
        Dim answers = AnswerDialogs()
        Dim main As New MainForm
        CompressorApp.My.MyProject.Forms.Form4.Show()
        main.Show()
        Application.DoEvents()

        Assert.Equal("1", Registry.CurrentUser.OpenSubKey(KeyName).GetValue("LicenseAccept"))
        Assert.False(CompressorApp.My.MyProject.Forms.Form4.Visible)
        Assert.Equal(1.0, main.Opacity)
        Assert.Equal(10, main.ListBox1.Items.Count)
        Assert.Equal(10000, main.Grid1.RowCount)
        For i = 1 To 10
            Assert.False(ReportHelpers.Controls(i).LicensedSuccessfully())
        Next
        main.Close()
        answers.Dispose()
    End Sub

End Class
