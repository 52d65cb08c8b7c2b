Imports System.IO
Imports CompressorApp

' The points report end to end, and the project files, through the main window as a user drives it.
Public Class ReportTests
    Implements IDisposable

    Private ReadOnly _answers As Timer = StartTests.AnswerDialogs()
    Private ReadOnly _main As MainForm = StartTests.StartMainWindow()

    ''' <summary>The one path the tests save a project to, so it stays on top of the recent files.</summary>
    Private Shared ReadOnly SavedProject As String = Path.Combine(Path.GetTempPath(), "saved projects", "saved project.epf2")

    Private Shared Function Sample(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    Private Sub ConfigureStation(ParamArray ByVal unitFiles As String())
        For i = 0 To unitFiles.Length - 1
            ReportHelpers.Layout.Units(i + 1).FileName = unitFiles(i)
        Next
        _main.mnuConfigStation.PerformClick()
    End Sub

    Private Sub EnterPoint(ByVal row As Integer, ParamArray ByVal values As String())
        For c = 0 To values.Length - 1
            _main.Grid1(c + 1, row).Value = values(c)
        Next
    End Sub

    ''' <summary>Picks a unit in a unit control's list, as the user does.</summary>
    Private Shared Sub PickUnit(ByVal picker As UnitConversion.UnitConvert, ByVal unit As String)
        picker.Controls.OfType(Of ComboBox)().Single().SelectedItem = unit
    End Sub

    ''' <summary>Presses Ctrl+V in a grid, as the user does.</summary>
    Private Shared Sub PasteInto(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer, ByVal text As String)
        Clipboard.SetText(text)
        grid.CurrentCell = grid(column, row)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Control Or Keys.V)})
    End Sub

    Private Shared Function Said(ByVal key As String) As Boolean
        Return StartTests.Answered.Any(Function(t) t.Contains(ReportHelpers.Resources.GetString(key)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ReportHelpers.DataChanged = False
        _main.Close()
        _answers.Dispose()
    End Sub

    ' Every point against every unit through the kernels, shown by the report window; a
    ' unit of four stages gets its fourth stage's results.
    <Fact>
    Public Sub ReportOnThreeUnitsAndThreePointsComesFromTheKernels()
        Dim fourStages As String = Path.Combine(Path.GetTempPath(), "four stage unit.rvf")
        File.WriteAllText(fourStages, File.ReadAllText(Sample("Unit #3.rvf")).Replace("stages = 3", "stages = 4").Replace("cylinders = 4", "cylinders = 5" & vbLf & "cylinder5 = 4, 5.0, 5.5, 2.5, 14, 18").Replace("pd_min = 600", "pd_min = 300").Replace("90, 90", "90, 90, 90").Replace("130, 130", "130, 130, 130"))
        ConfigureStation(Sample("Unit #1.rvf"), Sample("Unit #2.rvf"), fourStages)
        Assert.StartsWith("01: Model #1 (", CStr(_main.ListBox1.Items(0)))
        EnterPoint(0, "60", "450", "80", "110", "110", "110")
        EnterPoint(1, "70", "500", "80", "110", "110", "110")
        EnterPoint(2, "65", "400", "80", "110", "110", "110")
        _main.cmdMakeReports.PerformClick()

        Assert.Equal(3, ReportHelpers.PointCount)
        For p = 1 To 3
            For u = 1 To 2
                Assert.True(CSng(ReportHelpers.Points(p).Results(1, u)) > 0)
                Assert.True(CSng(ReportHelpers.Points(p).Results(2, u)) > 0)
            Next
        Next
        Assert.NotEqual(ReportHelpers.Points(1).Results(1, 2), ReportHelpers.Points(3).Results(1, 2))
        Assert.True(CSng(ReportHelpers.Points(1).Results(34, 3)) > 0)
        Dim shown = Assert.Single(StartTests.Reports)
        Assert.Equal(Format(ReportHelpers.Points(1).Results(2, 1), "#####0.000"), shown(1, 2))
        Assert.Equal(Format(ReportHelpers.Points(1).Results(2, 2), "#####0.000"), shown(1, 3))
    End Sub

    ' A specified flow finds the speed at which the unit gives it.
    <Fact>
    Public Sub SpecifiedFlowReportMeetsTheFlow()
        ConfigureStation(Sample("Unit #2.rvf"))
        EnterPoint(0, "60", "450", "80", "110")
        _main.cmdMakeReports.PerformClick()
        Dim maxFlow As Single = CSng(ReportHelpers.Points(1).Results(2, 1))
        ReportHelpers.SpecifiedFlow = CSng(Math.Round(maxFlow * 0.9, 2))
        _main.mnuSpecFlow.PerformClick()
        Assert.Equal(10, ReportHelpers.CalculationMethod)
        _main.cmdMakeReports.PerformClick()
        Assert.Equal(ReportHelpers.SpecifiedFlow, CSng(ReportHelpers.Points(1).Results(2, 1)), 1)
        Assert.True(CSng(ReportHelpers.Points(1).Results(6, 1)) < CSng(ReportHelpers.Points(1).Results(20, 1)))
    End Sub

    ' A legacy .epf project loads its base conditions, unit files and points, in the default
    ' display units.
    <Fact>
    Public Sub LegacyProjectLoads()
        Dim lines As New List(Of String) From {"14.7", "14.65", "60"}
        lines.AddRange({Sample("Unit #1.rvf"), "Legacy unit"})
        For i = 2 To 10
            lines.AddRange({"", ""})
        Next
        lines.Add("0")
        lines.AddRange({"60", "450", "80", "", ""})
        Dim legacy As String = Path.Combine(Path.GetTempPath(), "legacy project.epf")
        File.WriteAllLines(legacy, lines)
        PickUnit(_main.UnitConvertPressure, "bar")
        _main.mnuRecentFile1.Text = legacy
        _main.mnuRecentFile1.PerformClick()
        Assert.Equal(14.65!, ReportHelpers.Layout.BasePressure)
        Assert.Equal("psiG", ReportHelpers.Layout.PressureUnit)
        Assert.Equal("01: Legacy unit (" & Sample("Unit #1.rvf") & ")", CStr(_main.ListBox1.Items(0)))
        Assert.Equal("450", CStr(_main.Grid1(2, 0).Value))
        Assert.True(ReportHelpers.Controls(1).SuccessfulFileLoad)
    End Sub

    ' A project saved through Save As, to a path as this machine gives it, opens again in a
    ' new main window from the recent list with the same grid, display units, unit files and method.
    <Fact>
    Public Sub SaveThenOpenGivesTheSameProject()
        ConfigureStation(Sample("Unit #2.rvf"))
        Dim units As New Dictionary(Of UnitConversion.UnitConvert, String) From {{_main.UnitConvertPressure, "bar"}, {_main.UnitConvertTemperature, "deg C"}, {_main.UnitConvertLoad, "kW"}, {_main.UnitConvertFlow, "E3m3/d"}, {_main.UnitConvertFuelRate, "m3/hr"}}
        For Each pick In units
            PickUnit(pick.Key, pick.Value)
        Next
        EnterPoint(0, "5", "31", "27", "43")
        _main.mnuMaxAllowedLoad.PerformClick()
        Dim file As String = SavedProject
        Dim folder As String = Directory.CreateDirectory(Path.GetDirectoryName(file)).FullName
        IO.File.Delete(file)
        StartTests.FileToChoose = file
        _main.mnuSaveAs.PerformClick()
        Assert.Equal(file, _main.mnuRecentFile1.Text)

        Dim reopened As MainForm = StartTests.StartMainWindow()
        Try
            reopened.mnuRecentFile1.PerformClick()
            Assert.Equal("5", CStr(reopened.Grid1(1, 0).Value))
            Assert.Equal("27", CStr(reopened.Grid1(3, 0).Value))
            Assert.Equal("Ts1 (deg C)", reopened.Grid1.Columns(3).HeaderText)
            For Each pick In units
                Assert.Equal(pick.Value, CType(reopened.Controls.Find(pick.Key.Name, True).Single(), UnitConversion.UnitConvert).DisplayUnit)
            Next
            Assert.Equal(Sample("Unit #2.rvf"), ReportHelpers.Layout.Units(1).FileName)
            Assert.True(reopened.mnuMaxAllowedLoad.Checked)

            ' A save that fails says so.
            Directory.Delete(folder, True)
            reopened.mnuSave.PerformClick()
            Assert.Contains(StartTests.Answered, Function(t) t.Contains("An error occured writing to file " & file))
        Finally
            reopened.Close()
        End Try
    End Sub

    ' The sample project finds its unit files beside it, and a file of another kind is refused.
    <Fact>
    Public Sub SampleProjectOpensAndOtherFilesAreRefused()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "sample project")
        Directory.CreateDirectory(folder)
        For Each name In {"TestFile.epf2", "Unit #1.rvf", "Unit #2.rvf", "Unit #3.rvf", "Unit #4.rvf"}
            File.Copy(Sample(name), Path.Combine(folder, name), True)
        Next
        _main.mnuRecentFile1.Text = Path.Combine(folder, "TestFile.epf2")
        _main.mnuRecentFile1.PerformClick()
        Assert.Equal(4, _main.ListBox1.Items.Cast(Of String)().Count(Function(t) t.Contains(".rvf")))
        Assert.Equal("110", CStr(_main.Grid1(1, 2).Value))

        Dim other As String = Path.Combine(folder, "other.epf2")
        File.WriteAllText(other, "Something else entirely, not a points report.")
        _main.mnuRecentFile1.Text = other
        _main.mnuRecentFile1.PerformClick()
        Assert.True(Said("sFileFindError"))
    End Sub

    ' A new pressure unit converts the grid's pressure columns and their headers.
    <Fact>
    Public Sub UnitChangeConvertsTheGrid()
        EnterPoint(0, "60", "450", "80")
        PickUnit(_main.UnitConvertPressure, "kPa")
        Assert.Equal("Ps (kPa)", _main.Grid1.Columns(1).HeaderText)
        Assert.Equal(Format((60 + 14.696) * 6.894757, "#####0.00"), CStr(_main.Grid1(1, 0).Value))
        Assert.Equal("80", CStr(_main.Grid1(3, 0).Value))
    End Sub

    ' A row pasted from a spreadsheet, which ends in a line break, fills only its own row,
    ' in the points grid and in the station's unit grid.
    <Fact>
    Public Sub PastedRowFillsOnlyItsOwnRow()
        EnterPoint(1, "55", "400")
        PasteInto(_main.Grid1, 1, 0, "60" & vbTab & "450" & vbCrLf)
        Assert.Equal("450", CStr(_main.Grid1(2, 0).Value))
        Assert.Equal("55", CStr(_main.Grid1(1, 1).Value))

        Dim station As StationConfigForm = CompressorApp.My.MyProject.Forms.StationConfigForm
        station.Show()
        PasteInto(station.Grid1, 1, 0, "Station A" & vbCrLf)
        station.cmdContinue.PerformClick()
        Assert.Equal("Station A", ReportHelpers.Layout.Units(1).ModelName)
        Assert.Equal("Model #2", ReportHelpers.Layout.Units(2).ModelName)
    End Sub

    ' Remove Empty Rows closes the gaps between points, and the project saved after it opens
    ' again with the same points.
    <Fact>
    Public Sub RemovingEmptyRowsKeepsTheProjectReadable()
        EnterPoint(0, "60", "450", "80")
        EnterPoint(2, "65", "400", "80")
        _main.mnuRemoveEmptyRows.PerformClick()
        Assert.Equal("65", CStr(_main.Grid1(1, 1).Value))
        Assert.Equal("# 10000", CStr(_main.Grid1(0, _main.Grid1.RowCount - 1).Value))

        Dim file As String = SavedProject
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.Delete(file)
        StartTests.FileToChoose = file
        _main.mnuSaveAs.PerformClick()
        _main.mnuRecentFile1.Text = file
        _main.mnuRecentFile1.PerformClick()
        Assert.Equal("65", CStr(_main.Grid1(1, 1).Value))
        Assert.Equal("psiG", ReportHelpers.Layout.PressureUnit)
    End Sub

    ' The refusals the program makes: no points, a specified flow of zero, a file that is no unit
    ' file; and the warning where a unit file's base conditions differ from the station's.
    <Fact>
    Public Sub RefusalsAndBaseConditionWarning()
        _main.cmdMakeReports.PerformClick()
        Assert.True(Said("sNoUnits") OrElse Said("sNoOpPoints"))

        ConfigureStation(Sample("Unit #1.rvf"))
        _main.cmdMakeReports.PerformClick()
        Assert.True(Said("sNoOpPoints"))

        ' A point no speed and load step can run is marked bad.
        EnterPoint(0, "80", "900", "80")
        _main.cmdMakeReports.PerformClick()
        Assert.Equal(-1, CInt(ReportHelpers.Points(1).Results(49, 1)))
        Assert.Equal("N", StartTests.Reports.Last()(48, 2))

        _main.mnuSpecFlow.PerformClick()
        Assert.True(Said("sBadFlow"))
        Assert.Equal(2, ReportHelpers.CalculationMethod)

        Dim notUnit As String = Path.Combine(Path.GetTempPath(), "not a unit.rvf")
        File.WriteAllText(notUnit, "nothing = here")
        ReportHelpers.Layout.BaseTemperature = 70
        ConfigureStation(notUnit, Sample("Unit #2.rvf"))
        Assert.True(Said("sInvalidViewerFile"))
        Assert.Contains(StartTests.Answered, Function(t) t.Contains("Temperature base condition does NOT match"))
        Assert.True(_main.lblBaseConditions.Visible)
    End Sub

End Class
