// Stand-in for the compressor performance engine (Module1 and its parts). The real engine cannot
// be had and would outgrow all its callers; this holds only the operations that
// eRCM_KernelControl calls. It still computes every figure from the unit file and the operating
// point: capacity from cylinder displacement and volumetric efficiency, power from adiabatic
// compression, stage discharge temperatures, gas rod loads, and error flags where a limit of the
// unit file is passed.
using System;
using System.Runtime.InteropServices;

namespace eRCM_Kernel
{
    public class classGenericFunctions { }
    public class classNetRodLoads { }
    public class classOEMSpecific { }
    public class classZMethods { }
    public class classStonerExports { }
    public class UnitType { }
    public class StationType { }

    public class classKernel
    {
        internal classMain Main;
        /// <summary>The load step whose clearances are in place.</summary>
        internal int StepInPlace = 1;
    }

    /// <summary>The calculation methods; its first byte says that all load steps are being calculated.</summary>
    public sealed unsafe class classMethodologies : IDisposable
    {
        private byte* flags = (byte*)Marshal.AllocHGlobal(8);
        internal classKernel Kernel;
        ~classMethodologies() { Dispose(); }
        public void Dispose()
        {
            if (flags != null) { Marshal.FreeHGlobal((IntPtr)flags); flags = null; }
            GC.SuppressFinalize(this);
        }
        public static implicit operator classMethodologies*(classMethodologies m) => (classMethodologies*)m.flags;
        public static implicit operator bool*(classMethodologies m) => (bool*)m.flags;
    }

    public class MMSUnit
    {
        public int prevlengthnc, ncylclebypass, HPlimit;
        public int[] StepNumbers = new int[11];
        public float[] ReceiverTempdecay = new float[11], ncylinderGas = new float[11], ncylMassflow = new float[11];
        public float clearance, staticpress, mmssPsi, driverspeed, systempressure, MMSVibcase;
    }

    public static class Module1
    {
        public const long FlagOverload = 0x1, FlagRodCompression = 0x2, FlagRodTension = 0x4, FlagNoReversal = 0x8,
            FlagDischargeTemp = 0x10, FlagNoFlow = 0x40, FlagSuctionRange = 0x80, FlagDischargeRange = 0x100, FlagSpeedRange = 0x200;

        public static double PLCTolerance = 1.001;
        public static double PressureOffset = 0.0;
        public static double UnknownPerfValue = -1.0;

        public static void InitGenericFunctions(classGenericFunctions g, classMain m) { }
        public static void InitKernel(classKernel k, classMain m, classGenericFunctions g, classZMethods z, classOEMSpecific o) { k.Main = m; }
        public static void InitMethodologies(classMethodologies me, classMain m, classKernel k, classNetRodLoads n, classOEMSpecific o, classGenericFunctions g) { me.Kernel = k; }
        public static void InitNetRodLoads(classNetRodLoads n, classMain m, classGenericFunctions g, classKernel k) { }
        public static void InitOEMSpecific(classOEMSpecific o, classMain m) { }
        public static void InitZMethods(classZMethods z, classMain m, classGenericFunctions g) { }
        public static void InitStonerExports(classStonerExports s, classMain m, classKernel k) { }
        public static void MMSuninit(MMSUnit u, classMain m, classZMethods z, classKernel k, classNetRodLoads n) { }
        public static void MMSSMonitornull(MMSUnit u) { }

        /// <summary>Voids the unit: the kernel holds no unit file afterwards.</summary>
        public static void Kernelvoid(classKernel k)
        {
            k.Main.Clear();
            k.Main.cyl = new CylinderData[0];
            k.Main.NumCyl = 0;
            k.StepInPlace = 1;
        }

        /// <summary>The brake power with the frame friction that the mechanical efficiency loses.</summary>
        public static double RodTHPCalc(classKernel k, double brakeHP)
        {
            k.Main.FrameFricItr = brakeHP * (1 - k.Main.FrameMechEff);
            return brakeHP + k.Main.FrameFricItr;
        }

        /// <summary>Sets the suction pressure (psiG) of a stage.</summary>
        public static void bne(classKernel k, double psG, int stage, bool quiet) { k.Main.hedHedRods[stage].hedSuctionPress = psG; }

