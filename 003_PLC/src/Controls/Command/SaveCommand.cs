/*
 * Button command that saves the current PLC document to a file name chosen by the host, enabled
 * only while the viewed document has unsaved changes. Execute asks the host for a file name. With
 * a non-empty name it hands the document, cast to PlcDocument, and the name to the host's save
 * action; otherwise it runs the library's SaveDrawing command instead. CreateUICommand borrows
 * that SaveDrawing command's image.
 */
using Nevron.Diagram;
using Nevron.Diagram.WinForm.Commands;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;
using PLC.Models;
using System;
using System.Drawing;

namespace PLC.Controls.Command
{
    /// <summary>
    /// This command saves the drawing to its file.
    /// </summary>
    class SaveCommand : NDiagramButtonCommand, IRemoveDelegates, ICommandSettings
    {

        /// <summary>
        /// Holds the name returned by the most recent Execute, including a null or empty result.
        /// </summary>
        internal string fileName;


        internal readonly ICommandSettings Settings;
        internal Action<PlcDocument, string> MethodForExecute { get; set; }
        internal Func<string> GetFileName { get; set; }

        internal SaveCommand(
            Action<PlcDocument, string> _methodForExecute,
            Func<string> _getFileName,
            ICommandSettings settings)
            : base((int)DiagramCommandRange.File, PlcDiagramCommand.Save.ConvertToDiagramCommand())
        {
            MethodForExecute = _methodForExecute;
            GetFileName = _getFileName;
            Settings = settings;

        }

        Image ICommandSettings.Image => Settings.Image;
        PlcDiagramCommand ICommandSettings.InsertBeforeCommand => Settings.InsertBeforeCommand;
        PlcDiagramCommand ICommandSettings.InsertBeforeToolBarCommand => Settings.InsertBeforeToolBarCommand;
        NShortcut ICommandSettings.Shortcut => Settings.Shortcut;

        public override object CreateUICommand()
        {
            var command = Commander.Commands.GetCommandFromId(PlcDiagramCommand.SaveDrawing.ConvertToDiagramCommand());

            NCommandContext context = new NCommandContext();
            context.RangeID = RangeId;
            context.Properties.ID = Id;
            context.Properties.Shortcut = Settings?.Shortcut;

            // Copies the SaveDrawing command's image only when that command reports one.
            if (command.GetImageInfo(out NCustomImageList imageList, out int imageIndex))
            {
                context.Properties.ImageInfo.Image = imageList.GetImage(imageIndex);
            }
            context.Properties.Text = "Save To File";
            context.Properties.TooltipText = "Save PLC code to File";
            return context;
        }

        /// <summary>
        /// Only the execute callback is cleared; GetFileName stays set.
        /// </summary>
        public void ResetDelegates()
        {
            MethodForExecute = null;
        }

        public override void Execute()
        {
            fileName = GetFileName?.Invoke();

            if (!String.IsNullOrEmpty(fileName))
            {
                // The explicit cast needs the commander's document to be a PlcDocument; any other
                // type throws InvalidCastException.
                MethodForExecute?.Invoke((PlcDocument)Commander.Document, fileName);
            }
            else
            {
                // Reached for an empty or null name, or when GetFileName is missing. The `as` cast
                // yields null if that command is not a button command, and then nothing runs.
                NDiagramButtonCommand command = Commander.Commands.GetCommandFromId(
                   PlcDiagramCommand.SaveDrawing.ConvertToDiagramCommand()) as NDiagramButtonCommand;
                command?.Execute();
            }
        }

        public override bool Enabled
        {
            get
            {

                // Disabled without a commander, a view or a document, and also when the document
                // has no unsaved changes.
                if (Commander == null)
                {
                    return false;
                }

                var view = Commander.View;
                if (view == null)
                {
                    return false;
                }

                var document = view.Document;
                return document != null && document.IsModified;
            }
        }
    }
}
