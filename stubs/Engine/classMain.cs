// Stand-in for the compressor performance engine's unit data model. The real engine cannot be
// had; this holds only the members that eRCM_KernelControl reads and writes. Its state lives in
// one unmanaged block so that the kernel's named reads (eRCM_KernelControl.cs) and its byte-offset
// reads (eRCM_KernelControl.NextLoadSteps.cs) reach the same memory.
using System;
using System.Runtime.InteropServices;

namespace eRCM_Kernel
{
    /// <summary>A view of doubles (or longs) in the block, one every Stride bytes from Base.</summary>
    public unsafe struct BlockArray<T> where T : unmanaged
    {
        private readonly byte* start;
        private readonly int stride;
        internal BlockArray(byte* start, int stride) { this.start = start; this.stride = stride; }
        public ref T this[int i] => ref *(T*)(start + i * stride);
    }

    /// <summary>A load step's record at (i + 73) * 864: LSActive its first byte.</summary>
    [StructLayout(LayoutKind.Explicit, Size = 864)]
    public struct LoadStepRecord
    {
        [FieldOffset(0)] public bool LSActive;
        /// <summary>The configuration of the step's stages (steps of one configuration are alike).</summary>
        [FieldOffset(856)] public int LSConfig;
        /// <summary>The group the step belongs to (the same VVCP family).</summary>
        [FieldOffset(860)] public int LSGroup;
    }

    /// <summary>A stage's record at s * 744 + 57872. Pressures in psiG, temperatures as named.</summary>
    [StructLayout(LayoutKind.Explicit, Size = 744)]
    public struct StageRecord
    {
        [FieldOffset(0)] public double hedSuctionTemp;     // deg F
        [FieldOffset(8)] public double hedSuctionPress;    // psiG
        [FieldOffset(16)] public double hedDischTempR;     // R
        [FieldOffset(24)] public double hedDischPress;     // psiG
        [FieldOffset(32)] public double hedMaxLoad;
        [FieldOffset(40)] public double hedTemperatue;
        [FieldOffset(48)] public double hedGasHP;
        [FieldOffset(56)] public double hedFlow;           // MMscfd
        [FieldOffset(360)] public double hedPdGuess;       // discharge pressure last solved; 0 forces a new solution
    }

    public sealed unsafe class classMain : IDisposable
    {
        public const int BlockSize = 544000;
        private byte* block;

        public classMain()
        {
            block = (byte*)Marshal.AllocHGlobal(BlockSize);
            Clear();
        }

        ~classMain() { Dispose(); }

        public void Dispose()
        {
            if (block != null) { Marshal.FreeHGlobal((IntPtr)block); block = null; }
            GC.SuppressFinalize(this);
        }

        public void Clear()
        {
            for (int i = 0; i < BlockSize; i++) block[i] = 0;
        }

        public static explicit operator byte*(classMain main) => main.block;

        // Shared with eRCM_KernelControl.NextLoadSteps.cs through these offsets.
        public BlockArray<double> LSLoad => new BlockArray<double>(block + 20936, 80);
        public BlockArray<double> LSFlow => new BlockArray<double>(block + 20944, 80);
        public BlockArray<long> LSErrorFlags => new BlockArray<long>(block + 21008, 80);
        public BlockArray<double> LSSavedLoad => new BlockArray<double>(block + 541488, 8);
        public BlockArray<double> LSSavedFlow => new BlockArray<double>(block + 542696, 8);
        public BlockArray<LoadStepRecord> LoadSteps => new BlockArray<LoadStepRecord>(block + 73 * 864, 864);
        public BlockArray<StageRecord> hedHedRods => new BlockArray<StageRecord>(block + 57872, 744);
        public ref double FrameMaxAllowedBHP => ref *(double*)(block + 33784);
        public ref double frHTHP => ref *(double*)(block + 33832);
        public ref double FrameRatedBHP => ref *(double*)(block + 33976);
        public ref int lNcylinder => ref *(int*)(block + 202640);
        public ref int lmaxnos => ref *(int*)(block + 202652);
        public ref int NumLoadSteps => ref *(int*)(block + 202652);
        public ref long ErrorsFound => ref *(long*)(block + 203944);
        public ref double MinPercChangeAllowed => ref *(double*)(block + 531736);
        public ref double MaxPercChangeAllowed => ref *(double*)(block + 531744);
        public ref int NextLSmode => ref *(int*)(block + 531752);

        // The unit as the unit file describes it (the engine's own, not shared by offset).
        public string UnitName = "";
        public string UnitNotes = "";
        public string Version = "";
        public int UserID;
        public int NumCyl;
        public CylinderData[] cyl = new CylinderData[0];
        public string[] LoadStepNames = new string[0];
        public double RatedSpeed, SpeedRangeMin, SpeedRangeMax, Speed;
        public double DriverBHPRating, FrameMechEff = 0.95, HPAdjustment = 1.0, eccAux, HeatRate = 8000, FuelLHV = 905;
        public double GasK = 1.28, GasSG = 0.65, GasZ = 0.99, BaseZ = 0.998;
        public int GasInfoType;
        public string GasAnalysis = "";
        public double BasePressPsiA = 14.696, BaseTempR = 519.67, AtmPress = 14.696, AmbientTempF = 60;
        public double PsRangeMin, PsRangeMax, PdRangeMin, PdRangeMax;
        public double[] TsRangeMin = new double[7], TsRangeMax = new double[7];
        public double MaxDischTempF = 350, RodLoadComp, RodLoadTens, PinRevDegrees;
        public double hMaxLoad1 = 1.0, hMinLoad = 0.01;
        public double FrameFricItr, BrakeHP, LoadwithFric, UnitFlow, FuelRate;
        public int VVPnum, UnitConfigType, MMSnotice, MMSunlimited, bypassValveType;
        public double st2Pd, UnitHPLimit, flangeloading, cylAssyWt, MaterialCost, BrakeTestRefPs, psdPs, BrakeMWUsed;
    }

    /// <summary>One cylinder of the unit file, and the figures the engine last calculated for it.</summary>
    public class CylinderData
    {
        public int Stage;
        public double Bore, Stroke, Rod, HEClearance, CEClearance, MechEff = 1.0;
        public bool Omitted;
        public double cylVVPMaxStroke, cylVVPMinStroke, VVPcurtail, LSTorque, LSHP, LSPRa;
        public int cylVVPType, mmssOnoff;
        // Per load step: extra clearance (percent) on each end, and ends made inactive.
        public double[] StepHEClearance = new double[0], StepCEClearance = new double[0];
        public bool[] StepHEOff = new bool[0], StepCEOff = new bool[0];
        // Results of the last single point, head end [0] and crank end [1].
        public double[] GasHP = new double[2], ValveLossHP = new double[2], PackingLossHP = new double[2], DischTempR = new double[2], Flow = new double[2];
        public double RodLoadComp, RodLoadTens, ReversalHE, ReversalCE;
    }
}
