/*
 * Gates creating a new drawing behind host callbacks. Enabled combines an optional host predicate
 * with the base state. Execute asks the host to save or discard a modified document before
 * invoking the creation callback, and does nothing without a commander and a view. ResetDelegates
 * nulls all three callbacks; after that the command is enabled by base rules alone and Execute
 * ends without prompting or creating anything.
 */
using Nevron.Diagram.WinForm.Commands;
using System;

namespace PLC.Controls.Command
{
    class CustomNewDrawingCommand : NNewDrawingCommand, IRemoveDelegates
    {
        /// <summary>
        /// A negative return cancels the new drawing; zero or a positive value lets it proceed.
        /// </summary>
        private Func<int> SaveOrDiscardChanges { get; set; }
        private Action NewDocDiagramCreateConfirmed { get; set; }
        internal Func<bool> MethodForEnabled { get; set; }

        public CustomNewDrawingCommand(Func<int> _saveOrDiscardChanges, Action _newDocDiagramCreateConfirmed, Func<bool> _methodForEnabled)
        {
            NewDocDiagramCreateConfirmed = _newDocDiagramCreateConfirmed;
            SaveOrDiscardChanges = _saveOrDiscardChanges;
            MethodForEnabled = _methodForEnabled;
        }
        public void ResetDelegates()
        {
            NewDocDiagramCreateConfirmed = null;
            SaveOrDiscardChanges = null;
            MethodForEnabled = null;
        }
        public override bool Enabled
        {
            get
            {
                bool enabled = true;
                if (MethodForEnabled != null) 
                {
                    enabled = MethodForEnabled.Invoke();
                }
                return enabled && base.Enabled;
            }
        }
        public override void Execute()
        {
            if (Commander == null)
            {
                return;
            }

            var view = Commander.View;

            if (view == null)
            {
                return;
            }

            var document = view.Document;

            if (document != null && document.IsModified)
            {
                if (SaveOrDiscardChanges != null)
                {
                    if (SaveOrDiscardChanges.Invoke() < 0)
                    {
                        return;
                    }
                }
            }
            // Also reached when the document is unmodified or absent, or when no save callback is
            // set.
            NewDocDiagramCreateConfirmed?.Invoke();
        }


    }
}
