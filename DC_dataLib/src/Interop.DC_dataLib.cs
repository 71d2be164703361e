/*
 * Exposes a recycle bin and a list of stored simulation plans to COM callers, and declares the
 * dual interfaces that late-bound callers dispatch through by DispId. GarbageClass and
 * SimulateClass each wrap a dataClass. Each member that reads or changes m_bin or m_plans first
 * takes m_data.m_lock, then calls m_data.Open, then works on the list, so every such call sees the
 * state Open prepared. NewData and GetInitialData build new objects without the lock because they
 * touch no shared list. Warning 1591, for missing XML docs on public members, is off for the file
 * and restored at its end.
 */
#pragma warning disable 1591

namespace DC_dataLib
{
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using DC_typesLib;

    /// <summary>
    /// _IdataEvents_SinkHelper
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IdataEvents_SinkHelper : _IdataEvents
    {
        public int m_dwCookie;
        /// <summary>
        /// Internal, so only code in this assembly can create the helper; it starts with the cookie
        /// field at zero.
        /// </summary>
        internal _IdataEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// GarbageClass
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("4E125FA6-01DE-43C0-92C8-39ED395BE3A8")]
    public class GarbageClass : IGarbage, Garbage
    {
        /// <summary>
        /// The shared state behind every member. The public constructor makes a fresh dataClass,
        /// while the internal one lets a bin share an existing dataClass, and with it the same lock
        /// and lists as other wrappers built on that object.
        /// </summary>
        private readonly dataClass m_data;

        /// <summary>
        /// A bin created on its own is the recycle bin of the current data folder.
        /// </summary>
        public GarbageClass() : this(new dataClass())
        {
        }

        internal GarbageClass(dataClass data)
        {
            m_data = data;
        }

        /// <summary>
        /// These members must stay in step with the interface DispIds.
        /// </summary>
        [DispId(1)]
        public virtual int ItemCount
        {
            get
            {
                // Open runs inside the lock, so the count comes from the state Open just prepared,
                // and no other member using the same dataClass can change m_bin in between.
                lock (m_data.m_lock)
                {
                    m_data.Open();
                    return m_data.m_bin.Count;
                }
            }
        }

        /// <summary>
        /// The unsigned index is cast to int and handed to m_bin's indexer with no range check
        /// here; in the default unchecked context a value above int.MaxValue such as 4294967295
        /// becomes -1.
        /// </summary>
        [DispId(2)]
        public virtual object Item([In] uint lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // The bin entry itself is not handed out; the caller gets whatever the static
                // dataClass.Info builds from it.
                return dataClass.Info(m_data.m_bin[(int)lIndex]);
            }
        }

