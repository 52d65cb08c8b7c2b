Imports Microsoft.Win32
Imports CompressorApp

' The program's forms share one state (ReportHelpers), so its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    Private Const KeyName As String = "Software\NORLETEC's eRCM Points Report\"

    ''' <summary>The texts of the dialogs AnswerDialogs answered, and the report grids it closed.</summary>
    Friend Shared Answered As New List(Of String)
    Friend Shared Reports As New List(Of String(,))
    ''' <summary>When set, a Yes/No question is answered No.</summary>
    Friend Shared AnswerNo As Boolean
    ''' <summary>The path typed into the next file dialog.</summary>
    Friend Shared FileToChoose As String

    ''' <summary>
    ''' Answers the dialogs the program shows (each runs its own message loop): the licence with
    ''' Accept, the station with Continue, a report is read and closed, a message box gets its
    ''' default button. Dispose the timer to stop.
    ''' </summary>
    Friend Shared Function AnswerDialogs() As Timer
        Answered.Clear()
        Reports.Clear()
        AnswerNo = False
        ' Each test starts with an empty recent-files list, whatever earlier runs left.
        Registry.CurrentUser.CreateSubKey(KeyName).DeleteValue("Recent Files", False)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Modal).ToList()
                                       Answered.Add(shown.GetType().Name & ": " & String.Join(" ", shown.Controls.OfType(Of Label)().Select(Function(l) l.Text)))
                                       If TypeOf shown Is LicenseForm Then
                                           DirectCast(shown, LicenseForm).cmdAccept.PerformClick()
                                       ElseIf TypeOf shown Is StationConfigForm Then
                                           DirectCast(shown, StationConfigForm).cmdContinue.PerformClick()
                                       ElseIf TypeOf shown Is PointReportForm Then
                                           Dim grid As DataGridView = DirectCast(shown, PointReportForm).Grid1
                                           Dim cells(grid.RowCount - 1, grid.ColumnCount - 1) As String
                                           For r = 0 To grid.RowCount - 1
                                               For c = 0 To grid.ColumnCount - 1
                                                   cells(r, c) = CStr(grid(c, r).Value)
                                               Next
                                           Next
                                           Reports.Add(cells)
                                           shown.Close()
                                       ElseIf FileToChoose IsNot Nothing AndAlso shown.GetType().DeclaringType Is GetType(CommonDialog) Then
                                           shown.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = FileToChoose
                                           FileToChoose = Nothing
                                           shown.AcceptButton.PerformClick()
                                       ElseIf AnswerNo AndAlso shown.CancelButton IsNot Nothing Then
                                           CType(shown.CancelButton, Button).PerformClick()
                                       ElseIf shown.AcceptButton IsNot Nothing Then
                                           shown.AcceptButton.PerformClick()
                                       Else
                                           shown.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>A main window after the licence was accepted, as the program starts it.</summary>
    Friend Shared Function StartMainWindow() As MainForm
        Registry.CurrentUser.CreateSubKey(KeyName).SetValue("LicenseAccept", "1")
        Dim main As New MainForm
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ' The first start shows the licence agreement; Accept stores LicenseAccept and the main
    ' window loads with ten kernels, the unit list and the grid, and closes the splash.
    <Fact>
    Public Sub FirstStartAcceptsLicenceAndLoadsMainWindow()
        Registry.CurrentUser.CreateSubKey(KeyName).SetValue("LicenseAccept", "")
        Dim answers = AnswerDialogs()
        Dim main As New MainForm
        CompressorApp.My.MyProject.Forms.SplashForm.Show()
        main.Show()
        Application.DoEvents()

        Assert.Equal("1", Registry.CurrentUser.OpenSubKey(KeyName).GetValue("LicenseAccept"))
        Assert.False(CompressorApp.My.MyProject.Forms.SplashForm.Visible)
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
