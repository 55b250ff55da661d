namespace vsOcx6Lib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Members sharing a DispId are the get and set halves of one indexed property; keep each pair
    /// on the same ID.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDual)]
    [Guid("3B008050-905A-11D1-B4AE-444553540000")]
    public interface IvsIndexTab
    {
        
        // Methods:
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-512)]
        void let_Font([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-522)]
        void let_MouseIcon([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);
        
        /// <summary>
        /// Returns the color as an OLE_COLOR packed into an unsigned 32-bit integer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(47)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        uint get_TabColor(short index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(47)]
        void set_TabColor(short index, [In] [ComAliasName("stdole.OLE_COLOR")] uint pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(48)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [return: ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp get_TabPicture(short index);
        
        /// <summary>
        /// let_ and set_ both use DispId 48; they differ only in OLE Automation assignment style,
        /// by value versus by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(48)]
        void let_TabPicture(short index, [In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(48)]
        void set_TabPicture(short index, [In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(49)]
        bool get_TabEnabled(short index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(49)]
        void set_TabEnabled(short index, [In] bool pVal);
        
        /// <summary>
        /// Takes a window handle as a 32-bit int, so a 64-bit handle value does not fit.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(50)]
        short get_GetTab(int hWnd);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(51)]
        bool get_TabVisible(short index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(51)]
        void set_TabVisible(short index, [In] bool pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-523)]
        void let_Picture([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-550)]
        void Refresh();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
}
