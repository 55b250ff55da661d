/*
 * Declares the runtime-implemented wrapper for a COM object that holds an attribute name and
 * value. The class and the FennovioTagAttribute interface expose the same members, and calling
 * `new` on that interface creates this class through its CoClass link.
 */
namespace GarteZa {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("589755C9-10CD-4F00-8229-4CEC6E89D0CC")]
    [ClassInterface(((short)(0)))]
    [ComImport()]
    public class FennovioTagAttributeClass : _FennovioTagAttribute, FennovioTagAttribute {
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027073)]
        public virtual extern string get_AttributeName();
        
        /// <summary>
        /// Getter and setter share a dispatch id, so late-bound callers see one read-write
        /// property. The setter marshals the string both ways as a BSTR by reference, so C# callers
        /// must pass a variable, which may hold a changed value afterwards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027073)]
        public virtual extern void set_AttributeName([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
        
        [DispId(1745027072)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern string get_AttributeValue();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1745027072)]
        public virtual extern void set_AttributeValue([In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string p0);
    }
    
    [Guid("89ED49AB-54C2-41D2-863C-553E3C8D5192")]
    [CoClass(typeof(FennovioTagAttributeClass))]
    [ComImport()]
    public interface FennovioTagAttribute : _FennovioTagAttribute {
    }
}
