/*
 * Swaps the library exit behavior for a caller-supplied action when one is set; clearing it
 * through ResetDelegates brings back the base exit behavior.
 */
using Nevron.Diagram.WinForm.Commands;
using System;

namespace PLC.Controls.Command
{
    class CustomExitCommand : NExitCommand, IRemoveDelegates
    {
        public CustomExitCommand(Action _methodForExecute)
        {
            MethodForExecute = _methodForExecute;
        }
        public Action MethodForExecute { get; set; }

        public override void Execute()
        {
            if (MethodForExecute != null)
            {
                MethodForExecute.Invoke();
                // Returning here skips base.Execute, so the injected action fully replaces the
                // default exit.
                return;
            }
            base.Execute();
        }
        public void ResetDelegates()
        {
            MethodForExecute = null;
        }
        public override bool Enabled
        {
            get
            {
                return base.Enabled;
            }
        }
    }
}
