/*
 * Sets up a Nevron diagram command bars manager at startup. It swaps built-in commands for
 * replacements at their old positions, registers new commands with UI contexts, places them into
 * main-menu submenus and toolbars, and hides unwanted menus, toolbars and items. A command's range
 * picks its submenu and toolbar through GetMenuItemAnsToolbar. Its ICommandSettings steer where it
 * goes inside them. Program command values pass through ConvertToDiagramCommand before any id
 * lookup. Initialize ends by calling HideUnusedMenuItems, which hides items by id once the menus
 * and toolbars hold the new commands.
 */
using System;
using System.Collections.Generic;
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.UI.WinForm.Controls;
using Nevron.Dom;
using System.Windows.Forms;
using System.Linq;
using Nevron.Diagram.WinForm.Commands;
using PLC.Controls.Command;

namespace PLC.Controls
{
    internal static class CommandBar
    {
        /// <summary>
        /// Expects modifiedCommands keyed by the id of the built-in command each value replaces.
        /// Expects newCommands to hold commands that also implement ICommandSettings, since the
        /// placement loop below casts every one of them to it.
        /// </summary>
        public static void Initialize(NDiagramCommandBarsManager cmdBarsManager, Dictionary<int, NDiagramCommand> modifiedCommands, List<NDiagramCommand> newCommands)
        {

            cmdBarsManager.ContextMenuEnabled = false;

            // Each replacement is inserted at the removed command's index, so the command order
            // stays as it was; keys with no matching command are skipped.
            foreach (var keyValuePair in modifiedCommands)
            {
                NDiagramCommand diagramCommand = cmdBarsManager.Commander.Commands.GetCommandFromId(keyValuePair.Key);
                if (diagramCommand != null)
                {
                    int index = cmdBarsManager.Commander.Commands.IndexOf(diagramCommand);
                    cmdBarsManager.Commander.Commands.Remove(diagramCommand);
                    cmdBarsManager.Commander.Commands.Insert(index, keyValuePair.Value);
                }
            }
            foreach (var addedCommand in newCommands)
            {
                cmdBarsManager.Commander.Commands.Add(addedCommand);
                // Only commands whose UI command is an NCommandContext get a context; the others
                // are registered as commands but have no context for the lookups further down.
                if (addedCommand.CreateUICommand() is NCommandContext uiCommand)
                {
                    cmdBarsManager.Contexts.Add(uiCommand);
                    // For menu commands, each listed item id is resolved to an existing context
                    // and nested under this one. Contexts are added in list order, so an item must
                    // be built in or appear earlier in newCommands, or it is skipped.
                    if (addedCommand != null &&
                        addedCommand as INDiagramMenuCommand != null &&
                        (addedCommand as INDiagramMenuCommand).Items != null)
                    {
                        foreach (var itemId in ((INDiagramMenuCommand)addedCommand).Items)
                        {
                            var itemCommand = cmdBarsManager.Contexts.ContextFromID(itemId);
                            if (itemCommand != null)
                            {
                                uiCommand.Contexts.Add(itemCommand);
                            }
                        }
                    }
                }
            }
            cmdBarsManager.ContextMenuBuilder = new CustomContextMenuBuilder();
            // ContextFromID must find each of these contexts, or the next line throws a
            // NullReferenceException.
            var toHideMenues = new int[]
            {
                PlcDiagramCommand.UpdateModelBounds.ConvertToDiagramCommand(),
                PlcDiagramCommand.DocumentBackground.ConvertToDiagramCommand(),
                PlcDiagramCommand.DocumentLayers.ConvertToDiagramCommand(),
                PlcDiagramCommand.DocumentStyleSheets.ConvertToDiagramCommand()
            };
            foreach (var toHideMenu in toHideMenues)
            {
                var command = cmdBarsManager.Contexts.ContextFromID(toHideMenu);
                command.Properties.Visible = false;
            }

            // Makes the create-connector tool draw side-to-side connectors.
            NCreateConnectorTool connectorTool = cmdBarsManager.Commander.View.Controller.Tools.GetToolByName(NDWFR.ToolCreateConnector) as NCreateConnectorTool;
            connectorTool.ConnectorType = ConnectorType.SideToSide;

            cmdBarsManager.AllowCustomize = false;

            //Remove main menu items
            new MainMenuItems[] { MainMenuItems.Tools, MainMenuItems.View, MainMenuItems.Windows, MainMenuItems.Help }.ToList()
                .ForEach(cm => cmdBarsManager.Toolbars["Main Menu"].Commands[(int)cm].Properties.Visible = false);

            // The Test entry is appended after the built-in main menu entries and then read back
            // by index, so MainMenuItems.Test must equal the position where it lands.
            NCommand testMenuCommand = new NCommand();
            cmdBarsManager.Toolbars["Main Menu"].Commands.Add(testMenuCommand);
            cmdBarsManager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Test].Properties.Text = "Test";

