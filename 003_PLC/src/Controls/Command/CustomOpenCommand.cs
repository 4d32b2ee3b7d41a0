using PLC.Models;
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using System;
using System.Linq;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to open PLC file from disk.
    /// </summary>
    internal class CustomOpenCommand : NOpenDrawingCommand, Controls.IRemoveDelegates
    {

        /// <summary>
        /// A null delegate leaves the enabled state entirely to the base command.
        /// </summary>
        internal Func<bool> MethodForEnabled { get; set; }
        /// <summary>
        /// Returns the chosen path, or an empty string when nothing was chosen, and passes the
        /// loaded code back through the out parameter.
        /// </summary>
        public delegate string callFileDialog(out LoadedFileInfo plcCode);

        /// <summary>
        /// Gets or sets the method called after a push of the button.
        /// </summary>
        /// <value>
        /// The method to be called 
        /// First parameter is the new file
        /// Second parameter is the loaded PLC code.
        /// </value>
        public System.Action<string, LoadedFileInfo> OnFileSelected { get; set; }

        /// <summary>
        /// Gets or sets the method called after the click on the button (initial overriding the original method).
        /// </summary>
        /// <value>
        /// The method to be called 
        /// Argument is the callback method to be called after the result of the file selection.
        /// This method returns the file path (or empty string if no file was selected).
        /// </value>
        public callFileDialog FileDialogMethod { get; set; }

        /// <summary>
        /// Gets or sets the method for showing discard or save dialog.
        /// </summary>
        /// <value>
        /// The method returns 1 for saved or uncahnged document, 0 for unsaved changes or -1 for canceled.
        /// </value>
        private Func<int> SaveOrDiscardChangesDialog { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomOpenCommand"/> class.
        /// </summary>
        /// <param name="_onFileSelected">The method called after the original overriden method.</param>
        /// <param name="_fileDialogMethod">The method called after the original overriden method.</param>
        /// <param name="_saveOrDiscardChanges">Thhe method called for showing discard or save dialog.</param>
        /// <param name="_methodForEnabled">The method for set enabled state.</param>
        public CustomOpenCommand(System.Action<string, LoadedFileInfo> _onFileSelected, callFileDialog _fileDialogMethod, Func<int> _saveOrDiscardChanges, Func<bool> _methodForEnabled)
        {
            this.OnFileSelected = _onFileSelected;
            this.FileDialogMethod = _fileDialogMethod;
            this.SaveOrDiscardChangesDialog = _saveOrDiscardChanges;
            this.MethodForEnabled = _methodForEnabled;
        }

        /// <summary>
        /// Removes all references to the methods.
        /// </summary>
        public void ResetDelegates()
        {
            this.OnFileSelected = null;
            this.FileDialogMethod = null;
            this.SaveOrDiscardChangesDialog = null;
            this.MethodForEnabled = null;
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {
            // Without a commander or a view there is no document to check for changes, so nothing
            // happens.
            if (this.Commander == null)
            {
                return;
            }

            NDrawingView view = this.Commander.View;
            if (view == null)
            {
                return;
            }

            NDrawingDocument document = view.Document;
            // The save-or-discard prompt appears only when a document exists and has unsaved
            // changes.
            if (document != null && document.IsModified)
            {
                // Only a negative result, meaning cancel, aborts the open; 0 and 1 both continue.
                // With no dialog delegate, the open always continues.
                if (this.SaveOrDiscardChangesDialog != null && this.SaveOrDiscardChangesDialog() < 0)
                {
                    return;
                }
            }

            if (this.FileDialogMethod == null)
            {
                // Without a custom dialog, the built-in open behaviour of the diagram library runs
                // instead.
                base.Execute();
                return;
            }

            LoadedFileInfo plcCode = null;
            string filePath = this.FileDialogMethod?.Invoke(out plcCode);
            // An empty or null path means the dialog was dismissed, so no file handler is called.
            if (!string.IsNullOrEmpty(filePath))
            {
                this.OnFileSelected?.Invoke(filePath, plcCode);
            }
        }

        /// <summary>
        /// Gets a value indicating whether this <see cref="CustomOpenCommand"/> is enabled.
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

                // Both the delegate and the base check must pass before the command is enabled.
                return enabled ? base.Enabled : enabled;
            }
        }
    }
}
