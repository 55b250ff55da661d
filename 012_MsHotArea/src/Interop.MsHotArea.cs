namespace MsHotArea
{
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Dual dispatch interface of the hot area control, with the members the wrapper forwards to.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("56C5634A-BA77-4755-BAF3-169DDA3D8EBA")]
    public interface _MsHotAreaCtl
    {
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        bool EnabledState { get; set; }

        /// <summary>
        /// Loads the picture (pstrImagePath, under the graphics folder pstrGraphicsPath) and its
        /// targets: each target's points "X,Y,X,Y,...", targets separated by "|".
        /// </summary>
        void Init([MarshalAs(UnmanagedType.BStr)] ref string pstrGraphicsPath,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrTargets);

        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init and then the answer to show, "Name,Selected;...".
        /// </summary>
        void ShowAnswer([MarshalAs(UnmanagedType.BStr)] ref string pstrGraphicsPath,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrTargets,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrAnswer);

        /// <summary>
        /// Returns the user's answer as XML, one Target element per target.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        string CompileAnswer();
    }

    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("C49DFEA2-07EE-42C9-9580-E4F0304B1C2E")]
    public interface __MsHotAreaCtl
    {
    }

    /// <summary>
    /// .NET side of the source interface, served by __MsHotAreaCtl_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__MsHotAreaCtl), typeof(__MsHotAreaCtl_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __MsHotAreaCtl_Event
    {
    }

    internal sealed partial class __MsHotAreaCtl_EventProvider
    {
        /// <summary>
        /// Called by Dispose. No sink is ever advised (the event interface is empty), so only the
        /// connection point is let go.
        /// </summary>
        void Finalize()
        {
            m_ConnectionPoint = null;
        }
    }
}
