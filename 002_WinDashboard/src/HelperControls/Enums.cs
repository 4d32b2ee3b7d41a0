// Enumerations of the editor's helpers (namespace WinDashboard.HelperControls.Enums, as the files and 004 import it).
namespace WinDashboard.HelperControls.Enums
{
    /// <summary>What to do with the dashboard file when the form opens (set by 004 or FrmBeforeOpenFile).</summary>
    public enum OpenAction
    {
        Show,
        Create,
        Open,
        OpenReadonly,
        MakeCopy,
        Empty,
        Cancel,
        NewFLow,
        Browse
    }

    public enum SelectionType
    {
        None,
        Simple,
        Group,
        GroupCtrl,
        Create
    }

    public enum SizableRectAction
    {
        Create,
        Show,
        Hide,
        Delete
    }

    public enum PosSizableRect
    {
        None,
        UpLeft,
        UpMiddle,
        UpRight,
        RightMiddle,
        BottomRight,
        BottomMiddle,
        BottomLeft,
        LeftMiddle
    }

    public enum AlignType
    {
        Left,
        Right,
        Top,
        Bottom
    }
}
