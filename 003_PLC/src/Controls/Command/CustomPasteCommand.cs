using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using System;
using System.Linq;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to move all elements from clipboard into view.
    /// </summary>
    internal class CustomPasteCommand : NPasteCommand, Controls.IRemoveDelegates
    {
        /// <summary>
        /// Gets or sets the method called after the original overriden method.
        /// </summary>
        /// <value>
        /// The method for after performing the original command.
        /// </value>
        public Action MethodAfterExecute { get; set; }

        /// <summary>
        /// A null delegate leaves the enabled state entirely to the base command.
        /// </summary>
        internal Func<bool> MethodForEnabled { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomPasteCommand"/> class.
        /// </summary>
        /// <param name="_methodAfterExecute">Method for after performing the original command.</param>
        /// <param name="_methodForEnabled">Method to set enabled state of this command.</param>
        public CustomPasteCommand(Action _methodAfterExecute, Func<bool> _methodForEnabled)
        {
            // MethodAfterExecute runs after every paste, including pastes that the base command
            // finishes without inserting anything.
            MethodAfterExecute = _methodAfterExecute;
            MethodForEnabled = _methodForEnabled;
        }

        /// <summary>
        /// Removes the references to the methods.
        /// </summary>
        public void ResetDelegates()
        {
            // Once this is cleared, pasting still works, but without the follow-up action.
            MethodAfterExecute = null;
            MethodForEnabled = null;
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {
            //have to use base for native command performing as base knows which view, document and connected item is
            //CustomPasteCommand.Execute can not keep in memoty the last views, documents or connected item
            base.Execute();
            //performs MethodAfterExecute action after original command
            this.MethodAfterExecute?.Invoke();
        }

        /// <summary>
        /// Gets a value indicating whether this <see cref="CustomPasteCommand"/> is enabled.
        /// </summary>
        /// <value>
        ///   <c>true</c> if enabled; otherwise, <c>false</c>.
        /// </value>
        public override bool Enabled
        {
            get
            {
                bool enabled = true;
                if (MethodForEnabled != null)
                {
                    enabled = MethodForEnabled();
                }

                // Both the delegate and the base check must pass before paste is enabled.
                return enabled ? base.Enabled : enabled;
            }
        }
    }
}
