/*
 * Declares the dual COM interface of the elastic control. It offers by-value puts for Picture,
 * Font and MouseIcon, along with the standard Refresh and AboutBox calls. Late-bound callers reach
 * each member by DispId, but early-bound callers use the declaration order as the vtable layout,
 * so reordering or inserting members breaks them.
 */
namespace vsOcx6Lib
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDual)]
    [Guid("3B00804E-905A-11D1-B4AE-444553540000")]
    [DefaultMember("_Default")]
    public interface IvsElastic
    {
        
        // Methods:
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-523)]
        void let_Picture([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);
        
        /// <summary>
        /// These negative DispIds are the stock OLE ones: -512 for Font, -523 for Picture, -522 for
        /// MouseIcon, -550 for Refresh and -552 for AboutBox.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-512)]
        void let_Font([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-522)]
        void let_MouseIcon([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-550)]
        void Refresh();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
}
