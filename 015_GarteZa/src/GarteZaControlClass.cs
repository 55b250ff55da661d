/*
 * Declares the runtime-implemented wrapper for a COM control. The control takes text through Fill,
 * can drop its scrollbars, exposes an access key, raises events through a separate source
 * interface and answers IObjectSafety queries from its host. C# code can create it by calling
 * `new` on the GarteZaControl interface, whose CoClass link points here.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [TypeLibType(((short)(32)))]
    [Guid("C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4")]
    [ComSourceInterfaces("GarteZa.__GarteZaControl\0\0")]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    public class GarteZaControlClass : _GarteZaControl, GarteZaControl, __GarteZaControl_Event, IObjectSafetyTLB.IObjectSafety {
        
        /// <summary>
        /// Width and height are optional and passed by reference, so any value the control writes
        /// into them reaches the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809349)]
        public virtual extern void Fill([In()] [MarshalAs(UnmanagedType.BStr)] string pstrText, [Optional()] ref int plngInitialWidthSizeOfControl, [Optional()] ref int plngInitialHeightSizeOfControl);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809350)]
        public virtual extern void RemoveScrollbars();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        public virtual extern string get_AccessKey();
        
        [DispId(1745027079)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_AccessKey([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        /// <summary>
        /// A host reads the supported and enabled option masks through the two ref ints. It changes
        /// the enabled options with the setter, where only bits in the set mask are meant to apply.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetInterfaceSafetyOptions([In()] int riid, [In()] ref int pdwSupportedOptions, [In()] ref int pdwEnabledOptions);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetInterfaceSafetyOptions([In()] int riid, [In()] int dwOptionsSetMask, [In()] int dwEnabledOptions);
    }
    
    /// <summary>
    /// Coclass interface: the default interface joined with the event interface.
    /// </summary>
    [Guid("A45EAF76-9300-4276-83CA-E31F58DE54C0")]
    [CoClass(typeof(GarteZaControlClass))]
    [ComImport()]
    public interface GarteZaControl : _GarteZaControl, __GarteZaControl_Event {
    }
}
