using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using PLC.Models;
using System;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to save selected model to disk, under selectable file name.
    /// </summary>
    internal class CustomSaveAsCommand : NSaveDrawingCommand, Controls.IRemoveDelegates
    {
        /// <summary>
        /// Gets or sets the method for execute the command (default "Save" function).
        /// </summary>
        /// <value>
        /// Second argument is method return value - file path.
        /// </value>
        public System.Action<PlcDocument, string> MethodForExecute { get; set; }

        /// <summary>
        /// Gets or sets the method for saving dialog.
        /// </summary>
        /// <value>
        /// Method returns the saving file path.
        /// </value>
        public Func<string> FileDialogMethod { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CustomSaveAsCommand"/> class.
        /// </summary>
        /// <param name="_fileDialogMethod">Method to handle command execute.</param>
        /// <param name="_methodForExecute">Method to perform notification about a command end.</param>
        public CustomSaveAsCommand(Func<string> _fileDialogMethod, Action<PlcDocument, string> _methodForExecute)
        {
            this.MethodForExecute = _methodForExecute;
            this.FileDialogMethod = _fileDialogMethod;
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {
            // Without a custom dialog, the built-in save behaviour runs instead.
            if (this.FileDialogMethod == null)
            {
                base.Execute();
                return;
            }

            string file = this.FileDialogMethod?.Invoke();
            // An empty path means the dialog was cancelled, so nothing is saved.
            if (!string.IsNullOrEmpty(file))
            {
                // The cast assumes the commander's document is a PlcDocument; any other document
                // type throws here.
                this.MethodForExecute?.Invoke((PlcDocument)this.Commander.Document, file);
            }            
        }

        /// <summary>
        /// Removes the references to the methods.
        /// </summary>
        public void ResetDelegates()
        {
            this.MethodForExecute = null;
            this.FileDialogMethod = null;
        }
    }
}
