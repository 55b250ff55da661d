namespace MsDropConnect
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dual dispatch interface of the drop-and-connect control: the members the wrapper forwards to.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.GuidAttribute("4189EF7D-DE92-43EC-AA9B-14AA4048AF8C")]
    public interface _MsDropConnectCtrl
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
        /// Shows the objects (joined by ",") to drop, the relation description, and the relation
        /// captions (joined by ",") to connect them with.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        void Init(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrObjects,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrRelationDescription,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrRelations);

        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init, then the relations
        /// "object1,source1,target1,relation,object2,source2,target2,object1position,
        /// object2position,relationposition" joined by ";", which it places and draws, and whether
        /// the control takes input afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        void ShowAnswer(
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrObjects,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrRelationDescription,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrRelations,
                    [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
                    ref string pstrAnswerData,
                    ref bool pblnEnabledState);

        /// <summary>
        /// Returns a BSTR reporting what the user built.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Changed();

        /// <summary>
        /// Returns the connections as XML, one objectrelation element per connection.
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
    [System.Runtime.InteropServices.GuidAttribute("C1F53D52-519E-4696-AC2B-5B4C1B01DB9F")]
    public interface __MsDropConnectCtrl
    {
    }

    /// <summary>
    /// Managed view of the event interface, served by __MsDropConnectCtrl_EventProvider.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(__MsDropConnectCtrl), typeof(__MsDropConnectCtrl_EventProvider))]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface __MsDropConnectCtrl_Event
    {
    }

    internal sealed partial class __MsDropConnectCtrl_EventProvider
    {
        /// <summary>
        /// Called by Dispose: lets go of the connection point. The event interface is empty, so no
        /// sink helper is ever advised on it.
        /// </summary>
        private void Dispose(bool disposing)
        {
            if (disposing && m_ConnectionPoint != null)
            {
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
            }
        }
    }
}
