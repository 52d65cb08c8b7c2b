/*
 * Picks the load steps a unit can move to next from a given step, working on the kernel's native
 * data block through raw pointer offsets. Each NSUandNSD_* entry point runs in the same order. It
 * sets pressures through Module1, then calls bma and FindMinMaxFlowLoadLoadSteps with the first
 * byte of classMethodologiesObj held at 1. It refreshes the given step's record and searches
 * NextLSUp and NextLSDown under its own rules. It then passes both through NSUandNSD_SanityCheck
 * and closes with calls on CurrLoadStep. The NextLoadStep*, LS* and StartUpLoadStep getters report
 * step numbers, converting them to user numbering on request.
 */
using System;
using System.Runtime.InteropServices;

namespace eRCM_Kernel
{
    public partial class eRCM_KernelControl : IDisposable
    {
        /// <summary>
        /// Returns up to NumElements step numbers after CurrLoadStep whose load is below the
        /// current step's by more than the relative tolerance at offset 531736. They come in
        /// ascending order and unused slots hold -1. NextLSUp and NextLSDown are not touched.
        /// </summary>
        public unsafe int[] GetNSDSequence(int NumElements)
        {
            // Clamping keeps the array between 1 and 10 long: 0 or a negative count becomes 1, and
            // 15 becomes 10.
            if (NumElements < 1)
            {
                NumElements = 1;
            }
            else if (NumElements > 10)
            {
                NumElements = 10;
            }
            int loadStep = this.CurrLoadStep;
            int found = 0;
            int[] sequence = new int[NumElements];
            // Load-step records are 80 bytes apart, so with CurrLoadStep 3 every field below is
            // read at 240 plus its offset.
            int offset = loadStep * 80;
            byte* data = (byte*)this.classMainObj;
            // When any bit of 8288 is set in this step's 64-bit flag word, the record's two
            // doubles are first overwritten from the per-step tables at 541488 and 542696 (8 bytes
            // per step). The comparison then uses those table values.
            if ((*(long*)(data + offset + 21008) & 8288L) != 0)
            {
                *(double*)(data + offset + 20936) = *(double*)(data + loadStep * 8 + 541488);
                *(double*)(data + offset + 20944) = *(double*)(data + loadStep * 8 + 542696);
            }
            double currentLoad = *(double*)(data + offset + 20936);
            // -1 marks an empty slot, so a caller can stop at the first -1.
            for (int i = 0; i <= NumElements - 1; i = i + 1)
            {
                sequence[i] = -1;
            }
            // Scans up to the step count at 202652. A step qualifies only with a zero flag word, a
            // lower load and a relative difference above the tolerance. For example, a current
            // load of 1000 and a candidate of 950 give |0.95 - 1| = 0.05, which must exceed the
            // value at 531736.
            for (int step = this.CurrLoadStep + 1; step <= *(int*)(data + 202652); step = step + 1)
            {
                int stepOffset = step * 80;
                if (*(long*)(data + stepOffset + 21008) == 0 && *(double*)(data + stepOffset + 20936) < currentLoad && Math.Abs(*(double*)(data + stepOffset + 20936) / currentLoad - 1) > *(double*)(data + 531736))
                {
                    sequence[found] = step;
                    found = found + 1;
                    // Stopping once every slot is filled keeps found from indexing past the array.
                    if (found > NumElements - 1)
                    {
                        break;
                    }
                }
            }
            // Keeps this object reachable until the raw-pointer work on its native block is
            // finished.
            GC.KeepAlive(this);
            return sequence;
        }

        public void SetAllowOfflineSafetyCalcs(int value)
        {
            // Any non-zero value turns the flag on.
            if (value == 0)
            {
                this.CalcOfflineSafetyMap = false;
            }
            else
            {
                this.CalcOfflineSafetyMap = true;
            }
        }

