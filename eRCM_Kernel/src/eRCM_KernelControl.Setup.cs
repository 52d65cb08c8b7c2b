/*
 * Sets up the kernel's engine objects, resets its per-unit state, reads a unit file and feeds the
 * current operating point to the engine, then works out safe operating limits and the next load
 * steps up and down. LoadData copies into kernel fields what the unit file load left in
 * classMainObj, and SetupSystem writes CurrRPM, CurrTs, CurrPs, CurrPd and CurrLoadStep back into
 * the engine. The per-step arrays of classMainObj (LSLoad, LSFlow, LSErrorFlags) are the shared
 * state: Module1.bma refills them, and StepUsable and the search methods read them, so they
 * describe whatever conditions were applied last. SafeLimit and FindStartUpLoadStep change those
 * conditions while they search, and both call SetupSystem before returning.
 */
using System;
using System.Diagnostics;
using System.IO;

namespace eRCM_Kernel
{
    public partial class eRCM_KernelControl : IDisposable
    {
        /// <summary>The kernel's licence, shared by every instance; SetLicense hands it its code.</summary>
        private static readonly LogicNP.CryptoLicensing.License License = new LogicNP.CryptoLicensing.License();

        /// <summary>
        /// Creates every engine object the kernel holds; the two stage pressure arrays get 7 slots,
        /// the size Initialize gives CurrTs, whose stages SetupSystem indexes from 1.
        /// </summary>
        private void InitializeInstanceFields()
        {
            this.classMainObj = new classMain();
            this.classGenericFunctionsObj = new classGenericFunctions();
            this.classKernelObj = new classKernel();
            this.classMethodologiesObj = new classMethodologies();
            this.classNetRodLoadsObj = new classNetRodLoads();
            this.classOEMSpecificObj = new classOEMSpecific();
            this.classZMethodsObj = new classZMethods();
            this.classStonerExportsObj = new classStonerExports();
            this.MMSCalcs = new MMSUnit();
            this.CompressorModel = new UnitType();
            this.TheStation = new StationType();
            this.StgLiveDischPress = new double[7];
            this.StgLiveSuctPress = new double[7];
        }

        /// <summary>Puts the kernel back to its state before any unit file.</summary>
        private void Initialize()
        {
            // SetupSystem reads CurrTs[1] to CurrTs[lNcylinder], so this size allows at most six
            // stages.
            this.CurrTs = new double[7];
            this.CurrVVPpercents = new double[11];
            // An empty name list makes ConvertACILSToUserLS and ConvertUserLSToACILS return the
            // step number they are given.
            this.LoadStepNames = new string[0];
            this.UnitNotes = "";
            this.eRCMVersion = "";
            this.ValidViewerFile = false;
            this.ViewerFileUserID = 0;
            this.CurrLoadStep = 1;
            this.BestLoadStep = 1;
            // -1 marks "no such load step" in these fields, the value the search methods below
            // also leave when nothing qualifies.
            this.NextLSUp = -1;
            this.NextLSDown = -1;
            this.MaxLoadLS = this.MinLoadLS = this.MaxFlowLS = this.MinFlowLS = -1;
            this.VVCPTransLoadStep = -1;
        }

        /// <summary>Reads the unit file named by CurrentFilename into the engine.</summary>
        private void LoadData()
        {
            // ValidViewerFile takes the result of the load, but the fields below are copied from
            // classMainObj whether or not it succeeded.
            this.ValidViewerFile = UnitFile.Load(this.classKernelObj, this.CurrentFilename);
            classMain main = this.classMainObj;
            this.UnitNotes = main.UnitNotes;
            this.eRCMVersion = main.Version;
            this.LoadStepNames = main.LoadStepNames;
            this.ViewerFileUserID = main.UserID;
            // File.GetLastWriteTime does not throw for a file that does not exist; it returns a
            // fixed placeholder time instead.
            this.eViewerFileDate = File.GetLastWriteTime(this.CurrentFilename);
            // The discharge range is copied right after the load, so these keep the unit file's
            // values even if main.PdRangeMin and PdRangeMax change later.
            this.UnmodifiedPdRangeMin = main.PdRangeMin;
            this.UnmodifiedPdRangeMax = main.PdRangeMax;
        }

