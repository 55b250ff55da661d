// Stand-in for the IObjectSafety interface of the IObjectSafetyTLB type library (a COM type library that
// can't be had here), which the MsConsole, MsLiveScreen and GarteZa coclasses name. Linked into those
// interop assemblies; the members are as the coclasses declare them.
namespace IObjectSafetyTLB
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("CB5BDC81-93C1-11CF-8F20-00805F2CD064")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IObjectSafety
    {
        void GetInterfaceSafetyOptions([In] int riid, [In] ref int pdwSupportedOptions, [In] ref int pdwEnabledOptions);

        void SetInterfaceSafetyOptions([In] int riid, [In] int dwOptionsSetMask, [In] int dwEnabledOptions);
    }
}
