// Stand-in for the dive computer hardware (see README, "Stand-ins"): the memory of one simulated
// unit is a text file of Key=Value lines; the settings come first, then one [Dive] record per dive.
namespace DiveComputer
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Text;

    public class Memory
    {
        /// <summary>
        /// Names the folder of connected units; by default it is the folder "DiveComputer" beside
        /// the program, where the build copies the sample unit.
        /// </summary>
        public const string FolderVariable = "DIVECOMPUTER_DIR";
        public const string Extension = ".mem";

        readonly string path;
        readonly List<string> lines;

        public static string Folder
        {
            get
            {
                string folder = Environment.GetEnvironmentVariable(FolderVariable);
                return string.IsNullOrEmpty(folder) ? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DiveComputer") : folder;
            }
        }

        /// <summary>
        /// The names of the connected units of a model, in name order.
        /// </summary>
        public static string[] Connected(string model)
        {
            if (!Directory.Exists(Folder)) return new string[0];
            return Directory.GetFiles(Folder, "*" + Extension).OrderBy(f => f, StringComparer.Ordinal)
                .Where(f => new Memory(f)["Model"] == model).Select(f => Path.GetFileNameWithoutExtension(f)).ToArray();
        }

        /// <summary>
        /// Reads the memory of the unit of that name, or the file at that path.
        /// </summary>
        public Memory(string unit)
        {
            path = unit.EndsWith(Extension) ? unit : Path.Combine(Folder, unit + Extension);
            lines = new List<string>(File.ReadAllLines(path, Encoding.UTF8));
        }

        int HeaderEnd
        {
            get { int n = lines.FindIndex(l => l.StartsWith("[")); return n < 0 ? lines.Count : n; }
        }

        /// <summary>
        /// A setting; null when the memory does not hold it. Setting a value rewrites its line or
        /// adds one at the end of the settings.
        /// </summary>
        public string this[string key]
        {
            get { return All(key).FirstOrDefault(); }
            set
            {
                int n = lines.FindIndex(0, HeaderEnd, l => l.StartsWith(key + "="));
                if (n < 0) lines.Insert(HeaderEnd, key + "=" + value); else lines[n] = key + "=" + value;
            }
        }

        /// <summary>
        /// The values of a setting that occurs on several lines (City).
        /// </summary>
        public IEnumerable<string> All(string key)
        {
            return lines.Take(HeaderEnd).Where(l => l.StartsWith(key + "=")).Select(l => l.Substring(key.Length + 1));
        }

        public List<Dive> Dives
        {
            get
            {
                var dives = new List<Dive>();
                Dictionary<string, string> record = null;
                foreach (string line in lines.Skip(HeaderEnd).Concat(new[] { "[" }))
                {
                    if (line.StartsWith("["))
                    {
                        if (record != null) dives.Add(new Dive(record));
                        record = new Dictionary<string, string>();
                    }
                    else if (line.Contains("="))
                        record[line.Substring(0, line.IndexOf('='))] = line.Substring(line.IndexOf('=') + 1);
                }
                return dives;
            }
        }

        /// <summary>
        /// True when the unit can show every character of the text (setting UserTextChars).
        /// </summary>
        public bool Accepts(string text)
        {
            return (text ?? "").All(c => this["UserTextChars"].IndexOf(c) >= 0);
        }

        public void Save()
        {
            File.WriteAllLines(path, lines, new UTF8Encoding(false));
        }
    }
}
