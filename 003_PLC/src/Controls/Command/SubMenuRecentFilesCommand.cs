/*
 * Defines the "Recent files" submenu command, which owns eight child command IDs,
 * SubmenuRecentFile1 through SubmenuRecentFile8. Its enabled state comes from MethodForEnabled,
 * and each read of Enabled is reported through EnabledChanged. Placement, shortcut and icon are
 * forwarded to the settings object given to the constructor.
 */
using Nevron.Diagram.WinForm.Commands;
using Nevron.UI.WinForm.Controls;
using System;
using System.Drawing;
namespace PLC.Controls.Command
{
    /// <summary>
    /// Submenu command for recent files.
    /// </summary>
    internal class SubMenuRecentFilesCommand : NDiagramMenuCommand, Controls.IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// Raised on every read of Enabled with the computed value, even when the value has not
        /// changed.
        /// </summary>
        internal EventHandler<bool> EnabledChanged;
        internal EventHandler<bool> AfterDataSendEvent;
        /// <summary>
        /// This is the backing object for the explicit ICommandSettings members below.
        /// </summary>
        internal readonly ICommandSettings Settings;


        /// <summary>
        /// While this is null, Enabled returns false.
        /// </summary>
        public Func<bool> MethodForEnabled { get; set; }

        public SubMenuRecentFilesCommand(Func<bool> _methodForEnabled, ICommandSettings settings)
            : base(0, ((int)PlcDiagramCommand.SubmenuRecentFiles).ConvertToDiagramCommand())
        {
            MethodForEnabled = _methodForEnabled;
            this.Settings = settings;
            // The submenu entries appear in this order. Each PlcDiagramCommand value goes through
            // ConvertToDiagramCommand, the same conversion used for this command's own ID.
            this.Items = new int[] { 
                ((int)PlcDiagramCommand.SubmenuRecentFile1).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile2).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile3).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile4).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile5).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile6).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile7).ConvertToDiagramCommand(),
                ((int)PlcDiagramCommand.SubmenuRecentFile8).ConvertToDiagramCommand()};
        }

        /// <summary>
        /// All four ICommandSettings members forward to Settings.
        /// </summary>
        PlcDiagramCommand ICommandSettings.InsertBeforeCommand
        {
            get { return this.Settings.InsertBeforeCommand; }
        }

        PlcDiagramCommand ICommandSettings.InsertBeforeToolBarCommand
        {
            get { return this.Settings.InsertBeforeToolBarCommand; }
        }

        NShortcut ICommandSettings.Shortcut
        {
            get { return this.Settings.Shortcut; }
        }

        Image ICommandSettings.Image
        {
            get { return this.Settings.Image; }
        }

        public void ResetDelegates()
        {
            // Only the enabled callback is cleared, after which Enabled returns false. The event
            // fields keep their subscribers.
            this.MethodForEnabled = null;
        }

        /// <summary>
        /// Creates a command context, allowing the command to be properly
        /// added to a toolbar or a menu.
        /// </summary>
        /// <returns>
        /// A new command context.
        /// </returns>
        public override object CreateUICommand()
        {
            NCommandContext context = new NCommandContext();

            context.RangeID = this.RangeId;

            context.Properties.ID = this.Id;
            context.Properties.Shortcut = this.Shortcut;
            // This is fixed English text. CommandLocalization holds a localized entry for
            // SubmenuRecentFiles, which ScanAndSetSubcommandDetails applies to any command whose
            // ID casts to that value.
            context.Properties.Text = "Recent files";
            context.Properties.TooltipText = "Recent files";

            return context;
        }

        /// <summary>
        /// Determines whether the command is enabled.
        /// </summary>
        /// <returns>
        /// True if the command is enabled; False otherwise.
        /// </returns>
        public override bool Enabled
        {
            get 
            {
                // A missing delegate counts as disabled.
                bool ok = this.MethodForEnabled?.Invoke() ?? false;
                // Subscribers learn the state each time the framework queries it.
                this.EnabledChanged?.Invoke(this, ok);
                return ok; 
            }
        }
    }
}
