namespace LormeBex
{
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Dual dispatch interface of the hot spot control, with the members the wrapper forwards to.
    /// Points and areas are in pixels of the picture, which sits at the authoring offsets passed to
    /// Init and the ShowAnswer methods.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("6BC43CFF-66BC-4EE9-A3B9-D705B6D6A98E")]
    public interface _LormeBexControl
    {
        /// <summary>
        /// Whether the control takes input.
        /// </summary>
        bool EnabledState { get; set; }

        /// <summary>
        /// Loads the picture pstrFileName of the graphics folder pstrImagePath; the user then
        /// clicks one point, or several when pblnMultipleHotspot is set.
        /// </summary>
        void Init([MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrFileName,
                  [MarshalAs(UnmanagedType.BStr)] ref string pstrFolderPath,
                  ref bool pblnMultipleHotspot,
                  ref short piLeftOffset,
                  ref short piTopOffset);

        /// <summary>
        /// Shows the user's point of a single hot spot answer.
        /// </summary>
        void ShowUserAnswer(ref short piX, ref short piY);

        /// <summary>
        /// Shows the user's points of a multiple hot spot answer, "XxY|^XxY...", and sets the
        /// enabled state.
        /// </summary>
        void ShowUserAnswerForMultiHotspot([MarshalAs(UnmanagedType.BStr)] ref string pstrAnswer,
                                           ref bool pblnEnabledState);

        /// <summary>
        /// Loads the picture and shows the correct area of a single hot spot question.
        /// </summary>
        void ShowAnswer([MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrFileName,
                        ref short piX,
                        ref short piY,
                        ref short piWidth,
                        ref short piHeight,
                        [MarshalAs(UnmanagedType.BStr)] ref string pstrFolderPath,
                        ref short piLeftOffset,
                        ref short piTopOffset);

        /// <summary>
        /// Loads the picture and shows the correct areas of a multiple hot spot question,
        /// "left,top,width,height|^...".
        /// </summary>
        void ShowAnswerForMultiHotspot([MarshalAs(UnmanagedType.BStr)] ref string pstrImagePath,
                                       [MarshalAs(UnmanagedType.BStr)] ref string pstrFileName,
                                       [MarshalAs(UnmanagedType.BStr)] ref string pstrAnswer,
                                       [MarshalAs(UnmanagedType.BStr)] ref string pstrFolderPath,
                                       ref short piLeftOffset,
                                       ref short piTopOffset);

        /// <summary>
        /// Returns the user's point "XxY", or points "XxY|^XxY..." for a multiple hot spot.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        string CompileAnswer();

        /// <summary>
        /// Returns "1" once the user has clicked a point.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        string Changed();

        void ResetThisCtrl();
    }

    /// <summary>
    /// Source (event) interface of the control. It declares no events.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [Guid("4CD96A11-726D-42EA-85D1-EC39F158138F")]
    public interface __LormeBexControl
    {
    }

    /// <summary>
    /// .NET side of the source interface, served by __LormeBexControl_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__LormeBexControl), typeof(__LormeBexControl_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __LormeBexControl_Event
    {
    }

    internal sealed partial class __LormeBexControl_EventProvider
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
