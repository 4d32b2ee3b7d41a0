using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using System;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to delete all selected elements.
    /// </summary>
    internal class CustomDeleteCommand : NDeleteCommand, Controls.IRemoveDelegates
    {
        /// <summary>
        /// A null delegate leaves the enabled state entirely to the base command.
        /// </summary>
        internal Func<bool> MethodForEnabled { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomDeleteCommand"/> class.
        /// </summary>
        /// <param name="_methodForEnabled">Method to set enabled state of this command.</param>
        public CustomDeleteCommand(Func<bool> _methodForEnabled)
        {
            // The delegate can only disable the command; it can never enable one the base class
            // disables.
            MethodForEnabled = _methodForEnabled;
        }

        /// <summary>
        /// Removes the reference to the method.
        /// </summary>
        public void ResetDelegates()
        {
            // Once this is cleared, Enabled falls back to the base class behaviour alone.
            this.MethodForEnabled = null;
        }

        /// <summary>
        /// Gets a value indicating whether this <see cref="CustomDeleteCommand"/> is enabled.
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

                // Both the delegate and the base check must pass. For example, delegate true and
                // base false gives false.
                return enabled ? base.Enabled : enabled;
            }
        }
    }
}
