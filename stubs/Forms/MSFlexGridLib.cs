// Stand-in for the MSFlexGridLib type library (Microsoft FlexGrid Control 6.0): the setting enums the forms
// assign to the grid (see AxMSFlexGridLib.AxMSFlexGrid).
namespace MSFlexGridLib
{
    public enum AllowUserResizeSettings { flexResizeNone = 0, flexResizeColumns = 1, flexResizeRows = 2, flexResizeBoth = 3 }

    public enum AppearanceSettings { flexFlat = 0, flex3D = 1 }

    public enum BorderStyleSettings { flexBorderNone = 0, flexBorderSingle = 1 }

    public enum FocusRectSettings { flexFocusNone = 0, flexFocusLight = 1, flexFocusHeavy = 2 }

    public enum GridLineSettings { flexGridNone = 0, flexGridFlat = 1, flexGridInset = 2, flexGridRaised = 3 }

    public enum HighLightSettings { flexHighlightNever = 0, flexHighlightAlways = 1, flexHighlightWithFocus = 2 }

    public enum ScrollBarsSettings { flexScrollBarNone = 0, flexScrollBarHorizontal = 1, flexScrollBarVertical = 2, flexScrollBarBoth = 3 }

    public enum SelectionModeSettings { flexSelectionFree = 0, flexSelectionByRow = 1, flexSelectionByColumn = 2 }
}
