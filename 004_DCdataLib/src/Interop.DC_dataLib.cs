#pragma warning disable 1591

namespace DC_dataLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// _IdataEvents_SinkHelper
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IdataEvents_SinkHelper : _IdataEvents
    {
        /// <summary>
        /// Holds the connection-point cookie for this sink; zero means the sink is not yet advised,
        /// so it must be set before an unadvise can succeed.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// The internal constructor limits creation to this assembly; the event wiring creates the
        /// sink and assigns the cookie after advising.
        /// </summary>
        internal _IdataEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// GarbageClass
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("4E125FA6-01DE-43C0-92C8-39ED395BE3A8")]
    public class GarbageClass : IGarbage, Garbage
    {
        /// <summary>
        /// InternalCall with extern tells the runtime to forward the call through COM to the native
        /// coclass. These members have no managed body and must stay in step with the interface
        /// DispIds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Clear();
        /// <summary>
        /// The index is unsigned, so a negative managed value cannot be passed without an explicit
        /// cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void Delete([In] uint lIndex);
        /// <summary>
        /// Returns a uint produced by the native side; what it stands for is defined there, so
        /// callers should not assume it equals the index passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern uint Restore([In] uint lIndex);
    }

    /// <summary>
    /// IGarbage
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("A5651EB6-7DF4-45A8-8899-D08AE1F0B83F")]
    public interface IGarbage
    {
        /// <summary>
        /// The DispIds start at 3 and must match the native type library exactly. Late-bound
        /// callers dispatch by these numbers, not by name.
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
        /// <summary>
        /// SpecialName with the get_ prefix makes this an indexed property getter in the type
        /// library. The BStr marshalling frees the native string after it is copied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_FileName([In] int lIndex);

        /// <summary>
        /// Returns an IDispatch object; callers receive it as object and must cast or late-bind it
        /// to use it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Open([In] int lIndex);

        /// <summary>
        /// Both strings travel as BSTRs. A null managed string is marshalled as a null BSTR, which
        /// the native side must handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object NewData([In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string ModelName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void Save([In, MarshalAs(UnmanagedType.IDispatch)] object pObject);

        /// <summary>
        /// Simulation indices here are signed int, while the Idata and garbage indices are uint.
        /// Keep the types as declared, or the marshalled signature no longer matches.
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
        /// The DispIds in this interface skip 12 to 17 and 22. Adding members must not reuse these
        /// numbers, or late-bound calls will reach the wrong method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetDataFileObject([In, MarshalAs(UnmanagedType.BStr)] string bstrFileNamepObj);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        void RemoveDataFile([In] uint lIndex);

        /// <summary>
        /// The out parameter is marshalled as a VARIANT (UnmanagedType.Struct), so the managed side
        /// receives a boxed value, typically an array, and must inspect its runtime type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        void ImportDataFile([In, MarshalAs(UnmanagedType.BStr)] string bstrFileName, [MarshalAs(UnmanagedType.Struct)] out object arImpotIndexs);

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

        /// <summary>
        /// Returns a uint from the native save; it has the same unsigned type as the ulIndex taken
        /// by UpdateLogData.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(18)]
        uint SaveLogData([In, MarshalAs(UnmanagedType.IDispatch)] object pLogData);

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

        /// <summary>
        /// The bool parameter uses default interop marshalling. Changing it to VARIANT_BOOL, or the
        /// reverse, changes the native signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        void MakePrintForm([In, MarshalAs(UnmanagedType.BStr)] string bstrTemplate, [In, MarshalAs(UnmanagedType.BStr)] string bstrPrintForm, [In] int lNo, [In] bool bMapPrint, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspLogData);

        /// <summary>
        /// Both results come back through out parameters; the parameter name AirComsumption must
        /// stay as declared to match the type library.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void GetAirConsumption([In] int lTankNo, out int AirComsumption, out double Surface, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspLogData);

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
        /// lEndP is the final argument, after the IDispatch object. This is the reverse of
        /// GetAirConsumption, so argument order must not be copied between the two.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        void GetAirConsumptionForSimulation([In] int lTankNo, out int AirComsumption, out double Surface, [In, MarshalAs(UnmanagedType.IDispatch)] object pDspSimulationData, [In] int lEndP);

        /// <summary>
        /// Returns a signed index, unlike the uint indices used elsewhere on this interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        int FindPrevDiveIndex([In] int idxCurLogData, [In] bool ExceptFree);

        /// <summary>
        /// The out parameters are interleaved with the inputs (lDesat sits between two outputs).
        /// The COM call is positional, so the order must be kept.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        void GetSurfTime([In] int lLogListIndex, out int plPreLogListIndex, [In] int lDesat, out int plSurfaceHour, out int plSurfaceMinute);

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
    [ComImport, Guid("0FDEFFD1-E4C6-43CB-BA99-1A14BFEBBB16"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class SimulateClass : ISimulate, Simulate
    {
        /// <summary>
        /// This mirrors ISimulate member for member. The DispIds and signatures in both
        /// declarations must change together.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(3)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_FileName([In] int lIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Open([In] int lIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object NewData([In, MarshalAs(UnmanagedType.BStr)] string Name, [In, MarshalAs(UnmanagedType.BStr)] string ModelName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void Save([In, MarshalAs(UnmanagedType.IDispatch)] object pObject);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void Update([In] int lIndex, [In, MarshalAs(UnmanagedType.IDispatch)] object pObject);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void Delete([In] int lIndex);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern void Clear();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetInitialData();
    }
}
#pragma warning restore 1591
