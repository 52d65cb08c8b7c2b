' Sets up the main form when it loads and brings the report to a blank starting state. It keeps
' the form invisible while it applies the license and update settings and builds the grid, the
' point arrays, the kernel controls and the unit converters. It then resets the report, loads the
' recent lists, wires the converter events and opens a file passed on the command line. The setup
' routines share state held in ReportHelpers (Points, Controls, Layout.Units and flags), so their
' call order matters. Other handlers confirm an update install and rebuild the unit list after the
' station dialog closes.
Option Strict On
Imports ACI_Message_Box.ACIMsgBox
Imports eRCM_Kernel.eRCM_KernelControl
Imports System.IO
Imports Microsoft.Win32


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Opacity 0 hides the form while it is built. It is set back to 1 only when loading
        ' finishes, just before the splash form closes.
        Me.Opacity = 0

        ' When the updater is closing the app to install, setting _forceClose and leaving at once
        ' skips all setup, and the form stays at opacity 0.
        If AutomaticUpdater1.ClosingForInstall Then
            _forceClose = True
            Exit Sub
        End If

        SetLicense("YOUR-KERNEL-LICENSE-KEY")

        If File.Exists(My.Application.Info.DirectoryPath & "\nowyupdate.txt") Then
            mnuUpdates.Enabled = False
            AutomaticUpdater1.UpdateType = wyDay.Controls.UpdateType.DoNothing
            AutomaticUpdater1.Visible = False
            AutomaticUpdater1.Enabled = False
            AutomaticUpdater1.KeepHidden = True
        End If

        ReportHelpers.SetDoubleBuffered(Grid1, True)

        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\")
        regKey.GetValue("LicenseAccept")
        ' The license dialog and the sample copy run unless the stored value is exactly the string
        ' "1", so a missing value also triggers them. OnBeforeUpdate clears this value, so both
        ' run again on the next start.
        If Not Object.Equals(regKey.GetValue("LicenseAccept"), "1") Then
            My.Forms.LicenseForm.ShowDialog(Me)
            CopySampleFiles()
        End If
        regKey.Close()

        ' The designer title is saved so that ResetReport and OpenReportFile can rebuild the
        ' caption from it.
        _baseTitle = Me.Text

        ' Order matters: SetupGridColumns adds the rows whose count InitializeRowData uses to size
        ' Points, and InitializeRowData creates Controls(1 to 10) and Units before the loop below
        ' and ResetReport use them.
        SetupGridColumns()
        InitializeRowData()
        ConfigureUnitConverters()

        Dim k As Integer
        ' Controls 1 to 10 are created by InitializeRowData. Index 0 is never set up here.
        For k = 1 To 10
            ReportHelpers.Controls(k).ACI_Only(17.58177)

            'Added to turn on Pin Revision by Degrees.
            ReportHelpers.Controls(k).ACI_SetPinRevUserDegree(5)
        Next

        With ReportHelpers.Layout
            .FlowUnit = "MMscfd"
            .PowerUnit = "HP"
            .TemperatureUnit = "° F"
            .PressureUnit = "psiG"
            .FuelRateUnit = "scf/hr"
            .AbsPressureUnit = "psiA"
        End With

        ResetReport()
        LoadRecentPlaces()
        LoadRecentFiles()

        ReportHelpers.CalculationMethod = 2

        ' All five converters share one handler, so a unit change on any of them goes through
        ' OnUnitConvertChanged.
        AddHandler UnitConvertFlow.UnitsChanged, AddressOf OnUnitConvertChanged
        AddHandler UnitConvertFuelRate.UnitsChanged, AddressOf OnUnitConvertChanged
        AddHandler UnitConvertLoad.UnitsChanged, AddressOf OnUnitConvertChanged
        AddHandler UnitConvertPressure.UnitsChanged, AddressOf OnUnitConvertChanged
        AddHandler UnitConvertTemperature.UnitsChanged, AddressOf OnUnitConvertChanged

        ' Only a ".epf2" path from the command line is loaded.
        OpenReportFile(".epf2", "eRCM Points Report")

        If mnuUpdates.Enabled Then AutomaticUpdater1.UpdateType = wyDay.Controls.UpdateType.Automatic
        Me.Opacity = 1
        SplashForm.Close()
    End Sub

    Private Sub CopySampleFiles()
        'copy samples files to documents.

        Dim files(5) As String
        Dim i As Integer
        Dim sourceDir As String
        Dim targetDir As String

        Dim msg As New ACI_Message_Box.ACIMsgBox

        files(0) = "TestFile.epf2"
        files(1) = "Unit #1.rvf"
        files(2) = "Unit #2.rvf"
        files(3) = "Unit #3.rvf"
        files(4) = "Unit #4.rvf"

        sourceDir = My.Application.Info.DirectoryPath
        targetDir = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\NORLETEC Demo Files\eRCM Points Report"

        ' If any of the five sample files is missing from the program folder, the method returns
        ' before copying anything, so no partial set is written. Existing copies in the target
        ' folder are overwritten.
        Try
            For i = 0 To 4
                If Not File.Exists(sourceDir & "\" & files(i)) Then Exit Sub
            Next
            If Not Directory.Exists(targetDir) Then
                Directory.CreateDirectory(targetDir)
            End If
            For i = 0 To 4
                File.Copy(sourceDir & "\" & files(i), targetDir & "\" & files(i), True)
            Next
        Catch ex As Exception
            ' Errors from creating the folder or copying are shown and not rethrown, so form
            ' loading continues.
            msg.Display("Failed to copy sample files to My Documents. The error is: " & ex.Message, vbOKOnly, "eRCM Points Report", "")
        End Try

    End Sub

    Private Sub OpenReportFile(ByVal extension As String, ByVal descriptor As String)

        Dim commandText As String
        Dim msg As New ACI_Message_Box.ACIMsgBox

        ' Argument 0 is the program path, so only the first real argument is treated as a file to
        ' open.
        If Environment.GetCommandLineArgs.Count > 1 Then
            commandText = Environment.GetCommandLineArgs(1)
            Try
                commandText = ReportHelpers.Controls(1).RemoveDoubleQoutes(commandText)
                ' A relative path is resolved against the current directory before it is checked.
                commandText = Path.GetFullPath(commandText)

                If Not File.Exists(commandText) Then
                    ' A path that does not exist is passed through ACI_InternetCleanup and then
                    ' checked again.
                    commandText = ReportHelpers.Controls(1).ACI_InternetCleanup(commandText)
                End If

                If File.Exists(commandText) Then
                    ' The extension check ignores case, so "a.EPF2" is accepted for ".epf2".
                    If String.Equals(Path.GetExtension(commandText).ToLower, extension.ToLower) Then
                        ' ProjectPath holds the full file path, not only the folder.
                        ReportHelpers.ProjectPath = commandText
                        LoadBinaryFile(commandText)

                        ' This keeps the text before the last path separator, e.g. "C:\Data\a.epf2"
                        ' gives "C:\Data".
                        AddRecentPlace(Strings.Left(ReportHelpers.ProjectPath, ReportHelpers.ProjectPath.LastIndexOf(Path.DirectorySeparatorChar)))

                        AddRecentFile(ReportHelpers.ProjectPath)
                        ' The title shows the project path shortened to 50 characters after the
                        ' saved base title.
                        Me.Text = _baseTitle & " File: " & ReportHelpers.ShortenPath(ReportHelpers.ProjectPath, 50)
                    Else
                        msg.Display("File is not an " & descriptor & " file.", vbOKOnly, "File Load Error")
                    End If
                Else
                    msg.Display("File " & commandText & " not found.", vbOKOnly, "File Load Error")
                End If
            Catch ex As Exception
                ' Any error from resolving, loading or adding the recent entries ends up here, and
                ' the report stays as ResetReport left it.
                msg.Display("An error occurred trying to open the file. The message was: " & ex.Message, vbOKOnly, "File Load Error")
            End Try
        End If
    End Sub

    Private Sub ConfigureUnitConverters()
        UnitConvertFlow.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeFlowRate
        UnitConvertLoad.DisplayUnitType = UnitConversion.UnitTypeEnum.TypePower
        UnitConvertTemperature.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeTemperature
        UnitConvertPressure.DisplayUnitType = UnitConversion.UnitTypeEnum.TypePressure
        UnitConvertFuelRate.DisplayUnitType = UnitConversion.UnitTypeEnum.TypeFuelRate

        UnitConvertFlow.DisplayUnit = "MMscfd"
        UnitConvertFlow.ReturnUnit = "MMscfd"
        UnitConvertLoad.DisplayUnit = "HP"
        UnitConvertLoad.ReturnUnit = "HP"
        UnitConvertTemperature.DisplayUnit = "deg F"
        UnitConvertTemperature.ReturnUnit = "deg F"
        UnitConvertPressure.DisplayUnit = "psiG"
        UnitConvertPressure.ReturnUnit = "psiG"
        UnitConvertFuelRate.DisplayUnit = "SCF/HR"
        UnitConvertFuelRate.ReturnUnit = "SCF/HR"

        ' The atmospheric and base pressure fields default to 14.7 psiA, and base temperature
        ' defaults to 60 deg F. All three use the same format and back colour, and the Min/Max
        ' lines below limit them to 5–20 psiA and 0–100 deg F.
        My.Forms.StationConfigForm.UnitConvertAtmPress.QuickSet(14.7, UnitConversion.UnitTypeEnum.TypeAbsPressure, "psiA", "psiA", "#####0.000", Color.PeachPuff)

        My.Forms.StationConfigForm.UnitConvertBasePress.QuickSet(14.7, UnitConversion.UnitTypeEnum.TypeAbsPressure, "psiA", "psiA", "#####0.000", Color.PeachPuff)

        My.Forms.StationConfigForm.UnitConvertBaseTemp.QuickSet(60, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", "deg F", "#####0.000", Color.PeachPuff)
        My.Forms.StationConfigForm.UnitConvertAtmPress.Min = 5
        My.Forms.StationConfigForm.UnitConvertAtmPress.Max = 20

        My.Forms.StationConfigForm.UnitConvertBasePress.Min = 5
        My.Forms.StationConfigForm.UnitConvertBasePress.Max = 20

        My.Forms.StationConfigForm.UnitConvertBaseTemp.Min = 0
        My.Forms.StationConfigForm.UnitConvertBaseTemp.Max = 100
    End Sub

    Private Sub InitializeRowData()
        Dim i As Integer

        'Size the points' arrays.
        For i = 0 To Grid1.RowCount - 1
            ' Points needs an entry for every grid row. SuctionTemperature has 7 slots (0 to 6) and
            ' Results is 50 × 11.
            ReportHelpers.Points(i).SuctionTemperature = New Single(6) {}
            ReportHelpers.Points(i).Results = New Object(49, 10) {}
        Next

        ' Units has 11 entries (0 to 10). The loops use only 1 to 10, matching the ten kernel
        ' controls.
        ReportHelpers.Layout.Units = New ReportHelpers.LabelPair(10) {}

        ' New controls are created here on each call, replacing any that existed before.
        For i = 1 To 10
            ReportHelpers.Controls(i) = New eRCM_Kernel.eRCM_KernelControl
        Next
    End Sub

    Private Sub ResetReport()
        Dim i As Integer, j As Integer

        'initialize the setup
        'clear grid and combo box

        Grid1.EndEdit()

        lblBaseConditions.Visible = False

        With ReportHelpers.Layout
            .AtmPressure = 14.7
            .BasePressure = 14.7
            .BaseTemperature = 60
        End With

        For i = 1 To 10
            ' Each control is reset and each unit's file and model names are cleared, so no
            ' earlier file data remains.
            ReportHelpers.Controls(i).Reset()
            With ReportHelpers.Layout.Units(i)
                .FileName = ""
                .ModelName = ""
            End With
        Next


        With Grid1
        ' Add empty rows.
        .Rows.Clear()
        ' The rows are cleared and 10000 are added again, matching the count SetupGridColumns adds
        ' before Points is sized.
        .Rows.Add(10000)

        ' Blank interval columns.
        For j = 1 To .ColumnCount - 1
            For i = 0 To .RowCount - 1
                .Item(j, i).Value = ""
            Next
        Next

        ' Add new line numbers.
        For i = 0 To .RowCount - 1
            ' Labels are two-digit, e.g. row 0 gives "# 01". From row 99 on, the label has three
            ' digits, e.g. "# 100".
            Grid1.Item(0, i).Value = "# " & Format(i + 1, "00")
        Next

        End With

        ' Erase file name, reset form title to default.
        ReportHelpers.ProjectPath = ""
        Me.Text = _baseTitle

        ReportHelpers.SpecifiedFlow = 0

        ' // Reset Points Units
        ReportHelpers.CalculationMethod = 2

        ' Change units combobox default
        ListBox1.Items.Clear()
        For i = 1 To 10
            ' Set all point units to default.
            ListBox1.Items.Add(Format(i, "00"))
        Next

        ' Max-flow mode is checked by default, and the other two options are unchecked.
        mnuMaxFlow.Checked = True
        mnuMaxAllowedLoad.Checked = False
        mnuSpecFlow.Checked = False
        ReportHelpers.PointCount = 0
        ReportHelpers.LoadingFile = False
        ReportHelpers.DataChanged = False

        ' UnitCalculated is cleared for 0 to 10, one more entry than the 1-to-10 loops.
        For i = 0 To 10
            ReportHelpers.UnitCalculated(i) = False
        Next
    End Sub

    Private Sub OnBeforeUpdate(ByVal sender As Object, ByVal e As wyDay.Controls.BeforeArgs) Handles AutomaticUpdater1.BeforeInstalling

        Dim msg As New ACI_Message_Box.ACIMsgBox
        Dim ct As String = ReportHelpers.Resources.GetString("sUpdateWarning")
        ' If the user answers No, the install is cancelled and the license value and close flag
        ' are left untouched.
        If msg.Display(ct, vbYesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo"), "") = MsgBoxResult.No Then
            AutomaticUpdater1.Cancel()
            Exit Sub
        End If

        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", True)
        ' Clearing LicenseAccept makes the next start show the license dialog and copy the sample
        ' files again.
        regKey.SetValue("LicenseAccept", "")
        regKey.Close()
        ' _forceClose is set so the form can close for the install.
        _forceClose = True

    End Sub

    Private Sub SetupGridColumns()
        Dim iResult As Integer

        With Grid1
            .Rows.Add(10000)
            ' Column 0 gets 11% of the grid width and columns 1 to 8 each get 10.5%. For a width
            ' of 1000, that is 110 plus 8 × 105, or 950 in total.
            .Columns(0).Width = CInt(.Width * 0.11)
            .Columns(1).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(2).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(3).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(4).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(5).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(6).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(7).Width = CInt((.Width * 0.1) * 1.05)
            .Columns(8).Width = CInt((.Width * 0.1) * 1.05)
            ' These "#1" style labels are later replaced by ResetReport's "# 01" format.
            For iResult = 0 To .RowCount - 1
                .Item(0, iResult).Value = "#" & iResult + 1
            Next
        End With
    End Sub

    Private Sub OnBaseConditionsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigStation.Click
        ShowBaseConditions()
    End Sub

    Private Sub ShowBaseConditions()

        ' unit conversion page setup
        My.Forms.StationConfigForm.ShowDialog(Me)

        ' Change units combobox default
        ListBox1.Items.Clear()
        ' Viewer files are reloaded after the dialog closes and before the unit list is rebuilt
        ' from Layout.Units.
        LoadViewerFiles()
        With ReportHelpers.Layout
            Dim i As Integer
            For i = 1 To 10
                With .Units(i)
                    ' A unit with a file name shows as "03: model name (file)". Otherwise only "03"
                    ' is shown.
                    If Trim(.FileName) <> "" Then
                        ListBox1.Items.Add(Format(i, "00") & ": " & Trim(.ModelName) & " (" & Trim(.FileName) & ")")
                    Else
                        ListBox1.Items.Add(Format(i, "00"))
                    End If
                End With
            Next
        End With

    End Sub

#End Region

End Class
