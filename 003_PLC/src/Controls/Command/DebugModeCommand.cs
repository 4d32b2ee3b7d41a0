/*
 * Check-button command that toggles debug mode. It hands execution, the enabled state and the
 * checked state to host callbacks, and takes its image and placement from a supplied settings
 * object. Enabled is false whenever the enabled callback is missing, and Checked is false whenever
 * the command is disabled, so clearing the delegates with ResetDelegates leaves an inert,
 * unchecked button.
 */
using Nevron.Diagram.WinForm.Commands;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;
using System;
using System.Drawing;

namespace PLC.Controls.Command
{
    /// <summary>
    /// This command toggles debug mode.
    /// </summary>
    class DebugModeCommand : NDiagramCheckButtonCommand, IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// Source for the explicit ICommandSettings members below and for the UI image; it is read
        /// without a null check.
        /// </summary>
        internal readonly ICommandSettings Settings;

        internal Action MethodForExecute { get; set; }
        internal Func<bool> MethodForEnabled { get; set; }
        internal Func<bool> MethodForChecked { get; set; }

        /// <summary>
        /// Registers in the custom command range with an id converted from
        /// PlcDiagramCommand.DebugMode.
        /// </summary>
        internal DebugModeCommand(
            Action _methodForExecute,
            Func<bool> _methodForEnabled,
            Func<bool> _methodForChecked,
            ICommandSettings settings)
            : base((int)Nevron.Diagram.DiagramCommandRange.Custom, PlcDiagramCommand.DebugMode.ConvertToDiagramCommand())
        {
            MethodForExecute = _methodForExecute;
            MethodForEnabled = _methodForEnabled;
            MethodForChecked = _methodForChecked;

            Settings = settings;

        }

        Image ICommandSettings.Image => Settings.Image;
        PlcDiagramCommand ICommandSettings.InsertBeforeCommand => Settings.InsertBeforeCommand;
        PlcDiagramCommand ICommandSettings.InsertBeforeToolBarCommand => Settings.InsertBeforeToolBarCommand;
        NShortcut ICommandSettings.Shortcut => Settings.Shortcut;

        /// <summary>
        /// Builds the UI item with the settings image and fixed text; no shortcut is set here.
        /// </summary>
        public override object CreateUICommand()
        {
            return new NCommandContext()
            {
                RangeID = RangeId,
                Properties =
                {
                    ID = Id,
                    ImageInfo = { Image=Settings.Image },
                    Text = "Debug Mode",
                    TooltipText = "Start debug mode"
                }
            };
        }
        public void ResetDelegates()
        {
            MethodForExecute = null;
            MethodForEnabled = null;
            MethodForChecked = null;
        }
        /// <summary>
        /// Enabled is checked first, so a missing checked callback and a disabled command both show
        /// as unchecked.
        /// </summary>
        public override bool Checked
        {
            get
            {
                if (!Enabled)
                {
                    return false;
                }

                return MethodForChecked?.Invoke() ?? false;
            }
        }

        public override void Execute()
        {
            MethodForExecute?.Invoke();
        }
        public override bool Enabled
        {
            get
            {

                return MethodForEnabled?.Invoke() ?? false;
            }
        }
    }
}