        /// <summary>Sets the discharge pressure (psiG) of a stage.</summary>
        public static void bnb(classKernel k, double pdG, int stage, bool quiet)
        {
            k.Main.hedHedRods[stage].hedDischPress = pdG;
            k.Main.hedHedRods[stage].hedPdGuess = 0;
        }

        /// <summary>Sets the operating conditions: stage 1 suction temperature (F), suction and final discharge pressure (psiG).</summary>
        public static void bnc(classKernel k, double ts1F, double psG, double pdG)
        {
            k.Main.hedHedRods[1].hedSuctionTemp = ts1F;
            bne(k, psG, 1, true);
            bnb(k, pdG, Math.Max(1, k.Main.lNcylinder), true);
        }

        /// <summary>Sets one stage's suction temperature (F).</summary>
        public static void bnf(classKernel k, double tsF, int stage, bool quiet) { k.Main.hedHedRods[stage].hedSuctionTemp = tsF; }

        /// <summary>Puts the clearances of a load step in place.</summary>
        public static void bnn(classKernel k, int step) { k.StepInPlace = Math.Max(1, Math.Min(step, Math.Max(1, k.Main.lmaxnos))); }

        /// <summary>Puts the pressures of a load step in place: the interstage pressures at equal stage ratios.</summary>
        public static void bno(classKernel k, int step)
        {
            classMain m = k.Main;
            int n = m.lNcylinder;
            if (n < 1) return;
            double ps1 = m.hedHedRods[1].hedSuctionPress + m.AtmPress;
            double pdN = m.hedHedRods[n].hedDischPress + m.AtmPress;
            double ratio = (ps1 > 0 && pdN > ps1) ? Math.Pow(pdN / ps1, 1.0 / n) : 1.0;
            for (int s = 1; s <= n; s++)
            {
                double ps = ps1 * Math.Pow(ratio, s - 1);
                if (s > 1) m.hedHedRods[s].hedSuctionPress = ps - m.AtmPress;
                if (s < n) m.hedHedRods[s].hedDischPress = ps * ratio - m.AtmPress;
                m.hedHedRods[s].hedPdGuess = m.hedHedRods[s].hedDischPress;
            }
        }

        /// <summary>Calculates every load step at the current conditions (load, flow and error flags).</summary>
        public static void bma(classMethodologies me, bool quiet)
        {
            classMain m = me.Kernel.Main;
            bno(me.Kernel, me.Kernel.StepInPlace);
            for (int i = 1; i <= m.lmaxnos; i++)
            {
                Calculate(m, i, false);
            }
        }

        /// <summary>Calculates one point at a load step, keeping every stage, cylinder and throw figure.</summary>
        public static void bmb(classMethodologies me, int step, bool keepResults, bool quiet)
        {
            classMain m = me.Kernel.Main;
            if (m.lmaxnos < 1) return;
            step = Math.Max(1, Math.Min(step, m.lmaxnos));
            Calculate(m, step, true);
            m.ErrorsFound |= m.LSErrorFlags[step];
        }

