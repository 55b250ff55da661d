namespace MsCreateATree
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dual dispatch interface of the create-a-tree control: the members the wrapper forwards to.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("5E37E198-99BE-4033-9AC7-7D0D4EDA1C66")]
    public interface _MsCreateATreeControl
    {
        
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027114)]
        bool EnabledState
        {
            [System.Runtime.InteropServices.DispIdAttribute(1745027114)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(1745027114)]
            [param: System.Runtime.InteropServices.InAttribute()]
            set;
        }

        /// <summary>
        /// Shows the list items (joined by ",") under the list header, and the tree under the tree
        /// header, built from nodes "caption,parent,image" joined by ";".
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void Init(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListHeader,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrTreeHeader,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrTreeNodeData);

        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init, then the answer nodes in the same form as the tree
        /// nodes, which it adds to the tree, and whether the control takes input afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void ShowAnswer(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrListHeader,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrList,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrTreeHeader,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrTreeNodeData,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrAnswerData,
                    ref bool pblnEnabledState);

        /// <summary>
        /// Returns the nodes the user added as XML, one answernode element (caption, parent,
        /// image) per node.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string CompileAnswer();

        /// <summary>
        /// Returns a BSTR reporting what the user built.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Changed();
    }

    /// <summary>
    /// Event interface of the control. It has no members.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.GuidAttribute("13CF186F-BEA6-411A-B20B-86B852118239")]
    public interface __MsCreateATreeControl
    {
    }

    /// <summary>
    /// Managed view of the event interface, served by __MsCreateATreeControl_EventProvider.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(__MsCreateATreeControl), typeof(__MsCreateATreeControl_EventProvider))]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface __MsCreateATreeControl_Event
    {
    }

    internal sealed partial class __MsCreateATreeControl_EventProvider
    {
        /// <summary>
        /// Called by Dispose: lets go of the connection point. The event interface is empty, so no
        /// sink helper is ever advised on it.
        /// </summary>
        public void Finalize()
        {
            if (m_ConnectionPoint != null)
            {
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
            }
        }
    }
}
