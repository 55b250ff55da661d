/*
 * Declares the managed view of a COM control so .NET code can create it and call it through the
 * runtime's COM interop. The dual interface _MsConsoleControl carries the members and their
 * dispatch IDs. MsConsoleControl joins that interface with an event interface, and its CoClass
 * attribute lets C# code write new MsConsoleControl() to create an instance of
 * MsConsoleControlClass. That class has no managed bodies: every member is extern, so each call
 * crosses into the COM object, and strings travel as BSTRs. The class also implements
 * IObjectSafety, while the source interface and sink helper exist for events even though the
 * source interface declares none.
 */
namespace MsConsole
{
    using System;
    using System.Security;
    using System.Runtime;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// A dual, dispatchable, non-extensible, hidden interface, so callers may bind through its
    /// vtable or by the dispatch IDs below, and the object exposes no members beyond those
    /// declared. Its GUID is the same as MsConsoleControl's, so both names refer to one COM
    /// interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("5673C97B-FD62-4F09-B07D-A2C322FE0D52")]
    public interface _MsConsoleControl
    {
        
        /// <summary>
        /// The getter and setter carry the property's own dispatch ID, because a COM property get
        /// and put share one ID and differ only by invoke kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        bool EnabledState
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            set;
        }

        /// <summary>
        /// Takes no arguments, and the marshaller converts the returned BSTR into a managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Changed();