        [DispId(3)]
        public virtual void Clear()
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // ToList takes a copy of the bin first, so the loop walks a fixed sequence even if
                // Purge changes m_bin while it runs; each entry is passed to Purge in its current
                // order.
                m_data.m_bin.ToList().ForEach(m_data.Purge);
            }
        }
        /// <summary>
        /// Removes one entry by bin index, using the same unsigned-to-int cast as Item.
        /// </summary>
        [DispId(4)]
        public virtual void Delete([In] uint lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                m_data.Purge(m_data.m_bin[(int)lIndex]);
            }
        }
        /// <summary>
        /// Returns the log's new index in the log list, which is not the bin index passed in.
        /// A log with the same start already in the list gives -132.
        /// </summary>
        [DispId(5)]
        public virtual uint Restore([In] uint lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // The bin entry, not the bin index, is passed on, and the returned number comes
                // straight from dataClass.Restore.
                return m_data.Restore(m_data.m_bin[(int)lIndex]);
            }
        }
    }

    /// <summary>
    /// GarbageItemClass: one entry of the recycle bin, known by its data file name.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class GarbageItemClass : IGarbageItem, GarbageItem
    {
        /// <summary>
        /// The class adds a setter that IGarbageItem lacks, so code holding only the interface can
        /// read the name but not change it.
        /// </summary>
        public virtual string FileName { get; set; }
    }

    /// <summary>
    /// IGarbageItem
    /// </summary>
    public interface IGarbageItem
    {
        string FileName { get; }
    }

    /// <summary>
    /// IGarbage
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("A5651EB6-7DF4-45A8-8899-D08AE1F0B83F")]
    public interface IGarbage
    {
        /// <summary>
        /// Late-bound callers dispatch by these numbers, not by name.
        /// </summary>
        [DispId(1)]
        int ItemCount { get; }

        /// <summary>
        /// Bin indices on this interface are unsigned, unlike the int indices on ISimulate, so a
        /// negative index cannot be passed here.
        /// </summary>
        [DispId(2)]
        object Item([In] uint lIndex);

        /// <summary>
        /// Clear, Delete and Restore carry MethodImplOptions.InternalCall while ItemCount and Item
        /// do not; these attributes are part of the imported COM shape and are kept as they stand.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void Clear();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        void Delete([In] uint lIndex);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        uint Restore([In] uint lIndex);
    }

    /// <summary>
    /// ISimulate
    /// </summary>
    [ComImport, Guid("A0887075-FB94-481B-B3D0-0A32BE7B2274"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimulate
    {
        [DispId(1)]
        int ItemCount { get; }

        /// <summary>
        /// Gives the plan's own name, while FileName gives the name it is stored under.
        /// </summary>
        [DispId(2)]
        string Name([In] int lIndex);

        /// <summary>
        /// A method, so that VB can call it as FileName(n).
        /// </summary>
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FileName([In] int lIndex);

        /// <summary>
        /// Returns the plan as object; callers cast it to use it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Open([In] int lIndex);

        /// <summary>
        /// Builds a plan that is not yet stored; it joins the list only once passed to Save.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object NewData([In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string ModelName);

        /// <summary>
        /// In SimulateClass this appends: the plan is stored at the index one past the last.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void Save([In, MarshalAs(UnmanagedType.IDispatch)] object pObject);

        /// <summary>
        /// Stores the plan at an existing index in place of the one there.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        void Update([In] int lIndex, [In, MarshalAs(UnmanagedType.IDispatch)] object pObject);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        void Delete([In] int lIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        void Clear();

        /// <summary>
        /// Returns a fresh set-up object each call, not one kept in the list.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetInitialData();
    }

    /// <summary>
    /// Idata
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("F278E578-ABBA-4390-8A15-A35A978AE846")]
    public interface Idata
    {
        /// <summary>
        /// The DispIds in this interface skip 22. Adding members must not reuse the numbers in
        /// use, or late-bound calls will reach the wrong method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetDataFileObject([In, MarshalAs(UnmanagedType.BStr)] string bstrFileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void RemoveDataFile([In] uint lIndex);

        /// <summary>
        /// The out parameter receives an int array of list indices, -1 for a record not imported.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void ImportDataFile([In, MarshalAs(UnmanagedType.BStr)] string bstrFileName, [MarshalAs(UnmanagedType.Struct)] out object arImportIndexes);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetGarbage();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object MakeNewDataFileObject([In, MarshalAs(UnmanagedType.BStr)] string Model, [In] int lMode);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSimulate();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetProduct();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetRegistrationList();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetGearList();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetEnvData();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetPrintTemplate([In, MarshalAs(UnmanagedType.BStr)] string bstrCulture);

        [DispId(12)]
        string PlugInFolder { get; }

        /// <summary>
        /// The count is unsigned while LogInfo takes a signed index, so callers convert between the
        /// two.
        /// </summary>
        [DispId(13)]
        uint DataFileCount { get; }

        [DispId(14)]
        object LogInfo(int Index);

        [DispId(15)]
        string DefaultDataFolder { get; }

        [DispId(16)]
        string DataFolder { get; set; }

        [DispId(17)]
        uint NextDiveNo { get; set; }

        /// <summary>
        /// Returns the list index of the saved log; it has the same unsigned type as the ulIndex
        /// taken by UpdateLogData.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(18)]
        uint SaveLogData([In, MarshalAs(UnmanagedType.IDispatch)] object pLogData);

        /// <summary>
        /// Takes the unsigned list index that SaveLogData returns, so a saved log can be updated
        /// without conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(19)]
        void UpdateLogData([In] uint ulIndex, [In, MarshalAs(UnmanagedType.IDispatch)] object pLogData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        void Initial([In, MarshalAs(UnmanagedType.BStr)] string bstrModelName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        void Terminate();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetDataFileObjectAt([In] uint lIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        void MakePrintForm([In, MarshalAs(UnmanagedType.BStr)] string bstrTemplate, [In, MarshalAs(UnmanagedType.BStr)] string bstrPrintForm, [In] int lNo, [In] bool bMapPrint, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspLogData);

        /// <summary>
        /// Both results come back through out parameters, and the log to measure is passed last,
        /// after them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void GetAirConsumption([In] int lTankNo, out int AirComsumption, out double Surface, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspLogData);

        /// <summary>
        /// Takes an unsigned index, unlike FindPrevDiveIndex, and returns three totals only through
        /// out parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        void GetFreeDiveTotal([In] uint lIdx, out int plTotalDiveCount, out double pdMaxDepth, out int plMaxDiveTime);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        void MakeSimPrintForm([In, MarshalAs(UnmanagedType.BStr)] string bstrTemplate, [In, MarshalAs(UnmanagedType.BStr)] string bstrPrintForm, [In, MarshalAs(UnmanagedType.BStr)] string bstrSimulationName, [In, MarshalAs(UnmanagedType.IDispatch)] object pSimulationInitialData, [In, MarshalAs(UnmanagedType.IDispatch)] object pSimulationData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(28)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetCustomWorldTimes();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(29)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetSimPrintTemplate([In, MarshalAs(UnmanagedType.BStr)] string bstrCulture);

        /// <summary>
        /// Same shape as GetAirConsumption, but takes simulation data and a trailing lEndP input
        /// after the outputs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        void GetAirConsumptionForSimulation([In] int lTankNo, out int AirComsumption, out double Surface, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspSimulationData, [In] int lEndP);

        /// <summary>
        /// Works on signed list indices; ExceptFree is a flag passed through to the implementation.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        int FindPrevDiveIndex([In] int idxCurLogData, [In] bool ExceptFree);

        /// <summary>
        /// The outputs are interleaved with the inputs (lDesat sits between the previous index,
        /// an input that is looked up when negative, and two outputs). The order must be kept.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        void GetSurfTime([In] int lLogListIndex, ref int plPreLogListIndex, [In] int lDesat, out int plSurfaceHour, out int plSurfaceMinute);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(33)]
        int FindNextDiveIndex([In] int idxCurLogData, [In] bool ExceptFree);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(34)]
        bool IsSameStartTimeLogDataExisting([In, MarshalAs(UnmanagedType.IDispatch)] object pDspLogData);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(35)]
        void ListFromSelectIndexNo([In] int SelectIndexNo);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(36)]
        void SetCurrentProduct([In] int ProductNo);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(37)]
        bool CheckSampling([In] int lSampling, [In] int lDiveMode, [In, MarshalAs(UnmanagedType.IDispatch)] object pIDspPrInfo);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(38)]
        void ResetModel([In, MarshalAs(UnmanagedType.BStr)] string bstrModelName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(39)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetMaker([In, MarshalAs(UnmanagedType.BStr)] string bstrModelName);
    }

    /// <summary>
    /// SimulateClass
    /// </summary>
    [Guid("0FDEFFD1-E4C6-43CB-BA99-1A14BFEBBB16"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class SimulateClass : ISimulate, Simulate
    {
        /// <summary>
        /// Same role as in GarbageClass: the public constructor makes its own dataClass, the
        /// internal one shares an existing one along with its lock.
        /// </summary>
        private readonly dataClass m_data;

        /// <summary>
        /// Plans created on their own are the stored plans of the current data folder.
        /// </summary>
        public SimulateClass() : this(new dataClass())
        {
        }

        internal SimulateClass(dataClass data)
        {
            m_data = data;
        }

        [DispId(1)]
        public virtual int ItemCount
        {
            get
            {
                lock (m_data.m_lock)
                {
                    m_data.Open();
                    // Read under the lock after Open, so the count matches the list other members
                    // will index.
                    return m_data.m_plans.Count;
                }
            }
        }

        [DispId(2)]
        public virtual string Name([In] int lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // Each entry of m_plans is a pair whose Key is the file name and whose Value is
                // the plan; Name reads the plan, FileName the key.
                return m_data.m_plans[lIndex].Value.Name;
            }
        }

        [DispId(3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual string FileName([In] int lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                return m_data.m_plans[lIndex].Key;
            }
        }

        /// <summary>
        /// Returns the stored plan; a plan of a model without a descriptor gives -134.
        /// </summary>
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object Open([In] int lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // The stored plan goes through dataClass.Supported before it is returned, as
                // NewData's new plan does.
                return dataClass.Supported(m_data.m_plans[lIndex].Value);
            }
        }

        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object NewData([In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string ModelName)
        {
            // No lock or Open here, because the plan is only built, not added to m_plans.
            SimulationListClass plan = new SimulationListClass();
            plan.Name = Name;
            plan.ModelName = ModelName;
            return dataClass.Supported(plan);
        }

        [DispId(6)]
        public virtual void Save([In, MarshalAs(UnmanagedType.IDispatch)] object pObject)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // Passing m_plans.Count as the index means the slot after the last: with two plans
                // stored, the call is SavePlan(2, plan). The cast throws InvalidCastException if
                // pObject is not a SimulationListClass.
                m_data.SavePlan(m_data.m_plans.Count, (SimulationListClass)pObject);
            }
        }

        [DispId(7)]
        public virtual void Update([In] int lIndex, [In, MarshalAs(UnmanagedType.IDispatch)] object pObject)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // Unlike Save, an existing index is passed, so SavePlan gets a slot already in
                // use.
                m_data.SavePlan(lIndex, (SimulationListClass)pObject);
            }
        }

        [DispId(8)]
        public virtual void Delete([In] int lIndex)
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // The index goes to DeletePlan as given; there is no range check in this method.
                m_data.DeletePlan(lIndex);
            }
        }

        [DispId(9)]
        public virtual void Clear()
        {
            lock (m_data.m_lock)
            {
                m_data.Open();
                // Deleting index 0 over and over empties the list from the front; with three plans
                // DeletePlan(0) runs three times. Each call must shrink m_plans by one, or the
                // loop never ends.
                while (m_data.m_plans.Count > 0)
                {
                    m_data.DeletePlan(0);
                }
            }
        }

        /// <summary>
        /// The set-up of a new plan: one tank of air with no pressures yet.
        /// </summary>
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual object GetInitialData()
        {
            SimulationInitialDataClass init = new SimulationInitialDataClass();
            // Initial(1) sets up one tank, so index 0 is the only tank that gets an O2 fraction.
            init.Initial(1);
            // The tank's O2 fraction is set to dataClass.Air; no pressures are set, so they stay
            // as Initial left them.
            init.set_FO2(0, dataClass.Air);
            return init;
        }
    }
}
#pragma warning restore 1591
