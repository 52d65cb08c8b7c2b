/*
 * Drives a kernel through the station's call order: reset, unit file load, gas count, unit setup
 * and base conditions. Each single point then sets the speed and its allowed power, the step 1
 * clearances, the conditions, the stage temperatures and the step 1 pressures. FindOptimalLoadStep
 * then chooses a step, and the point is recalculated at that step. The assertions check the
 * figures that the sample unit files and operating points give.
 */
using System;
using System.IO;
using eRCM_Kernel;
using Xunit;

// The members the points report calls, driven as MainForm.UnitPerformance and MainForm.SaveAndViewerFiles drive them.
public class ReportMembersTests
{
    private static eRCM_KernelControl LoadAsStation(int unit)
    {
        var kernel = new eRCM_KernelControl();
        kernel.Reset();
        kernel.ACI_LoadData(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Unit #" + unit + ".rvf"));
        kernel.ACI_SetNumGas(1);
        kernel.ACI_SetupUnit();
        kernel.ACI_ChangeBaseConditions(14.696, 519.67);
        return kernel;
    }

    /// <summary>
    /// The point is first prepared at step 1 so FindOptimalLoadStep starts from defined clearances
    /// and pressures. A result of -1 means no step fits, and the point is then left uncalculated.
    /// </summary>
    private static void SinglePoint(eRCM_KernelControl kernel, double speed, double ps, double pd, int method, out int step)
    {
        kernel.ACI_ChangeSpeed(speed);
        kernel.ACI_SetFrameMaxAllowedBHP(kernel.ACI_FindMaxAllowedBHP(speed));
        kernel.ACI_ImplementLoadStepClrs(1);
        kernel.ACI_ChangeOperatingConditionsTs1Ps1PdN(80, ps, pd);
        for (int stage = 2; stage <= kernel.NumberOfStages; stage++) kernel.ACI_ChangeSuctTempF(110, stage, false);
        kernel.ACI_ImplementLoadStepPressures(1);
        step = kernel.FindOptimalLoadStep(method, 0, -1);
        if (step == -1) return;
        kernel.ACI_ImplementLoadStepClrs(step);
        // Errors found are cleared just before the calculation, so ACI_ErrorsFound read afterwards
        // covers only this point.
        kernel.ACI_SetErrorsFound(ErrorFlags.None);
        kernel.ACI_ImplementLoadStepPressures(step);
        kernel.ACI_CalcSinglePoint(step, false, false);
    }

    [Fact]
    public void SinglePointFiguresComeFromTheUnitAndThePoint()
    {
        var kernel = LoadAsStation(2);
        SinglePoint(kernel, 1400, 60, 600, 2, out int step);
        Assert.Equal(1, step);
        double bhp = kernel.ACI_SinglePointUnitBHP, flow = kernel.ACI_SinglePointUnitFlow;
        Assert.True(bhp > 0 && flow > 0 && kernel.EngineDataFuelRate > 0);
        Assert.Equal(0L, kernel.ACI_ErrorsFound);
        Assert.Equal("1: All ends loaded", kernel.LoadStepName(step));
        // A lower discharge pressure at the same speed and suction keeps step 1 but must change
        // both power and flow.
        SinglePoint(kernel, 1400, 60, 500, 2, out step);
        Assert.Equal(1, step);
        Assert.NotEqual(bhp, kernel.ACI_SinglePointUnitBHP);
        Assert.NotEqual(flow, kernel.ACI_SinglePointUnitFlow);
        Assert.Equal(1400, kernel.ACI_CurrentRPM);
    }

    [Fact]
    public void NoLoadStepFitsOutsideTheUnitsRanges()
    {
        var kernel = LoadAsStation(1);
        // A discharge of 900 psiG lies outside unit 1's pressure range, so no step qualifies.
        SinglePoint(kernel, 1200, 80, 900, 1, out int step);
        Assert.Equal(-1, step);
    }

    [Fact]
    public void UnitFileAndSetupMembers()
    {
        var kernel = LoadAsStation(3);
        Assert.True(kernel.SuccessfulFileLoad);
        Assert.Equal(0, kernel.GetGasInfo(0));
        kernel.ACI_SetupAGA8("methane=0.9,ethane=0.1", 0);
        Assert.Equal("methane=0.9,ethane=0.1", kernel.ACI_GasDataGasAnalysis(1));
        Assert.False(string.IsNullOrEmpty(kernel.KernelVersion()));
        // The quotes come off first, then the file URL becomes a path, with %20 decoded to a
        // space.
        Assert.Equal("/data/My Units/a.epf2", kernel.ACI_InternetCleanup(kernel.RemoveDoubleQoutes("\"file:///data/My%20Units/a.epf2\"")));
        // The expected value is 14.696, the base pressure LoadAsStation passes.
        Assert.Equal(14.65, kernel.ACI_FrameBasePressAbsForFlow - 0.046, 6);
        Assert.Equal(14.4, kernel.AtmPress);
        kernel.ACI_SetStationATMPressure(14.7);
        Assert.Equal(14.7, kernel.AtmPress);
    }

    [Fact]
    public void InfoTablesAgreeWithTheCalculatedPoint()
    {
        var kernel = LoadAsStation(2);
        SinglePoint(kernel, 1400, 60, 600, 2, out int step);
        Assert.Equal(1000, kernel.RangeInfo(1, (int)RangeType.RatedMinSpd));
        Assert.Equal(1400, kernel.RangeInfo(1, (int)RangeType.RatedMaxSpd));
        // Stage pressures come back absolute: the gauge value plus AtmPress.
        Assert.Equal(60 + kernel.AtmPress, kernel.StageInfo(1, (int)StagesInfo.SuctionPress), 6);
        Assert.Equal(600 + kernel.AtmPress, kernel.StageInfo(2, (int)StagesInfo.CylPress), 6);
        // Discharge temperature is absolute as well, so it is compared with 80 F plus 459.67.
        Assert.True(kernel.StageInfo(1, (int)StagesInfo.DischargeTemp) > 80 + 459.67);
        Assert.Equal(1.0, kernel.StageInfo(1, 8) + kernel.StageInfo(2, 8), 6);
        Assert.Equal(0.0, kernel.StageInfo(3, (int)StagesInfo.SuctionTemp));
        Assert.Equal(2, kernel.ACI_CylinderStage(3));
        Assert.True(kernel.HECylinderInfo(1, 130) > kernel.CECylinderInfo(1, 130));
        Assert.True(kernel.ThrowInfo(3, 29) > 0 && kernel.ThrowInfo(3, 29) < kernel.ThrowInfo(3, 15));
        Assert.True(kernel.ThrowInfo(3, 108) > 0);
        // At twice the top rated speed the allowed power equals the frame rating.
        Assert.Equal(kernel.ACI_FrameRatedBHP, kernel.ACI_FindMaxAllowedBHP(1400 * 2));
    }
}