            // Adds the Test toolbar, the one GetMenuItemAnsToolbar picks for the Custom range.
            NDockingToolbar testToolbar = new NDockingToolbar();
            testToolbar.Text = "Test";

            cmdBarsManager.Toolbars.Add(testToolbar);
            

            // Places each new command according to its range. Example: a Custom-range command with
            // InsertBeforeCommand None is appended to the Test submenu, and with
            // InsertBeforeToolBarCommand None it is also appended to the end of the Test toolbar.
            foreach (var cmd in newCommands)
            {
                int rangeId = cmd.RangeId;
                PlcDiagramCommand beforeMainCommand = ((ICommandSettings)cmd).InsertBeforeCommand;
                PlcDiagramCommand beforeToolbarCommand = ((ICommandSettings)cmd).InsertBeforeToolBarCommand;
                // Looked up by the command's raw Id; the context was added in the registration
                // loop above.
                var command = cmdBarsManager.Contexts.ContextFromID(cmd.Id);
                GetMenuItemAnsToolbar((DiagramCommandRange)rangeId, out MainMenuItems menuItem, out string toolbar);
                if (menuItem != MainMenuItems.None)
                {
                    NCommandCollection wCommands = cmdBarsManager.Toolbars["Main Menu"].Commands[(int)menuItem].Commands;
                    // Hidden keeps the command out of the submenu, None appends it, and any other
                    // value inserts it in front of the entry carrying that value's converted id.
                    if (beforeMainCommand != PlcDiagramCommand.Hidden)
                    {
                        if (beforeMainCommand == PlcDiagramCommand.None)
                        {
                            wCommands.Add(NCommand.FromContext(command));
                        }
                        else
                        {
                            // Menu entries carry diagram ids, not PlcDiagramCommand values, so the
                            // target is converted before the lookup.
                            NCommand insertBefore = wCommands.GetCommandById(beforeMainCommand.ConvertToDiagramCommand());
                            int index = wCommands.IndexOf(insertBefore);
                            wCommands.Insert(index, NCommand.FromContext(command));
                        }
                    }

                    // A toolbar button is made only for ranges that also have a submenu, only when
                    // the range maps to a toolbar, and only when the command isn't marked Hidden
                    // for toolbars.
                    if (toolbar != "" && beforeToolbarCommand != PlcDiagramCommand.Hidden)
                    {
                        NCommand wCommand = cmdBarsManager.ToolbarsBuilder.CreateCommand(cmd.Id, false);
                        if (beforeToolbarCommand == PlcDiagramCommand.None)
                        {
                            cmdBarsManager.Toolbars[toolbar].Commands.Add(wCommand);
                        }
                        else
                        {
                            // When the target command isn't on this toolbar, the fallback index
                            // Count - 1 puts the new command before the last one; on a toolbar
                            // with three commands it lands at index 2.
                            int index = cmdBarsManager.Toolbars[toolbar].Commands.Count - 1;
                            NCommand insertBefore = cmdBarsManager.Toolbars[toolbar].Commands.GetCommandById(beforeToolbarCommand.ConvertToDiagramCommand());
                            if (insertBefore != null)
                                index = cmdBarsManager.Toolbars[toolbar].Commands.IndexOf(insertBefore);
                            cmdBarsManager.Toolbars[toolbar].Commands.Insert(index, wCommand);
                        }
                    }
                }
            }
            // Only the five listed toolbars stay visible, all on row 1, so commands placed on the
            // View or Layout toolbars are not shown. Every toolbar is also locked against hiding,
            // moving and floating.
            foreach (NDockingToolbar toolbar in cmdBarsManager.Toolbars)
            {
                if (!(new string[] { "Main Menu", "Tools", "Standard", "Action", "Test"}).Contains(toolbar.Text))
                    toolbar.Visible = false;
                else
                    toolbar.RowIndex = 1;
                toolbar.AllowHide = false;
                toolbar.HasPendantCommand = false;
                toolbar.Moveable = false;
                toolbar.CanFloat = false;
            }
            // Runs last so the hiding sees the menus and toolbars with the new commands already in
            // place.
            cmdBarsManager.HideUnusedMenuItems();
        }
        /// <summary>
        /// Hides a fixed set of built-in items by passing each converted id to HideMenuItemById; an
        /// id with no registered command is passed over there.
        /// </summary>
        internal static void HideUnusedMenuItems(this NDiagramCommandBarsManager cmdBarsManager)
        {
            PlcDiagramCommand[] itemsToRemove = new PlcDiagramCommand[]
            {
                PlcDiagramCommand.SetNewConnectorToErm,
                PlcDiagramCommand.Undo,
                PlcDiagramCommand.Customize,
                PlcDiagramCommand.Options,
                PlcDiagramCommand.SubmenuComposition,
                PlcDiagramCommand.EnableCreateRectangleTool,
                PlcDiagramCommand.EnableCreateLineTool,
                PlcDiagramCommand.MapImport,
                PlcDiagramCommand.EnableCreateEllipseTool,
                PlcDiagramCommand.EnableCreateEllipticalArcTool,
                PlcDiagramCommand.EnableCreateCircularArcTool,
                PlcDiagramCommand.EnableCreatePolylineTool,
                PlcDiagramCommand.EnableCreatePolygonTool,
                PlcDiagramCommand.EnableCreateCurveTool,
                PlcDiagramCommand.EnableCreateClosedCurveTool,
                PlcDiagramCommand.EnableCreateBezierCurveTool,
                PlcDiagramCommand.SetNewConnectorToDynamicCurve,
                PlcDiagramCommand.SetNewConnectorToDynamicHV,
                PlcDiagramCommand.SetNewConnectorToDynamicPolyline,
                PlcDiagramCommand.ImageExport,
                PlcDiagramCommand.SetNewConnectorToSingleArrow,
                PlcDiagramCommand.SetNewConnectorToStep2FirstHorizontal,
                PlcDiagramCommand.SetNewConnectorToStep2FirstVertical,
                PlcDiagramCommand.SetNewConnectorToStep3FirstVertical,
                PlcDiagramCommand.SetNewConnectorToDoubleArrow,
                PlcDiagramCommand.SetNewConnectorToBezier,
                PlcDiagramCommand.SetNewConnectorToLine,
                PlcDiagramCommand.ShowLayoutDialog,
                PlcDiagramCommand.SvgExport,
                PlcDiagramCommand.FlashExport,
                PlcDiagramCommand.SilverlightExport,
                PlcDiagramCommand.AutocadExport,
                PlcDiagramCommand.SelectAll1DShapes,
                PlcDiagramCommand.SelectAll2DShapes,
                PlcDiagramCommand.ChangeRenderTechnology,
                PlcDiagramCommand.About,
                PlcDiagramCommand.Print,
                PlcDiagramCommand.PrintPreview,
                PlcDiagramCommand.PageSetup,
                PlcDiagramCommand.PdfExport,
                PlcDiagramCommand.Redo,
                PlcDiagramCommand.EnableCreateTextTool,
                PlcDiagramCommand.SubmenuGrouping,
                PlcDiagramCommand.SubmenuAlign,
                PlcDiagramCommand.SubmenuComposition,
                PlcDiagramCommand.SubmenuOrder,
                PlcDiagramCommand.SubmenuRotateOrFlip,
                PlcDiagramCommand.SubmenuOperations,
                PlcDiagramCommand.SubmenuCenter,
                PlcDiagramCommand.SubmenuSpacing,
                PlcDiagramCommand.SubmenuSize,
                PlcDiagramCommand.ToggleGuidelines,
                PlcDiagramCommand.TogglePortsCommand,
                PlcDiagramCommand.ToggleSnapRotation,
                PlcDiagramCommand.ToggleSnapToGrid,
                PlcDiagramCommand.ToggleSnapToRulers,
                PlcDiagramCommand.ToggleSnapRotation,
                PlcDiagramCommand.Group,
                PlcDiagramCommand.Ungroup,
                PlcDiagramCommand.Compose,
                PlcDiagramCommand.Decompose,
                PlcDiagramCommand.ToggleSnapToGuidelines,
                PlcDiagramCommand.BringForward,
                PlcDiagramCommand.BringToFront,
                PlcDiagramCommand.SendBackward,
                PlcDiagramCommand.SendToBack,
                PlcDiagramCommand.RotateLeft,
                PlcDiagramCommand.RotateRight,
                PlcDiagramCommand.FlipHorizontal,
                PlcDiagramCommand.FlipVertical,
                PlcDiagramCommand.Reroute,
                PlcDiagramCommand.UpdateModelBounds,
                PlcDiagramCommand.Reflex,
                PlcDiagramCommand.ToggleShadows,

                PlcDiagramCommand.ToggleLibraryBrowser,
                PlcDiagramCommand.TogglePropertyBrowser,
                PlcDiagramCommand.ToggleArrowheads,
                PlcDiagramCommand.TogglePanAndZoom
            };
            
            foreach (var item in itemsToRemove)
            {
                cmdBarsManager.HideMenuItemById(item.ConvertToDiagramCommand());
            }
        }
        /// <summary>
        /// Hides, without removing, the submenu entry and the toolbar button for one command id.
        /// The id picks the command, and the command's range picks the submenu and toolbar. The
        /// entry is looked for directly in them and, when missing, one level down under the entry
        /// of its parent context.
        /// </summary>
        public static void HideMenuItemById(this NDiagramCommandBarsManager cmdBarsManager, int removedItemId)
        {
            NDiagramCommand command = cmdBarsManager.Commander.Commands.GetCommandFromId(removedItemId);
            // Ids with no registered command do nothing.
            if (command == null)
                return;
            DiagramCommandRange rangeId = (DiagramCommandRange)command.RangeId;

            // Protected maps to no submenu or toolbar, so the range is read from the first nested
            // context of this command's context.
            if (rangeId == DiagramCommandRange.Protected)
                rangeId = (DiagramCommandRange)cmdBarsManager.Contexts.ContextFromID(command.Id).Contexts[0].RangeID;
            GetMenuItemAnsToolbar(rangeId, out MainMenuItems menuItem, out string toolbar);

            if (command != null)
            {
                // MainMenuItems values double as indexes into the Main Menu toolbar's commands.
                NCommand menuItemCommandCommand = cmdBarsManager.Toolbars["Main Menu"].Commands[(int)menuItem].Commands.GetCommandById(command.Id);
                var menuItemContext = cmdBarsManager.Contexts.ContextFromID(command.Id);
                if (menuItemCommandCommand != null)
                {
                    menuItemCommandCommand.Properties.Visible = false;
                }
                else
                {
                    // An item not found directly may sit inside a submenu command. The parent
                    // context's id finds that command and the item is searched among its children;
                    // the ?. turns a missing parent entry into a no-op.
                    if (menuItemContext.ParentContext != null)
                    {
                        NCommand menuItemContextCommand = cmdBarsManager.Toolbars["Main Menu"].Commands[(int)menuItem].Commands.GetCommandById(menuItemContext.ParentContext.Properties.ID)?.Commands.GetCommandById(command.Id);
                        if (menuItemContextCommand != null) menuItemContextCommand.Properties.Visible = false;
                    }
                }

                // An empty toolbar name means the range has no toolbar.
                if (toolbar != "")
                {
                    var toolbarCommand = cmdBarsManager.Toolbars[toolbar].Commands.GetCommandById(command.Id);
                    if (toolbarCommand != null)
                    {
                        toolbarCommand.Properties.Visible = false;
                        // Once the direct toolbar button is hidden, the nested search is not
                        // needed.
                        return;
                    }
                    if (menuItemContext.ParentContext != null)
                    {
                        var toolbarItemContextCommand = cmdBarsManager.Toolbars[toolbar].Commands.GetCommandById(menuItemContext.ParentContext.Properties.ID)?.Commands.GetCommandById(command.Id);
                        if (toolbarItemContextCommand != null) toolbarItemContextCommand.Properties.Visible = false;
                    }
                }
            }
        }

