namespace MsReOrderList
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dual dispatch interface of the reorder-list control: the members the wrapper forwards to.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("911C78B6-C5A7-4813-8B51-1D464CAF83A9")]
    public interface _MsReOrderListControl
    {
        
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        bool EnabledState
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Shows the items, joined by ",", in one list under its label.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void Init(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListLabel,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListItems);

        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init, then the items joined by "," in the order to show,
        /// and whether the control takes input afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void ShowAnswer(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListLabel,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListItems,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListAnswer,
                    ref bool pblnEnabledState);

        /// <summary>
        /// Returns a BSTR reporting what the user built.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Changed();

        /// <summary>
        /// Returns the list as XML, one answeritemtext element per item, in the list's order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string CompileAnswer();
    }

    /// <summary>
    /// Event interface of the control. It has no members.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.GuidAttribute("11F6B50F-DAB2-4FDA-82AF-879BCF7F1571")]
    public interface __MsReOrderListControl
    {
    }

    /// <summary>
    /// Managed view of the event interface, served by __MsReOrderListControl_EventProvider.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(__MsReOrderListControl), typeof(__MsReOrderListControl_EventProvider))]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface __MsReOrderListControl_Event
    {
    }
}
