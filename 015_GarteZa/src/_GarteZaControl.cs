namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("A45EAF76-9300-4276-83CA-E31F58DE54C0")]
    [TypeLibType(((short)(4304)))]
    [ComImport()]
    public interface _GarteZaControl {
        
        /// <summary>
        /// The text goes in only, as a BSTR, while the optional size arguments are passed by
        /// reference.
        /// </summary>
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Fill([In()] [MarshalAs(UnmanagedType.BStr)] string pstrText, [Optional()] ref int plngInitialWidthSizeOfControl, [Optional()] ref int plngInitialHeightSizeOfControl);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809350)]
        void RemoveScrollbars();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        string get_AccessKey();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        void set_AccessKey([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
}
