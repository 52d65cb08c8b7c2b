/*
 * Gives the points report plain members over the kernel. Most read or write one field of
 * classMainObj, while the setup, condition and load-step members forward to SetupSystem or to
 * Module1 calls on classKernelObj and classMethodologiesObj. The info-table methods map a numeric
 * column to a stage, cylinder or throw figure. They return fixed values for some columns and 0.0
 * for columns they do not handle. FindOptimalLoadStep calls bma and then scans the load steps.
 */
using System;
using System.Reflection;

namespace eRCM_Kernel
{
    /// <summary>RangeInfo columns.</summary>
    public enum RangeType
    {
        /// <summary>
        /// These values are column numbers that RangeInfo answers.
        /// </summary>
        RatedMinSpd = 5,
        RatedMaxSpd = 6,
        CyPower = 8,
    }

    /// <summary>StageInfo columns.</summary>
    public enum StagesInfo
    {
        /// <summary>
        /// Each value is a column number that StageInfo answers.
        /// </summary>
        SuctionTemp = 3,
        CyPower = 8,
        DischargeTemp = 23,
        SuctionPress = 127,
        CylPress = 128,
    }

    /// <summary>
    /// ACI_SetErrorsFound stores the flags as their long value, so None writes 0.
    /// </summary>
    public enum ErrorFlags : long
    {
        None = 0,
    }

    /// <summary>The members that the points report calls, each through the engine.</summary>
    public partial class eRCM_KernelControl
    {
        // Unit file and setup.

        public void ACI_LoadData(string FileName)
        {
            this.eRCMViewerFilename = FileName;
        }

        public bool SuccessfulFileLoad
        {
            // True only when both the load and the viewer-file check succeeded.
            get { return this.FileLoaded && this.ValidViewerFile; }
        }

        /// <summary>The engine holds one gas stream, so the count is taken as given.</summary>
        public void ACI_SetNumGas(int NumGases)
        {
        }

        public void ACI_SetupUnit()
        {
            this.SetupSystem();
        }

        /// <summary>How the unit file gives its gas: 0 by its properties, 2 by an analysis for AGA8.</summary>
        public int GetGasInfo(int WhichGas)
        {
            // WhichGas is ignored; every index gets the one stored value, as in the two
            // gas-analysis members below.
            return this.classMainObj.GasInfoType;
        }

        public void ACI_SetupAGA8(string GasAnalysis, int WhichGas)
        {
            this.classMainObj.GasAnalysis = GasAnalysis;
        }

        public string ACI_GasDataGasAnalysis(int WhichGas)
        {
            return this.classMainObj.GasAnalysis;
        }

        /// <summary>The caller's setting for this kernel; the engine has no use for it.</summary>
        public void ACI_Only(double Value)
        {
        }

        /// <summary>The crank degrees of rod reversal below which a load step is flagged.</summary>
        public void ACI_SetPinRevUserDegree(double Degrees)
        {
            this.classMainObj.PinRevDegrees = Degrees;
        }

        public string KernelVersion()
        {
            // Reports the version of the assembly that holds this kernel code.
            return Assembly.GetExecutingAssembly().GetName().Version.ToString();
        }

        public string RemoveDoubleQoutes(string Text)
        {
            // Removes every double quote, not just those at the ends; a null Text throws.
            return Text.Replace("\"", "");
        }

        /// <summary>A path as a browser hands it on ("file:///C:/My%20Units/a.epf2") made a plain path.</summary>
        public string ACI_InternetCleanup(string FilePath)
        {
            string path = Uri.UnescapeDataString(FilePath);
            int scheme = path.IndexOf("file:", StringComparison.OrdinalIgnoreCase);
            if (scheme >= 0)
            {
                path = path.Substring(scheme + 5).TrimStart('/');
                if (path.Length < 2 || path[1] != ':')
                {
                    path = "/" + path;
                }
            }
            return path;
        }

        // Conditions.

        public void ACI_ChangeBaseConditions(double BasePressPsiA, double BaseTempR)
        {
            this.classMainObj.BasePressPsiA = BasePressPsiA;
            this.classMainObj.BaseTempR = BaseTempR;
        }