        /// <summary>Hands the current conditions to the engine.</summary>
        private void SetupSystem()
        {
            this.classMainObj.Speed = this.CurrRPM;
            // Stage 1 takes its temperature, the suction pressure and the final discharge pressure
            // in one call; stages 2 and up get only their suction temperature, so a one-stage unit
            // skips the loop.
            Module1.bnc(this.classKernelObj, this.CurrTs[1], this.CurrPs, this.CurrPd);
            for (int stage = 2; stage <= this.classMainObj.lNcylinder; stage++)
            {
                Module1.bnf(this.classKernelObj, this.CurrTs[stage], stage, true);
            }
            // The load step goes to bnn and then bno only after the conditions above are in place.
            Module1.bnn(this.classKernelObj, this.CurrLoadStep);
            Module1.bno(this.classKernelObj, this.CurrLoadStep);
        }

        /// <summary>
        /// Calculates every load step at the current conditions and the next load steps up and
        /// down by the selection mode: 3 and 13 in sequence on flow or load, 31 and 41 the VVCP
        /// modes, any other in sequence only.
        /// </summary>
        private void GetCompressorPredictions()
        {
            // Without a loaded, valid unit file it returns at once, and every limit and next-step
            // field keeps its previous value.
            if (!this.FileLoaded || !this.ValidViewerFile)
            {
                return;
            }
            classMain main = this.classMainObj;
            main.Speed = this.CurrRPM;
            // These setters feed SafeLimit: suction is swept on stage 1, discharge on the last
            // stage (lNcylinder), which carries the unit's final discharge.
            Action<double> setSuction = p => Module1.bne(this.classKernelObj, p, 1, true);
            Action<double> setDischarge = p => Module1.bnb(this.classKernelObj, p, main.lNcylinder, true);
            // The offline map runs the four pressure sweeps twice: at the current load step, then
            // at the start-up step for the current pressures and speed.
            if (this.CalcOfflineSafetyMap)
            {
                this.Offline_MinSafePs1 = this.SafeLimit(this.CurrLoadStep, main.PsRangeMin, main.PsRangeMax, setSuction, false);
                this.Offline_MaxSafePs1 = this.SafeLimit(this.CurrLoadStep, main.PsRangeMin, main.PsRangeMax, setSuction, true);
                this.Offline_MinSafePd1 = this.SafeLimit(this.CurrLoadStep, main.PdRangeMin, main.PdRangeMax, setDischarge, false);
                this.Offline_MaxSafePd1 = this.SafeLimit(this.CurrLoadStep, main.PdRangeMin, main.PdRangeMax, setDischarge, true);
                // FindStartUpLoadStep gives -1 when no step is usable, and Math.Max turns that
                // into step 1. It also sets SafeStartupLoadStep and recalculates the steps at the
                // current conditions before it returns.
                int start = Math.Max(1, this.FindStartUpLoadStep(this.CurrPs, this.CurrPd, this.CurrRPM));
                this.Offline_MinSafePs2 = this.SafeLimit(start, main.PsRangeMin, main.PsRangeMax, setSuction, false);
                this.Offline_MaxSafePs2 = this.SafeLimit(start, main.PsRangeMin, main.PsRangeMax, setSuction, true);
                this.Offline_MinSafePd2 = this.SafeLimit(start, main.PdRangeMin, main.PdRangeMax, setDischarge, false);
                this.Offline_MaxSafePd2 = this.SafeLimit(start, main.PdRangeMin, main.PdRangeMax, setDischarge, true);
            }
            // Speed is swept by setting main.Speed directly; SetupSystem inside SafeLimit puts
            // CurrRPM back when the sweep ends.
            this.SpeedMin_CurrLS = this.SafeLimit(this.CurrLoadStep, main.SpeedRangeMin, main.SpeedRangeMax, s => main.Speed = s, false);
            this.SpeedMax_CurrLS = this.SafeLimit(this.CurrLoadStep, main.SpeedRangeMin, main.SpeedRangeMax, s => main.Speed = s, true);
            this.PsMin_CurrLS = this.SafeLimit(this.CurrLoadStep, main.PsRangeMin, main.PsRangeMax, setSuction, false);
            this.PsMax_CurrLS = this.SafeLimit(this.CurrLoadStep, main.PsRangeMin, main.PsRangeMax, setSuction, true);
            // Both are reset first, so they stay -1 if the chosen selection method sets neither.
            this.NextLSUp = -1;
            this.NextLSDown = -1;
            switch (main.NextLSmode)
            {
                case 3:
                case 13:
                    this.NSUandNSD_SequenceOn_Flow_Load(this.CurrLoadStep);
                    break;
                case 31:
                case 41:
                    this.NSUandNSD_SpecialVVCPMode(this.CurrLoadStep);
                    break;
                default:
                    this.NSUandNSD_Sequence_Only(this.CurrLoadStep);
                    break;
            }
        }

