/*
 * Exposes a dive-log store to COM clients through dispatch calls. Most calls take m_lock, call
 * Open() on the data folder, and then read or change the shared log list m_logs, the bin list
 * m_bin or the settings object m_settings. New logs are checked for a matching start time before
 * they are added, so repeated imports or saves are not stored twice; removed logs are moved to the
 * bin folder. Other calls fill print templates from a name-to-value dictionary, or compute air use
 * and surface intervals. Terminate saves and clears m_open, and Initial or ResetModel set the
 * model that unnamed logs receive.
 */
namespace DC_dataLib
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using DC_typesLib;

    [System.Runtime.InteropServices.Guid("5998CE88-1CC1-4B87-A935-3D8D7D200D75")]
    [System.Runtime.InteropServices.ComSourceInterfaces("DC_dataLib._IdataEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public partial class dataClass : global::DC_dataLib.Idata, global::DC_dataLib.data, global::DC_dataLib._IdataEvents_Event
    {
        /// <summary>
        /// Each member works on the files of the data folder (dataClass.Store.cs). The DispId
        /// values are part of the dispatch contract, so renumbering them breaks late-bound callers.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetDataFileObject(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFileName)
        {
            // The lock holds the list steady between Open and the lookup. Find uses ordinal,
            // case-sensitive string equality and returns the first match; with no match the caller
            // receives a null dispatch pointer.
            lock (m_lock)
            {
                Open();
                Entry e = m_logs.Find(x => x.FileName == bstrFileName);
                return e == null ? null : e.Log;
            }
        }

        /// <summary>
        /// The index is unsigned here but signed in FindPrevDiveIndex, FindNextDiveIndex and
        /// GetSurfTime. Converting a negative int to uint wraps it to a large value instead of
        /// failing in managed code.
        /// </summary>
        [System.Runtime.InteropServices.DispId(2)]
        public virtual void RemoveDataFile(
            [System.Runtime.InteropServices.In] uint lIndex)
        {
            lock (m_lock)
            {
                Open();
                // The entry is read before anything moves, so a bad index throws
                // ArgumentOutOfRangeException with the folders untouched. A uint above
                // int.MaxValue casts to a negative int and throws the same way.
                Entry e = m_logs[(int)lIndex];
                // The file is moved before the list changes, so a failing File.Move, for example
                // because the bin already holds that name, leaves m_logs as it was. Removing the
                // entry shifts every later index down by one, so indexes a caller kept for later
                // logs point one place off afterwards.
                File.Move(m_open + LogFolder + e.FileName, m_open + BinFolder + e.FileName);
                m_logs.RemoveAt((int)lIndex);
                Insert(m_bin, e);
            }
        }

        /// <summary>
        /// The second argument receives an int array with the list index of each record of the
        /// file, or -1 for a record that was not imported (a log with the same start exists).
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        public virtual void ImportDataFile(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrFileName,
            [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object arImportIndexes)
        {
            LogDataClass[] logs;
            // The import file is read outside the lock, so its I/O does not block other calls. Any
            // read or parse failure becomes a COMException carrying E_FAIL and the original
            // message, and nothing is added.
            try
            {
                logs = Read<LogDataClass[]>(bstrFileName);
            }
            catch (Exception ex)
            {
                throw new COMException(ex.Message, E_FAIL);
            }
            lock (m_lock)
            {
                Open();
                int[] indexes = new int[logs.Length];
                for (int i = 0; i < logs.Length; i++)
                {
                    // The duplicate check runs against m_logs as it grows. Two records in one file
                    // with the same start therefore give the first one its index and the second
                    // one -1. For [A, null, A2], where A2 starts with A, the result is [index of
                    // A, -1, -1]. IsSameStartTimeLogDataExisting takes m_lock again, which works
                    // because Monitor locks are re-entrant.
                    indexes[i] = logs[i] == null || IsSameStartTimeLogDataExisting(logs[i]) ? -1 : Add(logs[i]);
                }
                // The int array is boxed into the out object and marshalled as a VARIANT, as
                // UnmanagedType.Struct requests.
                arImportIndexes = indexes;
            }
        }

        [System.Runtime.InteropServices.DispId(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetGarbage()
        {
            // Each call makes a new GarbageClass that holds this instance, with no lock taken
            // here.
            return new GarbageClass(this);
        }

        /// <summary>
        /// lMode is passed through as a raw int, and no enum in this class limits its range.
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object MakeNewDataFileObject(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Model,
            [System.Runtime.InteropServices.In] int lMode)
        {
            // The Dictionary indexer throws KeyNotFoundException when the model's descriptor lacks
            // a "Maker" entry. No log is built in that case.
            Dictionary<string, string> model = Descriptor(Model);
            // Date and entry time come from the local clock once, with seconds dropped. For
            // example, a call at 14:07:52 sets EntryTimeHour 14 and EntryTimeMin 7.
            DateTime now = DateTime.Now;
            LogDataClass log = new LogDataClass();
            log.Model = Model;
            log.Maker = model["Maker"];
            log.mode = lMode;
            log.MIXMode = 1;
            log.Year = now.Year;
            log.Month = now.Month;
            log.Day = now.Day;
            log.EntryTimeHour = now.Hour;
            log.EntryTimeMin = now.Minute;
            // NoWaterTemp is the marker that MakePrintForm prints as "---".
            log.WaterTemp = NoWaterTemp;
            // All three gas slots start as Air.
            for (int i = 0; i < 3; i++)
            {
                log.set_FO2(i, Air);
            }
            // The log is passed through Sized before it reaches the caller, which is the same step
            // SaveLogData and UpdateLogData apply.
            return Sized(log);
        }

        [System.Runtime.InteropServices.DispId(6)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetSimulate()
        {
            // Each call makes a new SimulateClass around this instance.
            return new SimulateClass(this);
        }

        [System.Runtime.InteropServices.DispId(7)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetProduct()
        {
            lock (m_lock)
            {
                Open();
                return Products();
            }
        }

        [System.Runtime.InteropServices.DispId(8)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetRegistrationList()
        {
            lock (m_lock)
            {
                Open();
                // The lock covers only fetching the reference. Whatever the caller does with the
                // returned object later runs outside m_lock.
                return m_settings.Registration;
            }
        }

        [System.Runtime.InteropServices.DispId(9)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetGearList()
        {
            lock (m_lock)
            {
                Open();
                return m_settings.Gear;
            }
        }

        [System.Runtime.InteropServices.DispId(10)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetEnvData()
        {
            lock (m_lock)
            {
                Open();
                return m_settings.Env;
            }
        }

        [System.Runtime.InteropServices.DispId(11)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetPrintTemplate(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrCulture)
        {
            // This shares the Templates lookup with GetSimPrintTemplate, which asks for
            // "Simulation" instead of "Log".
            return Templates("Log");
        }

        [System.Runtime.InteropServices.DispId(12)]
        public virtual string PlugInFolder
        {
            // Plain concatenation relies on ProgramFolder ending with a separator. The result ends
            // with one too, so file names can be appended directly.
            get { return ProgramFolder + "PlugIn" + Path.DirectorySeparatorChar; }
        }

        [System.Runtime.InteropServices.DispId(13)]
        public virtual uint DataFileCount
        {
            get
            {
                lock (m_lock)
                {
                    Open();
                    // Valid indexes for the index-taking calls run from 0 to this count minus one.
                    return (uint)m_logs.Count;
                }
            }
        }

        [System.Runtime.InteropServices.DispId(14)]
        public virtual object LogInfo(int Index)
        {
            lock (m_lock)
            {
                Open();
                // Index is signed here, and a negative value throws ArgumentOutOfRangeException
                // from the List indexer.
                return Info(m_logs[Index]);
            }
        }

        [System.Runtime.InteropServices.DispId(15)]
        public virtual string DefaultDataFolder
        {
            // SpecialFolder.Personal is the documents folder on Windows and the home folder
            // elsewhere. The trailing separator matches the form that the DataFolder setter
            // stores.
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ProgramName) + Path.DirectorySeparatorChar; }
        }

        /// <summary>
        /// The folder is kept in a per-user settings file and takes effect at the next open, after
        /// Terminate. It always ends with a directory separator. It is created when set; one that
        /// cannot be created is refused and the folder in use stays.
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        public virtual string DataFolder
        {
            get
            {
                lock (m_lock)
                {
                    // The first read is cached in m_dataFolder, and this getter does not call
                    // Open. The settings file's text is used verbatim, with no trimming and no
                    // check for a trailing separator.
                    return m_dataFolder ?? (m_dataFolder = File.Exists(FolderSetting) ? File.ReadAllText(FolderSetting) : DefaultDataFolder);
                }
            }
            set
            {
                lock (m_lock)
                {
                    // For example, "C:\Logs\\" trims to "C:\Logs" and gets one separator back,
                    // giving "C:\Logs\". On platforms whose separator is '/', backslashes become
                    // '/' first. A lone "\" becomes just the separator.
                    string folder = value.Replace('\\', Path.DirectorySeparatorChar).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
                    try
                    {
                        // CreateDirectory succeeds when the folder already exists. On failure
                        // m_dataFolder is not touched, because the assignment comes after this
                        // step.
                        Directory.CreateDirectory(folder);
                    }
                    catch (Exception ex)
                    {
                        throw new COMException(ex.Message, E_FAIL);
                    }
                    m_dataFolder = folder;
                    // File.WriteAllText does not create directories, so the settings file's folder
                    // is made first.
                    Directory.CreateDirectory(Path.GetDirectoryName(FolderSetting));
                    File.WriteAllText(FolderSetting, m_dataFolder);
                }
            }
        }

        /// <summary>
        /// The number that the next saved log gets, unless it is taken or below the dive number
        /// offset of the environment data.
        /// </summary>
        [System.Runtime.InteropServices.DispId(17)]
        public virtual uint NextDiveNo
        {
            get
            {
                lock (m_lock)
                {
                    Open();
                    // Getter and setter both call Open first. The setter stores the value as
                    // given, with no comparison against stored dive numbers.
                    return m_settings.NextDiveNo;
                }
            }
            set
            {
                lock (m_lock)
                {
                    Open();
                    m_settings.NextDiveNo = value;
                }
            }
        }

        /// <summary>
        /// This returns an unsigned value. UpdateLogData and GetDataFileObjectAt take a uint index,
        /// so this value can be passed back to them without a sign conversion. A log with the start
        /// of a stored one (a repeated download) is not stored again; the stored one's index is
        /// returned. A log without a model gets the current one.
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        public virtual uint SaveLogData(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pLogData)
        {
            lock (m_lock)
            {
                Open();
                // A dispatch object that is not a LogDataClass throws InvalidCastException here.
                LogDataClass log = (LogDataClass)pLogData;
                if (string.IsNullOrEmpty(log.Model))
                {
                    // m_model is whatever Initial or ResetModel last set.
                    log.Model = m_model;
                }
                // Maker is always derived again from the model, which overwrites any maker the
                // caller set.
                log.Maker = Descriptor(log.Model)["Maker"];
                // Sized runs before the duplicate check, so it also runs on a log that ends up not
                // being stored.
                Sized(log);
                // FindIndex returns the first log with the same start. For example, if a stored
                // log at index 4 matches, 4 is returned and Add is never called.
                int same = m_logs.FindIndex(x => SameStart(x.Log, log));
                return (uint)(same >= 0 ? same : Add(log));
            }
        }

        [System.Runtime.InteropServices.DispId(19)]
        public virtual void UpdateLogData(
            [System.Runtime.InteropServices.In] uint ulIndex,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pLogData)
        {
            lock (m_lock)
            {
                Open();
                // The entry keeps its file name and list position. No duplicate-start check is
                // made, so an update can give two entries the same start.
                Entry e = m_logs[(int)ulIndex];
                e.Log = Sized((LogDataClass)pLogData);
                // The file is written as a one-element array, which is the same shape
                // ImportDataFile reads with Read<LogDataClass[]>.
                Write(m_open + LogFolder + e.FileName, new[] { e.Log });
            }
        }

        [System.Runtime.InteropServices.DispId(20)]
        public virtual void Initial(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrModelName)
        {
            lock (m_lock)
            {
                Open();
                // Unlike ResetModel, this opens the store before setting the model.
                m_model = bstrModelName;
            }
        }

        [System.Runtime.InteropServices.DispId(21)]
        public virtual void Terminate()
        {
            lock (m_lock)
            {
                // A null m_open means nothing is open, so calling Terminate twice does nothing the
                // second time. Save runs before m_open is cleared so that it can still use the
                // open folder.
                if (m_open != null)
                {
                    Save();
                    m_open = null;
                }
            }
        }

        [System.Runtime.InteropServices.DispId(23)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetDataFileObjectAt(
            [System.Runtime.InteropServices.In] uint lIndex)
        {
            lock (m_lock)
            {
                Open();
                // This is the index counterpart of GetDataFileObject. An out-of-range index throws
                // instead of returning null.
                return m_logs[(int)lIndex].Log;
            }
        }

        /// <summary>
        /// With bMapPrint the log's map image is put in the {Map} placeholder.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        public virtual void MakePrintForm(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrTemplate,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPrintForm,
            [System.Runtime.InteropServices.In] int lNo,
            [System.Runtime.InteropServices.In] bool bMapPrint,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDspLogData)
        {
            ILogData log = (ILogData)pDspLogData;
            // Keys come from the ILogData members. The entries set next override three of them.
            Dictionary<string, object> values = Values(log, typeof(ILogData));
            values["No"] = lNo;
            // The stored marker is shown as "---" instead of its raw number.
            if (log.WaterTemp == NoWaterTemp)
            {
                values["WaterTemp"] = "---";
            }
            values["Map"] = bMapPrint && !string.IsNullOrEmpty(log.MapFile) ? "<img src=\"" + new Uri(Path.GetFullPath(log.MapFile)).AbsoluteUri + "\">" : "";
            Fill(bstrTemplate, bstrPrintForm, values);
        }

        /// <summary>
        /// AirComsumption is the gas used from the tank in litres, Surface the surface air
        /// consumption in litres per minute. The tank number is signed, and no range check happens.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        public virtual void GetAirConsumption(
            [System.Runtime.InteropServices.In] int lTankNo,
            out int AirComsumption,
            out double Surface,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDspLogData)
        {
            ILogData log = (ILogData)pDspLogData;
            // In free-dive mode DiveTime is divided by 60 and in other modes used as is. For
            // example, 90 in free mode becomes 1.5 minutes.
            double minutes = log.mode == (int)DIVEMODE.DM_FREE ? log.DiveTime / 60.0 : log.DiveTime;
            // The gas used is the tank's start pressure minus its end pressure. This is passed
            // together with tank size, minutes and average depth.
            AirConsumption(log.get_TankSize(lTankNo), log.get_StartP(lTankNo) - log.get_EndP(lTankNo), minutes, log.AveDepth, out AirComsumption, out Surface);
        }

        /// <summary>
        /// lIdx is unsigned. The three totals are returned through out parameters and not as one
        /// return value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        public virtual void GetFreeDiveTotal(
            [System.Runtime.InteropServices.In] uint lIdx,
            out int plTotalDiveCount,
            out double pdMaxDepth,
            out int plMaxDiveTime)
        {
            lock (m_lock)
            {
                Open();
                // The indexed log only supplies the calendar date. All logs of that date are
                // scanned, and the indexed log counts only if it is itself a free dive.
                LogDataClass day = m_logs[(int)lIdx].Log;
                List<LogDataClass> free = m_logs.Select(x => x.Log).Where(x => x.mode == (int)DIVEMODE.DM_FREE && x.Year == day.Year && x.Month == day.Month && x.Day == day.Day).ToList();
                plTotalDiveCount = free.Count;
                // DefaultIfEmpty makes both maxima 0 when no free dive exists that day. For
                // example, free dives of 10.2 m/45 and 12.5 m/38 give a count of 2, 12.5 and 45.
                pdMaxDepth = free.Select(x => x.MaxDepth).DefaultIfEmpty().Max();
                plMaxDiveTime = free.Select(x => x.DiveTime).DefaultIfEmpty().Max();
            }
        }

        [System.Runtime.InteropServices.DispId(27)]
        public virtual void MakeSimPrintForm(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrTemplate,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrPrintForm,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrSimulationName,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pSimulationInitialData,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pSimulationData)
        {
            Dictionary<string, object> values = Values(pSimulationInitialData, typeof(ISimulationInitialData));
            // Simulation data values overwrite initial data values with the same key.
            foreach (KeyValuePair<string, object> value in Values(pSimulationData, typeof(ISimulationData)))
            {
                values[value.Key] = value.Value;
            }
            // Name is set last, so it replaces any "Name" member from either object.
            values["Name"] = bstrSimulationName;
            Fill(bstrTemplate, bstrPrintForm, values);
        }

        [System.Runtime.InteropServices.DispId(28)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetCustomWorldTimes()
        {
            CustomWorldTimesClass times = new CustomWorldTimesClass();
            // The file is read on every call, and a missing file throws FileNotFoundException.
            // Lines without exactly one '=' are skipped, so "a=b=c" is ignored.
            foreach (string line in File.ReadAllLines(ProgramFolder + "CustomWorldTimes.txt"))
            {
                string[] pair = line.Split('=');
                if (pair.Length == 2)
                {
                    // The invariant culture makes "Zone=5.5" parse as 5.5 whatever the locale. A
                    // value that is not a number throws FormatException and ends the whole call.
                    times.Add(pair[0], double.Parse(pair[1], CultureInfo.InvariantCulture));
                }
            }
            return times;
        }

        [System.Runtime.InteropServices.DispId(29)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        public virtual object GetSimPrintTemplate(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrCulture)
        {
            return Templates("Simulation");
        }

        /// <summary>
        /// This adds lEndP after the data object, so it is not parameter-compatible with
        /// GetAirConsumption. Swapping one call for the other needs the extra argument.
        /// </summary>
        [System.Runtime.InteropServices.DispId(30)]
        public virtual void GetAirConsumptionForSimulation(
            [System.Runtime.InteropServices.In] int lTankNo,
            out int AirComsumption,
            out double Surface,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDspSimulationData,
            [System.Runtime.InteropServices.In] int lEndP)
        {
            ISimulationData sim = (ISimulationData)pDspSimulationData;
            ISimulationInitialData init = sim.SimulationInitialData;
            double depth = 0;
            // Profile depths are summed so that their mean becomes the average depth.
            for (int i = 0; i < sim.ProfileCount; i++)
            {
                depth += sim.get_Profile(i).dDepth;
            }
            // Tank size and pressures are divided by 100, so a stored 1200 becomes 12.0, and lEndP
            // is expected in the same scaled units. Duration counts the intervals between profile
            // points. For example, Sampling 20 with 31 points gives 20 × 30 / 60 = 10 minutes. An
            // empty profile gives an average depth of 0.
            AirConsumption(init.get_TankSize(lTankNo) / 100.0, (init.get_StartP(lTankNo) - lEndP) / 100.0, init.Sampling * (sim.ProfileCount - 1) / 60.0, sim.ProfileCount == 0 ? 0 : depth / sim.ProfileCount, out AirComsumption, out Surface);
        }

        /// <summary>
        /// The returned index is signed: -1 when there is no earlier log.
        /// </summary>
        [System.Runtime.InteropServices.DispId(31)]
        public virtual int FindPrevDiveIndex(
            [System.Runtime.InteropServices.In] int idxCurLogData,
            [System.Runtime.InteropServices.In] bool ExceptFree)
        {
            // Neighbour searches backwards with direction -1.
            return Neighbour(idxCurLogData, ExceptFree, -1);
        }

        /// <summary>
        /// The inputs and outputs are interleaved: lDesat sits between the previous index, which is
        /// looked up when negative, and the two out parameters. Callers that pass arguments by
        /// position must keep this order.
        /// </summary>
        [System.Runtime.InteropServices.DispId(32)]
        public virtual void GetSurfTime(
            [System.Runtime.InteropServices.In] int lLogListIndex,
            ref int plPreLogListIndex,
            [System.Runtime.InteropServices.In] int lDesat,
            out int plSurfaceHour,
            out int plSurfaceMinute)
        {
            lock (m_lock)
            {
                Open();
                // A negative previous index is replaced by the nearest earlier non-free log. The
                // index found is written back through the ref parameter, so the caller can reuse
                // it.
                if (plPreLogListIndex < 0)
                {
                    plPreLogListIndex = Neighbour(lLogListIndex, true, -1);
                }
                // The interval is the current start minus the previous end, truncated to whole
                // minutes. It is 0 when no earlier log exists.
                int minutes = plPreLogListIndex < 0 ? 0 : (int)(Start(m_logs[lLogListIndex].Log) - End(m_logs[plPreLogListIndex].Log)).TotalMinutes;
                // An overlap or out-of-order pair gives a negative value, and any interval of
                // lDesat minutes or more also counts as no surface interval.
                if (minutes < 0 || minutes >= lDesat)
                {
                    minutes = 0;
                }
                // For example, an end at 10:00, a start at 11:45 and an lDesat of 1440 give 105
                // minutes, which is 1 hour and 45 minutes. With 1500 minutes the result is 0 and
                // 0.
                plSurfaceHour = minutes / 60;
                plSurfaceMinute = minutes % 60;
            }
        }

        /// <summary>
        /// This mirrors FindPrevDiveIndex, with the same signed index and the same ExceptFree flag.
        /// </summary>
        [System.Runtime.InteropServices.DispId(33)]
        public virtual int FindNextDiveIndex(
            [System.Runtime.InteropServices.In] int idxCurLogData,
            [System.Runtime.InteropServices.In] bool ExceptFree)
        {
            // Neighbour searches forwards with direction +1.
            return Neighbour(idxCurLogData, ExceptFree, 1);
        }

        [System.Runtime.InteropServices.DispId(34)]
        public virtual bool IsSameStartTimeLogDataExisting(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pDspLogData)
        {
            lock (m_lock)
            {
                Open();
                // The cast sits inside the predicate. On an empty list it never runs, so any
                // object returns false without an exception.
                return m_logs.Exists(x => SameStart(x.Log, (ILogData)pDspLogData));
            }
        }

        [System.Runtime.InteropServices.DispId(35)]
        public virtual void ListFromSelectIndexNo(
            [System.Runtime.InteropServices.In] int SelectIndexNo)
        {
            // The list and the duplicate check always span the logs of every model, so there is
            // nothing to narrow.
        }

        [System.Runtime.InteropServices.DispId(36)]
        public virtual void SetCurrentProduct(
            [System.Runtime.InteropServices.In] int ProductNo)
        {
            lock (m_lock)
            {
                Open();
                // ProductNo selects the product info, and its name becomes CurrentProduct.
                ProductClass product = Products();
                product.CurrentProduct = ((IProductInfo)product.get_ProductInfo(ProductNo)).Name;
                // Save writes the change at once, which the NextDiveNo setter does not do.
                Save();
            }
        }

        /// <summary>
        /// lSampling and lDiveMode are raw ints with no managed validation.
        /// </summary>
        [System.Runtime.InteropServices.DispId(37)]
        public virtual bool CheckSampling(
            [System.Runtime.InteropServices.In] int lSampling,
            [System.Runtime.InteropServices.In] int lDiveMode,
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pIDspPrInfo)
        {
            IProductInfo info = (IProductInfo)pIDspPrInfo;
            // Free and gauge modes pick their own lists, and any other lDiveMode value falls back
            // to the dive list.
            Func<int, short> sampling = lDiveMode == (int)DIVEMODE.DM_FREE ? (Func<int, short>)info.get_SamplingForFree : lDiveMode == (int)DIVEMODE.DM_GAUGE ? (Func<int, short>)info.get_SamplingForGuage : info.get_SamplingForDive;
            int count = lDiveMode == (int)DIVEMODE.DM_FREE ? info.SamplingForFreeCount : lDiveMode == (int)DIVEMODE.DM_GAUGE ? info.SamplingForGuageCount : info.SamplingForDiveCount;
            // Only the first count entries are checked, and a count of 0 gives false. For example,
            // a dive list of 1, 5 and 10 accepts 5 and rejects 2.
            return Enumerable.Range(0, count).Any(i => sampling(i) == lSampling);
        }

        [System.Runtime.InteropServices.DispId(38)]
        public virtual void ResetModel(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrModelName)
        {
            lock (m_lock)
            {
                // No Open call is made, so the model can be set while the store is closed.
                m_model = bstrModelName;
            }
        }

        [System.Runtime.InteropServices.DispId(39)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual string GetMaker(
            [System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string bstrModelName)
        {
            // A descriptor without a "Maker" key throws KeyNotFoundException, the same lookup used
            // when logs are made or saved.
            return Descriptor(bstrModelName)["Maker"];
        }
    }
}
