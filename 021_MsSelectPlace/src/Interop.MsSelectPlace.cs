namespace MsSelectPlace
{
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Dual dispatch interface of the select-and-place control, with the members the wrapper
    /// forwards to.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("33DB60FE-D6CE-48B1-9B65-8532EDF9AB6B")]
    public interface _MsSelectPlaceControl
    {
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        [DispId(1745027117)]
        bool EnabledState { get; set; }

        /// <summary>
        /// Loads the background and the images to place; the hot spots come from pstrAnswerData
        /// ("left,top,width,height,image;..."), whose images are placed only in answer mode.
        /// </summary>
        void Init([MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrBackgroundImagePath,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrImagePaths,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrAnswerData,
                  ref bool pblnAnswerMode,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrFolderPath);

        void ResetThisCtrl();

        /// <summary>
        /// Takes the same parameters as Init and then the enabled state to show the answer with.
        /// </summary>
        void ShowAnswer([MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrBackgroundImagePath,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrImagePaths,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrAnswerData,
                        ref bool pblnAnswerMode,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrFolderPath,
                        ref bool pblnEnabledState);

        /// <summary>
        /// Returns the user's answer as XML, one hotspot element per hot spot.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        string CompileAnswer();

        /// <summary>
        /// Returns "1" once the user has changed the answer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        string Changed();
    }

    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("66A94390-8920-4784-B1F7-1BF59B7A7567")]
    public interface __MsSelectPlaceControl
    {
    }

    /// <summary>
    /// .NET side of the source interface, served by __MsSelectPlaceControl_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__MsSelectPlaceControl), typeof(__MsSelectPlaceControl_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __MsSelectPlaceControl_Event
    {
    }

    internal sealed partial class __MsSelectPlaceControl_EventProvider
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
