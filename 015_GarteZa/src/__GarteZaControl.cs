namespace GarteZa {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [ComImport()]
    [Guid("15E6A62A-BDE2-4C54-96A0-114B12A45C5D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __GarteZaControl {
    }
    
    [ComVisible(false)]
    [ComEventInterface(typeof(__GarteZaControl), typeof(__GarteZaControl_EventProvider))]
    public interface __GarteZaControl_Event {
    }
}
