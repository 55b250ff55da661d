/*
 * Declares the COM interface for the tag location object. Tag positions and lengths are int
 * values, and the text between the tags and the raw attribute text are strings. Each value is read
 * by a get_ method and written by a set_ method that shares its dispatch id. Because the setter
 * takes the value by reference, C# callers must pass a variable, and it may change after the call.
 * GetAttributes returns a Visual Basic Collection. These declarations do not tie the values to
 * each other, such as a length to the gap between two positions.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;
    using Collection = Microsoft.VisualBasic.Collection;
    
    
    /// <summary>
    /// The interface id matches the one on FennovioTagLocation, so casting a wrapper between the
    /// two asks the COM object for the same interface.
    /// </summary>
    [Guid("B23357A3-D2C4-4E77-BA4E-6868D6297772")]
    [TypeLibType(((short)(4304)))]
    [ComImport()]
    public interface _FennovioTagLocation {
        
        [DispId(1745027079)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_BeginTagPos();
        
        /// <summary>
        /// In and Out on the ref int mean the value is copied to the COM side and copied back after
        /// the call returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        void set_BeginTagPos([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027078)]
        int get_BeginTagClosingCharPos();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027078)]
        void set_BeginTagClosingCharPos([In()] [Out()] ref int p0);
        
        [DispId(1745027077)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int get_EndTagPos();
        
        [DispId(1745027077)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_EndTagPos([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027076)]
        int get_NewEndPosOfValueBetweenTags();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027076)]
        void set_NewEndPosOfValueBetweenTags([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027075)]
        string get_ValueBetweenTags();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027075)]
        void set_ValueBetweenTags([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027074)]
        string get_RawAttributes();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027074)]
        void set_RawAttributes([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027073)]
        int get_LengthOfBeginTag();
        
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void set_LengthOfBeginTag([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        int get_LengthOfEndTag();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        void set_LengthOfEndTag([In()] [Out()] ref int p0);
        
        /// <summary>
        /// Marshaled as an interface pointer. Callers get a runtime wrapper for the COM collection
        /// and read items by index or key, as a Collection allows.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809352)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Collection GetAttributes();
    }
}
