// Stand-in for the engine's unit file reader. The unit file (.rvf) here is a plain text format of
// this stand-in's own, one "key = value" a line; README.md documents it.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;

namespace eRCM_Kernel
{
    public static class UnitFile
    {
        /// <summary>Reads a unit file into the unit data; false when the file is not a unit file.</summary>
        public static bool Load(classKernel k, string path)
        {
            Module1.Kernelvoid(k);
            classMain m = k.Main;
            var keys = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (string raw in File.ReadAllLines(path))
            {
                string line = raw.Trim();
                int eq = line.IndexOf('=');
                if (line.StartsWith("#") || eq < 1) continue;
                keys[line.Substring(0, eq).Trim()] = line.Substring(eq + 1).Trim();
            }
            try
            {
                int stages = (int)Number(keys, "stages"), cylinders = (int)Number(keys, "cylinders"), steps = (int)Number(keys, "load_steps");
                if (stages < 1 || stages > 6 || cylinders < 1 || steps < 1 || steps > 150) return false;
                m.UnitName = Text(keys, "name", Path.GetFileNameWithoutExtension(path));
                m.UnitNotes = Text(keys, "notes", "");
                m.Version = Text(keys, "version", "");
                m.UserID = (int)Number(keys, "user_id", 0);
                m.lNcylinder = stages;
                m.NumCyl = cylinders;
                m.lmaxnos = steps;
                m.RatedSpeed = Number(keys, "rated_speed");
                m.SpeedRangeMin = Number(keys, "speed_min");
                m.SpeedRangeMax = Number(keys, "speed_max");
                m.FrameRatedBHP = Number(keys, "rated_bhp");
                m.DriverBHPRating = Number(keys, "driver_bhp", m.FrameRatedBHP);
                m.FrameMaxAllowedBHP = Math.Min(m.FrameRatedBHP, m.DriverBHPRating);
                m.FrameMechEff = Number(keys, "mech_eff", 0.95);
                m.eccAux = Number(keys, "aux_hp", 0);
                m.HeatRate = Number(keys, "heat_rate", 8000);
                m.GasInfoType = (int)Number(keys, "gas_info", 0);
                m.GasAnalysis = Text(keys, "gas_analysis", "");
                m.GasK = Number(keys, "gas_k", 1.28);
                m.GasSG = Number(keys, "gas_sg", 0.65);
                m.GasZ = Number(keys, "gas_z", 0.99);
                m.BaseZ = Number(keys, "base_z", 0.998);
                m.BasePressPsiA = Number(keys, "base_pressure", 14.696);
                m.BaseTempR = Number(keys, "base_temperature", 60) + 459.67;
                m.AtmPress = Number(keys, "atm_pressure", 14.696);
                m.PsRangeMin = Number(keys, "ps_min");
                m.PsRangeMax = Number(keys, "ps_max");
                m.PdRangeMin = Number(keys, "pd_min");
                m.PdRangeMax = Number(keys, "pd_max");
                double[] tsMin = List(keys, "ts_min", stages), tsMax = List(keys, "ts_max", stages);
                for (int s = 1; s <= stages; s++) { m.TsRangeMin[s] = tsMin[s - 1]; m.TsRangeMax[s] = tsMax[s - 1]; }
                m.MaxDischTempF = Number(keys, "max_discharge_temp", 350);
                m.RodLoadComp = Number(keys, "rod_load_compression", 0);
                m.RodLoadTens = Number(keys, "rod_load_tension", 0);
                m.NextLSmode = (int)Number(keys, "next_step_mode", 1);
                m.MinPercChangeAllowed = Number(keys, "min_change", 0.01);
                m.MaxPercChangeAllowed = Number(keys, "max_change", 0.5);
                m.cyl = new CylinderData[cylinders + 1];
                for (int c = 1; c <= cylinders; c++)
                {
                    double[] v = List(keys, "cylinder" + c, 6);
                    m.cyl[c] = new CylinderData
                    {
                        Stage = (int)v[0], Bore = v[1], Stroke = v[2], Rod = v[3], HEClearance = v[4], CEClearance = v[5],
                        MechEff = Number(keys, "cylinder" + c + "_mech_eff", 1.0),
                        StepHEClearance = new double[steps + 1], StepCEClearance = new double[steps + 1],
                        StepHEOff = new bool[steps + 1], StepCEOff = new bool[steps + 1],
                    };
                    if (m.cyl[c].Stage < 1 || m.cyl[c].Stage > stages || m.cyl[c].Bore <= m.cyl[c].Rod) return false;
                }
                m.LoadStepNames = new string[steps + 1];
                for (int i = 1; i <= steps; i++)
                {
                    string[] step = Text(keys, "step" + i, null).Split(';');
                    m.LoadStepNames[i] = step[0].Trim();
                    m.LoadSteps[i].LSActive = true;
                    m.LoadSteps[i].LSGroup = (int)Number(keys, "step" + i + "_group", 1);
                    if (step.Length > 1)
                    {
                        foreach (string change in step[1].Split(',')) ApplyChange(m, i, change.Trim());
                    }
                }
            }
            catch (FormatException)
            {
                return false;
            }
            return true;
        }

        /// <summary>A load step change: "HE2+15" adds 15 percent clearance, "CE1 off" unloads that end.</summary>
        private static void ApplyChange(classMain m, int step, string change)
        {
            if (change == "") return;
            bool headEnd = change.StartsWith("HE", StringComparison.OrdinalIgnoreCase);
            if (!headEnd && !change.StartsWith("CE", StringComparison.OrdinalIgnoreCase)) throw new FormatException(change);
            string rest = change.Substring(2);
            int split = rest.IndexOfAny(new[] { '+', ' ' });
            if (split < 1) throw new FormatException(change);
            CylinderData cy = m.cyl[int.Parse(rest.Substring(0, split), CultureInfo.InvariantCulture)];
            string what = rest.Substring(split).Trim();
            if (what.Equals("off", StringComparison.OrdinalIgnoreCase))
            {
                if (headEnd) cy.StepHEOff[step] = true; else cy.StepCEOff[step] = true;
            }
            else
            {
                double added = double.Parse(what.TrimStart('+'), CultureInfo.InvariantCulture);
                if (headEnd) cy.StepHEClearance[step] += added; else cy.StepCEClearance[step] += added;
            }
        }

        private static string Text(Dictionary<string, string> keys, string key, string fallback)
        {
            if (keys.TryGetValue(key, out string value)) return value;
            if (fallback == null) throw new FormatException(key);
            return fallback;
        }

        private static double Number(Dictionary<string, string> keys, string key, double? fallback = null)
        {
            if (!keys.TryGetValue(key, out string value))
            {
                if (fallback == null) throw new FormatException(key);
                return fallback.Value;
            }
            return double.Parse(value, CultureInfo.InvariantCulture);
        }

        private static double[] List(Dictionary<string, string> keys, string key, int count)
        {
            string[] parts = Text(keys, key, null).Split(',');
            if (parts.Length < count) throw new FormatException(key);
            var values = new double[count];
            for (int i = 0; i < count; i++) values[i] = double.Parse(parts[i].Trim(), CultureInfo.InvariantCulture);
            return values;
        }
    }
}