        private static void Calculate(classMain m, int step, bool single)
        {
            const double inch2 = Math.PI / 4.0;
            long flags = 0;
            int n = m.lNcylinder;
            double k = m.GasK, expo = (k - 1) / k;
            if (m.Speed < m.SpeedRangeMin - 0.5 || m.Speed > m.SpeedRangeMax + 0.5) flags |= FlagSpeedRange;
            double ps1G = m.hedHedRods[1].hedSuctionPress, pdNG = m.hedHedRods[Math.Max(1, n)].hedDischPress;
            if (ps1G < m.PsRangeMin || ps1G > m.PsRangeMax) flags |= FlagSuctionRange;
            if (pdNG < m.PdRangeMin || pdNG > m.PdRangeMax) flags |= FlagDischargeRange;
            double gasHP = 0, unitFlow = 0;
            for (int s = 1; s <= n; s++)
            {
                ref StageRecord st = ref m.hedHedRods[s];
                double ps = st.hedSuctionPress + m.AtmPress, pd = st.hedDischPress + m.AtmPress;
                double ratio = ps > 0 ? Math.Max(1.0, pd / ps) : 1.0;
                double tsR = st.hedSuctionTemp + 459.67;
                double tdR = tsR * Math.Pow(ratio, expo);
                if (tdR - 459.67 > m.MaxDischTempF) flags |= FlagDischargeTemp;
                double stageHP = 0, stageFlow = 0;
                for (int c = 1; c <= m.NumCyl; c++)
                {
                    CylinderData cy = m.cyl[c];
                    if (cy.Stage != s || cy.Omitted) continue;
                    double[] area = { inch2 * cy.Bore * cy.Bore, inch2 * (cy.Bore * cy.Bore - cy.Rod * cy.Rod) };
                    double[] clearance = { cy.HEClearance + cy.StepHEClearance[step], cy.CEClearance + cy.StepCEClearance[step] };
                    bool[] off = { cy.StepHEOff[step], cy.StepCEOff[step] };
                    for (int e = 0; e < 2; e++)
                    {
                        double acfm = 0, hp = 0;
                        if (!off[e])
                        {
                            // Volumetric efficiency, percent: 97 - ratio - clearance * (ratio^(1/k) - 1).
                            double ve = (97.0 - ratio - clearance[e] * (Math.Pow(ratio, 1.0 / k) - 1.0)) / 100.0;
                            if (ve <= 0) { ve = 0; flags |= FlagNoFlow; }
                            acfm = area[e] * cy.Stroke / 1728.0 * m.Speed * ve;
                            hp = 144.0 * ps * acfm / 33000.0 * (k / (k - 1)) * (Math.Pow(ratio, expo) - 1.0);
                        }
                        double scfm = acfm * (ps / m.BasePressPsiA) * (m.BaseTempR / tsR) * (m.BaseZ / m.GasZ);
                        stageFlow += scfm * 1440.0 / 1e6;
                        stageHP += hp * 1.06;
                        if (single)
                        {
                            cy.GasHP[e] = hp;
                            cy.ValveLossHP[e] = hp * 0.05;
                            cy.PackingLossHP[e] = hp * 0.01;
                            cy.DischTempR[e] = acfm > 0 ? tdR : tsR;
                            cy.Flow[e] = scfm * 1440.0 / 1e6;
                        }
                    }
                    double psG = st.hedSuctionPress, pdG = st.hedDischPress;
                    double comp = pdG * area[0] - psG * area[1], tens = pdG * area[1] - psG * area[0];
                    if (m.RodLoadComp > 0 && comp > m.RodLoadComp) flags |= FlagRodCompression;
                    if (m.RodLoadTens > 0 && tens > m.RodLoadTens) flags |= FlagRodTension;
                    double revHE = comp + tens > 0 ? 180.0 * Math.Max(0, tens) / (Math.Max(0, comp) + Math.Max(0, tens)) : 0;
                    double revCE = comp + tens > 0 ? 180.0 * Math.Max(0, comp) / (Math.Max(0, comp) + Math.Max(0, tens)) : 0;
                    if (Math.Min(revHE, revCE) < m.PinRevDegrees) flags |= FlagNoReversal;
                    if (single)
                    {
                        cy.RodLoadComp = comp; cy.RodLoadTens = tens; cy.ReversalHE = revHE; cy.ReversalCE = revCE;
                    }
                }
                if (s == 1) unitFlow = stageFlow;
                gasHP += stageHP;
                if (single)
                {
                    st.hedDischTempR = tdR;
                    st.hedGasHP = stageHP;
                    st.hedFlow = stageFlow;
                }
            }
            double bhp = gasHP / m.FrameMechEff * m.HPAdjustment + m.eccAux;
            if (m.FrameMaxAllowedBHP > 0 && bhp > m.FrameMaxAllowedBHP * PLCTolerance) flags |= FlagOverload;
            m.LSLoad[step] = bhp;
            m.LSFlow[step] = unitFlow;
            m.LSErrorFlags[step] = flags;
            if ((flags & 0x2060) == 0)
            {
                m.LSSavedLoad[step] = bhp;
                m.LSSavedFlow[step] = unitFlow;
            }
            if (single)
            {
                m.BrakeHP = bhp;
                m.UnitFlow = unitFlow;
                m.FuelRate = bhp * m.HeatRate / m.FuelLHV / 1000.0;
                m.FrameFricItr = bhp * (1 - m.FrameMechEff);
            }
        }
    }
}