        public double ACI_FrameBasePressAbsForFlow
        {
            get { return this.classMainObj.BasePressPsiA; }
        }

        public double ACI_FrameBaseTempRForFlow
        {
            get { return this.classMainObj.BaseTempR; }
        }

        public double AtmPress
        {
            get { return this.classMainObj.AtmPress; }
        }

        public void ACI_SetStationATMPressure(double PsiA)
        {
            this.classMainObj.AtmPress = PsiA;
        }

        public void ACI_ChangeAmbientTempF(double TempF)
        {
            this.classMainObj.AmbientTempF = TempF;
        }

        public void ACI_ChangeSpeed(double RPM)
        {
            // Both copies are updated; ACI_CurrentRPM reads Speed.
            this.CurrRPM = RPM;
            this.classMainObj.Speed = RPM;
        }

        public double ACI_CurrentRPM
        {
            get { return this.classMainObj.Speed; }
        }

        public void ACI_ChangeOperatingConditionsTs1Ps1PdN(double Ts1F, double PsG, double PdG)
        {
            // CurrPs and CurrPd are kept because the NSUandNSD_* methods read them to reset
            // pressures.
            this.CurrTs[1] = Ts1F;
            this.CurrPs = PsG;
            this.CurrPd = PdG;
            Module1.bnc(this.classKernelObj, Ts1F, PsG, PdG);
        }

        public void ACI_ChangeSuctTempF(double TempF, int Stage, bool Quiet)
        {
            // Stages outside 1..6 are ignored without an error.
            if (Stage >= 1 && Stage <= 6)
            {
                this.CurrTs[Stage] = TempF;
                Module1.bnf(this.classKernelObj, TempF, Stage, Quiet);
            }
        }

        // Load steps.

        public int NumberOfLoadSteps
        {
            get { return this.classMainObj.lmaxnos; }
        }

        public string LoadStepName(int WhichLoadStep)
        {
            // Index 0 and any index past the array give an empty string.
            return (WhichLoadStep >= 1 && WhichLoadStep < this.LoadStepNames.Length) ? this.LoadStepNames[WhichLoadStep] : "";
        }

        public bool ACI_LoadStepActive(int WhichLoadStep)
        {
            return this.classMainObj.LoadSteps[WhichLoadStep].LSActive;
        }

        public void ACI_ImplementLoadStepClrs(int WhichLoadStep)
        {
            Module1.bnn(this.classKernelObj, WhichLoadStep);
        }

        public void ACI_ImplementLoadStepPressures(int WhichLoadStep)
        {
            Module1.bno(this.classKernelObj, WhichLoadStep);
        }

        public void ACI_CalcAllLoadSteps()
        {
            Module1.bma(this.classMethodologiesObj, false);
        }

        public double ACI_OneVLineYFlow(int WhichLoadStep)
        {
            return this.FlowArray(WhichLoadStep);
        }

        public uint ACI_OneVLineYErrors(int WhichLoadStep)
        {
            return this.ErrorArray(WhichLoadStep);
        }

        /// <summary>
        /// The load step, among FirstLS to LastLS (0 and -1: all), of most load (Method 1) or most
        /// flow (Method 2) that is active, error free and within the allowed power; -1 when none.
        /// </summary>
        public int FindOptimalLoadStep(int Method, int FirstLS, int LastLS)
        {
            Module1.bma(this.classMethodologiesObj, false);
            // FirstLS below 1 starts at 1. LastLS of 0 or -1 means lmaxnos; any other LastLS is
            // capped at lmaxnos. With 8 steps, FirstLS 0 and LastLS -1 scan 1..8, and LastLS 20
            // also stops at 8.
            int first = Math.Max(1, FirstLS);
            int last = LastLS < 1 ? this.classMainObj.lmaxnos : Math.Min(LastLS, this.classMainObj.lmaxnos);
            int best = -1;
            double bestValue = 0;
            for (int i = first; i <= last; i++)
            {
                double load = this.LoadArray(i);
                double value = Method == 1 ? load : this.FlowArray(i);
                // With bestValue starting at 0 and a strict >, a value must be positive to win and
                // ties keep the lower step. A step with zero load is excluded under either method.
                if (this.classMainObj.LoadSteps[i].LSActive && this.ErrorArray(i) == 0 && load > 0 && value > bestValue)
                {
                    best = i;
                    bestValue = value;
                }
            }
            return best;
        }

