/*
 * Gives managed code a COM dual interface for a device. Every method is marked InternalCall, so
 * calls go through the runtime to the COM object instead of running managed code. Strings cross
 * the boundary as BSTR, object arguments as IDispatch pointers, and out results as VARIANTs, as
 * each MarshalAs attribute states. The three read-only properties share the dispatch ID space with
 * the methods.
 */
namespace DC_commLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport together with this GUID ties the interface to an existing COM interface ID. The
    /// flags mark it dual, non-extensible and dispatchable, so late-bound callers reach members by
    /// the DispId values listed here.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("A1BF4224-1232-4015-AC39-21F0ABBC64CF")]
    public interface IDevice
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void EnumSupportedModel([In, MarshalAs(UnmanagedType.BStr)] string PluginFolder, [MarshalAs(UnmanagedType.Struct)] out object pVal);
        /// <summary>
        /// The model argument goes in as an IDispatch pointer. The result comes back as a VARIANT
        /// that is unpacked into a managed object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        void EnumConnectedDev([In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [MarshalAs(UnmanagedType.Struct)] out object pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Open([In, MarshalAs(UnmanagedType.IDispatch)] object pProductInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pConInfo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void Close();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)][return: MarshalAs(UnmanagedType.IDispatch)]
        object GetDeviceInfo();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void SetDeviceInfo([In, MarshalAs(UnmanagedType.IDispatch)] object Obj);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)][return: MarshalAs(UnmanagedType.IDispatch)]
        object GetLogDataList();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        void RequestDownload();
        /// <summary>
        /// SyncTime has no MarshalAs attribute, so it uses the default bool marshalling for COM
        /// interfaces.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void SetDateTimeInfo([In, MarshalAs(UnmanagedType.BStr)] string DateTimeInfo, [In] bool SyncTime);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)][return: MarshalAs(UnmanagedType.IDispatch)]
        object GetWorldTimes();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)][return: MarshalAs(UnmanagedType.BStr)]
        string GetPossibilityUserText();
        /// <summary>
        /// Download state: 0 NONE, 1 PROC (running), 2 FILL (logs in the cache), 3 FAIL (the code
        /// is in CacheErrorReason).
        /// </summary>
        [DispId(9)]
        int CacheStatus { get; }
        [DispId(11)]
        int CacheErrorReason { get; }
        [DispId(12)]
        bool IsOpened { get; }
    }
}
