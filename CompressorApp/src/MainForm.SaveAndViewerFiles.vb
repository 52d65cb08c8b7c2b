' Lets the user pick how flow is calculated, open a unit's viewer file, save the report, and load
' up to ten viewer files into ReportHelpers.Controls. These handlers share state held in
' ReportHelpers: Layout (unit slots 1 to 10, base conditions and unit names), SpecifiedFlow,
' CalculationMethod, ProjectPath and DataChanged. The menu handlers set CalculationMethod and
' SpecifiedFlow, and the two save handlers choose a path before calling WriteReportFile, which
' writes those values together with the grid. LoadViewerFiles loads each slot's file, warns where
' its base conditions differ from the common ones, and then makes every model use the common base
' conditions. OpenUnitViewer falls back to the station configuration and a reload when a slot's
' file is missing.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Menu Events"

    Private Sub OnMaxFlowClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMaxFlow.Click
        ' The three flow menu items act as one exclusive choice, so each handler checks its own
        ' item and clears the other two. The value 2 given to CalculationMethod is written as the
        ' last field of the report file.
        mnuMaxFlow.Checked = True
        mnuMaxAllowedLoad.Checked = False
        mnuSpecFlow.Checked = False
        ReportHelpers.CalculationMethod = 2
    End Sub

    Private Sub OnSpecFlowClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSpecFlow.Click
        ' The entered text becomes the specified flow only if it parses to a value above zero.
        ' "12.5" sets SpecifiedFlow to 12.5 and CalculationMethod to 10, while "0", "-5" or an
        ' empty entry shows sBadFlow and leaves both values unchanged.
        Dim inputBox As New ACI_Message_Box.ACIInputBox
        Dim flowText As String
        Dim msgBox As New ACI_Message_Box.ACIMsgBox
        ' The prompt shows the unit from Layout.FlowUnit and offers the current SpecifiedFlow as the
        ' default.
        flowText = inputBox.Display(ReportHelpers.Resources.GetString("sEnterFlow") & " (" & ReportHelpers.Layout.FlowUnit & "):", ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sOk"), ReportHelpers.SpecifiedFlow)
        ' VB's And does not short-circuit, so ParseFloatOrZero runs even on empty text, and the
        ' second test alone decides for any text whose parsed value is not positive.
        If flowText <> "" And ReportHelpers.ParseFloatOrZero(flowText) > 0 Then
            ReportHelpers.SpecifiedFlow = ReportHelpers.ParseFloatOrZero(flowText)
            mnuMaxFlow.Checked = False
            mnuMaxAllowedLoad.Checked = False
            mnuSpecFlow.Checked = True
            ReportHelpers.CalculationMethod = 10
        Else
            msgBox.Display(ReportHelpers.Resources.GetString("sBadFlow"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"))
        End If
    End Sub

    Private Sub OnMaxAllowedLoadClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMaxAllowedLoad.Click
        ' Selects method 1 with no further input; any SpecifiedFlow entered earlier is kept and is
        ' still written to the report.
        mnuMaxFlow.Checked = False
        mnuMaxAllowedLoad.Checked = True
        mnuSpecFlow.Checked = False
        ReportHelpers.CalculationMethod = 1
    End Sub


#End Region


#Region "ListBox Functions"

    Private Sub OnViewerMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnueRCMViewer.Click
        ' SelectedIndex is -1 when nothing is selected, so the menu item does nothing in that
        ' case.
        If ListBox1.SelectedIndex > -1 Then
            ' List entries are 0-based while Units slots run 1 to 10.
            OpenUnitViewer(ListBox1.SelectedIndex + 1)
        End If
    End Sub

    Private Sub OpenUnitViewer(ByVal modelIndex As Integer)
        Dim fileName As String
        ' Shell-launches the slot's file with its associated program when the file exists.
        ' Otherwise the user is sent to the station configuration dialog, after which the models
        ' are reloaded and the list is rebuilt.
        fileName = ReportHelpers.Layout.Units(modelIndex).FileName
        Try
            If System.IO.File.Exists(fileName) Then
                'File Found
                System.Diagnostics.Process.Start(fileName)
            Else
                'File Does not Exists 
                My.Forms.StationConfigForm.ShowDialog(Me)
                ' The list is cleared and refilled with exactly ten entries so that list position
                ' i still maps to Units slot i + 1, which OnViewerMenuClick relies on. For slot 3
                ' with model "A" and file "x.erc" the entry reads "03: A (x.erc)", and an empty
                ' slot shows only "03".
                ListBox1.Items.Clear()
                LoadViewerFiles()
                Dim index As Integer
                With ReportHelpers.Layout
                    For index = 1 To 10
                        With .Units(index)
                            If Trim(.FileName) <> "" Then
                                ListBox1.Items.Add(Format(index, "00") & ": " & Trim(.ModelName) & " (" & Trim(.FileName) & ")")
                            Else
                                ListBox1.Items.Add(Format(index, "00"))
                            End If
                        End With
                    Next
                End With
            End If
        Catch ex As Exception
            ' Any exception, whether from launching the file, the dialog or the reload, ends here
            ' with the generic sViewerFailed message.
            Dim errorBox As New ACI_Message_Box.ACIMsgBox
            errorBox.Display(ReportHelpers.Resources.GetString("sViewerFailed"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"))
        End Try
    End Sub

#End Region

#Region "Form Functions"
    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Only sets the cancel flag; a running operation has to check _cancelRequested itself
            ' for Escape to have any effect.
            _cancelRequested = True
        End If

    End Sub
#End Region

#Region "File Functions"

    Private Sub WriteReportFile(ByVal fileName As String)
        'Writes the Report File

        Try
            ' FileMode.Create truncates an existing file, so a failure partway through leaves only
            ' the fields written before it. Each string goes out length-prefixed through
            ' BinaryWriter, and the reader must take fields in exactly this order: signature,
            ' three base values, ten file/model name pairs, SpecifiedFlow, grid cells, six unit
            ' names and CalculationMethod.
            Using writer As New System.IO.BinaryWriter(System.IO.File.Open(fileName, IO.FileMode.Create, System.IO.FileAccess.Write))
                'Signature
                Call writer.Write("ACI's eRCM Points Report")

                'Write user options
                Dim modelIndex As Integer
                With ReportHelpers.Layout

                    ' Numeric fields are written in the binary form of their declared types, so
                    ' changing a field's type in Layout changes the file layout.
                    Call writer.Write(.AtmPressure) 'BaseAtmP, atm pressure psia
                    Call writer.Write(.BasePressure) 'BasePressPSIA
                    Call writer.Write(.BaseTemperature) 'BaseTempF

                    'Model data
                    For modelIndex = 1 To 10
                        ' All ten slots are written even when they are empty, which keeps the
                        ' block a fixed count of twenty strings.
                        Call writer.Write(.Units(modelIndex).FileName)
                        Call writer.Write(.Units(modelIndex).ModelName)
                    Next
                End With
                'Conditions for all models individually
                Call writer.Write(ReportHelpers.SpecifiedFlow) 'MaxFlow    
                'Write DataGrid
                Dim rowIndex, columnIndex As Integer
                With Grid1
                    For rowIndex = 0 To .RowCount - 1
                        ' Column 0 is skipped; only columns 1 onward are saved, row by row, as
                        ' strings. A cell with no value is saved as an empty string.
                        For columnIndex = 1 To .ColumnCount - 1
                            ' Neither the row count nor the column count is stored, so a reader
                            ' must already know the grid's shape to split this block of strings
                            ' back into cells.
                            Call writer.Write(System.Convert.ToString(.Item(columnIndex, rowIndex).Value))
                        Next
                    Next
                End With
                'Common base conditions
                Call writer.Write(ReportHelpers.Layout.PressureUnit) 'BaseAtmPressRange
                ' The six unit-name strings follow in this order: pressure, temperature, flow,
                ' power, fuel rate and absolute pressure.
                Call writer.Write(ReportHelpers.Layout.TemperatureUnit) 'BaseTempRange                 'eRCM 2
                Call writer.Write(ReportHelpers.Layout.FlowUnit) 'FlowRange
                Call writer.Write(ReportHelpers.Layout.PowerUnit) 'PressRange
                Call writer.Write(ReportHelpers.Layout.FuelRateUnit) 'TemperatureRange
                Call writer.Write(ReportHelpers.Layout.AbsPressureUnit) 'BasePressureRange

                Call writer.Write(ReportHelpers.CalculationMethod) 'Maxflow
            End Using
        Catch ex As Exception
            Dim message As String
            ' The catch covers both opening and writing, so a locked or read-only target also ends
            ' up here.
            message = "An error occured writing to file " & fileName & vbCrLf
            message = message & "This is a non fatal error, but the file was NOT written to correctly."
            Dim errorBox As New ACI_Message_Box.ACIMsgBox
            errorBox.Display(message, vbOKOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "")
            ' The changes stay marked as unsaved.
            Exit Sub
        End Try

        ' Reached only when the whole write succeeded.
        ReportHelpers.DataChanged = False
    End Sub

    Private Sub OnSaveReportClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSave.Click
        ' EndEdit commits a cell that is still being edited, so its value is in Grid1 before the
        ' grid is written.
        Grid1.EndEdit()
        ' A project path ending in .epf, in any letter case, is dropped, so saving asks for a new
        ' .epf2 name instead of writing the .epf2 layout over the .epf file.
        If LCase(System.IO.Path.GetExtension(ReportHelpers.ProjectPath)) = ".epf" Then
            ReportHelpers.ProjectPath = ""
        End If
        If Trim(ReportHelpers.ProjectPath) = "" Then
            SaveFileDialog1.Filter = "eRCM Points Report File (*.epf2)|*.epf2"
            SaveFileDialog1.FileName = ""
            ' Cancelling the dialog leaves ProjectPath empty and writes nothing.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                ReportHelpers.ProjectPath = SaveFileDialog1.FileName
                Me.Text = _baseTitle & " File: " & ReportHelpers.ShortenPath(SaveFileDialog1.FileName, 50)
                Call WriteReportFile(ReportHelpers.ProjectPath)

                ' WriteReportFile handles its own errors, so the recent lists are updated even
                ' when the write failed.
                Call AddRecentFile(SaveFileDialog1.FileName)

                ' Keeps the text before the last directory separator. "C:\Data\r.epf2" has its
                ' last separator at index 7, which gives "C:\Data", and a file at a drive root
                ' such as "C:\r.epf2" gives "C:" with no trailing separator.
                Dim folder As String = Strings.Left(SaveFileDialog1.FileName, SaveFileDialog1.FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
                Call AddRecentPlace(folder)
            End If
        Else
            ' With a path already known the file is overwritten without asking.
            Call WriteReportFile(ReportHelpers.ProjectPath)
        End If
    End Sub

    Private Sub OnSaveAsClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAs.Click
        Grid1.EndEdit()

        SaveFileDialog1.Filter = "eRCM MultiService File (*.epf2)|*.epf2"
        ' _currentFileName only pre-fills the dialog once; it is cleared before the dialog opens,
        ' so it is gone even if the user cancels.
        If _currentFileName <> "" Then
            SaveFileDialog1.FileName = _currentFileName
        Else
            SaveFileDialog1.FileName = ""
        End If
        _currentFileName = ""
        If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ' Save As always asks for a path and, once confirmed, makes that path the ProjectPath
            ' used by later plain saves.
            ReportHelpers.ProjectPath = SaveFileDialog1.FileName
            Me.Text = _baseTitle & " File: " & ReportHelpers.ShortenPath(SaveFileDialog1.FileName, 50)
            Call WriteReportFile(ReportHelpers.ProjectPath)

            Call AddRecentFile(SaveFileDialog1.FileName)

            Dim folder As String = Strings.Left(SaveFileDialog1.FileName, SaveFileDialog1.FileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
            Call AddRecentPlace(folder)
        End If
    End Sub

#End Region

#Region "Load eRCM Points"

    Private Sub LoadViewerFiles()
        Dim modelIndex As Integer
        Dim stageIndex As Integer

        Dim viewerValue As Single
        Dim commonValue As Single

        Dim atmWarning As String
        Dim baseWarning As String

        Dim msgBox As New ACI_Message_Box.ACIMsgBox
        With ReportHelpers.Layout

            lblBaseConditions.Visible = False
            ' Warnings are rebuilt from scratch on each load, and the label is shown again only if
            ' some model still has a mismatch.
            _accumulatedWarnings = ""

            For modelIndex = 1 To 10
                baseWarning = ""
                atmWarning = ""
                With .Units(modelIndex)
                    ' Slots with no file name or a missing file are skipped and their Controls
                    ' entries are not reset. A file that fails to load gets a message, and its
                    ' model is left unconfigured.
                    If .FileName <> "" And System.IO.File.Exists(.FileName) = True Then

                        ReportHelpers.Controls(modelIndex).Reset()
                        ReportHelpers.Controls(modelIndex).ACI_LoadData(.FileName)
                        If ReportHelpers.Controls(modelIndex).SuccessfulFileLoad = False Then
                            Dim invalidFileBox As New ACI_Message_Box.ACIMsgBox
                            Call invalidFileBox.Display(ReportHelpers.Resources.GetString("sInvalidViewerFile") & vbCrLf & vbCrLf & .FileName, 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"))
                        Else
                            ' The loaded model is set up for one gas, and AGA8 setup runs only
                            ' when GetGasInfo(0) returns 2. Stages 2 onward then take their
                            ' suction temperature from RangeInfo column 11.
                            ReportHelpers.Controls(modelIndex).ACI_SetNumGas(1)
                            ReportHelpers.Controls(modelIndex).ACI_SetupUnit()
                            If ReportHelpers.Controls(modelIndex).GetGasInfo(0) = 2 Then
                                ReportHelpers.Controls(modelIndex).ACI_SetupAGA8(ReportHelpers.Controls(modelIndex).ACI_GasDataGasAnalysis(1), 0)
                            End If
                            For stageIndex = 2 To ReportHelpers.Controls(modelIndex).NumberOfStages
                                ReportHelpers.Controls(modelIndex).ACI_ChangeSuctTempF(ReportHelpers.Controls(modelIndex).RangeInfo(stageIndex, 11), stageIndex, True)
                            Next

                            'Check the Model baseconditions and give user warning if they differ
                            If Math.Abs(ReportHelpers.Layout.BasePressure - ReportHelpers.Controls(modelIndex).ACI_FrameBasePressAbsForFlow) > 0.25 Then

                                viewerValue = UnitConvertFlow.Convert(ReportHelpers.Controls(modelIndex).ACI_FrameBasePressAbsForFlow, UnitConversion.UnitTypeEnum.TypePressure, "psia", ReportHelpers.Layout.AbsPressureUnit)
                                commonValue = UnitConvertFlow.Convert(ReportHelpers.Layout.BasePressure, UnitConversion.UnitTypeEnum.TypePressure, "psia", ReportHelpers.Layout.AbsPressureUnit)

                                baseWarning = baseWarning & "WARNING: Viewer file Pressure base condition does NOT match the Pressure base condition set in this program. "
                                baseWarning = baseWarning & "This program uses the Common base conditions in the 'Configure Station' window for all models. "

                                baseWarning = baseWarning & "Viewer file Base Pressure: " & Format$(viewerValue, "#####0.00") & " " & ReportHelpers.Layout.AbsPressureUnit & ", Common Base Pressure: " & Format$(commonValue, "#####0.00") & " " & ReportHelpers.Layout.AbsPressureUnit & vbCrLf
                                baseWarning = baseWarning & "File:" & vbCrLf & .FileName & vbCrLf & vbCrLf

                            End If

                            'Check the Model baseconditions and give user warning if they differ
                            If Math.Abs(ReportHelpers.Layout.BaseTemperature - (ReportHelpers.Controls(modelIndex).ACI_FrameBaseTempRForFlow - 459.67)) > 0.25 Then

                                viewerValue = UnitConvertFlow.Convert(ReportHelpers.Controls(modelIndex).ACI_FrameBaseTempRForFlow - 459.67, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                commonValue = UnitConvertFlow.Convert(ReportHelpers.Layout.BaseTemperature, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)

                                baseWarning = baseWarning & "WARNING: Viewer file Temperature base condition does NOT match the Temperature base condition set in this program. "
                                baseWarning = baseWarning & "This program uses the Common base conditions in the 'Configure Station' window for all models. "
                                baseWarning = baseWarning & "Viewer file Base Temperature: " & Format$(viewerValue, "####0.00") & " " & ReportHelpers.Layout.TemperatureUnit & ", Common Base Temperature: " & Format$(commonValue, "####0.00") & " " & ReportHelpers.Layout.TemperatureUnit & vbCrLf
                                baseWarning = baseWarning & "File:" & vbCrLf & .FileName & vbCrLf & vbCrLf

                            End If

                            ' Pressure and temperature mismatches for one model are shown together
                            ' in a single box and also kept in _accumulatedWarnings.
                            If baseWarning <> "" Then
                                'give warning box
                                _accumulatedWarnings = _accumulatedWarnings & baseWarning
                                Dim warningBox As New ACI_Message_Box.ACIMsgBox
                                Call warningBox.Display(baseWarning, 0, "eRCM Unit Staging", "", ReportHelpers.Resources.GetString("sOk"))
                                lblBaseConditions.Visible = True
                            End If

                            'Check the Model baseconditions and give user warning if they differ
                            If Math.Abs(ReportHelpers.Layout.AtmPressure - ReportHelpers.Controls(modelIndex).AtmPress) > 0.25 Then

                                viewerValue = UnitConvertFlow.Convert(ReportHelpers.Controls(modelIndex).AtmPress, UnitConversion.UnitTypeEnum.TypePressure, "psia", ReportHelpers.Layout.AbsPressureUnit)
                                commonValue = UnitConvertFlow.Convert(ReportHelpers.Layout.AtmPressure, UnitConversion.UnitTypeEnum.TypePressure, "psia", ReportHelpers.Layout.AbsPressureUnit)

                                atmWarning = atmWarning & "WARNING: Viewer file Atmospheric Pressure does NOT match the Atmospheric Pressure set in this program. "
                                atmWarning = atmWarning & "Although not required, it is recommended that all units use the same Atmospheric Pressure. "

                                atmWarning = atmWarning & "Viewer file Atmospheric Pressure: " & Format$(viewerValue, "####0.00") & " " & ReportHelpers.Layout.AbsPressureUnit & ", Common Atmospheric Pressure: " & Format$(commonValue, "####0.00") & " " & ReportHelpers.Layout.AbsPressureUnit & vbCrLf
                                atmWarning = atmWarning & "File:" & vbCrLf & .FileName & vbCrLf & vbCrLf
                                atmWarning = atmWarning & "Would you like to use the Common Atmospheric Pressure (Yes) for this model?"

                                Dim atmBox As New ACI_Message_Box.ACIMsgBox
                                If atmBox.Display(atmWarning, vbYesNo, "eRCM Unit Staging", "Yes", "No") = vbYes Then
                                    ReportHelpers.Controls(modelIndex).ACI_SetStationATMPressure(ReportHelpers.Layout.AtmPressure)
                                End If
                            End If

                            ' Whatever the warnings said, every loaded model is switched to the
                            ' common base pressure and base temperature, with the temperature
                            ' converted back to Rankine.
                            ReportHelpers.Controls(modelIndex).ACI_ChangeBaseConditions(ReportHelpers.Layout.BasePressure, ReportHelpers.Layout.BaseTemperature + 459.67)
                            'set unit convert Base Conditions from first model set first model
                            If modelIndex = 1 Then
                                UnitConvertFlow.BasePressurePSIA = ReportHelpers.Controls(1).ACI_FrameBasePressAbsForFlow
                                UnitConvertFlow.BaseTemperatureR = ReportHelpers.Controls(1).ACI_FrameBaseTempRForFlow

                                'set the flow Z etc
                                UnitConvertFlow.BaseZ = ReportHelpers.Controls(1).StageInfo(1, 15)
                                UnitConvertFlow.SpecificGravity = ReportHelpers.Controls(1).StageInfo(1, 16)
                                UnitConvertFlow.MoleWeight = ReportHelpers.Controls(1).StageInfo(1, 17)
                            End If
                            ' Every model gets an ambient temperature of 60 °F and the speed from
                            ' its stage-1 RatedMaxSpd range value. Operating conditions then come
                            ' from stage-1 RangeInfo columns 11, 1 and 3.
                            ReportHelpers.Controls(modelIndex).ACI_ChangeAmbientTempF(60) '520 R ambient temp   'eRCM 2
                            'change speed to max speed default
                            ReportHelpers.Controls(modelIndex).ACI_ChangeSpeed(ReportHelpers.Controls(modelIndex).RangeInfo(1, RangeType.RatedMaxSpd))
                            ReportHelpers.Controls(modelIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(ReportHelpers.Controls(modelIndex).RangeInfo(1, 11), ReportHelpers.Controls(modelIndex).RangeInfo(1, 1), ReportHelpers.Controls(modelIndex).RangeInfo(1, 3))
                        End If
                    End If
                End With
            Next
        End With


    End Sub

#End Region




End Class
