/*
 * Wraps a COM object that records where a tag sits in a text. It holds the begin and end
 * positions, the position of the begin tag's closing character, the lengths of both tags, the text
 * between the tags with an end position for it, and the attribute text in raw form. GetAttributes
 * hands back a Visual Basic Collection filled by the COM side. Every member is extern and
 * forwarded by the runtime, so nothing here computes or checks a value. The meaning, base and
 * units of the integer positions are set by the COM object.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using stdole;
    using Collection = Microsoft.VisualBasic.Collection;
    
    
    /// <summary>
    /// With no class interface, COM clients see only the interfaces listed on the class
    /// declaration.
    /// </summary>
    [Guid("BC9A7430-9DCD-46E0-AB1C-64D696AFE099")]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    public class FennovioTagLocationClass : _FennovioTagLocation, FennovioTagLocation {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027079)]
        public virtual extern int get_BeginTagPos();
        
        /// <summary>
        /// Each setter uses its getter's dispatch id, which pairs them into one property for
        /// late-bound callers. The int goes by reference in both directions, so callers need a
        /// variable, and the callee can overwrite it.
        /// </summary>
        [DispId(1745027079)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_BeginTagPos([In()] [Out()] ref int p0);
        
        [DispId(1745027078)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_BeginTagClosingCharPos();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027078)]
        public virtual extern void set_BeginTagClosingCharPos([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027077)]
        public virtual extern int get_EndTagPos();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027077)]
        public virtual extern void set_EndTagPos([In()] [Out()] ref int p0);
        
        [DispId(1745027076)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int get_NewEndPosOfValueBetweenTags();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027076)]
        public virtual extern void set_NewEndPosOfValueBetweenTags([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027075)]
        public virtual extern string get_ValueBetweenTags();
        
        /// <summary>
        /// The string setters work the same way, but marshal a BSTR instead of an int.
        /// </summary>
        [DispId(1745027075)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_ValueBetweenTags([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027074)]
        public virtual extern string get_RawAttributes();
        
        [DispId(1745027074)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_RawAttributes([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027073)]
        public virtual extern int get_LengthOfBeginTag();
        
        [DispId(1745027073)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_LengthOfBeginTag([In()] [Out()] ref int p0);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        public virtual extern int get_LengthOfEndTag();
        
        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void set_LengthOfEndTag([In()] [Out()] ref int p0);
        
        /// <summary>
        /// The Collection comes back as a COM interface pointer, so its items and their types are
        /// whatever the COM object put in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1610809352)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Collection GetAttributes();
    }
    
    [Guid("B23357A3-D2C4-4E77-BA4E-6868D6297772")]
    [CoClass(typeof(FennovioTagLocationClass))]
    [ComImport()]
    public interface FennovioTagLocation : _FennovioTagLocation {
    }
}
