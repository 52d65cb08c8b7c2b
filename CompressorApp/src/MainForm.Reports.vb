' Collects the operating points typed into Grid1, runs a performance calculation for every point
' against every unit whose file exists, and then shows the point report. OnGenerateReportsClick
' validates the input, converts each filled row into psiG and deg F, and stores it in
' ReportHelpers.Points. It then counts the usable unit files and only after that calls
' ProcessUnitFiles, which reads that shared state. ProcessUnitFiles works through the points and
' units, updates the progress bar, and stops early when _cancelRequested becomes True.
Option Strict Off
Option Explicit On

Imports ACI_Message_Box

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Post Data Entry Actions"

    ''' <summary>
    ''' Each validation failure shows a message and exits before any control is disabled, so the
    ''' form is left unchanged.
    ''' </summary>
    Private Sub OnGenerateReportsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMakeReports.Click
        Dim a As Integer
        Dim msgBox As New ACIMsgBox
        Dim reportForm As New PointReportForm

        TextBox1.SelectionStart = 0 : TextBox1.SelectionLength = 0 : TextBox1.Select()
        ' Index 10 and up selects the load-step calculation (see ProcessUnitFiles), which cannot
        ' run unless SpecifiedFlow is positive.
        If ReportHelpers.CalculationMethod >= 10 And ReportHelpers.SpecifiedFlow <= 0 Then
            msgBox.Display(ReportHelpers.Resources.GetString("sNoFlow"), MsgBoxStyle.OkOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
            Exit Sub
        End If
        If ListBox1.Items.Count = 0 Then
            msgBox.Display(ReportHelpers.Resources.GetString("sNoUnits"), MsgBoxStyle.OkOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
            Exit Sub
        End If
        ' PointCount ends as the number of the last grid row with a suction value, not a count of
        ' filled rows; blank rows before it are still processed later.
        ReportHelpers.PointCount = 0
        ' Blank rows are skipped and never written, so they keep whatever ClearPointData leaves in
        ' them.
        ClearPointData()
        With Grid1
            ' Grid rows are zero-based and Points is one-based, so grid row a-1 fills Points(a);
            ' with RowCount 5, rows 0 to 3 fill Points(1) to Points(4), and the last grid row is
            ' never read.
            For a = 1 To (.RowCount - 1)
                ' Under Option Strict Off, an unset cell compares equal to "" and is treated as
                ' blank.
                If (.Item(1, a - 1).Value <> "") Then
                    ReportHelpers.PointCount = a
                    ' Values are converted from the current display units into psiG and deg F;
                    ' columns 3 to 8 fill SuctionTemperature(1) to (6).
                    ReportHelpers.Points(a).SuctionPressure = UnitConvertPressure.Convert(ReportHelpers.ParseFloatOrZero(.Item(1, a - 1).Value), UnitConversion.UnitTypeEnum.TypePressure, UnitConvertPressure.DisplayUnit, "psiG")
                    ReportHelpers.Points(a).DischargePressure = UnitConvertPressure.Convert(ReportHelpers.ParseFloatOrZero(.Item(2, a - 1).Value), UnitConversion.UnitTypeEnum.TypePressure, UnitConvertPressure.DisplayUnit, "psiG")
                    ReportHelpers.Points(a).SuctionTemperature(1) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(3, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                    ReportHelpers.Points(a).SuctionTemperature(2) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(4, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                    ReportHelpers.Points(a).SuctionTemperature(3) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(5, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                    ReportHelpers.Points(a).SuctionTemperature(4) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(6, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                    ReportHelpers.Points(a).SuctionTemperature(5) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(7, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                    ReportHelpers.Points(a).SuctionTemperature(6) = UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(.Item(8, a - 1).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.DisplayUnit, "deg F")
                End If
            Next a
        End With
        If ReportHelpers.PointCount <= 0 Then
            msgBox.Display(ReportHelpers.Resources.GetString("sNoOpPoints"), MsgBoxStyle.OkOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
            Exit Sub
        End If
        ' The button and grid stay disabled while ProcessUnitFiles calls DoEvents, so a second
        ' click or a grid edit cannot start a new run or change the input mid-run.
        cmdMakeReports.Enabled = False
        Grid1.Enabled = False
        _cancelRequested = False
        ProgressBar1.Value = 0
        ReportHelpers.UnitFileCount = 0
        ' All slots 0 to 10 are reset so a unit flagged in an earlier run is not carried over.
        For a = 0 To 10
            ReportHelpers.UnitCalculated(a) = False
        Next a
        With ListBox1
            For a = 1 To .Items.Count
                If IO.File.Exists(ReportHelpers.Layout.Units(a).FileName) Then
                    ReportHelpers.UnitFileCount = ReportHelpers.UnitFileCount + 1
                    ReportHelpers.UnitCalculated(a) = True
                End If
            Next a
        End With
        ' One progress step per point per unit file, so 3 points and 2 unit files give a maximum
        ' of 6.
        ProgressBar1.Maximum = ReportHelpers.PointCount * ReportHelpers.UnitFileCount
        Panel1.Visible = True
        ProcessUnitFiles()
        cmdMakeReports.Enabled = True
        Panel1.Visible = False
        Grid1.Enabled = True
        ' The report appears only after a full run, but the form is disposed either way.
        If _cancelRequested = False Then
            reportForm.ShowDialog(Me)
        End If
        reportForm.Dispose()
    End Sub

    Private Sub ProcessUnitFiles()

        Me.Cursor = Cursors.AppStarting
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer

        ' Points are the outer loop, so each point is run against every unit before the next point
        ' starts.
        For b = 1 To ReportHelpers.PointCount
            With ListBox1
                For a = 1 To .Items.Count
                    ' This is the same existence test used to count UnitFileCount, so the steps match
                    ' the progress bar maximum.
                    If IO.File.Exists(ReportHelpers.Layout.Units(a).FileName) Then
                        ' Below 10, the per-unit performance calculation is used; from 10 up, the
                        ' load-step calculation is used.
                        If ReportHelpers.CalculationMethod < 10 Then
                            Call CalculateUnitPerformance(a, b)
                        Else
                            Call ComputeLoadStepResults(a, b)
                        End If
                        ' Without DoEvents, the UI would neither repaint nor process a cancel
                        ' request until the whole run finished.
                        Application.DoEvents()
                        ' The counter is not advanced for the cancelled step, and the check below
                        ' also ends the point loop.
                        If _cancelRequested Then Exit For
                        c = c + 1
                        ProgressBar1.Value = c
                    End If
                Next a
            End With
            If _cancelRequested Then Exit For
        Next b
        ' The bar is filled to its maximum even after a cancel.
        ProgressBar1.Value = ProgressBar1.Maximum
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Directives"
#End Region

End Class
