' Finds the speed and load step at which one unit's flow meets the specified flow for a point, and
' writes that unit's performance for the point into the shared Results table.
' ComputeLoadStepResults reads the point's pressures and stage temperatures from
' ReportHelpers.Points. It drives the unit's calculation control in ReportHelpers.Controls through
' speed, clearance, operating-condition and pressure calls, then reads back stage and range
' values. Both the scan and the final calculation set speed, allowed BHP, clearances, conditions
' and stage temperatures before implementing pressures and calculating. When nothing matches, the
' work passes to CalculateUnitPerformance with CalculationMethod changed for that call.
Partial Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Scans speeds downward for a load step whose flow meets SpecifiedFlow. It then fills Results
    ''' rows 1-49 for this unit and point from a single-point calculation at that speed and step. If
    ''' no step matches, the point is handed to CalculateUnitPerformance.
    ''' </summary>
    Private Sub ComputeLoadStepResults(ByVal UnitIndex As Integer, ByVal PointIndex As Integer)

        Dim Speed, Ps1, PdN, Ts(6) As Single
        Dim LoadStepStr As String
        Dim K As Integer
        Dim StageResults(6) As Single
        Dim ci As New ACI_Message_Box.ACIMsgBox
        Dim J As Integer
        ' MatchLoadStep and MatchSpeed mean something only once MatchFlow has left its marker
        ' value, and all three are written together.
        Dim MatchFlow As Single = 999999
        Dim MatchLoadStep As Integer = 0
        Dim MatchSpeed As Single = 0


        ' Ts holds the suction temperatures of stages 1 to 6, and index 0 is unused.
        Ps1 = ReportHelpers.Points(PointIndex).SuctionPressure
        PdN = ReportHelpers.Points(PointIndex).DischargePressure
        ' All six temperatures are read whatever the unit's stage count, but only Ts(1) to
        ' Ts(NumberOfStages) are later passed to the control.
        For K = 1 To 6
            Ts(K) = ReportHelpers.Points(PointIndex).SuctionTemperature(K)
        Next
        ' Flow must lie within 0.2% of SpecifiedFlow. For 5 the tolerance is 0.01.
        Dim Tolerance As Single = 0.002 * ReportHelpers.SpecifiedFlow
        With Grid1


            ' Base temperature is passed in Rankine (°F + 459.67).
            ReportHelpers.Controls(UnitIndex).ACI_ChangeBaseConditions(ReportHelpers.Layout.BasePressure, ReportHelpers.Layout.BaseTemperature + 459.67)

            ' Speed falls in steps of 2 from the rated maximum to the rated minimum. If the start is
            ' below the end, the body never runs and the fallback is used.
            For Speed = ReportHelpers.Controls(UnitIndex).RangeInfo(1, RangeType.RatedMaxSpd) To ReportHelpers.Controls(UnitIndex).RangeInfo(1, RangeType.RatedMinSpd) Step -2
                ' Each pass rebuilds the control's whole state for this speed. The maximum allowed
                ' BHP is looked up for the speed, and step 1 clearances and pressures are
                ' implemented around the condition changes. Then every load step is calculated so
                ' that its flow can be compared. With a rated maximum of 1001 and a minimum of
                ' 900, the speeds tried are 1001, 999 and so on down to 901, and 900 itself is
                ' never reached.
                ReportHelpers.Controls(UnitIndex).ACI_ChangeSpeed(Speed)
                ReportHelpers.Controls(UnitIndex).ACI_SetFrameMaxAllowedBHP(ReportHelpers.Controls(UnitIndex).ACI_FindMaxAllowedBHP(Speed))
                ReportHelpers.Controls(UnitIndex).ACI_ImplementLoadStepClrs(1)
                ' Stage 1 suction temperature goes in with the suction and discharge pressures.
                ' The loop below sets stages 2 onward, so for a single-stage unit it does not run.
                ReportHelpers.Controls(UnitIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(Ts(1), Ps1, PdN)
                For K = 2 To ReportHelpers.Controls(UnitIndex).NumberOfStages
                    ReportHelpers.Controls(UnitIndex).ACI_ChangeSuctTempF(Ts(K), K, False)
                Next K
                ReportHelpers.Controls(UnitIndex).ACI_ImplementLoadStepPressures(1)
                ReportHelpers.Controls(UnitIndex).ACI_CalcAllLoadSteps()

                ' A step is considered only if it reports zero errors and is active. Because And
                ' does not short-circuit, both calls are made for every step.
                For J = 1 To ReportHelpers.Controls(UnitIndex).NumberOfLoadSteps
                    If ReportHelpers.Controls(UnitIndex).ACI_OneVLineYErrors(J) = 0 And ReportHelpers.Controls(UnitIndex).ACI_LoadStepActive(J) Then
                        ' A step can match only when CalculationMethod is 10. In any other mode
                        ' nothing matches and the fallback below always runs. Within one speed,
                        ' the first qualifying step in step order is taken.
                        If Math.Abs(ReportHelpers.SpecifiedFlow - ReportHelpers.Controls(UnitIndex).ACI_OneVLineYFlow(J)) < Tolerance AndAlso ReportHelpers.CalculationMethod = 10 Then
                            MatchFlow = ReportHelpers.Controls(UnitIndex).ACI_OneVLineYFlow(J)
                            MatchLoadStep = J
                            MatchSpeed = Speed
                            ' Exit For leaves only the step loop, so the speed scan carries on,
                            ' and a match at any lower speed overwrites this one. The values kept
                            ' at the end come from the lowest speed that had a qualifying step: if
                            ' steps match at 1100 and at 950, MatchSpeed ends as 950.
                            Exit For
                        End If
                    End If
                Next J
            Next Speed
            ' If MatchFlow still holds the 999999 marker, no step matched. Results(49) gets -1 to
            ' flag that. CalculateUnitPerformance then runs with CalculationMethod set to 2, and
            ' the caller's value is put back afterwards.
            If MatchFlow = 999999 Then
                ReportHelpers.Points(PointIndex).Results(49, UnitIndex) = -1
                ' K is reused here to hold the caller's CalculationMethod.
                K = ReportHelpers.CalculationMethod
                ReportHelpers.CalculationMethod = 2
                CalculateUnitPerformance(UnitIndex, PointIndex)
                ReportHelpers.CalculationMethod = K
            Else

                ' The scan left the control at the last speed it tried. The matched state is
                ' therefore rebuilt in the same order as in the scan, with MatchLoadStep's
                ' clearances and pressures in place of step 1's.
                ReportHelpers.Controls(UnitIndex).ACI_ChangeSpeed(MatchSpeed)
                ReportHelpers.Controls(UnitIndex).ACI_SetFrameMaxAllowedBHP(ReportHelpers.Controls(UnitIndex).ACI_FindMaxAllowedBHP(MatchSpeed))
                ReportHelpers.Controls(UnitIndex).ACI_ImplementLoadStepClrs(MatchLoadStep)
                ReportHelpers.Controls(UnitIndex).ACI_ChangeOperatingConditionsTs1Ps1PdN(Ts(1), Ps1, PdN)
                For K = 2 To ReportHelpers.Controls(UnitIndex).NumberOfStages
                    ReportHelpers.Controls(UnitIndex).ACI_ChangeSuctTempF(Ts(K), K, False)
                Next K
                ' Clearing the count here means Results(49) at the end holds only errors from
                ' this single-point calculation.
                ReportHelpers.Controls(UnitIndex).ACI_SetErrorsFound(ErrorFlags.None) 'this was needed because of the next line.
                ReportHelpers.Controls(UnitIndex).ACI_ImplementLoadStepPressures(MatchLoadStep)
                ReportHelpers.Controls(UnitIndex).ACI_CalcSinglePoint(MatchLoadStep, False, False)

                ' Unit BHP is rounded to one decimal before conversion from HP: 1234.56 becomes
                ' Int(12346.1)/10 = 1234.6. Row 2 rounds the flow in MMscfd to two decimals the
                ' same way.
                ReportHelpers.Points(PointIndex).Results(1, UnitIndex) = UnitConvertLoad.Convert(Int(ReportHelpers.Controls(UnitIndex).ACI_SinglePointUnitBHP * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                ReportHelpers.Points(PointIndex).Results(2, UnitIndex) = UnitConvertFlow.Convert(Int(ReportHelpers.Controls(UnitIndex).ACI_SinglePointUnitFlow * 100 + 0.5) / 100, UnitConversion.UnitTypeEnum.TypeFlowRate, "MMscfd", ReportHelpers.Layout.FlowUnit)
                ' Row 3 is power per unit of flow in the report's chosen units. It divides the
                ' unrounded converted BHP by the unrounded converted flow and then rounds to two
                ' decimals. For 1000 HP at 5 MMscfd with no unit change, it is 200.
                ReportHelpers.Points(PointIndex).Results(3, UnitIndex) = Int(UnitConvertLoad.Convert(ReportHelpers.Controls(UnitIndex).ACI_SinglePointUnitBHP, UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit) / UnitConvertLoad.Convert(ReportHelpers.Controls(UnitIndex).ACI_SinglePointUnitFlow, UnitConversion.UnitTypeEnum.TypeFlowRate, "MMscfd", ReportHelpers.Layout.FlowUnit) * 100 + 0.5) / 100

                ' GetStageResults supplies row 4 from index 0. For each stage n, it supplies the
                ' second and third rows of that stage's block from indexes 2n-1 and 2n.
                StageResults = GetStageResults(UnitIndex)
                ReportHelpers.Points(PointIndex).Results(4, UnitIndex) = StageResults(0)
                ReportHelpers.Points(PointIndex).Results(5, UnitIndex) = UnitConvertFuelRate.Convert(ReportHelpers.Controls(UnitIndex).EngineDataFuelRate, UnitConversion.UnitTypeEnum.TypeFlowRate, "MSCF/HR", ReportHelpers.Layout.FuelRateUnit)
                ReportHelpers.Points(PointIndex).Results(6, UnitIndex) = ReportHelpers.Controls(UnitIndex).ACI_CurrentRPM

                ' Row 7 is the step number parsed from the front of the step's name. The first
                ' three characters are trimmed and a trailing colon dropped, so "12: ..." gives 12
                ' and "3: ..." gives 3. CSng throws an InvalidCastException if what remains is not
                ' numeric.
                LoadStepStr = ReportHelpers.Controls(UnitIndex).LoadStepName(MatchLoadStep)
                LoadStepStr = Strings.Left(LoadStepStr, 3)
                LoadStepStr = LoadStepStr.Trim
                If Strings.Right(LoadStepStr, 1) = ":" Then LoadStepStr = Strings.Left(LoadStepStr, LoadStepStr.Length - 1)
                ReportHelpers.Points(PointIndex).Results(7, UnitIndex) = CSng(LoadStepStr)

                With ReportHelpers.Controls(UnitIndex)
                    ' AtmPress is subtracted from the StageInfo pressure to give the gauge value
                    ' labelled psiG, which is rounded to two decimals before conversion. Row 8 is
                    ' stage 1 suction pressure, and row 9 is the last stage's cylinder pressure.
                    ReportHelpers.Points(PointIndex).Results(8, UnitIndex) = UnitConvertPressure.Convert(Int((.StageInfo(1, StagesInfo.SuctionPress) - .AtmPress) * 100 + 0.5) / 100, UnitConversion.UnitTypeEnum.TypePressure, "psiG", ReportHelpers.Layout.PressureUnit)
                    ReportHelpers.Points(PointIndex).Results(9, UnitIndex) = UnitConvertPressure.Convert(Int((.StageInfo(.NumberOfStages, StagesInfo.CylPress) - .AtmPress) * 100 + 0.5) / 100, UnitConversion.UnitTypeEnum.TypePressure, "psiG", ReportHelpers.Layout.PressureUnit)

                    ' Rows 10 to 15 hold the suction temperatures of all six stage slots and are
                    ' written whatever NumberOfStages is. Each is rounded to one decimal in °F
                    ' before conversion.
                    ReportHelpers.Points(PointIndex).Results(10, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(1, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(11, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(2, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(12, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(3, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(13, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(4, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(14, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(5, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(15, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(6, StagesInfo.SuctionTemp) * 10) + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ' Rows 16 and 17 are frame rated BHP and rated speed, written unrounded. Row
                    ' 18 rounds the maximum allowed BHP, which was set for MatchSpeed above, to a
                    ' whole number.
                    ReportHelpers.Points(PointIndex).Results(16, UnitIndex) = UnitConvertLoad.Convert(.ACI_FrameRatedBHP, UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                    ReportHelpers.Points(PointIndex).Results(17, UnitIndex) = .RatedSpeed

                    ReportHelpers.Points(PointIndex).Results(18, UnitIndex) = UnitConvertLoad.Convert(Int(.ACI_FrameMaxAllowedBHP + 0.5), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                    ' Row 19 scales the RangeInfo CyPower by 100 and keeps one decimal by
                    ' truncation, not rounding: 0.8567 gives Int(856.7)/10 = 85.6. Row 21 and its
                    ' counterparts for later stages round to three decimals instead.
                    ReportHelpers.Points(PointIndex).Results(19, UnitIndex) = Int(.RangeInfo(1, RangeType.CyPower) * 1000) / 10
                    ReportHelpers.Points(PointIndex).Results(20, UnitIndex) = .RangeInfo(1, RangeType.RatedMaxSpd)
                    ReportHelpers.Points(PointIndex).Results(21, UnitIndex) = (Int(.StageInfo(1, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                    ReportHelpers.Points(PointIndex).Results(22, UnitIndex) = UnitConvertPressure.Convert(StageResults(1), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                    ReportHelpers.Points(PointIndex).Results(23, UnitIndex) = StageResults(2)
                    ' Discharge temperatures are turned from Rankine into °F by subtracting 459.67
                    ' before rounding, whereas the suction temperatures above are used as °F
                    ' directly.
                    ReportHelpers.Points(PointIndex).Results(24, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(1, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)

                    ' Stage n fills a block of four rows starting at 21 + 4(n-1): CyPower, the two
                    ' StageResults values, then discharge temperature. The first stage-count test
                    ' that fails sets every remaining row up to 44 to -2000000000. With three
                    ' stages, for example, rows 33 to 44 get that value.
                    If .NumberOfStages > 1 Then
                        ReportHelpers.Points(PointIndex).Results(25, UnitIndex) = (Int(.StageInfo(2, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                        ReportHelpers.Points(PointIndex).Results(26, UnitIndex) = UnitConvertPressure.Convert(StageResults(3), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                        ReportHelpers.Points(PointIndex).Results(27, UnitIndex) = StageResults(4)
                        ReportHelpers.Points(PointIndex).Results(28, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(2, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                        If .NumberOfStages > 2 Then
                            ReportHelpers.Points(PointIndex).Results(29, UnitIndex) = (Int(.StageInfo(3, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                            ReportHelpers.Points(PointIndex).Results(30, UnitIndex) = UnitConvertPressure.Convert(StageResults(5), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                            ReportHelpers.Points(PointIndex).Results(31, UnitIndex) = StageResults(6)
                            ReportHelpers.Points(PointIndex).Results(32, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(3, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                            If .NumberOfStages > 3 Then
                                ReportHelpers.Points(PointIndex).Results(33, UnitIndex) = (Int(.StageInfo(4, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                                ReportHelpers.Points(PointIndex).Results(34, UnitIndex) = UnitConvertPressure.Convert(StageResults(7), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                                ReportHelpers.Points(PointIndex).Results(35, UnitIndex) = StageResults(8)
                                ReportHelpers.Points(PointIndex).Results(36, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(4, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                If .NumberOfStages > 4 Then
                                    ReportHelpers.Points(PointIndex).Results(37, UnitIndex) = (Int(.StageInfo(5, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                                    ReportHelpers.Points(PointIndex).Results(38, UnitIndex) = UnitConvertPressure.Convert(StageResults(9), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                                    ReportHelpers.Points(PointIndex).Results(39, UnitIndex) = StageResults(10)
                                    ReportHelpers.Points(PointIndex).Results(40, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(5, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                    If .NumberOfStages > 5 Then
                                        ReportHelpers.Points(PointIndex).Results(41, UnitIndex) = (Int(.StageInfo(6, StagesInfo.CyPower) * 1000 + 0.5) / 1000)
                                        ReportHelpers.Points(PointIndex).Results(42, UnitIndex) = UnitConvertPressure.Convert(StageResults(11), UnitConversion.UnitTypeEnum.TypePower, "HP", ReportHelpers.Layout.PowerUnit)
                                        ReportHelpers.Points(PointIndex).Results(43, UnitIndex) = StageResults(12)
                                        ReportHelpers.Points(PointIndex).Results(44, UnitIndex) = UnitConvertTemperature.Convert(Int((.StageInfo(6, StagesInfo.DischargeTemp) - 459.67) * 10 + 0.5) / 10, UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                                    Else
                                        For K = 41 To 44
                                            ReportHelpers.Points(PointIndex).Results(K, UnitIndex) = -2000000000
                                        Next K
                                    End If
                                Else
                                    For K = 37 To 44
                                        ReportHelpers.Points(PointIndex).Results(K, UnitIndex) = -2000000000
                                    Next K
                                End If
                            Else
                                For K = 33 To 44
                                    ReportHelpers.Points(PointIndex).Results(K, UnitIndex) = -2000000000
                                Next K
                            End If
                        Else
                            For K = 29 To 44
                                ReportHelpers.Points(PointIndex).Results(K, UnitIndex) = -2000000000
                            Next K
                        End If
                    Else
                        For K = 25 To 44
                            ReportHelpers.Points(PointIndex).Results(K, UnitIndex) = -2000000000
                        Next K
                    End If

                    ' Row 45 is the largest cylinder temperature, converted from °F. Rows 46 to 48
                    ' are stored exactly as returned, with no unit conversion.
                    ReportHelpers.Points(PointIndex).Results(45, UnitIndex) = UnitConvertTemperature.Convert(GetMaxCylinderTemperature(UnitIndex), UnitConversion.UnitTypeEnum.TypeTemperature, "deg F", ReportHelpers.Layout.TemperatureUnit)
                    ReportHelpers.Points(PointIndex).Results(46, UnitIndex) = GetMinThrowLimit(UnitIndex)
                    ReportHelpers.Points(PointIndex).Results(47, UnitIndex) = GetMaxThrowRatio(UnitIndex)
                    ReportHelpers.Points(PointIndex).Results(48, UnitIndex) = GetMaxThrowRatioAlternate(UnitIndex)
                    ReportHelpers.Points(PointIndex).Results(49, UnitIndex) = .ACI_ErrorsFound
                End With
            End If
        End With

    End Sub


End Class
