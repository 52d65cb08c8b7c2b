/*
 * Wires a shared set of calculation objects together and drives them for a compressor unit.
 * classMainObj holds the unit data, and the kernel, methodology, rod-load, OEM, Z-method, export
 * and MMS helpers are all bound to it through the Module1 Init calls. Setting eRCMViewerFilename
 * loads a unit file, seeds the operating point from the file's ranges and runs
 * GetCompressorPredictions. ChangeOpCondition, TorqueLimit, SetVVPpercent and CurrentLoadStep then
 * change the inputs, and the per-load-step load, flow and error flags are read back with the index
 * clamped to 1..lmaxnos. RunMode 4 opens every load step to callers, and InPLCMode changes
 * tolerances and how error bits are reported.
 */
namespace eRCM_Kernel
{
    using LogicNP.CryptoLicensing;
    using SFAStreamCalculator;
    using System;
    using System.ComponentModel;
    using System.IO;
    using System.Net.NetworkInformation;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    public partial class eRCM_KernelControl : IDisposable
    {
        private string UserName;
        private int UserLimits;
        private string CurrentFilename;
        private DateTime ValidUseStart;
        private DateTime ValidUseEnd;
        private string eRCMVersion;
        private classMain classMainObj;
        private classGenericFunctions classGenericFunctionsObj;
        private classKernel classKernelObj;
        private classMethodologies classMethodologiesObj;
        private classNetRodLoads classNetRodLoadsObj;
        private classOEMSpecific classOEMSpecificObj;
        private classZMethods classZMethodsObj;
        private classStonerExports classStonerExportsObj;
        private MMSUnit MMSCalcs;
        /// <summary>
        /// Entries are indexed by VVP/cylinder number from 1; SetVVPpercent stores the clamped
        /// 0..100 value here.
        /// </summary>
        private double[] CurrVVPpercents;
        private double[,] CurrStageArray;
        private double[,] CurrThrowArray;
        private double[,] CurrCylinderArray;
        private string[] LoadStepNames;
        private double CurrPs;
        private double CurrPd;
        private double CurrRPM;
        private double CurrTorque;
        /// <summary>
        /// Suction temperatures indexed 1..6 by cylinder; slots past lNcylinder are filled with
        /// 120.0 when a file loads.
        /// </summary>
        private double[] CurrTs;
        private int CurrLoadStep;
        private double CurrTa;
        /// <summary>
        /// Set to true for a successful license match elsewhere; this block only declares it.
        /// </summary>
        private bool ValidViewerFile;
        /// <summary>
        /// True while a file is being loaded, so the TorqueLimit setter skips
        /// GetCompressorPredictions during the load sequence.
        /// </summary>
        private bool InLoadMode;
        /// <summary>
        /// Gates the clamping in the TorqueLimit setter; it is set only after a file passes the
        /// UnitConfigType check.
        /// </summary>
        private bool FileLoaded;
        private bool ShowStamp;
        private string StampMsg;
        private string UnitNotes;
        private bool AllowPrint;
        private double[,] DischargeConds;
        private double[] CylinderEffect;
        private double[] CylinderEffect_Td;
        private int DesiredFlow_LoadStep;
        private double DesiredFlow_Speed;
        private bool SuppressErrorMsg;
        private bool AlreadyOpenedRange;
        private DateTime eViewerFileDate;
        private int eRCMViewerLimits;
        /// <summary>
        /// Replaced by a fresh random value on every accepted ChangeOpCondition call.
        /// </summary>
        private int eRCMExpressWatchdog;
        private int DoCheckSafeStartUp;
        private int SafeStartupLoadStep;
        private double OriginalEngineDataDriverBHP;
        /// <summary>
        /// While true, ChangeOpCondition ignores its arguments.
        /// </summary>
        private bool InReloadFileMode;
        private int NextLSUp;
        private int NextLSDown;
        /// <summary>
        /// Set to 4 by ValidUserControl when the license is valid; 4 unlocks all load steps in the
        /// accessors and enable/disable calls.
        /// </summary>
        private int RunMode;
        private string LicFileCompanyID;
        private bool CallVMGCtor;
        private bool AllowNegRPM;
        private int VVCPTransLoadStep;
        private double[] StgLiveDischPress;
        private double[] StgLiveSuctPress;
        private int DoForceStgLivePressures;
        private double OriginalMinPercChangeAllowed;
        private double OriginalMaxPercChangeAllowed;
        private bool CalcOfflineSafetyMap;
        /// <summary>
        /// NextLSmode as read from the loaded file, restored when LoadStepSelectionMode is set to
        /// 0.
        /// </summary>
        private int OriginalNextLSMode;
        private int MaxLoadLS;
        private int MaxFlowLS;
        private int MinFlowLS;
        private int MinLoadLS;
        private double Offline_MinSafePs1;
        private double Offline_MaxSafePs1;
        private double Offline_MinSafePd1;
        private double Offline_MaxSafePd1;
        private double Offline_MinSafePs2;
        private double Offline_MaxSafePs2;
        private double Offline_MinSafePd2;
        private double Offline_MaxSafePd2;
        private int ViewerFileUserID;
        private double UnmodifiedPdRangeMin;
        private double UnmodifiedPdRangeMax;
        public int BestLoadStep;
        public UnitType CompressorModel;
        public StationType TheStation;
        public int Special2StageMode;
        public double Special2StageMode_AbsMin;
        public double Special2StageMode_AbsMax;
        public int ViewerLSApproach;
        public int LoadStepNumberingNdx;
        public bool UseUserLSNumsForAutomation;
        public double PotentialUtilPerc;
        /// <summary>
        /// Static, so one directory is shared by all instances; set through SetSupportFileDir.
        /// </summary>
        internal static string SupportFileDir;
        private double SpeedMin_CurrLS;
        private double SpeedMax_CurrLS;
        private double PsMin_CurrLS;
        private double PsMax_CurrLS;
        private SFAStreamCalculator PSTObj;
        private string PSTErrMsg;
        private Single PSTAtmPress_psi;
        private string MACAddy = "00-00-00-00-00-00";
        private bool InPLCMode = false;
        /// <summary>
        /// Cleared when RegItPi() returns true in ValidUserControl.
        /// </summary>
        private bool DoLicenseUserDataCheck = true;
        public int LimitErrorsNoneRef = 268435455;

        /// <summary>
        /// Each stage runs in its own try block, so a failure is logged and the next stage still
        /// runs: field setup, the Module1 wiring of the helper objects, Initialize, then the
        /// license check.
        /// </summary>
        public eRCM_KernelControl()
        {
            try
            {
                this.InitializeInstanceFields();
                this.CurrentFilename = "";
            }
            catch (Exception exception)
            {
                DEBUGLogMsg("[ERROR] 1 in constructor: " + exception.Message);
            }
            try
            {
                // Each Init call binds a helper to the shared classMainObj and to the other
                // helpers it uses, so every helper sees the same unit data.
                Module1.InitGenericFunctions(this.classGenericFunctionsObj, this.classMainObj);
                Module1.InitKernel(this.classKernelObj, this.classMainObj, this.classGenericFunctionsObj, this.classZMethodsObj, this.classOEMSpecificObj);
                Module1.InitMethodologies(this.classMethodologiesObj, this.classMainObj, this.classKernelObj, this.classNetRodLoadsObj, this.classOEMSpecificObj, this.classGenericFunctionsObj);
                Module1.InitNetRodLoads(this.classNetRodLoadsObj, this.classMainObj, this.classGenericFunctionsObj, this.classKernelObj);
                Module1.InitOEMSpecific(this.classOEMSpecificObj, this.classMainObj);
                Module1.InitZMethods(this.classZMethodsObj, this.classMainObj, this.classGenericFunctionsObj);
                Module1.InitStonerExports(this.classStonerExportsObj, this.classMainObj, this.classKernelObj);
                Module1.MMSuninit(this.MMSCalcs, this.classMainObj, this.classZMethodsObj, this.classKernelObj, this.classNetRodLoadsObj);
            }
            catch (Exception exception)
            {
                DEBUGLogMsg("[ERROR] 2 in constructor: " + exception.Message);
            }
            try
            {
                this.Initialize();
            }
            catch (Exception exception)
            {
                DEBUGLogMsg("[ERROR] 3 in constructor: " + exception.Message);
            }
            try
            {
                // A failed license check resets the control to its unloaded state.
                if (!this.ValidUserControl())
                {
                    this.Reset();
                }
            }
            catch (Exception exception)
            {
                DEBUGLogMsg("[ERROR] 4 in constructor: " + exception.Message);
            }
        }

        /// <summary>
        /// Returns true without touching RunMode when RegItPi() returns true, also turning off the
        /// license user-data check. Otherwise License.Status must be Valid, which sets RunMode to
        /// 4; any other status returns false.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        private bool ValidUserControl()
        {
            bool flag = true;
            if (this.RegItPi() == flag)
            {
                this.DoLicenseUserDataCheck = false;
                return true;
            }
            if (License.Status != LicenseStatus.Valid)
            {
                return false;
            }
            this.RunMode = 4;
            return true;
        }

        /// <summary>
        /// PLC mode uses a tolerance of 1.0 and sets MMSnotice to 1, which stops the TorqueLimit
        /// setter from recomputing predictions; leaving it restores 1.001 and 0.
        /// </summary>
        private void SetInPLCModeItems([MarshalAs(UnmanagedType.U1)] bool IsInPLCMode)
        {
            if (IsInPLCMode)
            {
                this.InPLCMode = true;
                Module1.PLCTolerance = 1.0;
                this.classMainObj.MMSnotice = 1;
            }
            else
            {
                this.InPLCMode = false;
                Module1.PLCTolerance = 1.001;
                this.classMainObj.MMSnotice = 0;
            }
        }

        /// <summary>
        /// Assigns the code that License evaluates; ValidUserControl and IsLicenseValid read
        /// License.Status afterwards.
        /// </summary>
        public static void SetLicense(string LicenseCode)
        {
            License.LicenseCode = LicenseCode;
        }

        public static void SetSupportFileDir(string Dir)
        {
            SupportFileDir = Dir;
        }

        /// <summary>
        /// Formats the first network interface's physical address as hyphen-separated byte pairs;
        /// for example "001A2B3C4D5E" becomes "00-1A-2B-3C-4D-5E" once the trailing hyphen is cut
        /// off and the text is upper-cased.
        /// </summary>
        public string GetRegistrationCode()
        {
            string str;
            PhysicalAddress physicalAddress = NetworkInterface.GetAllNetworkInterfaces()[0].GetPhysicalAddress();
            string s = physicalAddress.ToString();
            str = "";
            for (int i = 0; i <= s.Length - 1; i = i + 2)
            {
                str = str + s[i];
                str = str + s[i + 1];
                str = str + "-";
            }
            return str.Substring(0, str.Length - 1).ToUpper();
        }

        public int GetViewerFileUserID()
        {
            return this.ViewerFileUserID;
        }

        /// <summary>
        /// Repeats the constructor's license check when the load event fires.
        /// </summary>
        private void eRCMUserControl_Load(object sender, EventArgs e)
        {
            if (!this.ValidUserControl())
            {
                this.Reset();
            }
        }

        /// <summary>
        /// If the current mode is 31, 41, 45 or 46, a change is accepted only when both the current
        /// and the requested mode are 45 or 46. For example, 45→46 is applied, but 41→1 and 45→0
        /// return unchanged. Otherwise 0 restores the mode read from the file, a listed mode is
        /// applied, and any other value is ignored.
        /// </summary>
        private void LoadStepSelectionModeChanged(int MethodToUse)
        {
            int num1 = this.classMainObj.NextLSmode;
            switch (num1)
            {
                case 31:
                case 41:
                case 45:
                case 46:
                    {
                        if (((num1 != 45) && (num1 != 46)) || ((MethodToUse != 45) && (MethodToUse != 46)))
                        {
                            return;
                        }
                        break;
                    }
                default:
                {
                    break;
                }

            }
            if (MethodToUse == 0)
            {
                this.classMainObj.NextLSmode = this.OriginalNextLSMode;
            }
            else
            {
                switch (MethodToUse)
                {
                    case 1:
                    case 2:
                    case 3:
                    case 11:
                    case 12:
                    case 13:
                    case 21:
                    case 31:
                    case 41:
                    case 45:
                    case 46:
                    {
                        this.classMainObj.NextLSmode = MethodToUse;
                        break;
                    }
                    default:
                    {
                        break;
                    }

                }
            }
        }

        /// <summary>
        /// The stored VVCP transition step is reported only in modes 31 and 41; every other mode
        /// reads as 0.
        /// </summary>
        public int GetVVCPTransLoadStep()
        {
            int num1 = this.classMainObj.NextLSmode;
            switch (num1)
            {
                case 31:
                case 41:
                {
                    return this.VVCPTransLoadStep;
                }
            }
            return 0;
        }

        public int GetVVCPTrans()
        {
            return 0;
        }

        /// <summary>
        /// Clears FileLoaded first, so the TorqueLimit setter only stores its value until a file is
        /// loaded again.
        /// </summary>
        public void Reset()
        {
            this.FileLoaded = false;
            this.Initialize();
            Module1.Kernelvoid(this.classKernelObj);
        }

        /// <summary>
        /// Applies a new operating point and recomputes predictions; calls are ignored while
        /// reloading or when no file is set.
        /// </summary>
        public void ChangeOpCondition(double PsG, double PdG, double RPM, double Ts1F, double Ts2F, double Ts3F, double Ts4F, double Ts5F, double Ts6F)
        {
            if (!this.InReloadFileMode && (this.CurrentFilename != ""))
            {
                this.CurrPs = PsG;
                this.CurrPd = PdG;
                // The magnitude of RPM is used; when AllowNegRPM is on, the sign sets MMSunlimited
                // to 1 (negative) or 0 (positive).
                if (RPM < 0.0)
                {
                    RPM = -RPM;
                    if (this.AllowNegRPM)
                    {
                        this.classMainObj.MMSunlimited = 1;
                    }
                }
                else if (this.AllowNegRPM)
                {
                    this.classMainObj.MMSunlimited = 0;
                }
                // In special two-stage mode a positive st2Pd is clamped into [new Ps, new Pd]; for
                // example, with Ps 50, Pd 300 and st2Pd 400 it becomes 300. CurrPs and CurrPd must
                // be updated before this.
                if (this.Special2StageMode == 1)
                {
                    if (this.classMainObj.st2Pd > 0.0)
                    {
                        if (this.classMainObj.st2Pd < this.CurrPs)
                        {
                            this.classMainObj.st2Pd = this.CurrPs;
                        }
                        if (this.classMainObj.st2Pd > this.CurrPd)
                        {
                            this.classMainObj.st2Pd = this.CurrPd;
                        }
                    }
                }
                this.CurrRPM = RPM;
                this.CurrTs[1] = Ts1F;
                this.CurrTs[2] = Ts2F;
                this.CurrTs[3] = Ts3F;
                this.CurrTs[4] = Ts4F;
                this.CurrTs[5] = Ts5F;
                this.CurrTs[6] = Ts6F;
                // Tries up to ten random values in 0..5999999 and keeps the first that differs
                // from the previous watchdog value.
                Random random = new Random();
                for (int i = 0; i < 10; i = i + 1)
                {
                    {
                        int num1 = random.Next(0, 0x5b8d80);
                        if (num1 != this.eRCMExpressWatchdog)
                        {
                            this.eRCMExpressWatchdog = num1;
                            break;
                        }
                    }
                }
                // Copies the suction temperatures onto each cylinder's rod data before predicting;
                // only the first lNcylinder temperatures are used.
                for (int j = 1; j <= this.classMainObj.lNcylinder; j = j + 1)
                {
                    this.classMainObj.hedHedRods[j].hedSuctionTemp = this.CurrTs[j];
                }
                this.GetCompressorPredictions();
            }
        }

        /// <summary>
        /// Only takes effect in RunMode 4.
        /// </summary>
        public void EnableAllLoadSteps()
        {
            if (this.RunMode == 4)
            {
                for (int i = 1; i <= this.classMainObj.NumLoadSteps; i = i + 1)
                {
                    this.classMainObj.LoadSteps[i].LSActive = true;
                }
            }
        }

        /// <summary>
        /// Returns true only when in RunMode 4 and WhichLS is within 1..NumLoadSteps.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool DisableLoadStep(int WhichLS)
        {
            bool flag = false;
            if ((this.RunMode == 4) && (WhichLS >= 1) && (WhichLS <= this.classMainObj.NumLoadSteps))
            {
                this.classMainObj.LoadSteps[WhichLS].LSActive = false;
                flag = true;
            }
            return flag;
        }

        [Browsable(false)]
        public string MACAddress
        {
            get
            {
                return this.MACAddy;
            }
        }

        [Browsable(false)]
        public double FrameFriction
        {
            get
            {
                return this.classMainObj.FrameFricItr;
            }
        }

        [Browsable(false)]
        public double Auxload
        {
            get
            {
                return this.classMainObj.eccAux;
            }
        }

        [Browsable(false)]
        public bool IsLicenseValid
        {
            [return: MarshalAs(UnmanagedType.U1)]
            get
            {
                return (License.Status == LicenseStatus.Valid);
            }
        }

        /// <summary>
        /// Based on RunMode rather than License.Status; the RegItPi branch of ValidUserControl does
        /// not set RunMode.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool LicensedSuccessfully()
        {
            return (this.RunMode > 0);
        }

        [Browsable(false)]
        public string GetUnitNotes
        {
            get
            {
                return this.UnitNotes;
            }
        }

        /// <summary>
        /// Double quotes are stripped from the stored version text.
        /// </summary>
        [Browsable(false)]
        public string GeteRCMVersion
        {
            get
            {
                return this.eRCMVersion.Replace("\"", "");
            }
        }

        /// <summary>
        /// The cylinder number indexes cyl directly, with cylinders numbered from 1 as in the loops
        /// below.
        /// </summary>
        public double VVPMaxStroke(int WhichCylinder)
        {
            return this.classMainObj.cyl[WhichCylinder].cylVVPMaxStroke;
        }

        public double VVPMinStroke(int WhichCylinder)
        {
            return this.classMainObj.cyl[WhichCylinder].cylVVPMinStroke;
        }

        /// <summary>
        /// Assigning a path loads the unit file and runs the first prediction; the previous file
        /// stays active if the new path does not exist.
        /// </summary>
        [Browsable(false)]
        public string eRCMViewerFilename
        {
            get
            {
                return this.CurrentFilename;
            }
            set
            {
                // Null and empty values are ignored.
                if ((value != "") && (value != null))
                {
                    string str = this.CurrentFilename;
                    this.InLoadMode = true;
                    // In PLC mode a one-character value is turned into a file path by
                    // GeteRCMExpressViewerFile; any other value is used as the path.
                    this.CurrentFilename = (this.InPLCMode && (value.Length == 1)) ? this.GeteRCMExpressViewerFile(value) : value;
                    if (!File.Exists(this.CurrentFilename))
                    {
                        this.CurrentFilename = str;
                        this.InLoadMode = false;
                    }
                    else
                    {
                        // Initialize runs before LoadData. The values captured right after are the
                        // file's originals, which later calls, such as restoring NextLSmode, go
                        // back to.
                        this.Initialize();
                        this.LoadData();
                        this.OriginalEngineDataDriverBHP = this.classMainObj.DriverBHPRating;
                        this.OriginalMinPercChangeAllowed = this.classMainObj.MinPercChangeAllowed;
                        this.OriginalMaxPercChangeAllowed = this.classMainObj.MaxPercChangeAllowed;
                        this.OriginalNextLSMode = this.classMainObj.NextLSmode;
                        // The operating point starts at the middle of each range; for example,
                        // PsRangeMin 50 and PsRangeMax 150 give Ps 100. Speed starts at its
                        // maximum.
                        this.CurrPs = (this.classMainObj.PsRangeMax + this.classMainObj.PsRangeMin) * 0.5;
                        this.CurrPd = (this.classMainObj.PdRangeMax + this.classMainObj.PdRangeMin) * 0.5;
                        this.CurrRPM = this.classMainObj.SpeedRangeMax;
                        for (int i = 1; i <= this.classMainObj.lNcylinder; i = i + 1)
                        {
                            this.CurrTs[i] = (this.classMainObj.TsRangeMax[i] + this.classMainObj.TsRangeMin[i]) * 0.5;
                        }
                        for (int j = this.classMainObj.lNcylinder + 1; j <= 6; j = j + 1)
                        {
                            this.CurrTs[j] = 120.0;
                        }
                        // The setter receives a percent and multiplies by 0.01, so CurrTorque
                        // becomes hMaxLoad1. With InLoadMode set, and FileLoaded not yet set on
                        // the next line, no prediction runs here.
                        this.TorqueLimit = this.classMainObj.hMaxLoad1 * 100.0;
                        this.FileLoaded = true;
                        // For UnitConfigType 2 the file is rejected if any cylinder has a positive
                        // hedMaxLoad or hedTemperatue.
                        if (this.classMainObj.UnitConfigType == 2)
                        {
                            for (int k = 1; k <= this.classMainObj.lNcylinder; k = k + 1)
                            {
                                if ((this.classMainObj.hedHedRods[k].hedMaxLoad > 0.0) || (this.classMainObj.hedHedRods[k].hedTemperatue > 0.0))
                                {
                                    this.FileLoaded = false;
                                    break;
                                }
                            }
                        }
                        // A rejected file clears the filename, so ChangeOpCondition then ignores
                        // input until a valid file is loaded.
                        if (!this.FileLoaded)
                        {
                            this.CurrentFilename = "";
                            this.InLoadMode = false;
                        }
                        else
                        {
                            // InLoadMode is cleared before GetCompressorPredictions so that later
                            // TorqueLimit changes recompute again.
                            this.SetupSystem();
                            this.InLoadMode = false;
                            this.GetCompressorPredictions();
                            // Only for this license company ID, the cylinder data is copied into
                            // MMSCalcs and the monitor is started.
                            if (this.LicFileCompanyID == "MMSS-39-3-UD")
                            {
                                this.MMSCalcs.prevlengthnc = 0;
                                for (int j = 0; j <= 10; j = j + 1)
                                {
                                    this.MMSCalcs.StepNumbers[j] = 0;
                                }
                                int num4 = 1;
                                if (1 <= this.classMainObj.NumCyl)
                                {
                                    // Qualifying cylinders, those with positive LSTorque and
                                    // mmssOnoff, are packed into slots from 1 upward. For example,
                                    // if cylinders 2 and 4 qualify, prevlengthnc is 2,
                                    // StepNumbers[1]=2 and StepNumbers[2]=4.
                                    do
                                    {
                                        if ((this.classMainObj.cyl[num4].LSTorque > 0.0) && (this.classMainObj.cyl[num4].mmssOnoff > 0))
                                        {
                                            this.MMSCalcs.prevlengthnc++;
                                            int num5 = this.MMSCalcs.prevlengthnc;
                                            this.MMSCalcs.StepNumbers[num5] = num4;
                                            this.MMSCalcs.ReceiverTempdecay[num5] = (Single)this.classMainObj.cyl[num4].LSTorque;
                                            this.MMSCalcs.ncylinderGas[num5] = (Single)this.classMainObj.cyl[num4].LSHP;
                                            this.MMSCalcs.ncylMassflow[num5] = (Single)this.classMainObj.cyl[num4].LSPRa;
                                        }
                                        num4 = num4 + 1;
                                    }
                                    while(num4 <= this.classMainObj.NumCyl);
                                }
                                // Unit-level values are copied with narrowing to Single;
                                // systempressure has Module1.PressureOffset subtracted first.
                                this.MMSCalcs.ncylclebypass = this.classMainObj.bypassValveType;
                                this.MMSCalcs.HPlimit = (int)this.classMainObj.UnitHPLimit;
                                this.MMSCalcs.clearance = (Single)this.classMainObj.flangeloading;
                                this.MMSCalcs.staticpress = (Single)this.classMainObj.cylAssyWt;
                                this.MMSCalcs.mmssPsi = (Single)this.classMainObj.MaterialCost;
                                this.MMSCalcs.driverspeed = (Single)this.classMainObj.BrakeTestRefPs;
                                this.MMSCalcs.systempressure = (Single)(this.classMainObj.psdPs - Module1.PressureOffset);
                                this.MMSCalcs.MMSVibcase = (Single)this.classMainObj.BrakeMWUsed;
                                Module1.MMSSMonitornull(this.MMSCalcs);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Exposed as a percent but stored as a fraction: setting 150 stores 1.5, and the getter
        /// multiplies by 100.
        /// </summary>
        [Browsable(false)]
        public double TorqueLimit
        {
            get
            {
                return (this.CurrTorque * 100.0);
            }
            set
            {
                // The value is stored as given until a file is loaded; then 0 becomes 1.0 and the
                // value is clamped to [hMinLoad, hMaxLoad1]. For example, 150 with hMaxLoad1 1.1
                // becomes 1.1, read back as 110.
                this.CurrTorque = value * 0.01;
                if (this.FileLoaded)
                {
                    if (this.CurrTorque == 0.0)
                    {
                        this.CurrTorque = 1.0;
                    }
                    if (this.CurrTorque < this.classMainObj.hMinLoad)
                    {
                        this.CurrTorque = this.classMainObj.hMinLoad;
                    }
                    if (this.CurrTorque > this.classMainObj.hMaxLoad1)
                    {
                        this.CurrTorque = this.classMainObj.hMaxLoad1;
                    }
                    this.classMainObj.frHTHP = this.CurrTorque;
                    // LoadwithFric is recomputed from BrakeHP after frHTHP changes.
                    this.classMainObj.LoadwithFric = Module1.RodTHPCalc(this.classKernelObj, this.classMainObj.BrakeHP);
                    // Predictions are skipped during a file load and while MMSnotice is 1, which
                    // is PLC mode.
                    if (!this.InLoadMode && (this.classMainObj.MMSnotice == 0))
                    {
                        this.GetCompressorPredictions();
                    }
                }
            }
        }

        [Browsable(false)]
        public int LoadStepSelectionMode
        {
            get
            {
                return this.classMainObj.NextLSmode;
            }
            // Goes through LoadStepSelectionModeChanged, so some values are silently ignored.
            set
            {
                this.LoadStepSelectionModeChanged(value);
            }
        }

        /// <summary>
        /// Returns the stored entry times 100; numbers outside 1..VVPnum read as 0.
        /// </summary>
        public double GetVVPpercent(int WhichVVP)
        {
            if (((WhichVVP >= 1) && (WhichVVP <= this.classMainObj.VVPnum)))
            {
                return (this.CurrVVPpercents[WhichVVP] * 100.0);
            }
            return 0.0;
        }

        /// <summary>
        /// The value is clamped to 0..100 and its fraction written to the cylinder's VVPcurtail;
        /// for example, 120 gives 100 and a curtail of 1.0. Numbers outside 1..VVPnum are ignored.
        /// </summary>
        public void SetVVPpercent(int WhichVVP, double value)
        {
            if (WhichVVP >= 1)
            {
                classMain main = this.classMainObj;
                if (WhichVVP <= main.VVPnum)
                {
                    if (value < 0.0)
                    {
                        value = 0.0;
                    }
                    else if (value > 100.0)
                    {
                        value = 100.0;
                    }
                    this.CurrVVPpercents[WhichVVP] = value;
                    main.cyl[WhichVVP].VVPcurtail = this.CurrVVPpercents[WhichVVP] * 0.01;
                }
            }
        }

        /// <summary>
        /// False for numbers outside 1..VVPnum; otherwise true when the cylinder's VVP type is
        /// nonzero.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool VVPpresent(int WhichCylinder)
        {
            if (((WhichCylinder >= 1) && (WhichCylinder <= this.classMainObj.VVPnum)))
            {
                return (this.classMainObj.cyl[WhichCylinder].cylVVPType != 0);
            }
            return false;
        }

        [Browsable(false)]
        public int CurrentLoadStep
        {
            // When UseUserLSNumsForAutomation is on, values are translated between user and
            // internal numbering in both directions.
            get
            {
                if (this.UseUserLSNumsForAutomation)
                {
                    return this.ConvertACILSToUserLS(this.CurrLoadStep);
                }
                return this.CurrLoadStep;
            }
            set
            {
                // -1234 is not translated, so it reaches the PLC handling below unchanged.
                if (this.UseUserLSNumsForAutomation && (value != -1234))
                {
                    value = this.ConvertUserLSToACILS(value);
                }
                int lmaxnos = this.classMainObj.lmaxnos;
                value = (value <= lmaxnos) ? value : lmaxnos;
                // Values below 1 become step 1, except in PLC mode where a negative value acts as
                // a command and CurrLoadStep is left unchanged.
                if (value < 1)
                {
                    if (this.InPLCMode && (value != 0))
                    {
                        // -1234 re-enables all load steps, which only has an effect in RunMode 4.
                        if (value == -1234)
                        {
                            this.EnableAllLoadSteps();
                            return;
                        }
                        // -n deactivates step n, capped at lmaxnos, and zeroes its flow, load and
                        // error flags; for example, -3 disables step 3.
                        value = Math.Abs(value);
                        classMain main = this.classMainObj;
                        lmaxnos = main.lmaxnos;
                        value = (value <= lmaxnos) ? value : lmaxnos;
                        main.LoadSteps[value].LSActive = false;
                        this.classMainObj.LSFlow[value] = 0.0;
                        this.classMainObj.LSLoad[value] = 0.0;
                        this.classMainObj.LSErrorFlags[value] = 0L;
                        return;
                    }
                    value = 1;
                }
                this.CurrLoadStep = value;
            }
        }

        /// <summary>
        /// Outside RunMode 4 only the current step can be read and other steps return 0. This check
        /// uses the raw index, before it is clamped to 1..lmaxnos.
        /// </summary>
        public double LoadArray(int WhichLoadStep)
        {
            if ((this.RunMode != 4) && (WhichLoadStep != this.CurrLoadStep))
            {
                return 0.0;
            }
            classMain main = this.classMainObj;
            int lmaxnos = main.lmaxnos;
            WhichLoadStep = (WhichLoadStep <= lmaxnos) ? WhichLoadStep : lmaxnos;
            WhichLoadStep = (WhichLoadStep >= 1) ? WhichLoadStep : 1;
            return main.LSLoad[WhichLoadStep];
        }

        /// <summary>
        /// Same access rule and clamping as LoadArray, reading flow instead of load.
        /// </summary>
        public double FlowArray(int WhichLoadStep)
        {
            if ((this.RunMode != 4) && (WhichLoadStep != this.CurrLoadStep))
            {
                return 0.0;
            }
            classMain main = this.classMainObj;
            int lmaxnos = main.lmaxnos;
            WhichLoadStep = (WhichLoadStep <= lmaxnos) ? WhichLoadStep : lmaxnos;
            WhichLoadStep = (WhichLoadStep >= 1) ? WhichLoadStep : 1;
            return main.LSFlow[WhichLoadStep];
        }

        /// <summary>
        /// Outside RunMode 4, a request for any step other than the current one returns 1.
        /// </summary>
        public uint ErrorArray(int WhichLoadStep)
        {
            if ((this.RunMode != 4) && (WhichLoadStep != this.CurrLoadStep))
            {
                return 1;
            }
            uint num2 = 0;
            classMain main = this.classMainObj;
            int lmaxnos = main.lmaxnos;
            WhichLoadStep = (WhichLoadStep <= lmaxnos) ? WhichLoadStep : lmaxnos;
            WhichLoadStep = (WhichLoadStep >= 1) ? WhichLoadStep : 1;
            ulong num = (ulong)main.LSErrorFlags[WhichLoadStep];
            // In PLC mode, flags at or above 0x1000000 are remapped and the lower bits dropped.
            // 0x1000000 maps to 0x2000, 0x2000000 to 0x200, 0x4000000 or 0x8000000 to 8, and any
            // value at or above 0x10000000 adds 0x2000. For example, 0x2000040 gives 0x200.
            if (((num >= 0x1000000L) && this.InPLCMode))
            {
                if ((num & 0x1000000L) > 0L)
                {
                    num2 = 0x2000;
                }
                if ((num & 0x2000000L) > 0L)
                {
                    num2 = num2 | 0x200;
                }
                if ((num & 0x4000000L) > 0L)
                {
                    num2 = num2 | 8;
                }
                if ((num & 0x8000000L) > 0L)
                {
                    num2 = num2 | 8;
                }
                if (num >= 0x10000000L)
                {
                    num2 = num2 | 0x2000;
                }
                return num2;
            }
            // Otherwise PLC mode clears bit 0x400000, so 0x400010 reads as 0x10; outside PLC mode
            // the flags are returned truncated to 32 bits.
            if ((this.InPLCMode && ((num & 0x400000L) > 0L)))
            {
                return ((uint)num & 0xFFBFFFFF);
            }
            return (uint)num;
        }

        /// <summary>
        /// If the current step has bit 0x80 or 0x100 set, those bits are ORed into every step
        /// 1..lmaxnos. For example, 0x100 alone on the current step sets 0x100 on all steps.
        /// </summary>
        public void NSUpDown_CheckLSPressureOOR()
        {
            uint num1;
            classMain main = this.classMainObj;
            ulong num = (ulong)main.LSErrorFlags[this.CurrLoadStep];
            num1 = 0;
            if ((num & 0x80L) > 0L)
            {
                num1 = 0x80;
            }
            if ((num & 0x100L) > 0L)
            {
                num1 = num1 | 0x100;
            }
            if (num1 != 0)
            {
                for (int i = 1; i <= this.classMainObj.lmaxnos; i = i + 1)
                {
                    this.classMainObj.LSErrorFlags[i] = this.classMainObj.LSErrorFlags[i] | (long)num1;
                }
            }
        }

        /// <summary>
        /// Any of bits 0x40, 0x2000 or 0x800000 marks the step's load and flow as UnknownPerfValue;
        /// the index is used without clamping.
        /// </summary>
        public void NSUpDown_CheckLSUnknownPerf(int WhichLoadStep)
        {
            if (((uint)this.classMainObj.LSErrorFlags[WhichLoadStep] & 0x802040u) != 0u)
            {
                this.classMainObj.LSLoad[WhichLoadStep] = Module1.UnknownPerfValue;
                this.classMainObj.LSFlow[WhichLoadStep] = Module1.UnknownPerfValue;
            }
        }

        /// <summary>
        /// Returns the full 64-bit flags with no RunMode or PLC handling; the index is clamped to
        /// 1..lmaxnos.
        /// </summary>
        public ulong ErrorArray64(int WhichLoadStep)
        {
            classMain main = this.classMainObj;
            int lmaxnos = main.lmaxnos;
            WhichLoadStep = (WhichLoadStep <= lmaxnos) ? WhichLoadStep : lmaxnos;
            WhichLoadStep = (WhichLoadStep >= 1) ? WhichLoadStep : 1;
            return (ulong)main.LSErrorFlags[WhichLoadStep];
        }
    }
}