        /// <summary>
        /// Maps a command range to its main-menu entry and toolbar name. Both start as None and the
        /// empty string, and ranges with no case or an empty case keep those values. For example,
        /// Format gives the Format menu with no toolbar, and Custom gives the Test menu and the
        /// Test toolbar.
        /// </summary>
        private static void GetMenuItemAnsToolbar(DiagramCommandRange rangeId, out MainMenuItems mainMenuItem, out string toolbar)
        {
            mainMenuItem = MainMenuItems.None;
            toolbar = "";
            switch (rangeId)
            {
                case DiagramCommandRange.File:
                    mainMenuItem = MainMenuItems.File;
                    toolbar = "Standard";
                    break;
                case DiagramCommandRange.Edit:
                    mainMenuItem = MainMenuItems.Edit;
                    toolbar = "Standard";
                    break;
                case DiagramCommandRange.View:
                    mainMenuItem = MainMenuItems.View;
                    toolbar = "View";
                    break;
                case DiagramCommandRange.Format:
                    mainMenuItem = MainMenuItems.Format;
                    break;
                case DiagramCommandRange.Insert:
                    mainMenuItem = MainMenuItems.Insert;
                    break;
                case DiagramCommandRange.Tools:
                    mainMenuItem = MainMenuItems.Tools;
                    toolbar = "Tools";
                    break;
                case DiagramCommandRange.Layout:
                    mainMenuItem = MainMenuItems.Layout;
                    toolbar = "Layout";
                    break;
                case DiagramCommandRange.Actions:
                    mainMenuItem = MainMenuItems.Action;
                    toolbar = "Action";
                    break;
                case DiagramCommandRange.Help:
                    mainMenuItem = MainMenuItems.Help;
                    toolbar = "Standard";
                    break;
                case DiagramCommandRange.Custom:
                    mainMenuItem = MainMenuItems.Test;
                    toolbar = "Test";
                    break;
                case DiagramCommandRange.Windows:
                case DiagramCommandRange.PriorityHigh:
                case DiagramCommandRange.PriorityLow:
                case DiagramCommandRange.Protected:
                    break;
            }
        }
    }
}

