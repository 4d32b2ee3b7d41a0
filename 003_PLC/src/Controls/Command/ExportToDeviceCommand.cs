using Nevron.Diagram.WinForm.Commands;
using Nevron.UI.WinForm.Controls;
using System;
using System.Linq.Expressions;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to export to device the .plc code or HEX binary.
    /// </summary>
    internal class ExportToDeviceCommand : NDiagramButtonCommand, Controls.IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// EnabledChanged fires on every Enabled read, so subscribers may be called repeatedly with
        /// the same value.
        /// </summary>
        internal EventHandler<bool> EnabledChanged;
        /// <summary>
        /// This is raised after every execute; false covers both a failed send and a missing send
        /// delegate.
        /// </summary>
        internal EventHandler<bool> AfterDataSendEvent;
        internal readonly ICommandSettings Settings;

        /// <summary>
        /// Gets or sets the method for Prepare data.
        /// </summary>
        /// <value>
        /// The method for execute the command (export .plc source or binary code)
        /// </value>
        public Action MethodForPrepareData { get; set; }

        /// <summary>
        /// Gets or sets the method for send data to device.
        /// </summary>
        /// <value>
        /// The method that sends the data and returns whether it succeeded.
        /// </value>
        public Func<bool> MethodForSendData { get; set; }

        /// <summary>
        /// Gets or sets the method for enabled.
        /// </summary>
        /// <value>
        /// The method to determine if is available to execute command.
        /// </value>
        public Func<bool> MethodForEnabled { get; set; }


        /// <summary>
        /// Initializes a new instance of the <see cref="ExportToDeviceCommand"/> class.
        /// </summary>
        /// <param name="_methodForExecute">Method for Prepare data.</param>
        /// <param name="_methodForEnabled">Method to determine if is available to execute command.</param>
        /// <param name="_methodForSendData">Method to send the data to the device.</param>
        /// <param name="settings">The settings.</param>
        public ExportToDeviceCommand(Action _methodForExecute, Func<bool> _methodForEnabled, Func<bool> _methodForSendData, ICommandSettings settings)
            : base(0, ((int)PlcDiagramCommand.ExportToDevice).ConvertToDiagramCommand())
        {
            MethodForPrepareData = _methodForExecute;
            MethodForEnabled = _methodForEnabled;
            MethodForSendData = _methodForSendData;
            this.Settings = settings;
        }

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

        System.Drawing.Image ICommandSettings.Image
        {
            get { return this.Settings.Image; }
        }

        /// <summary>
        /// Removes the reference to the method.
        /// </summary>
        public void ResetDelegates()
        {
            MethodForPrepareData = null;
            MethodForEnabled = null;
            MethodForSendData = null;
        }

        /// <summary>
        /// Creates a command context, allowing the command to be properly
        /// added to a toolbar or a menu.
        /// </summary>
        /// <returns>A new command context.</returns>
        public override object CreateUICommand()
        {
            //Get the map import command to copy the settings of its icon
            NDiagramCommand mapImportCommand = this.Commander.Commands.GetCommandFromId(((int)PlcDiagramCommand.MapImport).ConvertToDiagramCommand());
            // The command borrows the MapImport icon, so that command must already be registered,
            // or mapImportCommand is null and the call below throws.
            NCommandContext context = new NCommandContext();

            context.RangeID = this.RangeId;

            context.Properties.ID = this.Id;
            context.Properties.Shortcut = this.Shortcut;

            if (mapImportCommand.GetImageInfo(out var imageList, out var imageIndex))
            {
                context.Properties.ImageInfo.Image = imageList.GetImage(imageIndex);
            }

            // This fixed English caption is replaced by the language pass through the
            // ExportToDevice entry in CommandLocalization.
            context.Properties.Text = "Send to Device";
            context.Properties.TooltipText = "Send PLC code to device";

            return context;
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {
            // Data is prepared before sending; the send delegate relies on this step having run.
            this.MethodForPrepareData?.Invoke();
            // A missing send delegate counts as a failed send.
            bool result = this.MethodForSendData?.Invoke() ?? false;
            this.AfterDataSendEvent?.Invoke(this, result);
        }

        /// <summary>
        /// Determines whether the command is enabled.
        /// </summary>
        /// <returns>
        /// True if the command is enabled, false otherwise.
        /// </returns>
        public override bool Enabled
        {
            get
            {
                // With no delegate, or after ResetDelegates, the command reports disabled, unlike
                // the cut, paste and delete commands, which fall back to the base rule.
                var ok = this.MethodForEnabled?.Invoke() ?? false;
                this.EnabledChanged?.Invoke(this, ok);
                return ok;
            }
        }
    }
}
