namespace MsBuildReorderList
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dual dispatch interface of the build-and-reorder-list control: the members the wrapper forwards to.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("2EDCEB2C-C936-42B2-BB17-BFF2C4BDDA15")]
    public interface _MsBuildReorderListCt
    {
        
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        bool EnabledState
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Shows the items in the selection list (list 2) under its label, and an empty answer
        /// list (list 1) under its label. The items are joined by ",".
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void Init(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList2Label,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList1Label,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListItems);

        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init, then the answer items joined by ",", which it shows
        /// in the answer list, and whether the control takes input afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void ShowAnswer(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList2Label,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList1Label,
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
        /// Returns the answer list as XML, one answeritemtext element per item, in the list's order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        object CompileAnswer();
    }

    /// <summary>
    /// Event interface of the control. It has no members.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.GuidAttribute("D31A23EE-58E9-4667-8BD4-DA206E7388AA")]
    public interface __MsBuildReorderListCt
    {
    }
}
