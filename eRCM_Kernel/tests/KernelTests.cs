using System;
using System.IO;
using eRCM_Kernel;
using Xunit;

public class KernelTests
{
    private static string Sample(int unit) => Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Unit #" + unit + ".rvf");

    private static eRCM_KernelControl Load(int unit)
    {
        var kernel = new eRCM_KernelControl();
        kernel.eRCMViewerFilename = Sample(unit);
        return kernel;
    }

    // The licence is refused, and the licence gates hold.
    [Fact]
    public void LicenceIsRefusedAndGatesHold()
    {
        eRCM_KernelControl.SetLicense("ANY-CODE-AT-ALL");
        var kernel = Load(1);
        Assert.False(kernel.IsLicenseValid);
        Assert.False(kernel.LicensedSuccessfully());
        Assert.Equal("00-00-00-00-00-00", kernel.MACAddress);
        Assert.True(kernel.LoadArray(1) > 0);
        Assert.Equal(0.0, kernel.LoadArray(2));
        Assert.Equal(0.0, kernel.FlowArray(3));
        Assert.Equal(1u, kernel.ErrorArray(2));
        Assert.False(kernel.DisableLoadStep(2));
        kernel.EnableAllLoadSteps();
    }

    // A unit file loads with its notes, version and user; another file does not.
    [Fact]
    public void UnitFileLoadsAndOtherFilesAreRefused()
    {
        var kernel = Load(2);
        Assert.True(kernel.SuccessfulFileLoad);
        Assert.Equal("Sample unit for the eRCM Points Report.", kernel.GetUnitNotes);
        Assert.Equal("1.0", kernel.GeteRCMVersion);
        Assert.Equal(102, kernel.GetViewerFileUserID());
        Assert.Equal(2, kernel.NumberOfStages);

        string other = Path.GetTempFileName();
        File.WriteAllText(other, "this is not a unit file");
        var refused = new eRCM_KernelControl();
        refused.ACI_LoadData(other);
        Assert.False(refused.SuccessfulFileLoad);

        kernel.Reset();
        Assert.False(kernel.SuccessfulFileLoad);
    }

    // The current step's load and flow come from the operating point.
    [Fact]
    public void OperatingPointGivesLoadAndFlowOfCurrentStep()
    {
        var kernel = Load(1);
        kernel.ChangeOpCondition(80, 300, 1200, 80, 0, 0, 0, 0, 0);
        double load = kernel.LoadArray(kernel.CurrentLoadStep), flow = kernel.FlowArray(kernel.CurrentLoadStep);
        Assert.True(load > 0 && flow > 0);
        Assert.Equal(0u, kernel.ErrorArray(1));
        kernel.ChangeOpCondition(120, 300, 1200, 80, 0, 0, 0, 0, 0);
        Assert.True(kernel.FlowArray(1) > flow);
        Assert.NotEqual(load, kernel.LoadArray(1));
        Assert.True(kernel.FrameFriction > 0);
        Assert.Equal(100.0, kernel.TorqueLimit, 6);
    }

    // Errors where a limit of the unit file is passed: pressure out of range, and too much power.
    [Fact]
    public void LimitsOfTheUnitFileSetErrorFlags()
    {
        var kernel = Load(1);
        kernel.ChangeOpCondition(80, 700, 1200, 80, 0, 0, 0, 0, 0);
        Assert.NotEqual(0UL, kernel.ErrorArray64(1) & 0x100);
        kernel.ChangeOpCondition(190, 600, 1200, 80, 0, 0, 0, 0, 0);
        Assert.NotEqual(0UL, kernel.ErrorArray64(1) & 0x1);
    }

    // The selection mode is kept; without VVPs none is present.
    [Fact]
    public void LoadStepModeAndVVP()
    {
        var kernel = Load(1);
        kernel.LoadStepSelectionMode = 13;
        Assert.Equal(13, kernel.LoadStepSelectionMode);
        kernel.LoadStepSelectionMode = 0;
        Assert.Equal(1, kernel.LoadStepSelectionMode);
        Assert.False(kernel.VVPpresent(1));
        Assert.Equal(0.0, kernel.GetVVPpercent(1));
    }

    // In sequence the next steps are the neighbours; min and max steps and the start-up step.
    [Fact]
    public void NextLoadStepsInSequence()
    {
        var kernel = Load(4);
        kernel.CurrentLoadStep = 3;
        kernel.ChangeOpCondition(200, 900, 1000, 80, 110, 0, 0, 0, 0);
        Assert.Equal(2, kernel.NextLoadStepUp());
        Assert.Equal(4, kernel.NextLoadStepDown());
        Assert.Equal(1, kernel.LSMaxFlow());
        Assert.Equal(6, kernel.LSMinFlow());
        Assert.Equal(new[] { 4, 5 }, kernel.GetNSDSequence(2));
        Assert.Equal(6, kernel.StartUpLoadStep(200, 900, 1000));
        Assert.True(kernel.MaxSpeedCurrentLS() >= kernel.MinSpeedCurrentLS());

        kernel.LoadStepSelectionMode = 13;
        kernel.ChangeOpCondition(200, 900, 1000, 80, 110, 0, 0, 0, 0);
        Assert.Equal(2, kernel.NextLoadStepUp());
    }

    // Special VVCP mode: each neighbour is judged by its own load change. At step 4 the
    // step up changes the load by 10 % of the rating and the step down by 8 %, against 9 % allowed.
    // A missing unit file then leaves the loaded unit answering a new torque limit.
    [Fact]
    public void SpecialVVCPModeJudgesEachNeighbourByItsOwnChange()
    {
        string unit = Path.Combine(Path.GetTempPath(), "vvcp unit.rvf");
        File.WriteAllText(unit, File.ReadAllText(Sample(4)) + "next_step_mode = 41\nmax_change = 0.09\nstep5_group = 2\nstep6_group = 2\n");
        var kernel = new eRCM_KernelControl();
        kernel.eRCMViewerFilename = unit;
        kernel.CurrentLoadStep = 4;
        kernel.ChangeOpCondition(200, 900, 1000, 80, 110, 0, 0, 0, 0);
        Assert.Equal(-1, kernel.NextLoadStepUp());
        Assert.Equal(5, kernel.NextLoadStepDown());

        kernel.eRCMViewerFilename = Path.Combine(Path.GetTempPath(), "no such unit.rvf");
        kernel.TorqueLimit = 50;
        Assert.Equal(3, kernel.NextLoadStepUp());
    }
}