namespace PLC.Controls.Command
{
    public static class Extensions
    {
        /// <summary>
        /// Returns the length of the eight-entry recent-file list, so 8 for any source value.
        /// </summary>
        internal static int RecentFilesCount(this PlcDiagramCommand source)
        {
            PlcDiagramCommand[] recentFilesCommands = new PlcDiagramCommand[]
            {
                PlcDiagramCommand.SubmenuRecentFile1,
                PlcDiagramCommand.SubmenuRecentFile2,
                PlcDiagramCommand.SubmenuRecentFile3,
                PlcDiagramCommand.SubmenuRecentFile4,
                PlcDiagramCommand.SubmenuRecentFile5,
                PlcDiagramCommand.SubmenuRecentFile6,
                PlcDiagramCommand.SubmenuRecentFile7,
                PlcDiagramCommand.SubmenuRecentFile8
            };
            return recentFilesCommands.Length;
        }
        /// <summary>
        /// Values up to LastCommandId (171) are taken as diagram command ids unchanged; the
        /// program's own commands above that are mapped to 172-186, and any other value falls back
        /// to LastCommandId.
        /// </summary>
        internal static int ConvertToDiagramCommand(this int source)
        {
            // Casts to the enum and defers to the PlcDiagramCommand overload, so both overloads
            // take the same path.
            return ((PlcDiagramCommand)source).ConvertToDiagramCommand();
        }

