/*
 * Check-button command in the tools range that toggles the marking of elements with errors.
 * Execution, the enabled state and the checked state come from host callbacks, and the image and
 * shortcut come from a settings object. Checked is only consulted while Enabled is true.
 * ResetDelegates here clears just the execute callback, so afterwards the button can still appear
 * enabled and checked but does nothing when pressed.
 */
using Nevron.Diagram;
using Nevron.Diagram.WinForm.Commands;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;
using System;
using System.Drawing;

namespace PLC.Controls.Command
{
    /// <summary>
    /// This command toggles the marking of elements with errors.
    /// </summary>
    class MarkInvalidElementsCommand : NDiagramCheckButtonCommand, IRemoveDelegates, ICommandSettings
    {
        internal readonly ICommandSettings Settings;

        internal Action MethodForExecute { get; set; }
        internal Func<bool> MethodForEnabled { get; set; }
        internal Func<bool> MethodForChecked { get; set; }

        /// <summary>
        /// Registered in the Tools range, not the custom range used by the debug and display
        /// commands.
        /// </summary>
        internal MarkInvalidElementsCommand(
            Action _methodForExecute,
            Func<bool> _methodForEnabled,
            Func<bool> _methodForChecked,
            ICommandSettings settings)
            : base((int)DiagramCommandRange.Tools, PlcDiagramCommand.MarkInvalidElements.ConvertToDiagramCommand())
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
        /// Unlike the debug and display commands, this context also sets the shortcut. It reads
        /// Settings through null-conditional access, so a null Settings leaves the shortcut and
        /// image null.
        /// </summary>
        public override object CreateUICommand()
        {

            var selectAll2DShapesCommand = Commander.Commands.GetCommandFromId(PlcDiagramCommand.SelectAll2DShapes.ConvertToDiagramCommand());
            return new NCommandContext()
            {
                RangeID = RangeId,
                Properties =
                {
                    ID = Id,
                    Shortcut=Settings?.Shortcut,
                    ImageInfo = { Image=Settings?.Image },
                    Text = "Mark elements with Error",
                    TooltipText = "Mark elements with Error"
                }
            };
        }
        public void ResetDelegates()
        {
            MethodForExecute = null;
        }
        public override void Execute()
        {
            MethodForExecute?.Invoke();
        }
        /// <summary>
        /// Returns false whenever the command is disabled; otherwise the checked callback decides,
        /// with false when it is absent.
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
        public override bool Enabled
        {
            get
            {
                return MethodForEnabled?.Invoke() ?? false;
            }

        }
    }
}