        public void ACI_CalcSinglePoint(int WhichLoadStep, bool Quiet, bool KeepErrors)
        {
            Module1.bmb(this.classMethodologiesObj, WhichLoadStep, true, Quiet);
        }

        public double ACI_SinglePointUnitBHP
        {
            get { return this.classMainObj.BrakeHP; }
        }

        /// <summary>MMscfd.</summary>
        public double ACI_SinglePointUnitFlow
        {
            get { return this.classMainObj.UnitFlow; }
        }

        /// <summary>MSCF/HR.</summary>
        public double EngineDataFuelRate
        {
            get { return this.classMainObj.FuelRate; }
        }

        public void ACI_SetErrorsFound(ErrorFlags Flags)
        {
            this.classMainObj.ErrorsFound = (long)Flags;
        }

        public long ACI_ErrorsFound
        {
            get { return this.classMainObj.ErrorsFound; }
        }

        // Frame and cylinders.

        public double RatedSpeed
        {
            get { return this.classMainObj.RatedSpeed; }
        }

        public double ACI_FrameRatedBHP
        {
            get { return this.classMainObj.FrameRatedBHP; }
        }

        /// <summary>The driver's power at this speed, in proportion to its rated speed, no more than the frame's rating.</summary>
        public double ACI_FindMaxAllowedBHP(double RPM)
        {
            classMain main = this.classMainObj;
            // The driver rating scales with speed. For example, 1000 rated at 1200 RPM gives 750
            // at 900 RPM, and Min then caps it at FrameRatedBHP. A zero rated speed falls back to
            // FrameRatedBHP.
            return main.RatedSpeed > 0 ? Math.Min(main.FrameRatedBHP, main.DriverBHPRating * RPM / main.RatedSpeed) : main.FrameRatedBHP;
        }

        public void ACI_SetFrameMaxAllowedBHP(double HP)
        {
            this.classMainObj.FrameMaxAllowedBHP = HP;
        }

        public double ACI_FrameMaxAllowedBHP
        {
            get { return this.classMainObj.FrameMaxAllowedBHP; }
        }

        public double ACI_FrameMechEff
        {
            get { return this.classMainObj.FrameMechEff; }
        }

        public double ACI_FrameHPAdjustment
        {
            get { return this.classMainObj.HPAdjustment; }
        }

        public int NumberOfStages
        {
            get { return this.classMainObj.lNcylinder; }
        }

        public int NumberOfCylinders
        {
            get { return this.classMainObj.NumCyl; }
        }

        /// <summary>One cylinder to a throw.</summary>
        public int NumberOfThrows
        {
            // Returns the same count as NumberOfCylinders.
            get { return this.classMainObj.NumCyl; }
        }

        public int ACI_CylinderStage(int WhichCylinder)
        {
            return this.classMainObj.cyl[WhichCylinder].Stage;
        }

        public bool ACI_CylindersOmitted(int WhichCylinder)
        {
            return this.classMainObj.cyl[WhichCylinder].Omitted;
        }

        public double ACI_CylinderMechEffCyl(int WhichCylinder)
        {
            return this.classMainObj.cyl[WhichCylinder].MechEff;
        }

        // Info tables.

        /// <summary>1 suction and 3 discharge pressure (psiG), 5 and 6 rated speeds, 8 the stage's share of rated power, 11 suction temperature (F).</summary>
        public double RangeInfo(int Stage, int Column)
        {
            classMain main = this.classMainObj;
            // Any stage outside 1..lNcylinder gives 0.0 for every column.
            if (Stage < 1 || Stage > main.lNcylinder)
            {
                return 0.0;
            }
            StageRecord stage = main.hedHedRods[Stage];
            switch (Column)
            {
                case 1: return stage.hedSuctionPress;
                case 3: return stage.hedDischPress;
                case 5: return main.SpeedRangeMin;
                case 6: return main.SpeedRangeMax;
                // Stage gas power over the frame rating: 300 of 1200 gives 0.25, and a zero rating
                // gives 0.
                case 8: return main.FrameRatedBHP > 0 ? stage.hedGasHP / main.FrameRatedBHP : 0.0;
                case 11: return stage.hedSuctionTemp;
            }
            return 0.0;
        }