        /// <summary>
        /// The lowest (or highest) value, in twenty steps over the range, at which a load step
        /// calculates without errors; 0 when none does. The conditions are put back afterwards.
        /// </summary>
        private double SafeLimit(int step, double low, double high, Action<double> apply, bool highest)
        {
            // 0 comes back when no value in the sweep leaves the step free of errors.
            double found = 0;
            // The sweep tries 21 values, both ends included. Example: with low 100 and high 500
            // the lowest sweep tries 100, 120, ..., 500 and the highest tries 500, 480, ..., 100,
            // stopping at the first clean one.
            for (int i = 0; i <= 20; i++)
            {
                double value = highest ? high - (high - low) * i / 20 : low + (high - low) * i / 20;
                apply(value);
                // Every load step is recalculated at each value, but only the given step's
                // LSErrorFlags entry decides, so step must be a valid index into that array.
                Module1.bma(this.classMethodologiesObj, true);
                if (this.classMainObj.LSErrorFlags[step] == 0)
                {
                    found = value;
                    break;
                }
            }
            // SetupSystem restores the operating point but does not recalculate, so LSLoad, LSFlow
            // and LSErrorFlags hold the figures of the last value tried until bma runs again.
            this.SetupSystem();
            return found;
        }

        /// <summary>The kernel's own registration check. This build holds no registration, so nothing passes it and the licence decides.</summary>
        private bool RegItPi()
        {
            return false;
        }

        private static void DEBUGLogMsg(string message)
        {
            Trace.WriteLine(message);
        }

        /// <summary>In PLC mode a one-letter name stands for that unit file in the support folder.</summary>
        private string GeteRCMExpressViewerFile(string letter)
        {
            // Example: letter "B" gives "B.rvf" inside SupportFileDir; with SupportFileDir null
            // the result is just "B.rvf", relative to the current directory.
            return Path.Combine(SupportFileDir ?? "", letter + ".rvf");
        }

        /// <summary>The user's number of a load step: the number its name begins with ("3: ..."), else its own.</summary>
        private int ConvertACILSToUserLS(int loadStep)
        {
            // Index 0 of LoadStepNames is never read, and a step beyond the list falls through to
            // its own number.
            if (loadStep >= 1 && loadStep < this.LoadStepNames.Length)
            {
                string name = this.LoadStepNames[loadStep];
                int colon = name.IndexOf(':');
                // Example: "3: Head ends unloaded" gives 3, and " 12 :x" gives 12 after trimming.
                // "Step 3: x", ":x" (colon at position 0) and a name with no colon all give back
                // loadStep.
                if (colon > 0 && int.TryParse(name.Substring(0, colon).Trim(), out int userNumber))
                {
                    return userNumber;
                }
            }
            return loadStep;
        }

        /// <summary>
        /// Reverses ConvertACILSToUserLS by a linear search over the named steps, and the first
        /// match wins when two names share a number. Example: with "5: ..." at step 1 and "2: ..."
        /// at step 2, user 5 gives 1, user 2 gives 2, and an unmatched 7 comes back as 7.
        /// </summary>
        private int ConvertUserLSToACILS(int userLoadStep)
        {
            for (int i = 1; i < this.LoadStepNames.Length; i++)
            {
                if (this.ConvertACILSToUserLS(i) == userLoadStep)
                {
                    return i;
                }
            }
            return userLoadStep;
        }

        /// <summary>
        /// A step counts as usable only when it is active, carries no error flag, and has positive
        /// load and flow, all as the last bma call left them.
        /// </summary>
        private bool StepUsable(int step)
        {
            classMain main = this.classMainObj;
            return main.LoadSteps[step].LSActive && main.LSErrorFlags[step] == 0 && main.LSLoad[step] > 0 && main.LSFlow[step] > 0;
        }

