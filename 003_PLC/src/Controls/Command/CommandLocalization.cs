/*
 * Maps diagram command IDs to localized texts from Global.sLanguage and writes them into the
 * Nevron command bars. SetLanguage first sets the seven top-level main menu captions. It then
 * walks the children of each main menu entry and the commands of each visible docking toolbar,
 * handing the qualifying ones to ScanAndSetSubcommandDetails. That method recurses depth-first
 * through submenus and asks CommandText for each command's text. A command without an entry gets
 * an empty string back and keeps its current text and tooltip.
 */
using Nevron.Diagram.WinForm.Commands;

namespace PLC.Controls.Command
{
    using Nevron.UI.WinForm.Controls;
    using System.Collections.Generic;

    /// <summary>
    /// Context menu commands with missing localizations.
    /// </summary>
    internal static class CommandLocalization
    {
        /// <summary>
        /// Gets the locale of the command.
        /// </summary>
        /// <param name="commandId"> The command id.</param>
        /// <returns>Returns the locale.</returns>
        internal static string CommandText(int commandId)
        {
            // The cast to PlcDiagramCommand has no range check, so any int that is not a key in
            // the table below simply yields an empty string.
            return CommandText((PlcDiagramCommand)commandId);
        }

        /// <summary>
        /// Gets the locale of the command.
        /// </summary>
        /// <param name="command"> The command.</param>
        /// <returns>Returns the locale.</returns>
        internal static string CommandText(PlcDiagramCommand command)
        {
            // The null start value is replaced by the out argument of TryGetValue.
            string originalText = null;
            // The table is built on every call, so each text reflects what Global.sLanguage
            // returns at that moment. A collection initializer calls Add, which throws on a
            // repeated key, so each command may appear only once. The ExportToDevice entry
            // replaces the "zzz" placeholder in one string with a second string.
            Dictionary<PlcDiagramCommand, string> commandsLocal = new Dictionary<PlcDiagramCommand, string> {
                { PlcDiagramCommand.NewDrawing, Global.sLanguage(1623) },
                { PlcDiagramCommand.OpenDrawing, Global.sLanguage(851) },
                { PlcDiagramCommand.Save, Global.sLanguage(172) },
                { PlcDiagramCommand.SaveDrawing, Global.sLanguage(1576) },
                { PlcDiagramCommand.PageSetup, Global.sLanguage(2210) },
                { PlcDiagramCommand.Print, Global.sLanguage(157) },
                { PlcDiagramCommand.ExportToDevice, Global.sLanguage(2255).Replace("zzz", Global.sLanguage(2330)) },
                { PlcDiagramCommand.Exit, Global.sLanguage(2272) },
                { PlcDiagramCommand.NudgeLeft, Global.sLanguage(2276) },
                { PlcDiagramCommand.NudgeRight, Global.sLanguage(2277) },
                { PlcDiagramCommand.NudgeTop, Global.sLanguage(2275) },
                { PlcDiagramCommand.NudgeBottom, Global.sLanguage(2274) },
                { PlcDiagramCommand.SubmenuNudge, Global.sLanguage(2273) },
                { PlcDiagramCommand.Cut, Global.sLanguage(859) },
                { PlcDiagramCommand.Copy, Global.sLanguage(860) },
                { PlcDiagramCommand.Paste, Global.sLanguage(858) },
                { PlcDiagramCommand.SelectAll, Global.sLanguage(861) },
                { PlcDiagramCommand.Delete, Global.sLanguage(847) },
                { PlcDiagramCommand.EnablePointerTool, Global.sLanguage(2278) },
                { PlcDiagramCommand.EnablePanTool, Global.sLanguage(2279) },
                { PlcDiagramCommand.ToggleRulers, Global.sLanguage(2280) },
                { PlcDiagramCommand.ToggleGrid, Global.sLanguage(1604) },
                { PlcDiagramCommand.ToggleStatusbar, Global.sLanguage(2281) },
                { PlcDiagramCommand.ZoomIn, Global.sLanguage(2282) },
                { PlcDiagramCommand.ZoomOut, Global.sLanguage(2283) },
                { PlcDiagramCommand.ZoomPercent, Global.sLanguage(2284) },
                { PlcDiagramCommand.ChangeGridStyle, Global.sLanguage(2285) },
                { PlcDiagramCommand.SetGridStyleToMajorLines, Global.sLanguage(2286) },
                { PlcDiagramCommand.SetGridStyleToMajorMinorLines, Global.sLanguage(2287) },
                { PlcDiagramCommand.SetGridStyleToMajorDots, Global.sLanguage(2288) },
                { PlcDiagramCommand.SetGridStyleToInterlaced, Global.sLanguage(2289) },
                { PlcDiagramCommand.SetGridStyleToInterlacedHorizontally, Global.sLanguage(2290) },
                { PlcDiagramCommand.SetGridStyleToInterlacedVertically, Global.sLanguage(2291) },
                { PlcDiagramCommand.SetViewLayoutToNormal, Global.sLanguage(2292) },
                { PlcDiagramCommand.SetViewLayoutToFit, Global.sLanguage(2293) },
                { PlcDiagramCommand.SetViewLayoutToStretch, Global.sLanguage(2294) },
                { PlcDiagramCommand.SetViewLayoutToStretchToHeight, Global.sLanguage(2296) },
                { PlcDiagramCommand.SetViewLayoutToStretchToWidth, Global.sLanguage(2295) },
                { PlcDiagramCommand.ChangeViewLayout, Global.sLanguage(2297) },
                { PlcDiagramCommand.SetNewConnectorToStep3FirstHorizontal, Global.sLanguage(2306) },
                { PlcDiagramCommand.EnableCreateConnectorTool, Global.sLanguage(2305) },
                { PlcDiagramCommand.DebugMode, Global.sLanguage(2239) },
                { PlcDiagramCommand.DisplayMode, Global.sLanguage(2249) },
                { PlcDiagramCommand.Properties, Global.sLanguage(1566) },
                { PlcDiagramCommand.MarkInvalidElements, Global.sLanguage(2336) },
                { PlcDiagramCommand.SubmenuRecentFiles, Global.sLanguage(1767) }
            };

            // This is a plain key lookup; a command with no entry falls through to the
            // empty-string result.
            if (commandsLocal.TryGetValue(command, out originalText))
            {
                // The result can itself be empty if Global.sLanguage returns an empty string, and
                // callers treat that the same as a missing entry.
                return originalText;
            }

            // An empty string means "no localization": ScanAndSetSubcommandDetails checks
            // IsNullOrEmpty and leaves the command untouched.
            return string.Empty;
        }