        /// <summary>The stage figures of the last single point, by the columns in StagesInfo and 15-17 (base Z, specific gravity, mole weight), 119/124/125 (weights of gas power, compartment and tension losses).</summary>
        public double StageInfo(int Stage, int Column)
        {
            classMain main = this.classMainObj;
            if (Stage < 1 || Stage > main.lNcylinder)
            {
                return 0.0;
            }
            StageRecord stage = main.hedHedRods[Stage];
            double totalHP = 0;
            // The total is summed over all stages on every call, so column 8 is a share of actual
            // gas power: 300 of 900 gives 0.333.
            for (int s = 1; s <= main.lNcylinder; s++)
            {
                totalHP += main.hedHedRods[s].hedGasHP;
            }
            switch (Column)
            {
                case 3: return stage.hedSuctionTemp;
                case 8: return totalHP > 0 ? stage.hedGasHP / totalHP : 0.0;
                case 15: return main.BaseZ;
                case 16: return main.GasSG;
                // Mole weight is specific gravity times 28.9625; 0.65 gives about 18.83.
                case 17: return main.GasSG * 28.9625;
                case 23: return stage.hedDischTempR;
                case 119:
                case 124:
                // All three weights are 1.0.
                case 125: return 1.0;
                // Adds atmospheric pressure to the stored gauge value: 100 psiG at 14.7 gives
                // 114.7.
                case 127: return stage.hedSuctionPress + main.AtmPress;
                case 128: return stage.hedDischPress + main.AtmPress;
            }
            return 0.0;
        }

        /// <summary>130 gas power, 131 compartment (valve) loss, 132 tension (packing) loss, 137 discharge temperature (R) of the head end.</summary>
        public double HECylinderInfo(int WhichCylinder, int Column)
        {
            // End 0 is used here and End 1 by CECylinderInfo; both index the cylinder's
            // two-element arrays.
            return this.CylinderEndInfo(WhichCylinder, 0, Column);
        }

        public double CECylinderInfo(int WhichCylinder, int Column)
        {
            return this.CylinderEndInfo(WhichCylinder, 1, Column);
        }

        private double CylinderEndInfo(int WhichCylinder, int End, int Column)
        {
            CylinderData cylinder = this.classMainObj.cyl[WhichCylinder];
            switch (Column)
            {
                case 130: return cylinder.GasHP[End];
                case 131: return cylinder.ValveLossHP[End];
                case 132: return cylinder.PackingLossHP[End];
                case 137: return cylinder.DischTempR[End];
            }
            return 0.0;
        }

        /// <summary>
        /// 11/12 the gas rod-load ratings and 15/16 the combined ones (compression, tension); 22/23
        /// which rating applies (the combined); 24-27, 29, 30 the rod loads against them; 108/109
        /// the rod reversal at each end in crank degrees.
        /// </summary>
        public double ThrowInfo(int WhichThrow, int Column)
        {
            classMain main = this.classMainObj;
            CylinderData cylinder = main.cyl[WhichThrow];
            switch (Column)
            {
                // Gas and combined rating columns return the same frame values. Columns 22 and 23
                // are constants, so the combined rating always applies. Columns 24, 25 and 29 all
                // return the cylinder's compression rod load.
                case 11:
                case 15: return main.RodLoadComp;
                case 12:
                case 16: return main.RodLoadTens;
                case 22: return 0.0;
                case 23: return 1.0;
                case 24:
                case 25:
                case 29: return cylinder.RodLoadComp;
                case 26:
                case 27:
                case 30: return cylinder.RodLoadTens;
                case 108: return cylinder.ReversalHE;
                case 109: return cylinder.ReversalCE;
            }
            return 0.0;
        }
    }
}