        /// <summary>
        /// Sets NextLSUp and NextLSDown for TheLS according to the mode at 531752. Mode 31
        /// considers only the adjacent steps. Mode 41 takes adjacent steps whose group values
        /// match, otherwise the nearest step in TheLS's group, and may set VVCPTransLoadStep toward
        /// BestLoadStep. Other modes leave both fields as they were before the sanity check. Always
        /// returns 0.
        /// </summary>
        public unsafe int NSUandNSD_SpecialVVCPMode(int TheLS)
        {
            double loadScale;
            double maxLoad;
            byte* data = (byte*)this.classMainObj;
            // When the value at 33832 is positive, loadScale is the value at 33976 divided by that
            // value capped at 1. So 1000 and 0.5 give 2000, while 1000 and 2 give 1000. Otherwise
            // loadScale is the 33976 value and maxLoad comes from 33784.
            if (*(double*)(data + 33832) > 0)
            {
                loadScale = *(double*)(data + 33976) / Math.Min(1, *(double*)(data + 33832));
                maxLoad = *(double*)(data + 33976);
            }
            else
            {
                loadScale = *(double*)(data + 33976);
                maxLoad = *(double*)(data + 33784);
            }
            // A candidate may exceed maxLoad by 0.5%: a maxLoad of 1000 allows up to 1005.
            double loadLimit = maxLoad * 1.005;
            double dischargePressure = this.CurrPd;
            // The last stage's record is found by the stage count at 202640 with 744 bytes per
            // stage. Only when its pressure at 57896 differs from CurrPd is the value at 58232
            // zeroed and CurrPd passed to bnb.
            Module1.bne(this.classKernelObj, this.CurrPs, 1, false);
            data = (byte*)this.classMainObj;
            byte* lastStage = data + *(int*)(data + 202640) * 744;
            if (*(double*)(lastStage + 57896) != dischargePressure)
            {
                *(double*)(lastStage + 58232) = 0;
                Module1.bnb(this.classKernelObj, dischargePressure, *(int*)((byte*)this.classMainObj + 202640), false);
            }
            // The first byte of classMethodologiesObj is forced to 1 only around the bma and
            // FindMinMaxFlowLoadLoadSteps calls, then restored, so the caller's setting survives.
            classMethodologies* methodologies = this.classMethodologiesObj;
            bool savedFlag = *(byte*)methodologies != 0;
            *(byte*)methodologies = 1;
            Module1.bma(this.classMethodologiesObj, false);
            this.FindMinMaxFlowLoadLoadSteps();
            *(bool*)this.classMethodologiesObj = savedFlag;
            int offset = TheLS * 80;
            data = (byte*)this.classMainObj;
            // Same refresh from the per-step tables as in GetNSDSequence, applied to TheLS before
            // its load is read.
            if ((*(long*)(data + offset + 21008) & 8288L) != 0)
            {
                *(double*)(data + offset + 20936) = *(double*)(data + TheLS * 8 + 541488);
                *(double*)(data + offset + 20944) = *(double*)(data + TheLS * 8 + 542696);
            }
            double maxChange = *(double*)(data + 531744);
            this.NSUpDown_CheckLSPressureOOR();
            // Reset here so it holds only a step found by this call; only the mode 41 branch sets
            // it again.
            this.VVCPTransLoadStep = -1;
            data = (byte*)this.classMainObj;
            int mode = *(int*)(data + 531752);
            double currentLoad = *(double*)(data + offset + 20936);
            if (mode == 31)
            {
                // Mode 31 looks only at TheLS-1. The offset 20928 is offset-80+21008, the flag
                // word of the step above, and 20856 is that step's load. (TheLS+72)*864 is the
                // first byte of record (TheLS-1)+73.
                if (TheLS > 1 && *(long*)(data + offset + 20928) == 0)
                {
                    double upLoad = *(double*)(data + offset + 20856);
                    // The move is allowed when the neighbour's load is within loadLimit and
                    // |upLoad - currentLoad| / loadScale is at most maxChange. For example, moving
                    // from 1000 to 1040 with loadScale 2000 gives 0.02.
                    if (upLoad <= loadLimit && *(data + (TheLS + 72) * 864) == 1 && Math.Abs((upLoad - currentLoad) / loadScale) <= maxChange)
                    {
                        this.NextLSUp = TheLS - 1;
                    }
                }
                // Same test for TheLS+1: 21088 and 21016 are its flag word and load, and
                // (TheLS+74)*864 is its 864-byte record.
                if (TheLS < *(int*)(data + 202652) && *(long*)(data + offset + 21088) == 0)
                {
                    double downLoad = *(double*)(data + offset + 21016);
                    if (downLoad <= loadLimit && *(data + (TheLS + 74) * 864) == 1 && Math.Abs((downLoad - currentLoad) / loadScale) <= maxChange)
                    {
                        this.NextLSDown = TheLS + 1;
                    }
                }
            }
            else if (mode == 41)
            {
                double loadChange = 0;
                // stepInfo+63064, +63928 and +64792 are the ints at +856 in the 864-byte records
                // of TheLS-1, TheLS and TheLS+1, with each record based at (step+73)*864. A
                // neighbour counts only when its value matches TheLS's.
                byte* stepInfo = data + TheLS * 864;
                if (TheLS > 1)
                {
                    if (*(int*)(stepInfo + 63064) == *(int*)(stepInfo + 63928) && *(data + (TheLS + 72) * 864) == 1 && *(long*)(data + offset + 20928) == 0)
                    {
                        double upLoad = *(double*)(data + offset + 20856);
                        if (upLoad <= loadLimit)
                        {
                            loadChange = Math.Abs((upLoad - currentLoad) / loadScale);
                            if (loadChange <= maxChange)
                            {
                                this.NextLSUp = TheLS - 1;
                            }
                        }
                    }
                }
                if (TheLS < *(int*)(data + 202652))
                {
                    if (*(int*)(stepInfo + 64792) == *(int*)(stepInfo + 63928) && *(data + (TheLS + 74) * 864) == 1 && *(long*)(data + offset + 21088) == 0 && *(double*)(data + offset + 21016) <= loadLimit && Math.Abs((*(double*)(data + offset + 21016) - currentLoad) / loadScale) <= maxChange)
                    {
                        this.NextLSDown = TheLS + 1;
                    }
                }
                // When either neighbour failed, the search moves outward for the nearest step
                // whose +860 value matches TheLS's, whose first byte is 1 and whose flag word is
                // zero, under the same load limits. The first hit in each direction wins.
                if (this.NextLSUp == -1 || this.NextLSDown == -1)
                {
                    // 63932 is the int at +860 in TheLS's own record.
                    int group = *(int*)(data + TheLS * 864 + 63932);
                    if (this.NextLSUp == -1)
                    {
                        for (int step = TheLS - 1; step >= 1; step = step - 1)
                        {
                            byte* info = data + (step + 73) * 864;
                            byte* stepData = data + step * 80 + 20936;
                            // stepData+72 lands on the 64-bit flag word at 21008 of the same
                            // 80-byte record.
                            if (*(int*)(info + 860) == group && *info == 1 && *(long*)(stepData + 72) == 0)
                            {
                                double load = *(double*)stepData;
                                if (load <= loadLimit && Math.Abs((load - currentLoad) / loadScale) <= maxChange)
                                {
                                    this.NextLSUp = step;
                                    break;
                                }
                            }
                        }
                    }
                    if (this.NextLSDown == -1)
                    {
                        for (int step = TheLS + 1; step <= *(int*)(data + 202652); step = step + 1)
                        {
                            byte* info = data + (step + 73) * 864;
                            byte* stepData = data + step * 80 + 20936;
                            if (*(int*)(info + 860) == group && *info == 1 && *(long*)(stepData + 72) == 0)
                            {
                                double load = *(double*)stepData;
                                if (load <= loadLimit && Math.Abs((load - currentLoad) / loadScale) <= maxChange)
                                {
                                    this.NextLSDown = step;
                                    break;
                                }
                            }
                        }
                    }
                    // With no step up and TheLS not the best step, the search runs from step 1 for
                    // the first step sharing TheLS's +856 value and BestLoadStep's +860 value.
                    // That step goes to VVCPTransLoadStep, not NextLSUp.
                    if (this.NextLSUp == -1 && TheLS != this.BestLoadStep)
                    {
                        int stageGroup = *(int*)(data + TheLS * 864 + 63928);
                        int bestGroup = *(int*)(data + this.BestLoadStep * 864 + 63932);
                        for (int step = 1; step <= *(int*)(data + 202652); step = step + 1)
                        {
                            byte* info = data + (step + 73) * 864;
                            byte* stepData = data + step * 80 + 20936;
                            if (*(int*)(info + 856) == stageGroup && *info == 1 && *(int*)(info + 860) == bestGroup && *(long*)(stepData + 72) == 0)
                            {
                                double load = *(double*)stepData;
                                if (load <= loadLimit && Math.Abs((load - currentLoad) / loadScale) <= maxChange)
                                {
                                    this.VVCPTransLoadStep = step;
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            // UseBHP is false here, so the mode 1 and 11 tests compare the second value rather
            // than the load.
            this.NSUandNSD_SanityCheck(this.NextLSUp, this.NextLSDown, TheLS, loadScale, maxChange, false);
            *(long*)((byte*)this.classMainObj + 203944) = 0;
            // The closing calls work on CurrLoadStep, not TheLS. After zeroing the value at
            // 203944, they call bnn, bnc with the last stage's pressure, bno, bnf for each stage
            // from 2 with its value at 57872, and bmb.
            Module1.bnn(this.classKernelObj, this.CurrLoadStep);
            data = (byte*)this.classMainObj;
            Module1.bnc(this.classKernelObj, *(double*)(data + 58616), this.CurrPs, *(double*)(data + *(int*)(data + 202640) * 744 + 57896));
            Module1.bno(this.classKernelObj, this.CurrLoadStep);
            for (int stage = 2; stage <= *(int*)((byte*)this.classMainObj + 202640); stage = stage + 1)
            {
                Module1.bnf(this.classKernelObj, *(double*)((byte*)this.classMainObj + stage * 744 + 57872), stage, true);
            }
            Module1.bmb(this.classMethodologiesObj, this.CurrLoadStep, true, true);
            this.NSUpDown_CheckLSPressureOOR();
            GC.KeepAlive(this);
            return 0;
        }

        /// <summary>
        /// Sets NextLSUp to the nearest lower-indexed step that has positive load and second value,
        /// stays within the limits and improves on TheLS. Mode 13 needs a higher load; any other
        /// mode needs a higher value at 20944. NextLSDown comes only from NSUandNSD_NoOptimization
        /// run under a lowered mode. Returns 0.
        /// </summary>
        public unsafe int NSUandNSD_SequenceOn_Flow_Load(int TheLS)
        {
            double loadScale;
            double maxLoad;
            byte* data = (byte*)this.classMainObj;
            if (*(double*)(data + 33832) > 0)
            {
                loadScale = *(double*)(data + 33976) / Math.Min(1, *(double*)(data + 33832));
                maxLoad = *(double*)(data + 33976);
            }
            else
            {
                loadScale = *(double*)(data + 33976);
                maxLoad = *(double*)(data + 33784);
            }
            double loadLimit = maxLoad * 1.005;
            double dischargePressure = this.CurrPd;
            Module1.bne(this.classKernelObj, this.CurrPs, 1, false);
            data = (byte*)this.classMainObj;
            byte* lastStage = data + *(int*)(data + 202640) * 744;
            if (*(double*)(lastStage + 57896) != dischargePressure)
            {
                *(double*)(lastStage + 58232) = 0;
                Module1.bnb(this.classKernelObj, dischargePressure, *(int*)((byte*)this.classMainObj + 202640), false);
            }
            classMethodologies* methodologies = this.classMethodologiesObj;
            bool savedFlag = *(byte*)methodologies != 0;
            *(byte*)methodologies = 1;
            Module1.bma(this.classMethodologiesObj, false);
            this.FindMinMaxFlowLoadLoadSteps();
            *(bool*)this.classMethodologiesObj = savedFlag;
            int offset = TheLS * 80;
            data = (byte*)this.classMainObj;
            if ((*(long*)(data + offset + 21008) & 8288L) != 0)
            {
                *(double*)(data + offset + 20936) = *(double*)(data + TheLS * 8 + 541488);
                *(double*)(data + offset + 20944) = *(double*)(data + TheLS * 8 + 542696);
            }
            // Mode 13 compares loads and passes UseBHP true to the sanity check; every other mode
            // compares the second value.
            bool useBhp = *(int*)(data + 531752) == 13;
            double maxChange = *(double*)(data + 531744);
            this.NSUpDown_CheckLSPressureOOR();
            data = (byte*)this.classMainObj;
            for (int step = TheLS - 1; step >= 1; step = step - 1)
            {
                // A step whose first byte at (step+73)*864 is zero is skipped.
                if (*(data + (step + 73) * 864) != 0)
                {
                    int stepOffset = step * 80;
                    double load = *(double*)(data + stepOffset + 20936);
                    if (load > 0 && *(double*)(data + stepOffset + 20944) > 0 && load <= loadLimit && *(long*)(data + stepOffset + 21008) == 0 && Math.Abs(load - *(double*)(data + offset + 20936)) / loadScale <= maxChange
                        && (useBhp ? load > *(double*)(data + offset + 20936) : *(double*)(data + stepOffset + 20944) > *(double*)(data + offset + 20944)))
                    {
                        this.NextLSUp = step;
                        break;
                    }
                }
            }
            // NextLSDown is cleared so only NoOptimization can set it. NextLSUp is saved and
            // restored around that call so this method's result is kept.
            this.NextLSDown = -1;
            int savedUp = this.NextLSUp;
            int* modePtr = (int*)((byte*)this.classMainObj + 531752);
            int mode = *modePtr;
            // The mode is lowered for the call, 3 to 2 and 13 to 12, then restored. With any other
            // mode NoOptimization is not called and NextLSDown stays -1.
            if (mode == 3)
            {
                *modePtr = 2;
                this.NSUandNSD_NoOptimization(TheLS);
            }
            else if (mode == 13)
            {
                *modePtr = 12;
                this.NSUandNSD_NoOptimization(TheLS);
            }
            this.NextLSUp = savedUp;
            *(int*)((byte*)this.classMainObj + 531752) = mode;
            this.NSUandNSD_SanityCheck(this.NextLSUp, this.NextLSDown, TheLS, loadScale, maxChange, useBhp);
            *(long*)((byte*)this.classMainObj + 203944) = 0;
            Module1.bnn(this.classKernelObj, this.CurrLoadStep);
            data = (byte*)this.classMainObj;
            Module1.bnc(this.classKernelObj, *(double*)(data + 58616), this.CurrPs, *(double*)(data + *(int*)(data + 202640) * 744 + 57896));
            Module1.bno(this.classKernelObj, this.CurrLoadStep);
            for (int stage = 2; stage <= *(int*)((byte*)this.classMainObj + 202640); stage = stage + 1)
            {
                Module1.bnf(this.classKernelObj, *(double*)((byte*)this.classMainObj + stage * 744 + 57872), stage, true);
            }
            Module1.bmb(this.classMethodologiesObj, this.CurrLoadStep, true, true);
            this.NSUpDown_CheckLSPressureOOR();
            GC.KeepAlive(this);
            return 0;
        }

        /// <summary>
        /// Takes the nearest usable step on each side of TheLS by index, with no need to improve
        /// load or flow. Only when none is found below does it fall back to
        /// NSUandNSD_NoOptimization under mode 12, keeping this call's NextLSUp. Returns 0.
        /// </summary>
        public unsafe int NSUandNSD_Sequence_Only(int TheLS)
        {
            double loadScale;
            double maxLoad;
            byte* data = (byte*)this.classMainObj;
            if (*(double*)(data + 33832) > 0)
            {
                loadScale = *(double*)(data + 33976) / Math.Min(1, *(double*)(data + 33832));
                maxLoad = *(double*)(data + 33976);
            }
            else
            {
                loadScale = *(double*)(data + 33976);
                maxLoad = *(double*)(data + 33784);
            }
            double loadLimit = maxLoad * 1.005;
            double dischargePressure = this.CurrPd;
            Module1.bne(this.classKernelObj, this.CurrPs, 1, false);
            data = (byte*)this.classMainObj;
            byte* lastStage = data + *(int*)(data + 202640) * 744;
            if (*(double*)(lastStage + 57896) != dischargePressure)
            {
                *(double*)(lastStage + 58232) = 0;
                Module1.bnb(this.classKernelObj, dischargePressure, *(int*)((byte*)this.classMainObj + 202640), false);
            }
            classMethodologies* methodologies = this.classMethodologiesObj;
            bool savedFlag = *(byte*)methodologies != 0;
            *(byte*)methodologies = 1;
            Module1.bma(this.classMethodologiesObj, false);
            this.FindMinMaxFlowLoadLoadSteps();
            *(bool*)this.classMethodologiesObj = savedFlag;
            int offset = TheLS * 80;
            data = (byte*)this.classMainObj;
            if ((*(long*)(data + offset + 21008) & 8288L) != 0)
            {
                *(double*)(data + offset + 20936) = *(double*)(data + TheLS * 8 + 541488);
                *(double*)(data + offset + 20944) = *(double*)(data + TheLS * 8 + 542696);
            }
            double maxChange = *(double*)(data + 531744);
            this.NSUpDown_CheckLSPressureOOR();
            data = (byte*)this.classMainObj;
            // Up means a lower index, scanned from TheLS-1 to 1. Down means a higher index,
            // scanned from TheLS+1 to the count at 202652. In each direction the first step
            // passing every test wins.
            for (int step = TheLS - 1; step >= 1; step = step - 1)
            {
                if (*(data + (step + 73) * 864) != 0)
                {
                    int stepOffset = step * 80;
                    double load = *(double*)(data + stepOffset + 20936);
                    if (load > 0 && *(double*)(data + stepOffset + 20944) > 0 && load <= loadLimit && *(long*)(data + stepOffset + 21008) == 0 && Math.Abs(load - *(double*)(data + offset + 20936)) / loadScale <= maxChange)
                    {
                        this.NextLSUp = step;
                        break;
                    }
                }
            }
            for (int step = TheLS + 1; step <= *(int*)(data + 202652); step = step + 1)
            {
                if (*(data + (step + 73) * 864) != 0)
                {
                    int stepOffset = step * 80;
                    double load = *(double*)(data + stepOffset + 20936);
                    if (load > 0 && *(double*)(data + stepOffset + 20944) > 0 && load <= loadLimit && *(long*)(data + stepOffset + 21008) == 0 && Math.Abs(load - *(double*)(data + offset + 20936)) / loadScale <= maxChange)
                    {
                        this.NextLSDown = step;
                        break;
                    }
                }
            }
            // The mode is forced to 12 whatever it was, then restored after the call.
            if (this.NextLSDown == -1)
            {
                int savedUp = this.NextLSUp;
                int* modePtr = (int*)((byte*)this.classMainObj + 531752);
                int mode = *modePtr;
                *modePtr = 12;
                this.NSUandNSD_NoOptimization(TheLS);
                this.NextLSUp = savedUp;
                *(int*)((byte*)this.classMainObj + 531752) = mode;
            }
            this.NSUandNSD_SanityCheck(this.NextLSUp, this.NextLSDown, TheLS, loadScale, maxChange, false);
            *(long*)((byte*)this.classMainObj + 203944) = 0;
            Module1.bnn(this.classKernelObj, this.CurrLoadStep);
            data = (byte*)this.classMainObj;
            Module1.bnc(this.classKernelObj, *(double*)(data + 58616), this.CurrPs, *(double*)(data + *(int*)(data + 202640) * 744 + 57896));
            Module1.bno(this.classKernelObj, this.CurrLoadStep);
            for (int stage = 2; stage <= *(int*)((byte*)this.classMainObj + 202640); stage = stage + 1)
            {
                Module1.bnf(this.classKernelObj, *(double*)((byte*)this.classMainObj + stage * 744 + 57872), stage, true);
            }
            Module1.bmb(this.classMethodologiesObj, this.CurrLoadStep, true, true);
            this.NSUpDown_CheckLSPressureOOR();
            GC.KeepAlive(this);
            return 0;
        }

        /// <summary>
        /// Sets NextLSUp or NextLSDown to -1 when LSU or LSD is in 1..count and fails a test
        /// against TheLS; a value outside that range, such as -1, skips the tests. It only ever
        /// clears fields, so a valid LSU cannot bring back a field that is already -1. Callers pass
        /// loadScale as RatedLoad.
        /// </summary>
        public unsafe void NSUandNSD_SanityCheck(int LSU, int LSD, int TheLS, double RatedLoad, double MaxChange, [MarshalAs(UnmanagedType.U1)] bool UseBHP)
        {
            double inverseLoad;

            int mode;

            byte* data = (byte*)this.classMainObj;
            if (LSU > 0 && LSU <= *(int*)(data + 202652))
            {
                int upOffset = LSU * 80;
                int currentOffset = TheLS * 80;
                inverseLoad = 1 / RatedLoad;
                // A step that is too large is rejected: the load difference divided by RatedLoad
                // exceeds MaxChange.
                if (Math.Abs(*(double*)(data + upOffset + 20936) - *(double*)(data + currentOffset + 20936)) * inverseLoad > MaxChange)
                {
                    this.NextLSUp = -1;
                }
                if (*(long*)(data + upOffset + 21008) != 0)
                {
                    this.NextLSUp = -1;
                }
                mode = *(int*)(data + 531752);
                // In modes 1 and 11 a step too close to TheLS is rejected. With UseBHP this means
                // a relative load difference under 0.003; for example, 1000 against 1002 on
                // RatedLoad 1000 gives 0.002. Otherwise it means a second-value difference under
                // 0.5% of TheLS's, as with 100 against 100.4.
                if (mode == 1 || mode == 11)
                {
                    if (UseBHP)
                    {
                        if (Math.Abs(*(double*)(data + upOffset + 20936) - *(double*)(data + currentOffset + 20936)) * inverseLoad < 0.003)
                        {
                            this.NextLSUp = -1;
                        }
                    }
                    else if (Math.Abs(*(double*)(data + upOffset + 20944) - *(double*)(data + currentOffset + 20944)) < *(double*)(data + currentOffset + 20944) * 0.005)
                    {
                        this.NextLSUp = -1;
                    }
                }
                // Mode 31 accepts only adjacent steps. Mode 41 accepts a non-adjacent step only
                // when its +860 group value matches TheLS's.
                if (*(int*)(data + 531752) == 31 && Math.Abs(LSU - TheLS) != 1)
                {
                    this.NextLSUp = -1;
                }
                if (*(int*)(data + 531752) == 41 && Math.Abs(LSU - TheLS) != 1)
                {
                    if (*(int*)(data + LSU * 864 + 63932) != *(int*)(data + TheLS * 864 + 63932))
                    {
                        this.NextLSUp = -1;
                    }
                }
            }
            // The down step goes through the same tests and clears NextLSDown instead.
            if (LSD > 0 && LSD <= *(int*)(data + 202652))
            {
                int downOffset = LSD * 80;
                int currentOffset = TheLS * 80;
                inverseLoad = 1 / RatedLoad;
                if (Math.Abs(*(double*)(data + downOffset + 20936) - *(double*)(data + currentOffset + 20936)) * inverseLoad > MaxChange)
                {
                    this.NextLSDown = -1;
                }
                if (*(long*)(data + downOffset + 21008) != 0)
                {
                    this.NextLSDown = -1;
                }
                mode = *(int*)(data + 531752);
                if (mode == 1 || mode == 11)
                {
                    if (UseBHP)
                    {
                        if (Math.Abs(*(double*)(data + downOffset + 20936) - *(double*)(data + currentOffset + 20936)) * inverseLoad < 0.003)
                        {
                            this.NextLSDown = -1;
                        }
                    }
                    else if (Math.Abs(*(double*)(data + downOffset + 20944) - *(double*)(data + currentOffset + 20944)) < *(double*)(data + currentOffset + 20944) * 0.005)
                    {
                        this.NextLSDown = -1;
                    }
                }
                if (*(int*)(data + 531752) == 31 && Math.Abs(LSD - TheLS) != 1)
                {
                    this.NextLSDown = -1;
                }
                if (*(int*)(data + 531752) == 41 && Math.Abs(LSD - TheLS) != 1)
                {
                    if (*(int*)(data + LSD * 864 + 63932) != *(int*)(data + TheLS * 864 + 63932))
                    {
                        this.NextLSDown = -1;
                    }
                }
            }
        }

        public int NextLoadStepUp()
        {
            // Only positive step numbers are converted when UseUserLSNumsForAutomation is set; 0
            // and -1 pass through unchanged so callers can still test for no step.
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.NextLSUp > 0)
                {
                    return this.ConvertACILSToUserLS(this.NextLSUp);
                }
            }
            return this.NextLSUp;
        }

        public int NextLoadStepDown()
        {
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.NextLSDown > 0)
                {
                    return this.ConvertACILSToUserLS(this.NextLSDown);
                }
            }
            return this.NextLSDown;
        }

        public int LSMaxLoad()
        {
            // Same conversion rule as NextLoadStepUp, applied to MaxLoadLS.
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.MaxLoadLS > 0)
                {
                    return this.ConvertACILSToUserLS(this.MaxLoadLS);
                }
            }
            return this.MaxLoadLS;
        }