        /// <summary>The usable load steps of highest and lowest load and flow; -1 where none is usable.</summary>
        private void FindMinMaxFlowLoadLoadSteps()
        {
            classMain main = this.classMainObj;
            this.MaxLoadLS = this.MinLoadLS = this.MaxFlowLS = this.MinFlowLS = -1;
            // Strict comparisons keep the lowest-numbered step on ties. Example: loads 500, 700
            // and 700 at steps 1 to 3 give MaxLoadLS 2 and MinLoadLS 1.
            for (int i = 1; i <= main.lmaxnos; i++)
            {
                if (!this.StepUsable(i))
                {
                    continue;
                }
                if (this.MaxLoadLS == -1 || main.LSLoad[i] > main.LSLoad[this.MaxLoadLS]) this.MaxLoadLS = i;
                if (this.MinLoadLS == -1 || main.LSLoad[i] < main.LSLoad[this.MinLoadLS]) this.MinLoadLS = i;
                if (this.MaxFlowLS == -1 || main.LSFlow[i] > main.LSFlow[this.MaxFlowLS]) this.MaxFlowLS = i;
                if (this.MinFlowLS == -1 || main.LSFlow[i] < main.LSFlow[this.MinFlowLS]) this.MinFlowLS = i;
            }
            // With no usable step MaxFlowLS stays -1, and BestLoadStep falls back to CurrLoadStep.
            this.BestLoadStep = this.MaxFlowLS > 0 ? this.MaxFlowLS : this.CurrLoadStep;
        }

        /// <summary>
        /// Next load steps with no sequence: up is the usable step of next higher flow (mode 2) or
        /// load (mode 12), down the one of next lower, within the allowed change of load.
        /// </summary>
        private void NSUandNSD_NoOptimization(int TheLS)
        {
            classMain main = this.classMainObj;
            // Modes from 10 up rank the steps by load, and lower modes rank them by flow.
            bool byLoad = main.NextLSmode >= 10;
            double current = byLoad ? main.LSLoad[TheLS] : main.LSFlow[TheLS];
            // up and down start at the extremes, so the first candidate above or below the current
            // value is taken, and any closer one replaces it later.
            double up = double.MaxValue, down = double.MinValue;
            this.NextLSUp = -1;
            this.NextLSDown = -1;
            for (int i = 1; i <= main.lmaxnos; i++)
            {
                // This skips the step itself, unusable steps, steps over FrameMaxAllowedBHP by
                // more than 0.5 %, and steps whose change of load as a fraction of FrameRatedBHP
                // exceeds MaxPercChangeAllowed. Example: with a rating of 1000 and a current load
                // of 800, a candidate at 900 changes by 0.1 and is skipped when 0.09 is allowed.
                if (i == TheLS || !this.StepUsable(i) || main.LSLoad[i] > main.FrameMaxAllowedBHP * 1.005
                    || Math.Abs(main.LSLoad[i] - main.LSLoad[TheLS]) / main.FrameRatedBHP > main.MaxPercChangeAllowed)
                {
                    continue;
                }
                double value = byLoad ? main.LSLoad[i] : main.LSFlow[i];
                // A candidate equal to the current value is neither up nor down, and among equal
                // candidates the lower-numbered step is kept.
                if (value > current && value < up) { up = value; this.NextLSUp = i; }
                if (value < current && value > down) { down = value; this.NextLSDown = i; }
            }
        }

        /// <summary>The usable load step of least load at the given start-up conditions; -1 when none.</summary>
        private int FindStartUpLoadStep(double InletPressurePSIG, double DischargeHeaderPressurePSIG, double StartUpSpeed)
        {
            classMain main = this.classMainObj;
            // The start-up pressures and speed overwrite the current ones, while the stage
            // temperatures and the step last put in place stay as they are.
            Module1.bne(this.classKernelObj, InletPressurePSIG, 1, true);
            Module1.bnb(this.classKernelObj, DischargeHeaderPressurePSIG, main.lNcylinder, true);
            main.Speed = StartUpSpeed;
            Module1.bma(this.classMethodologiesObj, true);
            int best = -1;
            for (int i = 1; i <= main.lmaxnos; i++)
            {
                // The step with the least load wins, and the lowest step number wins a tie.
                if (this.StepUsable(i) && (best == -1 || main.LSLoad[i] < main.LSLoad[best]))
                {
                    best = i;
                }
            }
            this.SafeStartupLoadStep = best;
            // SetupSystem puts the current conditions back and bma recalculates, so on return the
            // step figures again describe the current point.
            this.SetupSystem();
            Module1.bma(this.classMethodologiesObj, true);
            return best;
        }

        /// <summary>
        /// As an explicit implementation it is reached through an IDisposable reference or a using
        /// block, not as kernel.Dispose(). Only classMainObj and classMethodologiesObj are
        /// disposed.
        /// </summary>
        void IDisposable.Dispose()
        {
            this.classMainObj.Dispose();
            this.classMethodologiesObj.Dispose();
        }
    }
}
