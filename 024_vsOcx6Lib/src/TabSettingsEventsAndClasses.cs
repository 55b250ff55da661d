/*
 * Declares the managed side of COM interop for three ActiveX controls. It holds four tab-layout
 * enums, three IDispatch event interfaces with a matching delegate for each event method, and
 * three creatable wrapper classes. The CLR forwards every extern member of those classes to the
 * COM object by its DispId. A control raises an event by calling IDispatch::Invoke on a sink for
 * the interface named in its class's ComSourceInterfaces string, and the runtime routes each
 * DispId to the matching method. Enums cross the boundary as plain integers, so their values, like
 * every DispId and Guid here, must equal those in the control's type library.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
namespace vsOcx6Lib
{
    /// <summary>
    /// Crosses to the control only as its integer through the Position property of vsIndexTabClass,
    /// so reordering or renumbering members would send a different setting; assigning tpBottom
    /// sends 1.
    /// </summary>
    public enum TabPositionSettings
    {
        tpTop = 0,
        tpBottom = 1,
        tpLeft = 2,
        tpRight = 3,
        tpRightIn = 4,
    }

    /// <summary>
    /// Read and written through Style on vsIndexTabClass as a raw integer; tsButtons is sent as 5.
    /// </summary>
    public enum TabStyleSettings
    {
        tsSlanted = 0,
        tsRounded = 1,
        tsChamfered = 2,
        tsStraight = 3,
        tsCutCorner = 4,
        tsButtons = 5,
    }

    /// <summary>
    /// Used by the Template property; ttpNone is 0, which is also the value of a
    /// default-initialised field of this enum type.
    /// </summary>
    public enum TabTemplateSettings
    {
        ttpNone = 0,
        ttpRedmond = 1,
        ttpScotts = 2,
        ttpCambridge = 3,
        ttpBerkeley = 4,
        ttpChicago = 5,
    }

    /// <summary>
    /// Like the other enums, only the integer reaches the control, so tgAbove is sent as 1.
    /// </summary>
    public enum TagPositionSettings
    {
        tgLeft = 0,
        tgAbove = 1,
        tgRight = 2,
        tgBelow = 3,
    }

    /// <summary>
    /// The Guid identifies the outgoing interface the control advertises, and IDispatch means the
    /// control invokes DispIds 1 to 5 rather than vtable slots, so these DispIds, not the method
    /// names, decide which handler runs.
    /// </summary>
    [ComImport, Guid("3B008056-905A-11D1-B4AE-444553540000"),
    InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _vsAwkEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void Begin();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void Scan();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        void End();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        void Error();
        /// <summary>
        /// All three arguments are by reference and the string is marshaled as a BSTR, so whatever
        /// a handler leaves in Variable, Value and Accept is copied back to the control when Invoke
        /// returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        void Variable([MarshalAs(UnmanagedType.BStr)] ref string Variable, ref double Value, ref short Accept);
    }

    /// <summary>
    /// One delegate per event method, with an identical signature; ComVisible(false) keeps these
    /// delegate types out of any exported type information, since only managed handlers use them.
    /// </summary>
    [ComVisible(false)]
    public delegate void _vsAwkEvents_BeginEventHandler();

    [ComVisible(false)]
    public delegate void _vsAwkEvents_EndEventHandler();

    [ComVisible(false)]
    public delegate void _vsAwkEvents_ErrorEventHandler();

    [ComVisible(false)]
    public delegate void _vsAwkEvents_ScanEventHandler();

    /// <summary>
    /// Keeps the ref modifiers and the BSTR marshaling of the interface method, so a handler's
    /// writes to the three arguments still flow back to the control.
    /// </summary>
    [ComVisible(false)]
    public delegate void _vsAwkEvents_VariableEventHandler([MarshalAs(UnmanagedType.BStr)] ref string Variable, ref double Value, ref short Accept);

    /// <summary>
    /// DispIds -600 to -607 are the standard OLE stock event ids for click, double-click, key and
    /// mouse events, which containers recognise by number. The control's own events start at 1.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("3B008054-905A-11D1-B4AE-444553540000"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _vsElasticEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-600)]
        void Click();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-601)]
        void DblClick();
        /// <summary>
        /// KeyCode is by reference, so a handler may replace it; Shift is by value, so changes to
        /// it never return to the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-603)]
        void KeyPress(ref short KeyAscii);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        /// <summary>
        /// Every argument is by value, so nothing a mouse handler does to them reaches the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-605)]
        void MouseDown(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-606)]
        void MouseMove(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-607)]
        void MouseUp(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void RealignFrame();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void ResizeChildren();
    }

    [ComVisible(false)]
    public delegate void _vsElasticEvents_ClickEventHandler();

    [ComVisible(false)]
    public delegate void _vsElasticEvents_DblClickEventHandler();

    [ComVisible(false)]
    public delegate void _vsElasticEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_KeyPressEventHandler(ref short KeyAscii);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_MouseDownEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_MouseMoveEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_MouseUpEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsElasticEvents_RealignFrameEventHandler();

    [ComVisible(false)]
    public delegate void _vsElasticEvents_ResizeChildrenEventHandler();

    /// <summary>
    /// Shares the stock ids -600 to -607 with _vsElasticEvents; DispIds are scoped per interface,
    /// so DispId 1 means Scroll here but RealignFrame there.
    /// </summary>
    [ComImport, Guid("3B008055-905A-11D1-B4AE-444553540000"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _vsIndexTabEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-600)]
        void Click();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-601)]
        void DblClick();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-603)]
        void KeyPress(ref short KeyAscii);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-605)]
        void MouseDown(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-606)]
        void MouseMove(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-607)]
        void MouseUp(short Button, short Shift, float X, float Y);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void Scroll();
        /// <summary>
        /// OldTab, NewTab and Cancel are all by reference, so the values a handler leaves in them,
        /// such as a nonzero Cancel, are what the control reads back after Invoke returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void Switch(ref short OldTab, ref short NewTab, ref short Cancel);
    }

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_ClickEventHandler();

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_DblClickEventHandler();

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_KeyPressEventHandler(ref short KeyAscii);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_MouseDownEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_MouseMoveEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_MouseUpEventHandler(short Button, short Shift, float X, float Y);

    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_ScrollEventHandler();

    /// <summary>
    /// Mirrors Switch exactly, including the three ref parameters, so a managed handler can write
    /// back to the control.
    /// </summary>
    [ComVisible(false)]
    public delegate void _vsIndexTabEvents_SwitchEventHandler(ref short OldTab, ref short NewTab, ref short Cancel);

    /// <summary>
    /// Constructing this ComImport class creates the COM object registered under the Guid, which
    /// FCanCreate allows. ClassInterfaceType.None means no class interface is generated. The
    /// ComSourceInterfaces string is a null-separated list ended by a double null, naming
    /// _vsAwkEvents as the only event source.
    /// </summary>
    [ComImport, ComSourceInterfaces("vsOcx6Lib._vsAwkEvents\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("3B008053-905A-11D1-B4AE-444553540000")]
    public class vsAwkClass : IvsAwk, vsAwk, _vsAwkEvents_Event
    {
        /// <summary>
        /// An indexed read-only dispatch property exposed as a getter method, because C# properties
        /// cannot take arguments; DispId 18 here is unrelated to AutoScroll's 18 on
        /// vsIndexTabClass.
        /// </summary>
        [DispId(18)]
        public virtual extern short get_FieldAt(short index);

        [DispId(19)]
        public virtual extern short get_PosAt(short index);

        /// <summary>
        /// -552 is the standard OLE DispId for showing a control's about box.
        /// </summary>
        [DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// DefaultMember names _Default as the member reflection uses when a late-bound call supplies
    /// an empty member name.
    /// </summary>
    [ComImport, ComSourceInterfaces("vsOcx6Lib._vsElasticEvents\0\0"), ClassInterface(ClassInterfaceType.None), DefaultMember("_Default"),
    TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("3B00804F-905A-11D1-B4AE-444553540000")]
    public class vsElasticClass : IvsElastic, vsElastic, _vsElasticEvents_Event
    {
        /// <summary>
        /// Uses the stock picture DispId -523. The let_ form issues a by-value property put instead
        /// of the put-by-reference used by an object property's setter, matching the Let versus Set
        /// split of Visual Basic.
        /// </summary>
        [DispId(-523)]
        public virtual extern void let_Picture([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        [DispId(-512)]
        public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

        [DispId(-522)]
        public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        /// <summary>
        /// -550 is the standard OLE DispId for Refresh.
        /// </summary>
        [DispId(-550)]
        public virtual extern void Refresh();

        [DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// Creatable the same way as vsAwkClass, with _vsIndexTabEvents as its only event source; its
    /// properties are all dispatch calls, so each get or set is a cross-boundary Invoke.
    /// </summary>
    [ComImport, ComSourceInterfaces("vsOcx6Lib._vsIndexTabEvents\0\0"), ClassInterface(ClassInterfaceType.None),
    TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("3B008051-905A-11D1-B4AE-444553540000")]
    public class vsIndexTabClass : IvsIndexTab, vsIndexTab, _vsIndexTabEvents_Event
    {
        /// <summary>
        /// The control receives the enum's integer, so setting ttpRedmond sends 1.
        /// </summary>
        [DispId(1)]
        public virtual extern TabTemplateSettings Template { get; set; }
        [DispId(2)]
        public virtual extern string FontName { get; set; }
        [DispId(3)]
        public virtual extern bool FontBold { get; set; }
        [DispId(4)]
        public virtual extern bool FontItalic { get; set; }
        [DispId(5)]
        public virtual extern bool FontStrikethru { get; set; }
        [DispId(6)]
        public virtual extern bool FontUnderline { get; set; }
        [DispId(7)]
        public virtual extern float FontSize { get; set; }
        /// <summary>
        /// OLE_COLOR travels as a uint, normally laid out as 0x00BBGGRR, so pure red is 0x000000FF.
        /// -501 is the stock BackColor id.
        /// </summary>
        [DispId(-501)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint BackColor { get; set; }
        [DispId(-513)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint ForeColor { get; set; }
        [DispId(10)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint FrontTabColor { get; set; }
        [DispId(11)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint BackTabColor { get; set; }
        /// <summary>
        /// Read-only and 16-bit, like the short tab indices that the indexed tab members take.
        /// </summary>
        [DispId(12)]
        public virtual extern short NumTabs { get; }
        /// <summary>
        /// DispId 0 is DISPID_VALUE, so a late-bound read or write of the control's default value
        /// reaches CurrTab.
        /// </summary>
        [DispId(0)]
        public virtual extern short CurrTab { get; set; }
        [DispId(14)]
        public virtual extern short FirstTab { get; set; }
        [DispId(15)]
        public virtual extern TabStyleSettings Style { get; set; }
        [DispId(16)]
        public virtual extern TabPositionSettings Position { get; set; }
        [DispId(17)]
        public virtual extern bool AutoSwitch { get; set; }
        [DispId(18)]
        public virtual extern bool AutoScroll { get; set; }
        /// <summary>
        /// Read-only here; ClientHeight, ClientLeft and ClientWidth follow the same pattern as ints
        /// with no setter.
        /// </summary>
        [DispId(19)]
        public virtual extern int ClientTop { get; }
        [DispId(20)]
        public virtual extern int ClientHeight { get; }
        [DispId(21)]
        public virtual extern int ClientLeft { get; }
        [DispId(22)]
        public virtual extern int ClientWidth { get; }
        [DispId(23)]
        public virtual extern bool ShowFocusRect { get; set; }
        [DispId(24)]
        public virtual extern short TabsPerPage { get; set; }
        [DispId(25)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint TabOutlineColor { get; set; }
        [DispId(26)]
        public virtual extern short BorderWidth { get; set; }
        [DispId(27)]
        public virtual extern bool BoldCurrent { get; set; }
        [DispId(28)]
        public virtual extern bool DogEars { get; set; }
        [DispId(29)]
        public virtual extern short MouseOver { get; }
        [DispId(30)]
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint FrontTabForeColor { get; set; }
        [DispId(31)]
        public virtual extern bool MultiRow { get; set; }
        [DispId(32)]
        public virtual extern short Version { get; set; }
        [DispId(33)]
        public virtual extern int MultiRowOffset { get; set; }
        [DispId(34)]
        public virtual extern CapStyleSettings CaptionStyle { get; set; }
        [DispId(35)]
        public virtual extern int TabHeight { get; set; }
        /// <summary>
        /// -518 is the stock Caption id; FontName through FontSize sit beside the stock Font object
        /// property at -512, so both routes are exposed.
        /// </summary>
        [DispId(-518)]
        public virtual extern string Caption { get; set; }
        [DispId(-512)]
        [ComAliasName("stdole.IFontDisp")]
        public virtual extern stdole.IFontDisp Font { get; set; }
        [DispId(-514)]
        public virtual extern bool Enabled { get; set; }
        [DispId(39)]
        public virtual extern bool TabPreview { get; set; }
        [DispId(-521)]
        public virtual extern MousePointerSettings MousePointer { get; set; }
        [DispId(-522)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual extern stdole.IPictureDisp MouseIcon { get; set; }
        /// <summary>
        /// Stock hWnd id -515, typed as a 32-bit int.
        /// </summary>
        [DispId(-515)]
        public virtual extern int hWnd { get; }
        [DispId(44)]
        public virtual extern AlignSettings Align { get; set; }
        [DispId(-520)]
        public virtual extern AppearanceSettings Appearance { get; set; }
        [DispId(52)]
        public virtual extern int _ConvInfo { get; set; }
        [DispId(-523)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual extern stdole.IPictureDisp Picture { get; set; }

        /// <summary>
        /// Shares DispId 46 with set_TabCaption; the control tells the two apart by the
        /// property-get or property-put invoke flag, not by the id.
        /// </summary>
        [DispId(46)]
        public virtual extern string get_TabCaption(short index);

        [DispId(46)]
        public virtual extern void set_TabCaption(short index, [In] string pVal);

        /// <summary>
        /// By-value put of the stock Font property, the Let counterpart of the Font setter.
        /// </summary>
        [DispId(-512)]
        public virtual extern void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp pVal);

        [DispId(-522)]
        public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        /// <summary>
        /// Returns an OLE_COLOR for one tab, using the same 0x00BBGGRR layout as BackColor.
        /// </summary>
        [DispId(47)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint get_TabColor(short index);

        [DispId(47)]
        public virtual extern void set_TabColor(short index, [In, ComAliasName("stdole.OLE_COLOR")] uint pVal);

        [DispId(48)]
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")]
        public virtual extern stdole.IPictureDisp get_TabPicture(short index);

        /// <summary>
        /// let_TabPicture and set_TabPicture both use DispId 48 and differ only in sending a
        /// by-value put or a put-by-reference.
        /// </summary>
        [DispId(48)]
        public virtual extern void let_TabPicture(short index, [In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        [DispId(48)]
        public virtual extern void set_TabPicture(short index, [In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        [DispId(49)]
        public virtual extern bool get_TabEnabled(short index);

        [DispId(49)]
        public virtual extern void set_TabEnabled(short index, [In] bool pVal);

        /// <summary>
        /// Takes a window handle as an int, the same type the hWnd property returns, and yields a
        /// short.
        /// </summary>
        [DispId(50)]
        public virtual extern short get_GetTab(int hWnd);

        /// <summary>
        /// get_TabVisible and set_TabVisible form one indexed dispatch property on DispId 51.
        /// </summary>
        [DispId(51)]
        public virtual extern bool get_TabVisible(short index);

        [DispId(51)]
        public virtual extern void set_TabVisible(short index, [In] bool pVal);

        [DispId(-523)]
        public virtual extern void let_Picture([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

        /// <summary>
        /// Stock Refresh id -550, the same one vsElasticClass uses.
        /// </summary>
        [DispId(-550)]
        public virtual extern void Refresh();

        [DispId(-552)]
        public virtual extern void AboutBox();
    }
}
