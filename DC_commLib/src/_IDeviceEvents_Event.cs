/*
 * Empty interface with a fixed COM GUID, flagged hidden and non-extensible, implemented by the
 * event provider class.
 */
namespace DC_commLib
{
	using System.Runtime.InteropServices;

[
	System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible),
	GuidAttribute("8B78867F-2A8F-11D3-B711-0004AC9F5AF0"),
]
public interface _IDeviceEvents_Event 
{
}

}
