/*
 * Check-button command that toggles display mode. Its execute, enabled and checked behavior all
 * come from host callbacks, and its image and placement come from the settings object passed in.
 * With no enabled callback the command is disabled and so unchecked, which is the state
 * ResetDelegates leaves it in.
 */
using Nevron.Diagram.WinForm.Commands;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;
using System;
using System.Drawing;

namespace PLC.Controls.Command
{
    /// <summary>
    /// This command toggles display mode.
    /// </summary>
    class DisplayModeCommand : NDiagramCheckButtonCommand, IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// Backs the explicitly implemented ICommandSettings members and the UI image; it is read
        /// without a null check.
        /// </summary>
        internal readonly ICommandSettings Settings;

        internal Action MethodForExecute { get; set; }
        internal Func<bool> MethodForEnabled { get; set; }
        internal Func<bool> MethodForChecked { get; set; }

        /// <summary>
        /// Uses the custom command range and the id derived from PlcDiagramCommand.DisplayMode.
        /// </summary>
        internal DisplayModeCommand(
            Action _methodForExecute,
            Func<bool> _methodForEnabled,
            Func<bool> _methodForChecked,
            ICommandSettings settings)
            : base((int)Nevron.Diagram.DiagramCommandRange.Custom, PlcDiagramCommand.DisplayMode.ConvertToDiagramCommand())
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

        public override object CreateUICommand()
        {
            return new NCommandContext()
            {
                RangeID = RangeId,
                Properties =
                {
                    ID = Id,
                    ImageInfo = { Image=Settings.Image },
                    Text = "Display mode",
                    TooltipText = "Start display mode"
                }
            };
        }
        /// <summary>
        /// Forwards unchanged to the base implementation.
        /// </summary>
        public override bool GetImageInfo(out NCustomImageList imageList, out int imageIndex)
        {
            return base.GetImageInfo(out imageList, out imageIndex);
        }
        public void ResetDelegates()
        {
            MethodForExecute = null;
            MethodForEnabled = null;
            MethodForChecked = null;
        }
        public override void Execute()
        {
            MethodForExecute?.Invoke();
        }
        /// <summary>
        /// A disabled command reports unchecked whatever the checked callback would return; an
        /// enabled one with no checked callback also reports unchecked.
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
        /// <summary>
        /// A null enabled callback yields false, so the command stays off until the host supplies
        /// one.
        /// </summary>
        public override bool Enabled
        {
            get
            {
                return MethodForEnabled?.Invoke() ?? false;
            }
        }
    }
}
