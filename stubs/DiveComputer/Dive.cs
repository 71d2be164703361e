// Stand-in for the dive computer hardware (see README, "Stand-ins"): one dive record of a unit's
// memory, with its gases and its depth samples.
namespace DiveComputer
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Linq;

    public class Dive
    {
        public class Gas
        {
            public int FO2, TankSize, StartP, EndP;
        }

        public class Sample
        {
            public double Depth;
            public int Tank;
            public bool BookMark;
        }

        public DateTime Start;
        public int Mode, Sampling;
        public double WaterTemp;
        public bool FreshWater;
        public List<Gas> Gases = new List<Gas>();
        public List<Sample> Samples = new List<Sample>();
        public List<string> Warnings = new List<string>();

        /// <summary>
        /// Start=yyyy/MM/dd HH:mm, Mode (1 dive, 2 gauge, 4 free), Sampling (s), WaterTemp (C),
        /// FreshWater, Gas1..Gas3=FO2,tank size (L),start bar,end bar, and Samples: the depths (m)
        /// one per sampling interval, "depth/n" while breathing gas n, either followed by "*" where
        /// the diver set a bookmark; optional Warnings=the LogData Warning members that the dive
        /// raised, without their prefix (Deco,Ascent).
        /// </summary>
        public Dive(Dictionary<string, string> record)
        {
            var inv = CultureInfo.InvariantCulture;
            Start = DateTime.ParseExact(record["Start"], "yyyy/MM/dd HH:mm", inv);
            Mode = int.Parse(record["Mode"], inv);
            Sampling = int.Parse(record["Sampling"], inv);
            WaterTemp = double.Parse(record["WaterTemp"], inv);
            FreshWater = bool.Parse(record["FreshWater"]);
            for (int n = 1; record.ContainsKey("Gas" + n); n++)
            {
                int[] v = record["Gas" + n].Split(',').Select(s => int.Parse(s, inv)).ToArray();
                Gases.Add(new Gas { FO2 = v[0], TankSize = v[1], StartP = v[2], EndP = v[3] });
            }
            foreach (string token in record["Samples"].Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] v = token.TrimEnd('*').Split('/');
                Samples.Add(new Sample { Depth = double.Parse(v[0], inv), Tank = v.Length > 1 ? int.Parse(v[1], inv) - 1 : 0, BookMark = token.EndsWith("*") });
            }
            if (record.ContainsKey("Warnings"))
                Warnings.AddRange(record["Warnings"].Split(','));
        }
    }
}