        public int LSMinLoad()
        {
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.MinLoadLS > 0)
                {
                    return this.ConvertACILSToUserLS(this.MinLoadLS);
                }
            }
            return this.MinLoadLS;
        }

        public int LSMaxFlow()
        {
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.MaxFlowLS > 0)
                {
                    return this.ConvertACILSToUserLS(this.MaxFlowLS);
                }
            }
            return this.MaxFlowLS;
        }

        public int LSMinFlow()
        {
            if (this.UseUserLSNumsForAutomation)
            {
                if (this.MinFlowLS > 0)
                {
                    return this.ConvertACILSToUserLS(this.MinFlowLS);
                }
            }
            return this.MinFlowLS;
        }

        public double OfflineMinSafePs1()
        {
            // Each of these getters returns its stored field with no calculation.
            return this.Offline_MinSafePs1;
        }

        public double OfflineMaxSafePs1()
        {
            return this.Offline_MaxSafePs1;
        }

        public double OfflineMinSafePd1()
        {
            return this.Offline_MinSafePd1;
        }

        public double OfflineMaxSafePd1()
        {
            return this.Offline_MaxSafePd1;
        }

        public double OfflineMinSafePs2()
        {
            return this.Offline_MinSafePs2;
        }

        public double OfflineMaxSafePs2()
        {
            return this.Offline_MaxSafePs2;
        }

        public double OfflineMinSafePd2()
        {
            return this.Offline_MinSafePd2;
        }

        public double OfflineMaxSafePd2()
        {
            return this.Offline_MaxSafePd2;
        }

        public double MaxSpeedCurrentLS()
        {
            return this.SpeedMax_CurrLS;
        }

        public double MinSpeedCurrentLS()
        {
            return this.SpeedMin_CurrLS;
        }

        public double MaxSuctPressureCurrentLS()
        {
            return this.PsMax_CurrLS;
        }

        public double MinSuctPressureCurrentLS()
        {
            return this.PsMin_CurrLS;
        }

        public int StartUpLoadStep(double InletPressurePSIG, double DischargeHeaderPressurePSIG, double StartUpSpeed)
        {
            int startUpStep;

            // A positive result is converted to user numbering when UseUserLSNumsForAutomation is
            // set; any other result is returned as found.
            startUpStep = this.FindStartUpLoadStep(InletPressurePSIG, DischargeHeaderPressurePSIG, StartUpSpeed);
            if (this.UseUserLSNumsForAutomation)
            {
                if (startUpStep > 0)
                {
                    return this.ConvertACILSToUserLS(startUpStep);
                }
            }
            return startUpStep;
        }
    }
}
