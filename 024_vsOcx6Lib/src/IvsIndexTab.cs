/*
 * Declares the dual COM interface of the index tab control, which is both late-bound through
 * IDispatch by DispId and early-bound through its vtable. Whole-control settings are properties
 * that use the enums in this namespace, OLE_COLOR values as uint, and stdole font and picture
 * objects. Settings for a single tab are get_/set_ method pairs that take a short tab index and
 * share one DispId per setting. Because early binding follows declaration order, members must keep
 * their order.
 */
namespace vsOcx6Lib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FDual)]
    [Guid("3B008050-905A-11D1-B4AE-444553540000")]
    public interface IvsIndexTab
    {
        
        // Properties:
        [DispId(1)]
        TabTemplateSettings Template { get; set; }
        /// <summary>
        /// FontName through FontSize each set one font attribute under its own DispId (2 to 7),
        /// separately from the Font object at DispId -512.
        /// </summary>
        [DispId(2)]
        string FontName { get; set; }
        [DispId(3)]
        bool FontBold { get; set; }
        [DispId(4)]
        bool FontItalic { get; set; }
        [DispId(5)]
        bool FontStrikethru { get; set; }
        [DispId(6)]
        bool FontUnderline { get; set; }
        [DispId(7)]
        float FontSize { get; set; }
        /// <summary>
        /// Each colour property carries an OLE_COLOR as a uint. The alias only records the COM
        /// type, so callers must pass OLE_COLOR encoding (for example, from ColorTranslator.ToOle)
        /// and not a raw ARGB value.
        /// </summary>
        [DispId(-501)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint BackColor { get; set; }
        [DispId(-513)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint ForeColor { get; set; }
        [DispId(10)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint FrontTabColor { get; set; }
        [DispId(11)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint BackTabColor { get; set; }
        /// <summary>
        /// NumTabs has only a getter, so the tab count can't be set through this interface.
        /// </summary>
        [DispId(12)]
        short NumTabs { get; }
        /// <summary>
        /// DispId 0 is DISPID_VALUE, which makes CurrTab the default value of the object for
        /// late-bound callers.
        /// </summary>
        [DispId(0)]
        short CurrTab { get; set; }
        [DispId(14)]
        short FirstTab { get; set; }
        [DispId(15)]
        TabStyleSettings Style { get; set; }
        [DispId(16)]
        TabPositionSettings Position { get; set; }
        [DispId(17)]
        bool AutoSwitch { get; set; }
        [DispId(18)]
        bool AutoScroll { get; set; }
        /// <summary>
        /// ClientTop, ClientHeight, ClientLeft and ClientWidth are read-only ints under DispIds 19
        /// to 22.
        /// </summary>
        [DispId(19)]
        int ClientTop { get; }
        [DispId(20)]
        int ClientHeight { get; }
        [DispId(21)]
        int ClientLeft { get; }
        [DispId(22)]
        int ClientWidth { get; }
        [DispId(23)]
        bool ShowFocusRect { get; set; }
        [DispId(24)]
        short TabsPerPage { get; set; }
        [DispId(25)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint TabOutlineColor { get; set; }
        [DispId(26)]
        short BorderWidth { get; set; }
        [DispId(27)]
        bool BoldCurrent { get; set; }
        [DispId(28)]
        bool DogEars { get; set; }
        /// <summary>
        /// MouseOver is read-only and returns a short.
        /// </summary>
        [DispId(29)]
        short MouseOver { get; }
        [DispId(30)]
        [ComAliasName("stdole.OLE_COLOR")]
        uint FrontTabForeColor { get; set; }
        [DispId(31)]
        bool MultiRow { get; set; }
        [DispId(32)]
        short Version { get; set; }
        [DispId(33)]
        int MultiRowOffset { get; set; }
        [DispId(34)]
        CapStyleSettings CaptionStyle { get; set; }
        [DispId(35)]
        int TabHeight { get; set; }
        [DispId(-518)]
        string Caption { get; set; }
        [DispId(-512)]
        [ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp Font { get; set; }
        [DispId(-514)]
        bool Enabled { get; set; }
        [DispId(39)]
        bool TabPreview { get; set; }
        [DispId(-521)]
        MousePointerSettings MousePointer { get; set; }
        [DispId(-522)]
        [ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon { get; set; }
        /// <summary>
        /// hWnd uses the stock DispId -515 and is a read-only 32-bit int, so a handle wider than 32
        /// bits can't be returned through it unchanged.
        /// </summary>
        [DispId(-515)]
        int hWnd { get; }
        [DispId(44)]
        AlignSettings Align { get; set; }
        [DispId(-520)]
        AppearanceSettings Appearance { get; set; }
        [DispId(52)]
        int _ConvInfo { get; set; }
        /// <summary>
        /// Picture, Font and MouseIcon each also have a let_ method under the same DispId. It is a
        /// by-value put that sits beside the property's own setter.
        /// </summary>
        [DispId(-523)]
        [ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp Picture { get; set; }

        // Methods:
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-512)]
        void let_Font([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-522)]
        void let_MouseIcon([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);
        
        /// <summary>
        /// Each per-tab setting pairs a get_ and a set_ method under one DispId (46 to 51), which
        /// COM treats as a single indexed property with a short tab index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        // The wrapper names no DispId for TabCaption; 46 is the free one before the other per-tab properties (47-51).
        [DispId(46)]
        string get_TabCaption(short index);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(46)]
        void set_TabCaption(short index, [In] string pVal);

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
        /// TabPicture has both let_ and set_ under DispId 48, which gives a by-value put and a
        /// reference put beside get_TabPicture.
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
        /// get_GetTab takes an int window handle, not a tab index, and returns a short.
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
        
        /// <summary>
        /// Refresh (-550) and AboutBox (-552) use the stock OLE DispIds, the same ones IvsElastic
        /// uses.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-550)]
        void Refresh();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
}