        /// <summary>
        /// Both strings go in as BSTRs and the bool goes in with the default COM boolean
        /// marshalling. All three are in-only, so nothing the control does to them is copied back
        /// to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void Init(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string pstrXml,
                    [System.Runtime.InteropServices.InAttribute()]
                    bool pblnIsAnswer,
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string pstrGraphics);

        /// <summary>
        /// Takes and returns nothing, so whatever it resets is state held inside the COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void ResetThisCtrl();

        /// <summary>
        /// Has exactly the same parameter list and marshalling as Init under its own dispatch ID,
        /// so a late-bound caller tells the two apart only by that ID.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void ShowAnswer(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string pstrXml,
                    [System.Runtime.InteropServices.InAttribute()]
                    bool pblnIsAnswer,
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string pstrGraphics);

        /// <summary>
        /// Its single bool is passed in only, and nothing is returned to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        void BuildForm(
                    [System.Runtime.InteropServices.InAttribute()]
                    bool pblnIsAnswer);

        /// <summary>
        /// Takes a single BSTR, without the bool and graphics string that Init and ShowAnswer also
        /// take.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        void LoadXMLQuestionData(
                    [System.Runtime.InteropServices.InAttribute()]
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    string pstrXml);

        /// <summary>
        /// Takes no arguments, so the string it returns can come only from state the COM object
        /// already holds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string CompileAnswer();
    }
    
    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.GuidAttribute("2561DBC6-4F16-4F1F-8F58-99F42033296F")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface __MsConsoleControl
    {
    }

    /// <summary>
    /// Not visible to COM. ComEventInterface links the source interface to the type named as its
    /// event provider, which the runtime uses when event handlers are added or removed. Because the
    /// source interface declares nothing, this interface has no events to hook.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    [System.Runtime.InteropServices.ComEventInterface(typeof(__MsConsoleControl), typeof(__MsConsoleControl_EventProvider))]
    public interface __MsConsoleControl_Event
    {
    }

    /// <summary>
    /// Coclass interface: the default interface joined with the event interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.GuidAttribute("5673C97B-FD62-4F09-B07D-A2C322FE0D52")]
    [System.Runtime.InteropServices.CoClass(typeof(MsConsoleControlClass))]
    public interface MsConsoleControl : _MsConsoleControl, __MsConsoleControl_Event
    {
    }

    /// <summary>
    /// Implements the empty source interface with no class interface, so COM sees only
    /// __MsConsoleControl on it. The internal constructor means only code in this assembly can
    /// create one.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class __MsConsoleControl_SinkHelper : __MsConsoleControl
    {

        /// <summary>
        /// The constructor sets it to zero, and because it is a public field, any code holding the
        /// helper can read or change it.
        /// </summary>
        public int m_dwCookie;

        internal __MsConsoleControl_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// A ComImport class with no class interface, so creating it, either directly or through new
    /// MsConsoleControl(), activates the COM object with this GUID. FControl marks it as a control,
    /// and the ComSourceInterfaces string lists __MsConsoleControl as its only source; the names in
    /// that list are null-separated and end in a double null.
    /// </summary>
    [
     System.Runtime.InteropServices.ComImport,
     System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None),
     System.Runtime.InteropServices.ComSourceInterfaces("MsConsole.__MsConsoleControl\0\0"),
     System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FControl),
     System.Runtime.InteropServices.Guid("F1A551E5-F75F-4510-92F5-EE17AF86537F")
    ]
    public class MsConsoleControlClass : _MsConsoleControl, MsConsoleControl, __MsConsoleControl_Event, IObjectSafetyTLB.IObjectSafety
    {
        
        /// <summary>
        /// Being extern with InternalCall, it has no managed body, and the runtime routes each get
        /// and set to the COM object. It keeps the same dispatch ID as _MsConsoleControl, which
        /// late-bound calls depend on.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        public virtual extern bool EnabledState
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            get;
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            set;
        }

        /// <summary>
        /// Its dispatch ID and BSTR return marshalling must stay identical to the interface
        /// declaration, because this member is what implements it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string Changed();

        /// <summary>
        /// Its parameters repeat the interface's in-only and BSTR marshalling exactly. A mismatch
        /// here would pass arguments in a form the COM object does not expect.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Init(
                                    [System.Runtime.InteropServices.InAttribute()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    string pstrXml,
                                    [System.Runtime.InteropServices.InAttribute()]
                                    bool pblnIsAnswer,
                                    [System.Runtime.InteropServices.InAttribute()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    string pstrGraphics);

        /// <summary>
        /// Like every member of this class, the call is forwarded to the COM object, and a failure
        /// the object reports surfaces as an exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ResetThisCtrl();

        /// <summary>
        /// The marshalling matches Init's, so the same three values can be passed to either call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowAnswer(
                                    [System.Runtime.InteropServices.InAttribute()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    string pstrXml,
                                    [System.Runtime.InteropServices.InAttribute()]
                                    bool pblnIsAnswer,
                                    [System.Runtime.InteropServices.InAttribute()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    string pstrGraphics);

        /// <summary>
        /// The bool uses the same default COM boolean marshalling as in Init.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void BuildForm(
                                    [System.Runtime.InteropServices.InAttribute()]
                                    bool pblnIsAnswer);

        /// <summary>
        /// The string is passed in only as a BSTR, and nothing comes back apart from a possible
        /// exception.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void LoadXMLQuestionData(
                                    [System.Runtime.InteropServices.InAttribute()]
                                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                                    string pstrXml);

        /// <summary>
        /// The returned BSTR becomes a managed string, just as it does for Changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809353)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string CompileAnswer();

        /// <summary>
        /// Comes from IObjectSafety and carries no dispatch ID, so it is reached through that
        /// interface's own layout. The runtime forwards it to the COM object like the other extern
        /// members.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GetInterfaceSafetyOptions(
                        [System.Runtime.InteropServices.In()]
                        int riid,
                        [System.Runtime.InteropServices.In()]
                        ref int pdwSupportedOptions,
                        [System.Runtime.InteropServices.In()]
                        ref int pdwEnabledOptions);

        /// <summary>
        /// Takes three values by value and returns nothing, so a failure the COM object reports
        /// surfaces as an exception from the runtime.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetInterfaceSafetyOptions(
                            [System.Runtime.InteropServices.In()]
                            int riid,
                            [System.Runtime.InteropServices.In()]
                            int dwOptionsSetMask,
                            [System.Runtime.InteropServices.In()]
                            int dwEnabledOptions);
    }
}
