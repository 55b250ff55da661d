/*
 * Describes a COM control to the .NET runtime so that C# code can create it and call it without
 * any managed implementation. Writing new MsLiveScreenControl() goes through the CoClass attribute
 * to MsLiveScreenControlClass. Because that class is ComImport, the runtime creates the native
 * object from its Guid, and each extern member forwards to that object. _MsLiveScreenControl is
 * the dual interface the calls are made through, and its DispIds must match those on the class.
 * The event source interface is empty, so the joined event interface offers nothing to subscribe
 * to.
 */
namespace MsLiveScreen {
    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("D590AAE1-C4AC-4307-92D0-3C58750F8580")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface __MsLiveScreenControl {
    }
    /// <summary>
    /// Hidden from COM and tied by ComEventInterface to the empty source interface and to the
    /// provider type that would carry out event add and remove. With no members here, subscribing
    /// to an event is never possible.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    [System.Runtime.InteropServices.ComEventInterface(typeof(__MsLiveScreenControl), typeof(__MsLiveScreenControl_EventProvider))]
    public interface __MsLiveScreenControl_Event {
    }
    /// <summary>
    /// Coclass interface: the default interface joined with the event interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("13606D66-2F2E-450F-BA89-20B6F0B71393")]
    [System.Runtime.InteropServices.CoClass(typeof(MsLiveScreenControlClass))]
    public interface MsLiveScreenControl : _MsLiveScreenControl, __MsLiveScreenControl_Event {
    }
    /// <summary>
    /// Implements the empty source interface, so the control has no callback to deliver to it.
    /// ClassInterfaceType.None keeps the runtime from building a class interface for it.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __MsLiveScreenControl_SinkHelper : __MsLiveScreenControl {
        /// <summary>
        /// Starts at 0 from the constructor. It is public, so code outside the class can store a
        /// connection cookie here and read it back.
        /// </summary>
        public int m_dwCookie;
        internal __MsLiveScreenControl_SinkHelper() {
            m_dwCookie = 0;
        }
    }
    /// <summary>
    /// Constructing this class creates the native control from the Guid on this class, which is a
    /// different Guid from the one shared by the two interfaces. FCanCreate marks it as creatable.
    /// The string in ComSourceInterfaces is a null-separated list of source interface names, and
    /// the trailing double null ends that list.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComSourceInterfaces("MsLiveScreen.__MsLiveScreenControl\0\0")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("A179DBEE-2DD5-430E-A8D0-E42E04263C08")]
    public class MsLiveScreenControlClass : _MsLiveScreenControl, MsLiveScreenControl, __MsLiveScreenControl_Event, IObjectSafetyTLB.IObjectSafety {
        /// <summary>
        /// Must carry the same DispId as the interface property, because late-bound callers reach
        /// it only by that number. The get and set share one DispId and are told apart by the
        /// invoke kind.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1745027072)]
        public virtual extern bool EnabledState { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// InternalCall with extern means there is no managed body. The runtime forwards the call
        /// to the COM object, and the returned BSTR is marshalled into a .NET string.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809355)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Changed();
        /// <summary>
        /// Both string arguments go in as BSTRs. The bool goes in as a COM boolean, which by
        /// default under COM interop is VARIANT_BOOL and not a 4-byte Win32 BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809356)]
        public virtual extern void Init([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml, [System.Runtime.InteropServices.In] bool pblnIsAnswer, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrGraphics);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809357)]
        public virtual extern void ResetThisCtrl();
        /// <summary>
        /// Takes the same three parameters, of the same types and marshalling, as Init. The DispIds
        /// differ, so callers must not treat the two as interchangeable when calling late-bound.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809358)]
        public virtual extern void ShowAnswer([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml, [System.Runtime.InteropServices.In] bool pblnIsAnswer, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrGraphics);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809359)]
        public virtual extern void BuildForm([System.Runtime.InteropServices.In] bool pblnIsAnswer);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809360)]
        public virtual extern void LoadXMLQuestionData([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml);
        /// <summary>
        /// Returns a BSTR that is marshalled into a string. The DispId skips one value after
        /// LoadXMLQuestionData, so the numbers cannot be assumed to run in sequence.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809362)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string CompileAnswer();
        /// <summary>
        /// plngRound is marshalled both in and out. The caller's value goes to the control and
        /// whatever the control writes comes back through the ref, separately from the int return
        /// value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809363)]
        public virtual extern int RoundUp([System.Runtime.InteropServices.In] int plngValue, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int plngRound);
        /// <summary>
        /// Comes from IObjectSafetyTLB.IObjectSafety and not from the control's own interface, so
        /// it has no DispId here. The two ref ints let the object report its supported and enabled
        /// option masks back to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions([System.Runtime.InteropServices.In] int riid, [System.Runtime.InteropServices.In] ref int pdwSupportedOptions, [System.Runtime.InteropServices.In] ref int pdwEnabledOptions);
        /// <summary>
        /// Takes the mask of options to change and their new values by value, so nothing is
        /// returned to the caller except through an exception.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions([System.Runtime.InteropServices.In] int riid, [System.Runtime.InteropServices.In] int dwOptionsSetMask, [System.Runtime.InteropServices.In] int dwEnabledOptions);
    }
    /// <summary>
    /// Shares its Guid with MsLiveScreenControl, so both names stand for the same COM interface.
    /// FDual means it can be called both through the vtable and through IDispatch. FNonExtensible
    /// means no members are added at run time.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("13606D66-2F2E-450F-BA89-20B6F0B71393")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _MsLiveScreenControl {
        /// <summary>
        /// The DispId is repeated on the getter and setter so that each accessor maps to the same
        /// dispatch member.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1745027072)]
        bool EnabledState { [System.Runtime.InteropServices.DispId(1745027072)] get; [System.Runtime.InteropServices.DispId(1745027072)] set; }
        /// <summary>
        /// The member order in this interface sets the vtable slot order for early-bound calls.
        /// Reordering or inserting members here would send calls to the wrong native method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809355)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Changed();
        /// <summary>
        /// Uses the same parameter marshalling as the class member. If the two declarations
        /// disagree, the call through the interface and the call through the class would marshal
        /// differently.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809356)]
        void Init([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml, [System.Runtime.InteropServices.In] bool pblnIsAnswer, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrGraphics);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809357)]
        void ResetThisCtrl();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809358)]
        void ShowAnswer([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml, [System.Runtime.InteropServices.In] bool pblnIsAnswer, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrGraphics);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809359)]
        void BuildForm([System.Runtime.InteropServices.In] bool pblnIsAnswer);
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809360)]
        void LoadXMLQuestionData([System.Runtime.InteropServices.In] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string pstrXml);
        /// <summary>
        /// The DispId must match CompileAnswer on the class, because late-bound calls find the
        /// method by this number and not by its name.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809362)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string CompileAnswer();
        /// <summary>
        /// In and Out together on the ref parameter make the value round-trip, so a change made by
        /// the control to plngRound is seen by the caller after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(1610809363)]
        int RoundUp([System.Runtime.InteropServices.In] int plngValue, [System.Runtime.InteropServices.In] [System.Runtime.InteropServices.Out] ref int plngRound);
    }
}