        /// <summary>
        /// Set locales for all visible commands.
        /// </summary>
        internal static void SetLanguage(NDiagramCommandBarsManager manager)
        {
            /*Localize main menu*/
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.File].Properties.Text = Global.sLanguage(28); //File
            // Each top-level entry is indexed by a MainMenuItems value cast to int, so those enum
            // values must match the positions of the entries in the "Main Menu" toolbar.
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Edit].Properties.Text = Global.sLanguage(232); //Edit
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.View].Properties.Text = Global.sLanguage(1577); //View
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Tools].Properties.Text = Global.sLanguage(1562); //Tools
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Layout].Properties.Text = Global.sLanguage(2271); //Layout
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Action].Properties.Text = Global.sLanguage(2270); //Arrange
            // These captions are set directly because the loop below only passes the children of
            // these entries, not the entries themselves, to ScanAndSetSubcommandDetails.
            manager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.Help].Properties.Text = Global.sLanguage(1930); //Help

            /*Localize each visible command in the main menu and all context menus, recursively */
            for (int i = 0; i < manager.Toolbars["Main Menu"].Commands.Count; i++)
            {
                // The inner loop visits the direct children of top-level entry i; deeper levels
                // are reached by recursion.
                for (int j = 0; j < manager.Toolbars["Main Menu"].Commands[i].Commands.Count; j++)
                {
                    // The same command object can be reached again by the toolbar pass below;
                    // localizing it twice gives the same result.
                    NCommand command = manager.Toolbars["Main Menu"].Commands[i].Commands[j];

                    /*Ignore all widget commands in main menu (e.g. View->Style)*/
                    if (command.Properties.Visible && command.Properties.ID >= 0)
                    {
                        // Only visible commands with a non-negative ID are localized, together
                        // with all their nested subcommands.
                        ScanAndSetSubcommandDetails(command);
                    }
                }
            }

            /*Localize each visible command in docked toolbars*/
            for (int j = 0; j < manager.Toolbars.Count; j++)
            {
                // The toolbars are indexed by position here, unlike the by-name lookup of "Main
                // Menu" above.
                NDockingToolbar toolbar = manager.Toolbars[j];

                // A hidden toolbar is skipped as a whole, including its submenus.
                if (toolbar.Visible)
                {
                    // Only the toolbar's direct commands are checked here; their children are
                    // handled by the recursion.
                    for (int i = 0; i < toolbar.Commands.Count; i++)
                    {
                        // A toolbar command qualifies only if the diagram commander knows its ID
                        // (GetCommandFromId returns non-null), it is visible, and its ID is
                        // non-negative.
                        NCommand command = toolbar.Commands[i];
                        //Check if is an add-on or a diagram command
                        if (!System.Object.ReferenceEquals(manager.Commander.Commands.GetCommandFromId(command.Properties.ID), null) && command.Properties.Visible && command.Properties.ID >= 0)
                        {
                            // This uses the same recursion as the menu pass, so any submenus on a
                            // toolbar are localized too.
                            ScanAndSetSubcommandDetails(command);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Set locale and tooltip to the command.
        /// </summary>
        /// <param name="command"> The command </param>
        internal static void ScanAndSetSubcommandDetails(NCommand command)
        {
            // Children are processed before their parent (post-order). Commands whose context is
            // an NListBoxCommandContext are not descended into, although the command itself still
            // gets its own text below.
            if (!(command.Context is NListBoxCommandContext) && command.Commands.Count > 0)
            {
                // Each child goes through the same check, so the recursion stops at leaves and at
                // list-box contexts.
                foreach (NCommand c in command.Commands)
                {
                    ScanAndSetSubcommandDetails(c);
                }
            }

            // The ID goes through the int overload, so an ID that does not cast to a mapped
            // PlcDiagramCommand gives an empty string.
            string localizedText = CommandText(command.Properties.ID);
            if (!string.IsNullOrEmpty(localizedText))
            {
                // The text and the tooltip both receive the same localized string.
                command.Properties.Text = localizedText;
                command.Properties.TooltipText = localizedText;
            }            
        }
    }
}
