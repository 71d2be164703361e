namespace DC_commLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID names the COM coclass, so it must not change; events are raised through
    /// _IDeviceEvents, listed with a double-null terminator.
    /// </summary>
    [ComImport, Guid("EDEAFB54-F9BC-447C-AC18-79E62CA0EC59"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("DC_commLib._IDeviceEvents\0\0")]
    public class DeviceClass : IDevice, Device, _IDeviceEvents_Event
    {
        /// <summary>
        /// DispIds must match the type library; gaps such as 9 and 11–13 are not declared here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        public virtual extern void EnumSupportedModel([In, MarshalAs(UnmanagedType.BStr)] string PluginFolder, [MarshalAs(UnmanagedType.Struct)] out object pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        public virtual extern void EnumConnectedDev([In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [MarshalAs(UnmanagedType.Struct)] out object pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        public virtual extern void Open([In, MarshalAs(UnmanagedType.IDispatch)] object pProductInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pModelInfo, [In, MarshalAs(UnmanagedType.IDispatch)] object pConInfo);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        public virtual extern void Close();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetDeviceInfo();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void SetDeviceInfo([In, MarshalAs(UnmanagedType.IDispatch)] object Obj);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetLogDataList();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        public virtual extern void RequestDownload();
        /// <summary>
        /// SyncTime is a bool parameter marshalled with the default rules.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        public virtual extern void SetDataTimeInfo([In, MarshalAs(UnmanagedType.BStr)] string DateTimeInfo, [In] bool SyncTime);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)][return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object GetWorldTimes();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)][return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetPossibilityUserText();
    }
}
