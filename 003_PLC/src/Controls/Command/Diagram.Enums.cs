/*
 * Declares the identifiers the diagram UI uses to name menus, toolbars and commands. MainMenuItems
 * lists the top-level menus, Toolbars holds the toolbar names as string constants, and
 * PlcDiagramCommand numbers the commands. DebugModeCommand, DisplayModeCommand,
 * MarkInvalidElementsCommand and SaveCommand each pass a converted member of PlcDiagramCommand to
 * their base constructors. Most values are implicit and sequential, so inserting or reordering a
 * member renumbers every member after it.
 */
using Nevron.Diagram.DiagramObjects.Libraries;
using Nevron.Diagram.WinForm.Commands;
using Nevron.Diagram.WinForm.Interactions;
using PLC;
using System;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Identifies the main menu items in the diagram ui.
    /// </summary>
    enum MainMenuItems
    {
        /// <summary>
        /// None is 0 and the menus follow in declared order, with File as 1 and Test as 11.
        /// </summary>
        None,
        File,
        Edit,
        View,
        Insert,
        Format,
        Tools,
        Layout,
        Action,
        Windows,
        Help,
        Test
    }

    /// <summary>
    /// This class holds the main toolbar names.
    /// </summary>
    static class Toolbars
    {
        internal const string None = "";
        internal const string MainMenu = "Main Menu";
        internal const string Standard = "Standard";
        internal const string View = "View";
        internal const string Format = "Format";
        internal const string Tools = "Tools";
        internal const string Layout = "Layout";
        internal const string Action = "Action";
        internal const string Library = "Library";
        internal const string Test = "Test";
    }

    /// <summary>
    /// This enum identifies the diagram commands.
    /// </summary>
    enum PlcDiagramCommand
    {
        /// <summary>
        /// Hidden and None use explicit negative values, so they sit outside the range taken by the
        /// sequential members.
        /// </summary>
        Hidden = -2,
        None = -1,
        /// <summary>
        /// First implicit member, value 0; each following member is one more than the one before,
        /// so Exit is 14.
        /// </summary>
        NewDrawing,
        OpenDrawing,
        SaveDrawing,
        PageSetup,
        Print,
        PrintPreview,
        ImageExport,
        AutocadExport,
        SvgExport,
        FlashExport,
        SilverlightExport,
        PdfExport,
        MapImport,
        RenderTechnology,
        Exit,
        SelectAll,
        SelectAll1DShapes,
        SelectAll2DShapes,
        Cut,
        Copy,
        Paste,
        Delete,
        Undo,
        Redo,
        ToggleGrid,
        ToggleRulers,
        ToggleGuidelines,
        TogglePortsCommand,
        ToggleShadows,
        ToggleArrowheads,
        ToggleStatusbar,
        TogglePropertyBrowser,
        ToggleLibraryBrowser,
        TogglePanAndZoom,
        ToggleSnapToGrid,
        ToggleSnapToRulers,
        ToggleSnapToGuidelines,
        ToggleSnapRotation,
        ChangeGridStyle,
        SetGridStyleToMajorLines,
        SetGridStyleToMajorDots,
        SetGridStyleToMajorMinorLines,
        SetGridStyleToInterlaced,
        SetGridStyleToInterlacedHorizontally,
        SetGridStyleToInterlacedVertically,
        ChangeViewLayout,
        SetViewLayoutToNormal,
        SetViewLayoutToFit,
        SetViewLayoutToStretch,
        SetViewLayoutToStretchToWidth,
        SetViewLayoutToStretchToHeight,
        ZoomIn,
        ZoomOut,
        ZoomPercent,
        /// <summary>
        /// ChangeRenderTechnology is 54, and the three render technology choices follow as 55 to
        /// 57.
        /// </summary>
        ChangeRenderTechnology,
        SetGDIPlusRenderTechnology,
        SetOpenGLSoftwareRenderTechnology,
        SetOpenGLHardwareRenderTechnology,
        MakeBoldText,
        MakeItalicText,
        MakeUnderlineText,
        AlignTextLeft,
        AlignTextCenter,
        AlignTextRight,
        AlignTextTop,
        AlignTextMiddle,
        AlignTextBottom,
        ChangeFillStyle,
        ChangeStrokeStyle,
        ChangeShadowStyle,
        ChangeTextStyle,
        ChangeStartArrowheadStyle,
        ChangeEndArrowheadStyle,
        ChangeBridgeStyle,
        ChangeInteractivityStyle,
        ChangeProtection,
        ChangeInteractionStyle,
        /// <summary>
        /// The tool members run from EnablePointerTool at 77 to EnableCreateConnectorTool at 90,
        /// followed by the connector settings from 91 to 102.
        /// </summary>
        EnablePointerTool,
        EnableCreateRectangleTool,
        EnableCreateEllipseTool,
        EnableCreateLineTool,
        EnableCreateEllipticalArcTool,
        EnableCreateCircularArcTool,
        EnableCreatePolylineTool,
        EnableCreatePolygonTool,
        EnableCreateCurveTool,
        EnableCreateClosedCurveTool,
        EnableCreateBezierCurveTool,
        EnableCreateTextTool,
        EnablePanTool,
        EnableCreateConnectorTool,
        SetNewConnectorToLine,
        SetNewConnectorToBezier,
        SetNewConnectorToSingleArrow,
        SetNewConnectorToDoubleArrow,
        SetNewConnectorToDynamicHV,
        SetNewConnectorToDynamicPolyline,
        SetNewConnectorToDynamicCurve,
        SetNewConnectorToStep2FirstVertical,
        SetNewConnectorToStep2FirstHorizontal,
        SetNewConnectorToStep3FirstVertical,
        SetNewConnectorToStep3FirstHorizontal,
        SetNewConnectorToErm,
        Customize,
        Options,
        AlignToGrid,
        SizeToGrid,
        AlignLefts,
        AlignCenters,
        AlignRights,
        AlignTops,
        AlignMiddles,
        AlignBottoms,
        MakeSameWidth,
        MakeSameHeight,
        MakeSameSize,
        MakeHorizontalSpacingEqual,
        IncreaseHorizontalSpacing,
        DecreaseHorizontalSpacing,
        RemoveHorizontalSpacing,
        MakeVerticalSpacingEqual,
        IncreaseVerticalSpacing,
        DecreaseVerticalSpacing,
        RemoveVerticalSpacing,
        CenterInDocumentHorizontally,
        CenterInDocumentVertically,
        ShowLayoutDialog,
        FlipHorizontal,
        FlipVertical,
        RotateLeft,
        RotateRight,
        BringToFront,
        SendToBack,
        BringForward,
        SendBackward,
        Group,
        Ungroup,
        Compose,
        Decompose,
        NudgeLeft,
        NudgeRight,
        NudgeTop,
        NudgeBottom,
        Reroute,
        Reflex,
        Reverse,
        UpdateModelBounds,
        DocumentBackground,
        DocumentLayers,
        DocumentStyleSheets,
        /// <summary>
        /// The submenu ids from SubmenuGrouping to SubmenuNudge take the values 150 to 159.
        /// </summary>
        SubmenuGrouping,
        SubmenuComposition,
        SubmenuOrder,
        SubmenuRotateOrFlip,
        SubmenuOperations,
        SubmenuAlign,
        SubmenuSize,
        SubmenuCenter,
        SubmenuSpacing,
        SubmenuNudge,
        InsertTemplate,
        About,
        NewLibrary,
        OpenLibrary,
        SaveLibrary,
        CloseLibrary,
        /// <summary>
        /// The five library view styles take 166 to 170, just before LastCommandId.
        /// </summary>
        LibraryViewStyleIconsAndDetails,
        LibraryViewStyleIconsAndNames,
        LibraryViewStyleIconsOnly,
        LibraryViewStyleList,
        LibraryViewStyleThumbnails,
        /// <summary>
        /// LastCommandId has the value 171 but is not the last member: Properties through
        /// SubmenuRecentFile8 continue from 172 to 186.
        /// </summary>
        LastCommandId,
        Properties,
        /// <summary>
        /// Save (173) is the id SaveCommand registers under. It is separate from SaveDrawing (2),
        /// whose command SaveCommand borrows its image from and falls back to.
        /// </summary>
        Save,
        /// <summary>
        /// DebugMode is 174 and DisplayMode is 175; the two toggle commands register these ids in
        /// the custom range.
        /// </summary>
        DebugMode,
        DisplayMode,
        ExportToDevice,
        /// <summary>
        /// MarkInvalidElements (177) is registered by MarkInvalidElementsCommand in the tools
        /// range.
        /// </summary>
        MarkInvalidElements,
        /// <summary>
        /// SubmenuRecentFiles is 178, and its eight entries follow as 179 to 186.
        /// </summary>
        SubmenuRecentFiles,
        SubmenuRecentFile1,
        SubmenuRecentFile2,
        SubmenuRecentFile3,
        SubmenuRecentFile4,
        SubmenuRecentFile5,
        SubmenuRecentFile6,
        SubmenuRecentFile7,
        SubmenuRecentFile8
    }
}
