' Searches one compressor unit's rated speed range for the operating point with the highest flow
' or the highest power, then fills that unit's 49-column row in Points(fileIndex).Results. The
' unit object in ReportHelpers.Controls(unitIndex) keeps its calculation state between calls, so
' each calculation needs the same order: speed, then the allowed BHP limit, then load-step
' clearances, then operating conditions, then load-step pressures, then the single-point
' calculation. The speed loop repeats this order at each speed to pick the best speed and load
' step. It then applies the order once more to the winner, so that the values read back describe
' that point. The winning values are rounded, converted to the layout's units and written to the
' row, and columns that have no value get -2000000000.
Imports UnitConversion

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Calculates the optimal single point of a unit and stores its results
    Private Sub CalculateUnitPerformance(ByVal unitIndex As Integer, ByVal fileIndex As Integer)
        ' Single is used so that the speed can step straight from the unit's RangeInfo bounds in
        ' steps of -5.
        Dim spd As Single
        Dim suctPress As Single
        Dim dischPress As Single
        ' Bounds 0 to 6, but only indexes 1 to 6 are filled and read, so each index matches a
        ' stage number.
        Dim SuTemp(6) As Single
        Dim CurLoadStep As String
        Dim idx As Integer
        Dim opLoadStep As Integer
        ' The declared bounds are replaced by the array GetStageResults returns. Index 0 feeds
        ' column 4, and index pairs (1,2) through (11,12) feed the second and third columns of
        ' each stage's four-column block.
        Dim stageResults(12) As Single
        Dim bestValue As Single
        Dim optLoadStep As Integer
        Dim optSpeed As Single

        ' Used only when the speed loop reaches a speed of zero or less.
        Dim msgDialog As New ACI_Message_Box.ACIMsgBox
        ' Holds the best flow or the best power found so far, depending on the mode. Any
        ' accepted result beats -1, so -1 after the loop means no speed gave a usable load
        ' step. That includes a CalculationMethod other than 1 or 2.
        bestValue = -1
        optLoadStep = 0
        optSpeed = 0

        ' The point's pressures and per-stage suction temperatures are copied once here and
        ' applied again at every speed and at the final recalculation.
        suctPress = ReportHelpers.Points(fileIndex).SuctionPressure
        dischPress = ReportHelpers.Points(fileIndex).DischargePressure
        For idx = 1 To 6
            SuTemp(idx) = ReportHelpers.Points(fileIndex).SuctionTemperature(idx)
        Next idx

        With Grid1

            ReportHelpers.Controls(unitIndex).ACI_SetupUnit()
            ' Adding 459.67 turns the layout's base temperature from degrees Fahrenheit into
            ' degrees Rankine.
            ReportHelpers.Controls(unitIndex).ACI_ChangeBaseConditions(ReportHelpers.Layout.BasePressure, ReportHelpers.Layout.BaseTemperature + 459.67)

            'start from the highest rated speed and step down to find the best point
            For spd = ReportHelpers.Controls(unitIndex).RangeInfo(1, RangeType.RatedMaxSpd) To ReportHelpers.Controls(unitIndex).RangeInfo(1, RangeType.RatedMinSpd) Step -5
                ' Leaving here writes no Results at all, so the row keeps its earlier contents,
                ' and any best point already found at a higher speed is dropped.
                If spd <= 0 Then
                    msgDialog.Display(ReportHelpers.Resources.GetString("sBadUnit") & " " & unitIndex, MsgBoxStyle.OkOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "", Nothing, Nothing)
                    Exit Sub
                End If

                ' The speed is set before the BHP limit, which is looked up for this same spd.
                ReportHelpers.Controls(unitIndex).ACI_ChangeSpeed(spd)
                ReportHelpers.Controls(unitIndex).ACI_SetFrameMaxAllowedBHP(ReportHelpers.Controls(unitIndex).ACI_FindMaxAllowedBHP(spd)) ' set max rated HP condition at unit level

                ' Load step 1 clearances and pressures are put in place before FindOptimalLoadStep
                ' runs, so the search begins from the same state at every speed.
                ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepClrs(1) 'find first loadsteps

                ReportHelpers.Controls(unitIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(SuTemp(1), suctPress, dischPress)
                ' Stage 1 temperature is set together with the pressures above, so this loop
                ' starts at stage 2 and does nothing for a single-stage unit.
                For idx = 2 To ReportHelpers.Controls(unitIndex).NumberOfStages
                    ReportHelpers.Controls(unitIndex).ACI_ChangeSuctTempF(SuTemp(idx), idx, False)
                Next

                ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepPressures(1) 'set first loadstep pressures
                ' A result of -1 means no load step works at this speed, and the speed is skipped.
                opLoadStep = ReportHelpers.Controls(unitIndex).FindOptimalLoadStep(ReportHelpers.CalculationMethod, 0, -1)

                If opLoadStep <> -1 Then '  if find a solution then
                    ' Changing the clearances requires the operating conditions and pressures to
                    ' be applied again before the calculation.
                    ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepClrs(opLoadStep)

                    ReportHelpers.Controls(unitIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(SuTemp(1), suctPress, dischPress)
                    For idx = 2 To ReportHelpers.Controls(unitIndex).NumberOfStages
                        ReportHelpers.Controls(unitIndex).ACI_ChangeSuctTempF(SuTemp(idx), idx, False)
                    Next

                    'set all error flags to none
                    ReportHelpers.Controls(unitIndex).ACI_SetErrorsFound(ErrorFlags.None)

                    ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepPressures(opLoadStep)

                    ReportHelpers.Controls(unitIndex).ACI_CalcSinglePoint(opLoadStep, False, False)

                    'if maximizing flow
                    If (ReportHelpers.CalculationMethod = 2) And (ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitFlow > bestValue) Then
                        bestValue = ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitFlow
                        optLoadStep = opLoadStep
                        optSpeed = spd
                    ElseIf (ReportHelpers.CalculationMethod = 1) And (ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitBHP > bestValue) Then
                        bestValue = ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitBHP
                        optLoadStep = opLoadStep
                        optSpeed = spd
                    End If
                End If

            Next
            ' Still -1 means no speed gave an accepted load step. This also happens when the loop
            ' never ran.
            If bestValue = -1 Then
                ' Column 49 normally holds the error flags, so -1 here marks the point as having
                ' no solution.
                ReportHelpers.Points(fileIndex).Results(49, unitIndex) = -1 'no solution - mark a bad point
                ' -2000000000 marks every column 1 to 48 as having no value.
                For idx = 1 To 48
                    ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                Next
                Exit Sub
            End If

            'sometimes extensive calculations lead to errors in last calc made
            ReportHelpers.Controls(unitIndex).ACI_ChangeSpeed(optSpeed)
            ' The steps repeat the in-loop order exactly, so that the unit object holds the
            ' winning point when the values are read below.
            ReportHelpers.Controls(unitIndex).ACI_SetFrameMaxAllowedBHP(ReportHelpers.Controls(unitIndex).ACI_FindMaxAllowedBHP(optSpeed)) ' set max rated HP condition at unit level
            ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepClrs(optLoadStep)
            ReportHelpers.Controls(unitIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(SuTemp(1), suctPress, dischPress)
            For idx = 2 To ReportHelpers.Controls(unitIndex).NumberOfStages
                ReportHelpers.Controls(unitIndex).ACI_ChangeSuctTempF(SuTemp(idx), idx, False)
            Next
            'set all error flags to none
            ReportHelpers.Controls(unitIndex).ACI_SetErrorsFound(ErrorFlags.None)

            ReportHelpers.Controls(unitIndex).ACI_ImplementLoadStepPressures(optLoadStep) 'set loadstep pressures
            ReportHelpers.Controls(unitIndex).ACI_CalcSinglePoint(optLoadStep, False, False)
            ' Int(x*10+0.5)/10 rounds a positive value half up to one decimal before conversion:
            ' 1234.56 HP becomes Int(12346.1)/10 = 1234.6.
            ReportHelpers.Points(fileIndex).Results(1, unitIndex) = UnitConvertLoad.Convert((Int(ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitBHP * 10 + 0.5) / 10), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
            ' The flow is rounded to two decimals in MMscfd before it is converted to the layout's
            ' flow unit.
            ReportHelpers.Points(fileIndex).Results(2, unitIndex) = UnitConvertFlow.Convert((Int(ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitFlow * 100 + 0.5) / 100), UnitTypeEnum.TypeFlowRate, "MMscfd", ReportHelpers.Layout.FlowUnit)
            ' Power per unit of flow, taken from unrounded values that are each converted first,
            ' then rounded to two decimals. For example, 1000 HP and 10 MMscfd give 100.00.
            ReportHelpers.Points(fileIndex).Results(3, unitIndex) = Int((UnitConvertLoad.Convert(ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitBHP, UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit) / UnitConvertLoad.Convert(ReportHelpers.Controls(unitIndex).ACI_SinglePointUnitFlow, UnitTypeEnum.TypeFlowRate, "MMscfd", ReportHelpers.Layout.FlowUnit)) * 100 + 0.5) / 100
            stageResults = GetStageResults(unitIndex)

            ReportHelpers.Points(fileIndex).Results(4, unitIndex) = stageResults(0)
            ReportHelpers.Points(fileIndex).Results(5, unitIndex) = UnitConvertFuelRate.Convert(ReportHelpers.Controls(unitIndex).EngineDataFuelRate, UnitTypeEnum.TypeFlowRate, "MSCF/HR", ReportHelpers.Layout.FuelRateUnit)
            ReportHelpers.Points(fileIndex).Results(6, unitIndex) = ReportHelpers.Controls(unitIndex).ACI_CurrentRPM

            ' The first three characters of the load-step name give its number. "12: Both" becomes
            ' "12:" and then "12", and "3: Head" becomes "3:" after the trim and then "3". If what
            ' remains is not numeric, CSng throws.
            CurLoadStep = ReportHelpers.Controls(unitIndex).LoadStepName(optLoadStep)
            CurLoadStep = Microsoft.VisualBasic.Left(CurLoadStep, 3)
            CurLoadStep = CurLoadStep.Trim
            If Microsoft.VisualBasic.Right(CurLoadStep, 1) = ":" Then
                CurLoadStep = Microsoft.VisualBasic.Left(CurLoadStep, CurLoadStep.Length - 1)
            End If
            ReportHelpers.Points(fileIndex).Results(7, unitIndex) = CSng(CurLoadStep)
            With ReportHelpers.Controls(unitIndex)
                ' StageInfo pressures are absolute, so subtracting AtmPress gives psiG. The result
                ' is rounded to two decimals and then converted. Column 8 uses stage 1 suction,
                ' and column 9 uses the last stage's cylinder pressure.
                ReportHelpers.Points(fileIndex).Results(8, unitIndex) = UnitConvertPressure.Convert((Int((.StageInfo(1, StagesInfo.SuctionPress) - .AtmPress) * 100 + 0.5) / 100), UnitTypeEnum.TypePressure, "psiG", ReportHelpers.Layout.PressureUnit)
                ReportHelpers.Points(fileIndex).Results(9, unitIndex) = UnitConvertPressure.Convert((Int((.StageInfo(.NumberOfStages, StagesInfo.CylPress) - .AtmPress) * 100 + 0.5) / 100), UnitTypeEnum.TypePressure, "psiG", ReportHelpers.Layout.PressureUnit)
                ' Columns 10 to 15 read the suction temperatures of stages 1 to 6 whatever
                ' NumberOfStages is, and these are treated as Fahrenheit without any offset.
                ReportHelpers.Points(fileIndex).Results(10, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(1, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(11, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(2, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(12, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(3, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(13, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(4, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(14, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(5, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(15, unitIndex) = UnitConvertTemperature.Convert((Int(.StageInfo(6, StagesInfo.SuctionTemp) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(16, unitIndex) = UnitConvertLoad.Convert(.ACI_FrameRatedBHP, UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                ReportHelpers.Points(fileIndex).Results(17, unitIndex) = .RatedSpeed

                ' The allowed BHP set for optSpeed is rounded to a whole number of HP before
                ' conversion.
                ReportHelpers.Points(fileIndex).Results(18, unitIndex) = UnitConvertLoad.Convert(Int(.ACI_FrameMaxAllowedBHP + 0.5), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                ' This scales by 100 and truncates rather than rounds, to one decimal: 0.8567
                ' gives Int(856.7)/10 = 85.6.
                ReportHelpers.Points(fileIndex).Results(19, unitIndex) = Int(.RangeInfo(1, RangeType.CyPower) * 1000) / 10
                ReportHelpers.Points(fileIndex).Results(20, unitIndex) = .RangeInfo(1, RangeType.RatedMaxSpd)
                ' Rounds half up to three decimals, for example 0.12345 gives 0.123. Each stage's
                ' block of four columns starts with this value.
                ReportHelpers.Points(fileIndex).Results(21, unitIndex) = Int(.StageInfo(1, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                ReportHelpers.Points(fileIndex).Results(22, unitIndex) = UnitConvertPressure.Convert(stageResults(1), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                ReportHelpers.Points(fileIndex).Results(23, unitIndex) = stageResults(2)
                ' Subtracting 459.67 turns the Rankine discharge temperature into Fahrenheit,
                ' which is rounded to one decimal before conversion.
                ReportHelpers.Points(fileIndex).Results(24, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(1, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ' Stage blocks are columns 21-24 for stage 1 and 25-28 for stage 2, and so on up
                ' to 41-44 for stage 6. The first missing stage fills its block and every later
                ' block with -2000000000. For example, a 3-stage unit fills 21 to 32 and marks 33
                ' to 44 as empty.
                If .NumberOfStages > 1 Then
                    ReportHelpers.Points(fileIndex).Results(25, unitIndex) = Int(.StageInfo(2, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                    ReportHelpers.Points(fileIndex).Results(26, unitIndex) = UnitConvertPressure.Convert(stageResults(3), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                    ReportHelpers.Points(fileIndex).Results(27, unitIndex) = stageResults(4)
                    ReportHelpers.Points(fileIndex).Results(28, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(2, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    If .NumberOfStages > 2 Then
                        ReportHelpers.Points(fileIndex).Results(29, unitIndex) = Int(.StageInfo(3, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                        ReportHelpers.Points(fileIndex).Results(30, unitIndex) = UnitConvertPressure.Convert(stageResults(5), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                        ReportHelpers.Points(fileIndex).Results(31, unitIndex) = stageResults(6)
                        ReportHelpers.Points(fileIndex).Results(32, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(3, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                        If .NumberOfStages > 3 Then
                            ReportHelpers.Points(fileIndex).Results(33, unitIndex) = Int(.StageInfo(4, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                            ReportHelpers.Points(fileIndex).Results(34, unitIndex) = UnitConvertPressure.Convert(stageResults(7), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                            ReportHelpers.Points(fileIndex).Results(35, unitIndex) = stageResults(8)
                            ReportHelpers.Points(fileIndex).Results(36, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(4, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                            If .NumberOfStages > 4 Then
                                ReportHelpers.Points(fileIndex).Results(37, unitIndex) = Int(.StageInfo(5, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                                ReportHelpers.Points(fileIndex).Results(38, unitIndex) = UnitConvertPressure.Convert(stageResults(9), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                                ReportHelpers.Points(fileIndex).Results(39, unitIndex) = stageResults(10)
                                ReportHelpers.Points(fileIndex).Results(40, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(5, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                If .NumberOfStages > 5 Then
                                    ReportHelpers.Points(fileIndex).Results(41, unitIndex) = Int(.StageInfo(6, StagesInfo.CyPower) * 1000 + 0.5) / 1000
                                    ReportHelpers.Points(fileIndex).Results(42, unitIndex) = UnitConvertPressure.Convert(stageResults(11), UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                                    ReportHelpers.Points(fileIndex).Results(43, unitIndex) = stageResults(12)
                                    ReportHelpers.Points(fileIndex).Results(44, unitIndex) = UnitConvertTemperature.Convert((Int((.StageInfo(6, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                Else
                                    For idx = 41 To 44
                                        ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                                    Next
                                End If
                            Else
                                For idx = 37 To 44
                                    ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                                Next
                            End If
                        Else
                            For idx = 33 To 44
                                ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                            Next
                        End If
                    Else
                        For idx = 29 To 44
                            ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                        Next
                    End If
                Else
                    For idx = 25 To 44
                        ReportHelpers.Points(fileIndex).Results(idx, unitIndex) = -2000000000
                    Next
                End If
                ' Columns 45 to 48 come from helper functions for the same unit, read after the
                ' final calculation.
                ReportHelpers.Points(fileIndex).Results(45, unitIndex) = UnitConvertTemperature.Convert(GetMaxCylinderTemperature(unitIndex), UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                ReportHelpers.Points(fileIndex).Results(46, unitIndex) = GetMinThrowLimit(unitIndex)
                ReportHelpers.Points(fileIndex).Results(47, unitIndex) = GetMaxThrowRatio(unitIndex)
                ReportHelpers.Points(fileIndex).Results(48, unitIndex) = GetMaxThrowRatioAlternate(unitIndex)
                ' The error flags come from the final calculation only, because they were reset
                ' just before it.
                ReportHelpers.Points(fileIndex).Results(49, unitIndex) = .ACI_ErrorsFound
            End With
        End With
    End Sub

End Class