        /// <summary>
        /// Example: SubmenuRecentFile3 is above LastCommandId, so it fails the first test and the
        /// switch returns 181; an unlisted value above LastCommandId returns LastCommandId itself.
        /// </summary>
        internal static int ConvertToDiagramCommand(this PlcDiagramCommand source)
        {
            if ((int)source <= (int)PlcDiagramCommand.LastCommandId)
                return (int)source;
            switch (source)
            {
                case PlcDiagramCommand.Properties:
                    return 172;
                case PlcDiagramCommand.Save:
                    return 173;
                case PlcDiagramCommand.DebugMode:
                    return 174;
                case PlcDiagramCommand.DisplayMode:
                    return 175;
                case PlcDiagramCommand.ExportToDevice:
                    return 176;
                case PlcDiagramCommand.MarkInvalidElements:
                    return 177;
                case PlcDiagramCommand.SubmenuRecentFiles:
                    return 178;
                case PlcDiagramCommand.SubmenuRecentFile1:
                    return 179;
                case PlcDiagramCommand.SubmenuRecentFile2:
                    return 180;
                case PlcDiagramCommand.SubmenuRecentFile3:
                    return 181;
                case PlcDiagramCommand.SubmenuRecentFile4:
                    return 182;
                case PlcDiagramCommand.SubmenuRecentFile5:
                    return 183;
                case PlcDiagramCommand.SubmenuRecentFile6:
                    return 184;
                case PlcDiagramCommand.SubmenuRecentFile7:
                    return 185;
                case PlcDiagramCommand.SubmenuRecentFile8:
                    return 186;
                default:
                    return (int)PlcDiagramCommand.LastCommandId;
            }
        }
    }
}
