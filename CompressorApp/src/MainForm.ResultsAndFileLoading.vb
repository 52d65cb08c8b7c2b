Imports UnitConversion
Imports ACI_Message_Box
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "   ************   Resource File definitions   ************   "
#End Region

#Region "   ************   Form Level Variables   ************   "

#End Region

#Region "   ************   Form Event Handlers   ************   "

#Region "Quick Picks"

    Private Function GetMaxCylinderTemperature(ByVal index As Integer) As Single

        'Purpose - Find the highest cooling water temperature for all cylinders.

        Dim i As Integer
        Dim maxValue As Single

        ' The start value is below any reading. If every cylinder is omitted, or there are none,
        ' it reaches the return unchanged.
        maxValue = -2000000000

        With ReportHelpers.Controls(index)
            For i = 1 To .NumberOfCylinders
                ' Omitted cylinders are skipped; both side arrays are checked for each kept
                ' cylinder.
                If Not .ACI_CylindersOmitted(i) Then
                    If .HECylinderInfo(i, 137) > maxValue Then
                        maxValue = .HECylinderInfo(i, 137)
                    End If

                    If .CECylinderInfo(i, 137) > maxValue Then
                        maxValue = .CECylinderInfo(i, 137)
                    End If
                End If
            Next
        End With

        ' Subtracts the Rankine offset to give Fahrenheit, then rounds half up to one decimal.
        ' Example: 640.00 gives 180.33, which becomes Int(1803.8) / 10 = 180.3.
        Return Int((maxValue - 459.67) * 10 + 0.5) / 10
    End Function

    Private Function GetMinThrowLimit(ByVal index As Integer) As Single

        'Purpose - Find the lowest bearing temperature for all bearings.

        Dim minValue As Single
        Dim i As Integer

        minValue = 2000000000

        With ReportHelpers.Controls(index)
            For i = 1 To .NumberOfThrows
                ' Only throws whose column 23 exceeds 0.1 count.
                If .ThrowInfo(i, 23) > 0.1 Then
                    If .ThrowInfo(i, 108) < minValue Then
                        minValue = .ThrowInfo(i, 108)
                    End If

                    If .ThrowInfo(i, 109) < minValue Then
                        minValue = .ThrowInfo(i, 109)
                    End If
                Else
                    ' One throw failing the check discards any minimum found so far and returns
                    ' -2000000000. With zero throws the result stays 2000000000.
                    minValue = -2000000000
                    Exit For
                End If
            Next
        End With

        Return minValue
    End Function

    Private Function GetMaxThrowRatio(ByVal index As Integer) As Single

        'Purpose - Find the highest bearing load ratio and round
        '           to one decimal place.

        Dim i As Integer
        Dim maxValue As Single
        Dim ratio As Single

        maxValue = -2000000000

        With ReportHelpers.Controls(index)
            For i = 1 To .NumberOfThrows
                ' The ratio is picked by the first of columns 22 and 23 that exceeds 0.01,
                ' otherwise the fallback pair is used. A zero divisor gives Infinity or NaN for
                ' Single; NaN never passes the > test.
                If .ThrowInfo(i, 22) > 0.01 Then
                    ratio = .ThrowInfo(i, 25) / .ThrowInfo(i, 15)
                    If ratio > maxValue Then maxValue = ratio
                ElseIf .ThrowInfo(i, 23) > 0.01 Then
                    ratio = .ThrowInfo(i, 29) / .ThrowInfo(i, 15)
                    If ratio > maxValue Then maxValue = ratio
                Else
                    ratio = .ThrowInfo(i, 24) / .ThrowInfo(i, 11)
                    If ratio > maxValue Then maxValue = ratio
                End If
            Next
        End With

        ' Converts the ratio to a percent rounded half up to one decimal. Example: 0.8437 becomes
        ' Int(843.7 + 0.5) / 10 = 84.4. With no throws the starting value comes through scaled,
        ' far below zero.
        Return Int(maxValue * 1000 + .5) / 10
    End Function

    Private Function GetMaxThrowRatioAlternate(ByVal index As Integer) As Single

        'Purpose - Find the highest bearing capacity ratio and round
        '           to one decimal place.

        Dim i As Integer
        Dim maxValue As Single
        Dim ratio As Single

        maxValue = -2000000000

        With ReportHelpers.Controls(index)
            For i = 1 To .NumberOfThrows
                If .ThrowInfo(i, 22) > 0.01 Then
                    ratio = .ThrowInfo(i, 26) / .ThrowInfo(i, 16)
                    If ratio > maxValue Then maxValue = ratio
                ElseIf .ThrowInfo(i, 23) > 0.01 Then
                    ratio = .ThrowInfo(i, 30) / .ThrowInfo(i, 16)
                    If ratio > maxValue Then maxValue = ratio
                Else
                    ratio = .ThrowInfo(i, 27) / .ThrowInfo(i, 12)
                    If ratio > maxValue Then maxValue = ratio
                End If
            Next
        End With

        ' Same rounding as GetMaxThrowRatio. Example: 0.9125 gives 91.3.
        Return Int(maxValue * 1000 + .5) / 10
    End Function


    Private Function GetStageResults(ByVal index As Integer) As Single()

        'Purpose - Find the frame load and percent rated load.

        Dim stage As Integer
        Dim cylinder As Integer
        Dim totalLoad, stageValue As Single
        Dim effectiveLoad As Single
        Dim tensionLoss As Single
        Dim compartmentLoss As Single
        Dim gasLoad As Single
        Dim cylinderLoad As Single

        ' Thirteen slots. Index 0 is the total percent, index 2*stage-1 is the stage load, and index
        ' 2*stage is that stage's ratio percent, so stages 1 to 6 fit.
        Dim results(12) As Single

        totalLoad = 0


        With ReportHelpers.Controls(index)
            For stage = 1 To .NumberOfStages

                effectiveLoad = 0
                gasLoad = 0
                tensionLoss = 0
                compartmentLoss = 0

                For cylinder = 1 To .NumberOfCylinders
                    If .ACI_CylinderStage(cylinder) = stage Then
                        ' Both cylinder sides' column 130 values are weighted by the stage's
                        ' column 119 factor.
                        cylinderLoad = (.HECylinderInfo(cylinder, 130) + .CECylinderInfo(cylinder, 130)) * .StageInfo(.ACI_CylinderStage(cylinder), 119)

                        gasLoad = gasLoad + cylinderLoad

                        ' Efficiencies come from this unit's kernel. A cylinder value of exactly 1
                        ' means the frame efficiency is used instead.
                        If ReportHelpers.Controls(index).ACI_CylinderMechEffCyl(cylinder) = 1 Then
                            effectiveLoad = effectiveLoad + (cylinderLoad) * ReportHelpers.Controls(index).ACI_FrameMechEff
                        Else
                            effectiveLoad = effectiveLoad + (cylinderLoad) * ReportHelpers.Controls(index).ACI_CylinderMechEffCyl(cylinder)
                        End If

                        tensionLoss = tensionLoss + ((.HECylinderInfo(cylinder, 132) + .CECylinderInfo(cylinder, 132)) * .StageInfo(.ACI_CylinderStage(cylinder), 125))
                        compartmentLoss = compartmentLoss + ((.HECylinderInfo(cylinder, 131) + .CECylinderInfo(cylinder, 131)) * .StageInfo(.ACI_CylinderStage(cylinder), 124))

                    End If
                Next

                ' Gas and tension losses are scaled by the frame adjustment, but the compartment
                ' loss is added unscaled.
                stageValue = .ACI_FrameHPAdjustment * (gasLoad + tensionLoss) + compartmentLoss

                ' The scaling happens after stageValue is built, so the ratio below compares
                ' scaled effective load with stageValue.
                effectiveLoad = effectiveLoad * .ACI_FrameHPAdjustment

                totalLoad = totalLoad + effectiveLoad

                results((2 * stage) - 1) = Int(stageValue * 10 + 0.5) / 10

                ' This guards the ratio against a zero or negative stage value; such stages report
                ' 0.
                If stageValue > 0 Then
                    stageValue = effectiveLoad / stageValue
                Else
                    stageValue = 0
                End If

                results(2 * stage) = Int((stageValue) * 1000 + 0.5) / 10

            Next
        End With

        ' A zero unit BHP gives Infinity or NaN here rather than an exception. Example: 1234.56 /
        ' 1500 * 100 = 82.304, which is stored as 82.3.
        stageValue = totalLoad / ReportHelpers.Controls(index).ACI_SinglePointUnitBHP * 100
        results(0) = Int(stageValue * 10 + 0.5) / 10

        Return results

    End Function

    Private Sub ClearPointData()

        'Purpose - This routine clears the stored point data for each row of the grid.

        Dim row As Integer
        Dim i As Integer
        Dim j As Integer

        ' Row 0 is never cleared. Points is indexed by grid row, so it must have at least RowCount
        ' - 1 entries.
        For row = 1 To Grid1.RowCount - 1
            With ReportHelpers.Points(row)

                .DischargePressure = 0
                .SuctionPressure = 0

                .SuctionTemperature(1) = 0
                .SuctionTemperature(2) = 0
                .SuctionTemperature(3) = 0
                .SuctionTemperature(4) = 0
                .SuctionTemperature(5) = 0
                .SuctionTemperature(6) = 0

                ' Results is cleared over 47 by 10 starting at 1; any index 0 entries are left
                ' untouched.
                For i = 1 To 47
                    For j = 1 To 10
                        .Results(i, j) = 0
                    Next
                Next

            End With
        Next

    End Sub

    Private Sub OnRecentFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRecentFile1.Click, mnuRecentFile2.Click, mnuRecentFile3.Click, mnuRecentFile4.Click, mnuRecentFile5.Click, mnuRecentFile6.Click, mnuRecentFile7.Click, mnuRecentFile8.Click, mnuRecentFile9.Click

        'Purpose - Open a file from the recently opened files list.

        'Declarations

        Dim msgDialog As New ACIMsgBox
        Dim menuItem As ToolStripMenuItem

        ' The menu item's caption is the full file path.
        menuItem = sender

        'Execution

        If System.IO.File.Exists(menuItem.Text) = False Then
            'File was deleted since it was opened.
            Dim errorBox As New ACIMsgBox
            errorBox.Display(ReportHelpers.Resources.GetString("sFileFindError"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
            Exit Sub
        End If

        If ReportHelpers.DataChanged = True Then
            Dim warningBox As New ACIMsgBox
            ' A return of 7 cancels the open and keeps the current report.
            If warningBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), 4, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo"), "") = 7 Then
                Exit Sub
            End If

        End If

        OpenFile(menuItem.Text)

    End Sub

    Private Sub OpenFile(ByVal fileName As String)

        'Purpose - Open a report file and load it according to its extension.

        'Declarations

        If File.Exists(fileName) = False Then Exit Sub
        'No file found return.

        'Execution

        'New File Opening - Reset the program.

        ResetReport()

        'Save the file name for saving when Save is selected.
        ReportHelpers.ProjectPath = fileName

        Dim extension As String = LCase(Path.GetExtension(fileName))

        ' The extension is compared in lower case. Any other extension leaves the program reset
        ' with nothing loaded.
        If extension = ".epf" Then LoadTextFile()

        If extension = ".epf2" Then LoadBinaryFile(fileName)

    End Sub

    Private Sub LoadTextFile()

        'Purpose - Open a file in the PR format.

        'Declarations
        Dim i, j As Integer
        Dim text As String
        Dim messageDialog As New ACIMsgBox

        ' Stays True for the whole load and is cleared only after a successful load.
        ReportHelpers.LoadingFile = True

        Try
            ' Create an instance of StreamReader to read from a file.
            ' The using statement also closes the StreamReader.

            Dim reader As New StreamReader(File.Open(ReportHelpers.ProjectPath, FileMode.Open, FileAccess.Read))

            Using (reader)

                With ReportHelpers.Layout

                    'Read the project information.

                    .AtmPressure = ReportHelpers.ParseFloatOrZero(reader.ReadLine)
                    .BasePressure = ReportHelpers.ParseFloatOrZero(reader.ReadLine)
                    .BaseTemperature = ReportHelpers.ParseFloatOrZero(reader.ReadLine)

                    'Empty the ListBox that displays the file names.

                    ListBox1.Items.Clear()

                    'Read the file name and display the cylinder numbers belonging to each file.

                    For i = 1 To 10
                        'Read the selected file name.
                        text = reader.ReadLine
                        ' ReadLine returns Nothing at end of stream, so Trim throws on a truncated
                        ' file and the Catch resets the program.
                        text = text.Trim
                        ' A blank line leaves the label's FileName unchanged.
                        If text <> "" Then

                            If Not File.Exists(text) Then

                                'Add code to strip off last word following underline "_" in file and add PR to determine if the
                                'file is in PR1.5 format. Append the software version PR to "..\Project File Names\" to create file path
                                text = ReportHelpers.GetPathPart(ReportHelpers.ProjectPath, True) & ReportHelpers.GetPathPart(text, False)

                                ' Second try, rebuilt from path parts of the project file and the
                                ' stored name. If that also fails, the label is blanked and the
                                ' row shows only its number.
                                If Not File.Exists(text) Then

                                    'No file found with same name as project or in the .\PR1.5\Project File Names
                                    'directory. Add file with a comment that it cannot be opened and force a save.
                                    .Units(i).FileName = ""
                                    messageDialog.Display(ReportHelpers.Resources.GetString("sFileFindError") & vbCrLf & vbCrLf & text, 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")

                                Else
                                    'Appended the software version, file found and loading.
                                    .Units(i).FileName = text
                                End If
                            Else
                                'File found and loading.
                                .Units(i).FileName = text
                            End If
                        End If

                        'Read the comment.
                        text = reader.ReadLine
                        .Units(i).ModelName = Trim(text)

                        If Trim(.Units(i).FileName) <> "" Then

                            'Display the cylinder number, comment and file name.
                            ListBox1.Items.Add(Format(i, "00") & ": " & Trim(.Units(i).ModelName) & " (" & Trim(.Units(i).FileName) & ")")
                        Else
                            'No file associated with cylinder.
                            ListBox1.Items.Add(Format(i, "00"))
                        End If
                    Next

                    'Read the omitted cylinder data
                    ReportHelpers.SpecifiedFlow = ReportHelpers.ParseFloatOrZero(reader.ReadLine)

                    'load the calculated output results and input to the grid
                    With Grid1

                        'Fill the cylinder/throw data grid from the records. Blank records from .PR1.5 files are skipped.

                        'Fill all of the rows with data read from the file
                        For i = 0 To 200
                            ' Text layout is fixed at 201 rows of 5 columns. The grid needs at
                            ' least 201 rows and 6 columns, or .Item throws into the Catch. Cells
                            ' past end of data keep their old values.
                            For j = 1 To 5
                                'Check for the end of input data
                                If (reader.Peek <> -1) Then
                                    text = reader.ReadLine
                                    .Item(j, i).Value = Trim(text)
                                End If
                            Next
                        Next
                    End With

                End With
            End Using


        Catch ex As Exception
            text = "An error occured opening file " & ReportHelpers.ProjectPath & vbCrLf
            text = text & "The error is: " & ex.Message & vbCrLf
            text = text & "Resetting the program to default state."
            MsgBox(text, , "eRCM Point Report")
            ' On failure the flag resets after End Try are not reached, and neither is
            ' LoadViewerFiles.
            ResetReport()
            Exit Sub

        End Try

        'Populate the default unit classes.
        UnitConvertPressure.DisplayUnit = "psiG"
        UnitConvertFlow.DisplayUnit = "MMscfd"
        UnitConvertFuelRate.DisplayUnit = "Mscf/hr"
        UnitConvertLoad.DisplayUnit = "HP"
        UnitConvertTemperature.DisplayUnit = "deg F"
        SaveDisplayUnits()

        My.Forms.StationConfigForm.UnitConvertAtmPress.DisplayUnit = "psiA"
        My.Forms.StationConfigForm.UnitConvertBasePress.DisplayUnit = "psiA"
        My.Forms.StationConfigForm.UnitConvertBaseTemp.DisplayUnit = "deg F"

        'Display the Project information and file names.
        LoadViewerFiles()

        ReportHelpers.DataChanged = False
        ReportHelpers.LoadingFile = False

    End Sub

    Private Sub LoadBinaryFile(ByVal fileName As String)

        'Purpose - Open a file in the PR format.

        'Declarations
        Dim i, j As Integer
        Dim text As String
        Dim messageDialog As New ACIMsgBox
        Dim idChars(23) As Char

        ReportHelpers.LoadingFile = True

        Try
            ' Create an instance of StreamReader to read from a file.
            ' The using statement also closes the StreamReader.

            Dim reader As New BinaryReader(File.Open(fileName, FileMode.Open, FileAccess.Read))

            Using (reader)

                With ReportHelpers.Layout

                    ' One leading char is read and discarded before the 24-character identifier.
                    reader.ReadChar()  'Alignment
                    i = reader.Read(idChars, 0, 24)
                    text = New String(idChars)

                    ' The read only fills 24 characters, one char after the skipped leading char.
                    ' On a mismatch the load stops here: the Using block still closes the file,
                    ' but LoadViewerFiles and the flag resets below are skipped.
                    If Not (String.Equals(text, "ACI's eRCM Points Report")) Then
                        messageDialog.Display(ReportHelpers.Resources.GetString("sFileFindError"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
                        Exit Sub
                    End If

                    '    'Empty the ListBox that displays the file names.
                    ListBox1.Items.Clear()
                    .AtmPressure = reader.ReadSingle
                    .BasePressure = reader.ReadSingle
                    .BaseTemperature = reader.ReadSingle

                    'Read the file name and display the throws numbers belonging to each file.

                    For i = 1 To 10
                        'Read the selected file name.
                        text = reader.ReadString
                        text = text.Trim
                        If text <> "" Then
                            If Not File.Exists(text) Then
                                'Add code to strip off last word following underline "_" in file and add PR to determine if the
                                'file is in PR1.5 format. Append the software version PR to "..\Project File Names\" to create file path
                                text = ReportHelpers.GetPathPart(ReportHelpers.ProjectPath, True) & ReportHelpers.GetPathPart(text, False)

                                ' Same fallback as the text loader. A missing file blanks the
                                ' label and shows the path that was tried.
                                If Not File.Exists(text) Then

                                    'No file found with same name as project or in the .PR1.5\Project File Names
                                    'directory. Add file with a comment that it cannot be opened and force a save.
                                    .Units(i).FileName = ""
                                    messageDialog.Display(ReportHelpers.Resources.GetString("sFileFindError") & vbCrLf & vbCrLf & text, 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
                                Else
                                    'Appended the software version, file found and loading.
                                    .Units(i).FileName = text
                                End If
                            Else
                                'File found and loading.
                                .Units(i).FileName = text
                            End If
                        End If

                        'Read the comment.

                        text = reader.ReadString
                        .Units(i).ModelName = Trim(text)


                        If Trim(.Units(i).FileName) <> "" Then

                            'Display the Throw number, comment and file name.
                            ListBox1.Items.Add(Format(i, "00") & ": " & Trim(.Units(i).ModelName) & " (" & Trim(.Units(i).FileName) & ")")
                        Else
                            'No file associated with throw
                            ListBox1.Items.Add(Format(i, "00"))
                        End If
                    Next

                    'Read the omitted throw data
                    ReportHelpers.SpecifiedFlow = reader.ReadSingle

                    'load the calculated output results and input to the grid
                    With Grid1

                        'Fill the throw/throw data grid from the records. Blank records from .PR1.5 files are skipped.

                        'Fill all of the rows with data read from the file
                        For i = 0 To .RowCount - 1
                            ' Strings carry no row or column markers, so the file must have been
                            ' written with this same grid size. If data runs out early, the unit
                            ' reads below hit end of stream and land in the Catch.
                            For j = 1 To .ColumnCount - 1
                                'Check for the end of input data
                                If (reader.PeekChar <> -1) Then
                                    text = reader.ReadString
                                    .Item(j, i).Value = Trim(text)
                                End If
                            Next
                        Next
                    End With

                    'read the unit data
                    .PressureUnit = reader.ReadString
                    .TemperatureUnit = reader.ReadString
                    .FlowUnit = reader.ReadString
                    .PowerUnit = reader.ReadString
                    .FuelRateUnit = reader.ReadString
                    .AbsPressureUnit = reader.ReadString

                    'read the program configuration data
                    ReportHelpers.CalculationMethod = reader.ReadInt32

                    'update headers
                    Grid1.Columns(1).HeaderText = "Ps (" & ReportHelpers.Layout.PressureUnit & ")"
                    Grid1.Columns(2).HeaderText = "Pd (" & ReportHelpers.Layout.PressureUnit & ")"
                    Grid1.Columns(3).HeaderText = "Ts1 (" & ReportHelpers.Layout.TemperatureUnit & ")"
                    Grid1.Columns(4).HeaderText = "Ts2 (" & ReportHelpers.Layout.TemperatureUnit & ")"
                    Grid1.Columns(5).HeaderText = "Ts3 (" & ReportHelpers.Layout.TemperatureUnit & ")"
                    Grid1.Columns(6).HeaderText = "Ts4 (" & ReportHelpers.Layout.TemperatureUnit & ")"
                    Grid1.Columns(7).HeaderText = "Ts5 (" & ReportHelpers.Layout.TemperatureUnit & ")"
                    Grid1.Columns(8).HeaderText = "Ts6 (" & ReportHelpers.Layout.TemperatureUnit & ")"

                    'set all units
                    'Populate the default unit classes.
                    UnitConvertPressure.DisplayUnit = .PressureUnit
                    UnitConvertFlow.DisplayUnit = .FlowUnit
                    UnitConvertFuelRate.DisplayUnit = .FuelRateUnit
                    UnitConvertLoad.DisplayUnit = .PowerUnit
                    UnitConvertTemperature.DisplayUnit = .TemperatureUnit

                    'Populate default unit classes on My.Forms.StationConfigForm.
                    My.Forms.StationConfigForm.UnitConvertAtmPress.DisplayUnit = .AbsPressureUnit
                    My.Forms.StationConfigForm.UnitConvertBasePress.DisplayUnit = .AbsPressureUnit
                    My.Forms.StationConfigForm.UnitConvertBaseTemp.DisplayUnit = .TemperatureUnit

                    'set the program options
                    Select Case ReportHelpers.CalculationMethod

                        Case 1
                            mnuMaxAllowedLoad.Checked = True
                            mnuSpecFlow.Checked = False
                            mnuMaxFlow.Checked = False
                        Case 2
                            mnuMaxAllowedLoad.Checked = False
                            mnuSpecFlow.Checked = False
                            mnuMaxFlow.Checked = True
                        Case 10
                            mnuMaxAllowedLoad.Checked = False
                            mnuSpecFlow.Checked = True
                            mnuMaxFlow.Checked = False
                    End Select

                End With

            End Using

        Catch ex As Exception
            text = "An error occured opening file " & fileName & vbCrLf
            text = text & "The error is: " & ex.Message & vbCrLf
            text = text & "Resetting the program to default state."
            MsgBox(text, , "eRCM Point Report")
            ResetReport()
            Exit Sub
        End Try

        'Display the Project information and file names.
        LoadViewerFiles()

        ReportHelpers.DataChanged = False
        ReportHelpers.LoadingFile = False

    End Sub

#End Region

#End Region

End Class
