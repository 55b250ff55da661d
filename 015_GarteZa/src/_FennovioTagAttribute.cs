/*
 * Declares the COM interface for the attribute object, which holds a name and a value. Each is
 * read by a get_ method and written by a set_ method that takes the string by reference. Get and
 * set share a dispatch id, so late-bound callers see one read-write property for each pair.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("89ED49AB-54C2-41D2-863C-553E3C8D5192")]
    [TypeLibType(((short)(4304)))]
    [ComImport()]
    public interface _FennovioTagAttribute {
        
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string get_AttributeName();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027073)]
        void set_AttributeName([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        string get_AttributeValue();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        void set_AttributeValue([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
}
