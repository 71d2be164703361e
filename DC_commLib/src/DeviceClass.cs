/*
 * Exposes dive computer units over COM by reading and writing a per-unit Memory store found by
 * name. EnumSupportedModel loads the model files and records each model's maker, which Open later
 * picks up; Open checks the unit is connected and stores its name, maker and compartment count.
 * While a unit is open, the get and set calls each run one exchange through Talk. RequestDownload
 * converts every dive on a background thread that hands back its result through the volatile cache
 * fields.
 */
namespace DC_commLib
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Threading;
    using DC_typesLib;
    using DiveComputer;

    /// <summary>
    /// The GUID names the COM coclass, so it must not change; events are raised through
    /// _IDeviceEvents, listed with a double-null terminator.
    /// </summary>
    [Guid("EDEAFB54-F9BC-447C-AC18-79E62CA0EC59"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("DC_commLib._IDeviceEvents\0\0")]
    public class DeviceClass : IDevice, Device, _IDeviceEvents_Event
    {
        /// <summary>
        /// These codes are carried as the ErrorCode of the COMException each failing call throws.
        /// </summary>
        const int ERR_DC_DEV_NOT_FOUND = -2001;
        const int ERR_DC_DEV_OPENED = -2002;
        const int ERR_DC_DEV_NOT_OPEN = -2003;
        const int ERR_DC_DEV_COMM = -2004;
        const int ERR_DC_E_DISABLE_USERTEXT = -2300;
        /// <summary>
        /// These are the CacheStatus values; NONE is what callers see before any download, since
        /// the field starts at zero.
        /// </summary>
        const int NONE = 0, PROC = 1, FILL = 2, FAIL = 3;

        /// <summary>
        /// The settings of the unit's memory that DeviceInfo carries under the same names.
        /// </summary>
        static readonly string[] Settings = { "Name", "LicenceID", "UserDefine", "TotalDiveNumber", "TotalDiveTime", "MaxDepth",
            "TotalDiveNumberForGuage", "TotalDiveTimeForGuage", "MaxDepthForGuage", "WName1", "WTimeDifference1", "WTimeDifference1MIN",
            "WName2", "WTimeDifference2", "WTimeDifference2MIN", "WName3", "WTimeDifference3", "WTimeDifference3MIN" };
        /// <summary>
        /// Numbers are formatted and parsed the same way whatever the host locale is.
        /// </summary>
        static readonly CultureInfo inv = CultureInfo.InvariantCulture;

        /// <summary>
        /// Maps a model name to its maker; a later enumeration that reads the same Name overwrites
        /// the entry.
        /// </summary>
        readonly Dictionary<string, string> makers = new Dictionary<string, string>();
        /// <summary>
        /// Null means closed; Talk reads it once into a local, so one exchange always uses a single
        /// name.
        /// </summary>
        volatile string unit;
        string maker;
        int compartment;
        /// <summary>
        /// Written by the download thread and read by the property getters; volatile lets readers
        /// see those writes without a lock.
        /// </summary>
        volatile int cacheStatus, cacheErrorReason;
        volatile LogDataListClass logDataList;

        /// <summary>
        /// DispIds must match the type library; the gap 13 is not declared here.
        /// </summary>
        [DispId(1)]
        public virtual void EnumSupportedModel([In, MarshalAs(UnmanagedType.BStr)] string PluginFolder, [MarshalAs(UnmanagedType.Struct)] out object pVal)
        {
            var models = new List<ModelInfo>();
            // Files are taken in ordinal name order, and a missing folder yields an empty array
            // rather than an error.
            foreach (string file in Directory.Exists(PluginFolder) ? Directory.GetFiles(PluginFolder, "*.model").OrderBy(f => f, StringComparer.Ordinal) : Enumerable.Empty<string>())
            {
                // Each line containing '=' is split at its first '=', with both sides trimmed: "a
                // = b=c" gives key "a" and value "b=c". A key repeated in one file makes
                // ToDictionary throw.
                var keys = File.ReadAllLines(file).Where(l => l.Contains("=")).ToDictionary(l => l.Substring(0, l.IndexOf('=')).Trim(), l => l.Substring(l.IndexOf('=') + 1).Trim());
                // A file that lacks Name, CommMethod or Maker throws here, and the enumeration
                // stops.
                models.Add(new ModelInfoClass { Name = keys["Name"], CommMethod = keys["CommMethod"] });
                makers[keys["Name"]] = keys["Maker"];
            }
            pVal = models.ToArray();
        }
        [DispId(2)]
        public virtual void EnumConnectedDev([In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [MarshalAs(UnmanagedType.Struct)] out object pVal)
        {
            pVal = Memory.Connected(((IModelInfo)pModelInfo).Name).Select(n => (ConnectedDevInfo)new ConnectedDevInfoClass { Name = n }).ToArray();
        }
        [DispId(3)]
        public virtual void Open([In, MarshalAs(UnmanagedType.IDispatch)] object pProductInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pConInfo)
        {
            // A second Open without Close fails, even when it names the same unit.
            if (unit != null) throw new COMException("The device is already open.", ERR_DC_DEV_OPENED);
            string name = ((IConnectedDevInfo)pConInfo).Name, model = ((IModelInfo)pModelInfo).Name;
            if (!Memory.Connected(model).Contains(name)) throw new COMException("No " + model + " named " + name + " is connected.", ERR_DC_DEV_NOT_FOUND);
            // If the model was never enumerated, maker stays null and logs carry an empty maker.
            makers.TryGetValue(model, out maker);
            compartment = ((IProductInfo)pProductInfo).Compartment;
            // The unit is set last, so a failed check above leaves the object closed.
            unit = name;
        }
        [DispId(4)]
        public virtual void Close()
        {
            if (unit == null) throw new COMException("The device is not open.", ERR_DC_DEV_NOT_OPEN);
            // A download that is already running goes on, and its cached list stays readable.
            unit = null;
        }
        [DispId(5)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object GetDeviceInfo()
        {
            return Talk(memory =>
            {
                var info = new DeviceInfoClass { ModelName = memory["Model"], SerialNumber = memory["SerialNumber"] };
                foreach (string key in Settings)
                {
                    var property = typeof(DeviceInfoClass).GetProperty(key);
                    // A stored text such as "120" is converted to the property's type; a value
                    // that does not convert throws, and Talk reports it as ERR_DC_DEV_COMM.
                    property.SetValue(info, Convert.ChangeType(memory[key], property.PropertyType, inv));
                }
                return info;
            });
        }
        [DispId(6)]
        public virtual void SetDeviceInfo([In, MarshalAs(UnmanagedType.IDispatch)] object Obj)
        {
            var info = (IDeviceInfo)Obj;
            Talk(memory =>
            {
                // The check runs before any key is written. Its COMException passes through Talk
                // unchanged, so callers get the user-text code.
                if (!memory.Accepts(info.Name) || !memory.Accepts(info.LicenceID) || !memory.Accepts(info.UserDefine))
                    throw new COMException("The device cannot show a character of the user text.", ERR_DC_E_DISABLE_USERTEXT);
                foreach (string key in Settings)
                    memory[key] = Convert.ToString(typeof(IDeviceInfo).GetProperty(key).GetValue(info), inv);
                // Save is called once, after every setting has been assigned.
                memory.Save();
                return info;
            });
        }
        [DispId(7)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object GetLogDataList()
        {
            // Before the first successful download, or after a failed one, callers get an empty
            // list.
            return logDataList ?? new LogDataListClass();
        }
        /// <summary>
        /// Reads every dive record of the open unit on a background thread; CacheStatus is PROC
        /// until it ends in FILL (GetLogDataList holds the logs) or FAIL (CacheErrorReason).
        /// </summary>
        [DispId(8)]
        public virtual void RequestDownload()
        {
            // Talk is used here only to require an open unit and to get its name, so a closed
            // device fails with ERR_DC_DEV_NOT_OPEN.
            string name = Talk(memory => unit);
            // The old result is cleared before PROC is set, so a poller never pairs PROC or FILL
            // with stale logs.
            logDataList = null;
            cacheErrorReason = 0;
            cacheStatus = PROC;
            new Thread(() =>
            {
                try
                {
                    // The thread uses the captured name, so a Close during the download does not
                    // stop it.
                    var memory = new Memory(name);
                    var list = new LogDataListClass();
                    foreach (Dive dive in memory.Dives)
                        list.Add(ToLogData(dive, memory["Model"]));
                    // The list is published before FILL, so a caller that sees FILL finds the
                    // logs.
                    logDataList = list;
                    cacheStatus = FILL;
                }
                catch (Exception)
                {
                    // Any failure, including a dive with no samples or an unknown warning name,
                    // ends here and leaves logDataList null.
                    cacheErrorReason = ERR_DC_DEV_COMM;
                    cacheStatus = FAIL;
                }
            }) { IsBackground = true }.Start();
        }
        /// <summary>
        /// SyncTime True sets the unit to the PC clock; otherwise DateTimeInfo is
        /// "yyyy/MM/dd HH:mm:ss".
        /// </summary>
        [DispId(10)]
        public virtual void SetDateTimeInfo([In, MarshalAs(UnmanagedType.BStr)] string DateTimeInfo, [In] bool SyncTime)
        {
            Talk(memory =>
            {
                DateTime clock = SyncTime ? DateTime.Now : DateTime.ParseExact(DateTimeInfo, "yyyy/MM/dd HH:mm:ss", inv);
                // The offset is stored in whole seconds, truncated toward zero: a clock 90.7 s
                // ahead stores "90". With SyncTime the two DateTime.Now reads almost match, so the
                // offset is 0. A text that does not match the format throws and becomes
                // ERR_DC_DEV_COMM.
                memory["ClockOffset"] = ((long)(clock - DateTime.Now).TotalSeconds).ToString(inv);
                memory.Save();
                return clock;
            });
        }
        [DispId(14)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object GetWorldTimes()
        {
            return Talk(memory =>
            {
                var cities = new WorldTimesClass();
                foreach (string city in memory.All("City"))
                    cities.Add(city.Substring(0, city.LastIndexOf(',')), int.Parse(city.Substring(city.LastIndexOf(',') + 1), inv));
                return cities;
            });
        }
        [DispId(15)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual string GetPossibilityUserText()
        {
            return Talk(memory => memory["UserTextChars"]);
        }
        [DispId(9)]
        public virtual int CacheStatus
        {
            get { return cacheStatus; }
        }
        [DispId(11)]
        public virtual int CacheErrorReason
        {
            get { return cacheErrorReason; }
        }
        [DispId(12)]
        public virtual bool IsOpened
        {
            get { return unit != null; }
        }

        /// <summary>
        /// Runs one exchange with the open unit; a unit that cannot be read or written fails with
        /// ERR_DC_DEV_COMM.
        /// </summary>
        T Talk<T>(Func<Memory, T> exchange)
        {
            // Reading the field once here keeps a concurrent Close from changing the name
            // mid-exchange.
            string name = unit;
            if (name == null) throw new COMException("The device is not open.", ERR_DC_DEV_NOT_OPEN);
            try
            {
                // Each exchange builds a fresh Memory, so nothing is cached between calls.
                return exchange(new Memory(name));
            }
            catch (Exception e) when (!(e is COMException))
            {
                throw new COMException("The device did not answer: " + e.Message, ERR_DC_DEV_COMM);
            }
        }

        LogDataClass ToLogData(Dive dive, string model)
        {
            var log = new LogDataClass
            {
                Year = dive.Start.Year, Month = dive.Start.Month, Day = dive.Start.Day,
                EntryTimeHour = dive.Start.Hour, EntryTimeMin = dive.Start.Minute,
                mode = dive.Mode, Sampling = dive.Sampling, WaterTemp = dive.WaterTemp, FreshWater = dive.FreshWater,
                Model = model, Maker = maker ?? "", MIXMode = dive.Gases.Count, CalcParamSize = compartment,
                MaxDepth = dive.Samples.Max(s => s.Depth), AveDepth = Math.Round(dive.Samples.Average(s => s.Depth), 1)
            };
            // The span covers the gaps between samples: 121 samples at 20 gives 2400 seconds.
            int seconds = (dive.Samples.Count - 1) * dive.Sampling;
            // Free diving keeps seconds; other modes round to the nearest minute: (2400+30)/60 =
            // 40 and (2430+30)/60 = 41.
            log.DiveTime = dive.Mode == (int)DIVEMODE.DM_FREE ? seconds : (seconds + 30) / 60;
            for (int i = 0; i < dive.Gases.Count; i++)
            {
                // Gas slots are filled in list order, starting at index 0, matching MIXMode as the
                // count.
                log.set_FO2(i, dive.Gases[i].FO2);
                log.set_TankSize(i, dive.Gases[i].TankSize);
                log.set_StartP(i, dive.Gases[i].StartP);
                log.set_EndP(i, dive.Gases[i].EndP);
            }
            foreach (Dive.Sample sample in dive.Samples)
                log.AddProfileData(new ProfileDataClass { Depth = sample.Depth, TankNo = sample.Tank, MIX = sample.Tank, BookMark = sample.BookMark });
            foreach (string warning in dive.Warnings)
                typeof(LogDataClass).GetProperty("Warning" + warning).SetValue(log, 1, null);
            return log;
        }
    }
}
