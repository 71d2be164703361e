/*
 * Keeps the dive log store in memory and mirrors every change to its files. Open reads settings,
 * active logs, recycled logs and plans once into the fields; the other members expect those fields
 * and m_open to be set. Changes to a log or plan write or move its file first and then update the
 * matching list, while Save persists the settings, including the next dive number. The model
 * catalogue and the print templates are read from the program folder each time they are needed,
 * though the product list built from the catalogue is cached until the next Open.
 */
namespace DC_dataLib
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.Serialization;
    using System.Text;
    using System.Text.RegularExpressions;
    using DC_typesLib;

    /// <summary>
    /// The store's files. Under the data folder, Log holds one file per log (DiveNNNNN.lgb, named
    /// by its dive No.), Recycle the logs in the recycle bin in the same form, Simulation one file
    /// per plan, and Settings.xml the environment data, the current product, the next dive number
    /// and the registration and gear lists. The data folder itself is kept in a per-user file. The
    /// model descriptors (PlugIn), the print templates (Print) and the city list ship beside the
    /// program. An .lgb file holds one or more logs, written by DataContractSerializer.
    /// </summary>
    public partial class dataClass
    {
        internal const int E_FAIL = unchecked((int)0x80004005);
        /// <summary>
        /// Negative codes used as the HRESULT of the COMException thrown by Add, Restore,
        /// Descriptor and Supported respectively.
        /// </summary>
        internal const int ERR_DC_NO_EMPTY_NUMBER = -131;
        internal const int ERR_DC_LOGDATA_DUPLICATE = -132;
        internal const int ERR_DC_NO_PLUGIN = -133;
        internal const int ERR_DC_NOT_SUPPORT_MODEL = -134;
        internal const int Air = 21;
        private const double NoWaterTemp = 200.0;
        /// <summary>
        /// File names carry five digits, so Add refuses higher numbers; Neighbour also uses
        /// MaxDiveNo + 1 as the multiplier that keeps a dive number below the start key.
        /// </summary>
        private const uint MaxDiveNo = 99999;
        private const string ProgramName = "DiveLogBook";
        private const string SettingsFile = "Settings.xml";
        /// <summary>
        /// The folder names end with a separator, so a file name can be appended to m_open + folder
        /// directly.
        /// </summary>
        private static readonly string LogFolder = "Log" + Path.DirectorySeparatorChar;
        private static readonly string BinFolder = "Recycle" + Path.DirectorySeparatorChar;
        private static readonly string PlanFolder = "Simulation" + Path.DirectorySeparatorChar;
        /// <summary>
        /// Trimming first and then appending ensures exactly one trailing separator, whether or not
        /// BaseDirectory already ends with one.
        /// </summary>
        private static readonly string ProgramFolder = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
        private static readonly string FolderSetting = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), ProgramName), "DataFolder.txt");

        /// <summary>
        /// A stored log with its dive number.
        /// </summary>
        internal sealed class Entry
        {
            internal uint No;
            internal LogDataClass Log;

            internal string FileName
            {
                // For No 42 this gives Dive00042.lgb; Load reads the number back from the five
                // characters after "Dive".
                get { return "Dive" + No.ToString("D5", CultureInfo.InvariantCulture) + ".lgb"; }
            }
        }

        /// <summary>
        /// These defaults apply when Settings.xml is missing, so numbering starts at dive 1.
        /// </summary>
        [Serializable]
        private sealed class Settings
        {
            internal string CurrentProduct = "ERR";
            internal uint NextDiveNo = 1;
            internal EnvDataClass Env = new EnvDataClass();
            internal RegistrationListClass Registration = new RegistrationListClass();
            internal GearListClass Gear = new GearListClass();
        }

        /// <summary>
        /// Neighbour holds this lock around its call to Open and its scan of m_logs.
        /// </summary>
        internal readonly object m_lock = new object();
        private string m_dataFolder;
        /// <summary>
        /// Null until Open succeeds; afterwards it is the data folder, and every file path below is
        /// built from it.
        /// </summary>
        private string m_open;
        private string m_model = "";
        private Settings m_settings;
        /// <summary>
        /// Built lazily by Products and cleared by Open, so it always follows the loaded settings.
        /// </summary>
        private ProductClass m_product;
        /// <summary>
        /// Both lists are kept in ascending dive number order: Load sorts them and Insert preserves
        /// the order.
        /// </summary>
        private List<Entry> m_logs;
        internal List<Entry> m_bin;
        /// <summary>
        /// Pairs each plan's file name with its plan, in ordinal file name order; SavePlan appends
        /// new plans at the end.
        /// </summary>
        internal List<KeyValuePair<string, SimulationListClass>> m_plans;

        /// <summary>
        /// Loads the data folder on first use; Terminate closes it again.
        /// </summary>
        internal void Open()
        {
            if (m_open != null)
            {
                return;
            }
            string folder = DataFolder;
            Directory.CreateDirectory(folder + LogFolder);
            Directory.CreateDirectory(folder + BinFolder);
            Directory.CreateDirectory(folder + PlanFolder);
            // Without a settings file, the defaults in Settings are used.
            m_settings = File.Exists(folder + SettingsFile) ? Read<Settings>(folder + SettingsFile) : new Settings();
            m_logs = Load(folder + LogFolder);
            m_bin = Load(folder + BinFolder);
            // Ordinal sorting keeps plan indexes stable across runs.
            m_plans = Directory.GetFiles(folder + PlanFolder, "Plan*.sim").OrderBy(f => f, StringComparer.Ordinal)
                .Select(f => new KeyValuePair<string, SimulationListClass>(Path.GetFileName(f), Read<SimulationListClass>(f))).ToList();
            m_product = null;
            // Set last, so if any read above throws, m_open stays null and the next call loads
            // everything again.
            m_open = folder;
        }

        private static List<Entry> Load(string folder)
        {
            // Substring(4, 5) takes the digits after "Dive"; uint.Parse throws on anything else,
            // which makes Open fail. Only the first log of each file is kept.
            return Directory.GetFiles(folder, "Dive*.lgb")
                .Select(f => new Entry { No = uint.Parse(Path.GetFileName(f).Substring(4, 5), CultureInfo.InvariantCulture), Log = Read<LogDataClass[]>(f)[0] })
                .OrderBy(e => e.No).ToList();
        }

        private void Save()
        {
            // If the product list was never built, the stored current product is left unchanged.
            if (m_product != null)
            {
                m_settings.CurrentProduct = m_product.CurrentProduct;
            }
            Write(m_open + SettingsFile, m_settings);
        }

        internal static T Read<T>(string path)
        {
            using (FileStream stream = File.OpenRead(path))
            {
                return (T)new DataContractSerializer(typeof(T)).ReadObject(stream);
            }
        }

        internal static void Write<T>(string path, T value)
        {
            using (FileStream stream = File.Create(path))
            {
                new DataContractSerializer(typeof(T)).WriteObject(stream, value);
            }
        }

        /// <summary>
        /// Stores a new log under the first free dive number from NextDiveNo (at least the dive
        /// number offset + 1) and returns its list index. Numbers of logs in the bin stay taken.
        /// </summary>
        private int Add(LogDataClass log)
        {
            // For example, with NextDiveNo 5, offset 10, and numbers 11 and 12 taken, the search
            // starts at 11, stops at 13, and NextDiveNo becomes 14.
            HashSet<uint> used = new HashSet<uint>(m_logs.Concat(m_bin).Select(e => e.No));
            uint no = Math.Max(m_settings.NextDiveNo, m_settings.Env.OffsetDiveNO + 1);
            while (used.Contains(no))
            {
                no++;
            }
            if (no > MaxDiveNo)
            {
                throw new COMException("No free dive number", ERR_DC_NO_EMPTY_NUMBER);
            }
            // This changes only the in-memory settings; Save writes the value to Settings.xml.
            m_settings.NextDiveNo = no + 1;
            Entry entry = new Entry { No = no, Log = log };
            // The file is written before the list changes, so if writing fails, m_logs stays
            // unchanged.
            Write(m_open + LogFolder + entry.FileName, new[] { log });
            return Insert(m_logs, entry);
        }

        /// <summary>
        /// The lists are kept in dive number order.
        /// </summary>
        private static int Insert(List<Entry> list, Entry entry)
        {
            // For numbers 3, 7 and 9, inserting 8 finds index 2; if no entry has a larger number,
            // the result is -1 and the entry goes at the end.
            int index = list.FindIndex(e => e.No > entry.No);
            index = index < 0 ? list.Count : index;
            list.Insert(index, entry);
            return index;
        }

        internal uint Restore(Entry entry)
        {
            // Only active logs are compared, to the minute of their start; logs in the bin may
            // share a start.
            if (m_logs.Exists(e => SameStart(e.Log, entry.Log)))
            {
                throw new COMException("A log with the same start exists", ERR_DC_LOGDATA_DUPLICATE);
            }
            // The file is moved before either list changes; File.Move throws if the target already
            // exists.
            File.Move(m_open + BinFolder + entry.FileName, m_open + LogFolder + entry.FileName);
            m_bin.Remove(entry);
            // Returns the new index in m_logs, not the dive number.
            return (uint)Insert(m_logs, entry);
        }

        internal void Purge(Entry entry)
        {
            File.Delete(m_open + BinFolder + entry.FileName);
            m_bin.Remove(entry);
        }

        internal static LogInfoClass Info(Entry entry)
        {
            LogDataClass log = entry.Log;
            return new LogInfoClass
            {
                No = entry.No, Name = entry.FileName, Place = log.Place, Site = log.Site, Model = log.Model, mode = log.mode,
                Year = log.Year, Month = log.Month, Day = log.Day, EntryTimeHour = log.EntryTimeHour, EntryTimeMin = log.EntryTimeMin
            };
        }

        private static long Key(ILogData log)
        {
            // Packs the start into the decimal digits year, then two digits each for month, day,
            // hour and minute, so comparing keys compares start times; the 100L keeps the
            // arithmetic in long.
            return (((log.Year * 100L + log.Month) * 100 + log.Day) * 100 + log.EntryTimeHour) * 100 + log.EntryTimeMin;
        }

        private static bool SameStart(ILogData a, ILogData b)
        {
            return Key(a) == Key(b);
        }

        private static DateTime Start(ILogData log)
        {
            return new DateTime(log.Year, log.Month, log.Day, log.EntryTimeHour, log.EntryTimeMin, 0);
        }

        /// <summary>
        /// DiveTime is in minutes, in seconds for a free dive.
        /// </summary>
        private static DateTime End(ILogData log)
        {
            return log.mode == (int)DIVEMODE.DM_FREE ? Start(log).AddSeconds(log.DiveTime) : Start(log).AddMinutes(log.DiveTime);
        }

        /// <summary>
        /// The log that starts next before (direction -1) or after (1) the given one; logs with the
        /// same start are ordered by dive number. -1 when there is none.
        /// </summary>
        private int Neighbour(int index, bool exceptFree, int direction)
        {
            lock (m_lock)
            {
                Open();
                // For two logs with the same key K, numbers 3 and 5 give K*100000+3 and
                // K*100000+5; multiplying by direction -1 reverses the order, so "greater" then
                // means earlier. The product fits in a long.
                Func<int, long> order = i => (Key(m_logs[i].Log) * (MaxDiveNo + 1) + m_logs[i].No) * direction;
                int found = -1;
                for (int i = 0; i < m_logs.Count; i++)
                {
                    // This keeps the smallest order value greater than that of index, so index
                    // itself is never chosen. With exceptFree, free dives are skipped.
                    if (order(i) > order(index) && (found < 0 || order(i) < order(found)) && !(exceptFree && m_logs[i].Log.mode == (int)DIVEMODE.DM_FREE))
                    {
                        found = i;
                    }
                }
                return found;
            }
        }

        private static void AirConsumption(double tankSize, double pressureDrop, double minutes, double depth, out int used, out double surface)
        {
            // A 12 L tank with a 150 bar drop gives 1800 L; over 45 min at 20 m, the surface rate
            // is 1800 / 45 / 3 = 13.3 L/min, since pressure is taken as 1 + depth/10. Zero minutes
            // gives a rate of 0.
            double litres = tankSize * pressureDrop;
            used = (int)Math.Round(litres);
            surface = minutes > 0 ? litres / minutes / (1 + depth / 10) : 0;
        }

        /// <summary>
        /// The model descriptors PlugIn/*.model: one Key=Value per line.
        /// </summary>
        private static IEnumerable<Dictionary<string, string>> Catalogue()
        {
            // Each line is split at its first '=', lines without '=' are dropped, and keys and
            // values are trimmed; a repeated key makes ToDictionary throw.
            return Directory.GetFiles(ProgramFolder + "PlugIn", "*.model").OrderBy(f => f, StringComparer.Ordinal)
                .Select(f => File.ReadAllLines(f).Select(l => l.Split(new[] { '=' }, 2)).Where(p => p.Length == 2).ToDictionary(p => p[0].Trim(), p => p[1].Trim()));
        }

        private static Dictionary<string, string> Descriptor(string model)
        {
            // The first descriptor with a matching name in file order wins; a descriptor without a
            // Name key makes the lookup throw KeyNotFoundException.
            Dictionary<string, string> found = Catalogue().FirstOrDefault(m => m["Name"] == model);
            if (found == null)
            {
                throw new COMException("No plug-in for the model " + model, ERR_DC_NO_PLUGIN);
            }
            return found;
        }

        /// <summary>
        /// Gives a log of a known model that has no PGT values yet one per compartment (a log
        /// imported without its model gets it later).
        /// </summary>
        private static LogDataClass Sized(LogDataClass log)
        {
            // Only logs with no size yet and a model name are looked up; a missing descriptor
            // throws ERR_DC_NO_PLUGIN.
            if (log.CalcParamSize == 0 && !string.IsNullOrEmpty(log.Model))
            {
                log.CalcParamSize = int.Parse(Descriptor(log.Model)["Compartment"]);
            }
            return log;
        }

        /// <summary>
        /// Returns the same plan, so a call can wrap the value it checks.
        /// </summary>
        internal static SimulationListClass Supported(SimulationListClass plan)
        {
            if (!Catalogue().Any(m => m["Name"] == plan.ModelName))
            {
                throw new COMException("The model is not supported: " + plan.ModelName, ERR_DC_NOT_SUPPORT_MODEL);
            }
            return plan;
        }

        private ProductClass Products()
        {
            if (m_product == null)
            {
                m_product = new ProductClass();
                foreach (Dictionary<string, string> model in Catalogue())
                {
                    ProductInfoClass info = new ProductInfoClass
                    {
                        Name = model["Name"], Compartment = short.Parse(model["Compartment"]), DCVersion = int.Parse(model["DCVersion"]), mode = int.Parse(model["Mode"]),
                        MIXMode = int.Parse(model["MIXMode"]), MaxDiveNumPerDate = int.Parse(model["MaxDiveNumPerDate"]), SfLimit = short.Parse(model["SfLimit"])
                    };
                    // Each comma list becomes shorts, with empty items dropped, so "1,5,,10" gives
                    // 1, 5 and 10.
                    Array.ForEach(Samplings(model["SamplingForDive"]), info.AddSamplingForDive);
                    Array.ForEach(Samplings(model["SamplingForGuage"]), info.AddSamplingForGuage);
                    Array.ForEach(Samplings(model["SamplingForFree"]), info.AddSamplingForFree);
                    m_product.AddProductInfo(info);
                }
                // The stored product is applied after all infos have been added.
                m_product.CurrentProduct = m_settings.CurrentProduct;
            }
            return m_product;
        }

        private static short[] Samplings(string list)
        {
            return list.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(short.Parse).ToArray();
        }

        /// <summary>
        /// Print/&lt;kind&gt;/*.htm, each with a thumbnail of the same name (.png).
        /// </summary>
        private static PrintTemplateClass Templates(string kind)
        {
            PrintTemplateClass templates = new PrintTemplateClass();
            foreach (string file in Directory.GetFiles(ProgramFolder + "Print" + Path.DirectorySeparatorChar + kind, "*.htm").OrderBy(f => f, StringComparer.Ordinal))
            {
                // The thumbnail path is passed whether or not the .png exists.
                templates.Add(Path.GetFileNameWithoutExtension(file), 0, 0, "", file, Path.ChangeExtension(file, ".png"));
            }
            return templates;
        }

        /// <summary>
        /// The plain values of the type's properties, indexed ones as Name(0)..Name(2).
        /// </summary>
        private static Dictionary<string, object> Values(object source, Type type)
        {
            Dictionary<string, object> values = new Dictionary<string, object>();
            foreach (PropertyInfo property in type.GetProperties())
            {
                ParameterInfo[] index = property.GetIndexParameters();
                // Only properties without an index, or with a single int index, are read.
                if (index.Length > 1 || (index.Length == 1 && index[0].ParameterType != typeof(int)))
                {
                    continue;
                }
                // Indexed properties are read at 0, 1 and 2.
                for (int i = 0; i < (index.Length == 0 ? 1 : 3); i++)
                {
                    try
                    {
                        object value = property.GetValue(source, index.Length == 0 ? null : new object[] { i });
                        // Nulls and reference values other than strings are left out.
                        if (value is string || value is ValueType)
                        {
                            values[index.Length == 0 ? property.Name : property.Name + "(" + i + ")"] = value;
                        }
                    }
                    catch (TargetInvocationException)
                    {
                    }
                }
            }
            return values;
        }

        /// <summary>
        /// Replaces each {Name} or {Name:format} of the template with its value and writes the HTML.
        /// </summary>
        private static void Fill(string template, string output, Dictionary<string, object> values)
        {
            // Group 1 is the name, optionally followed by a one-digit index such as "(0)", and
            // group 2 is the format after the colon; "{Depth:0.0}" with 12.34 becomes "12.3".
            // Unknown names are left as written.
            string html = Regex.Replace(File.ReadAllText(template), @"\{(\w+(?:\(\d\))?)(?::([^}]*))?\}", m =>
            {
                object value;
                if (!values.TryGetValue(m.Groups[1].Value, out value))
                {
                    return m.Value;
                }
                string text = string.Format(CultureInfo.CurrentCulture, "{0:" + m.Groups[2].Value + "}", value);
                // Only Map is inserted as raw markup; every other value is HTML-encoded.
                return m.Groups[1].Value == "Map" ? text : WebUtility.HtmlEncode(text);
            });
            File.WriteAllText(output, html, Encoding.UTF8);
        }

        internal void SavePlan(int index, SimulationListClass plan)
        {
            // A new plan takes the highest existing number plus one; DefaultIfEmpty yields 0, so
            // the first is Plan00001.sim, and Plan00003 and Plan00007 lead to Plan00008.
            string name = index < m_plans.Count ? m_plans[index].Key
                : "Plan" + (m_plans.Select(p => int.Parse(p.Key.Substring(4, 5), CultureInfo.InvariantCulture)).DefaultIfEmpty().Max() + 1).ToString("D5", CultureInfo.InvariantCulture) + ".sim";
            // The file is written before m_plans changes; an existing index keeps its file name
            // and is overwritten.
            Write(m_open + PlanFolder + name, plan);
            KeyValuePair<string, SimulationListClass> entry = new KeyValuePair<string, SimulationListClass>(name, plan);
            if (index < m_plans.Count)
            {
                m_plans[index] = entry;
            }
            else
            {
                m_plans.Add(entry);
            }
        }

        internal void DeletePlan(int index)
        {
            File.Delete(m_open + PlanFolder + m_plans[index].Key);
            // Later plans shift down one index.
            m_plans.RemoveAt(index);
        }
    }
}
