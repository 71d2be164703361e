/*
 * Implements _IDeviceEvents with no generated class interface and keeps an integer cookie that
 * starts at zero.
 */
namespace DC_commLib
{
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IDeviceEvents_SinkHelper : _IDeviceEvents
    {
        public int m_dwCookie;

        internal _IDeviceEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
}
