using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using Nevron.Filters;
using Nevron.UI.WinForm.Controls;
using PLC.Models;
using System;
using System.Drawing;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command for open the recent file command.
    /// </summary>
    internal class RecentFileCommand : NBatchButtonCommand, Controls.IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// The manager is used at execute time to read the current caption of this menu item.
        /// </summary>
        private readonly NDiagramCommandBarsManager diagramCommandBarsManager;

        internal readonly ICommandSettings Settings;

        /// <summary>
        /// Delegate on loading recent file.
        /// Method has two parameters: first - file name, second - file contenet.
        /// </summary>
        /// <param name="fileName">
        /// Name of recent file.
        /// </param>
        /// <param name="plcCode">
        /// Contenet of recent file.
        /// </param>
        /// <returns>
        /// Flag of cancelation.
        /// </returns>
        public delegate bool LoadFileDelegate(string fileName, ref LoadedFileInfo plcCode);

        /// <summary>
        /// These are used only when the UI context is created; later caption changes live in the
        /// menu item itself.
        /// </summary>
        private readonly string menuItemText;

        private readonly string toolTipTextCommand;

        /// <summary>
        /// Gets or sets the method called after the execute.
        /// </summary>
        /// <value>
        /// The method called after the execute: first argument is file path, second argument is plc code.
        /// </value>
        public System.Action<string, LoadedFileInfo> MethodForExecute { get; set; }

        /// <summary>
        /// Gets or sets the method for showing discard or save dialog.
        /// </summary>
        /// <value>
        /// The method returns 1 for saved or uncahnged document, 0 for unsaved changes or -1 for canceled.
        /// </value>
        private Func<int> SaveOrDiscardChangesDialog { get; set; }

        /// <summary>
        /// Gets or sets open file event.
        /// </summary>
        /// <value>
        /// Returns the name of recent file.
        /// </value>
        public LoadFileDelegate OnFileSelected { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="RecentFileCommand"/> class.
        /// </summary>
        /// <param name="_onFileSelected"> The open file event.</param>
        /// <param name="_methodForExecute">Method to handle command execute.</param>
        /// <param name="manager">The Diagram Command Bars Manager.</param>
        /// <param name="_saveOrDiscardChanges">Thhe method called for showing discard or save dialog.</param>
        /// <param name="settings">The settings.</param>
        /// <param name="id">The commnad id.</param>
        /// <param name="text">The text of the command.</param>
        /// <param name="tooltipText">The tooltip text of the command.</param>
        public RecentFileCommand(LoadFileDelegate _onFileSelected, System.Action<string, LoadedFileInfo> _methodForExecute, NDiagramCommandBarsManager manager, Func<int> _saveOrDiscardChanges, ICommandSettings settings, int id, string text, string tooltipText)
            : base(0, id, text, tooltipText)
        {
            this.MethodForExecute = _methodForExecute;
            this.diagramCommandBarsManager = manager;
            this.OnFileSelected = _onFileSelected;
            this.SaveOrDiscardChangesDialog = _saveOrDiscardChanges;
            // For recent file items, the caption is expected to be the file path itself, because
            // Execute opens whatever text the item shows.
            this.menuItemText = text;
            this.toolTipTextCommand = tooltipText;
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

        Image ICommandSettings.Image
        {
            get { return this.Settings.Image; }
        }

        /// <summary>
        /// Removes the reference to the method.
        /// </summary>
        public void ResetDelegates()
        {
            this.MethodForExecute = null;
            this.SaveOrDiscardChangesDialog = null;
            this.OnFileSelected = null;
        }

        /// <summary>
        /// Creates a command context, allowing the command to be properly
        /// added to a toolbar or a menu.
        /// </summary>
        /// <returns>
        /// A new command context.
        /// </returns>
        public override object CreateUICommand()
        {
            // Building the context by hand lets the item show the file path rather than a stock
            // command caption.
            NCommandContext command = new NCommandContext
            {
                RangeID = this.RangeId,
                Properties =
                {
                    ID = this.Id, Shortcut = this.Shortcut, Text = this.menuItemText, TooltipText = this.toolTipTextCommand
                }
            };

            return command;
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {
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
            if (document != null && document.IsModified)
            {
                // A negative result, meaning cancel, aborts the open; 0 and 1 both continue.
                if (this.SaveOrDiscardChangesDialog != null && this.SaveOrDiscardChangesDialog() < 0)
                {
                    return;
                }
            }

            LoadedFileInfo plcCode = null;
            // The caption is looked up under File > parent submenu > this ID. If the context or
            // the item is missing, this throws rather than returning null.
            NCommandContext context = this.diagramCommandBarsManager.Contexts.ContextFromID(this.Id);

            //Get the text of the command directly from the command bar manager to avoid getting disconnected from the command(to avoid the null reference exception)
            //This happens because the command to which we are trying to access at the beginning is null. After the first call of the method it is not null
            //and can change the text of the menu item and the toolbar item
            string filePath = (this.diagramCommandBarsManager.Toolbars["Main Menu"].Commands[(int)MainMenuItems.File].Commands.GetCommandById(context.ParentContext.Properties.ID)?.Commands.GetCommandById(this.Id)).Properties.Text;
            // OnFileSelected is called without a null check, so opening a recent file after
            // ResetDelegates throws. The handler runs only when it returns true and the path is
            // not empty.
            if (OnFileSelected(filePath, ref plcCode) && !string.IsNullOrEmpty(filePath))
            {
                this.MethodForExecute?.Invoke(filePath, plcCode);
            }
        }

        /// <summary>
        /// Determines whether the command is enabled.
        /// </summary>
        /// <returns> True.</returns>
        protected override bool IsEnabled()
        {
            // The item is always enabled; whether recent files are available is controlled through
            // the parent submenu.
            return true;
        }
    }
}
