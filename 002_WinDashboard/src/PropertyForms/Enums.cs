// Enumerations of the property forms and context menus (namespace WinDashboard.PropertyForms.Enums).
namespace WinDashboard.PropertyForms.Enums
{
    /// <summary>Command of a context-menu entry (stored in the menu item's Tag).</summary>
    public enum SidebarType
    {
        Name,
        Properties,
        BringToFront,
        SendToBack,
        DeleteControl,
        CutControl,
        CopyControl,
        PasteControl,
        PasteControlWithConditions,
        SelectAll,
        Align,
        AlignLeft,
        AlignRight,
        AlignTop,
        AlignBottom,
        AssignCondition,
        AssignFunction,
        AssignMap,
        AssignUserFunction,
        CurveTime,
        Reset,
        ConfigScala,
        Duplicate,
        DeletePage,
        CopyPage,
        PastePage,
        ExportPage,
        ImportPage
    }
}
