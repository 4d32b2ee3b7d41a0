using Nevron.UI.WinForm.Controls;
using System.Drawing;

namespace PLC.Controls.Command
{

    /// <summary>
    /// Class to set settings to the diagram commands.
    /// </summary>
    internal class CommandSettings : ICommandSettings
    {
        /// <summary>
        /// PlcDiagramCommand.None is the default for both positions and means no insert-before
        /// target was given.
        /// </summary>
        private readonly PlcDiagramCommand menuPosition;
        private readonly PlcDiagramCommand toolbarPosition;
        /// <summary>
        /// The image is optional and may be null when the command has no toolbar icon.
        /// </summary>
        private readonly Image image;        
        private readonly NShortcut shortcutToMenuItem;

        /// <summary>
        /// Initializes a new instance of the <see cref="CommandSettings"/> class.
        /// </summary>
        /// <param name="_shortCut"> The sortcut to the menu item.</param>
        /// <param name="firstCommandIndex"> The command to insert before (for menu item).</param>
        /// <param name="secondCommandIndex"> The command to insert before (for toolbar item).</param>
        /// <param name="newIcon"> The image for the toolbar item.</param>
        public CommandSettings(NShortcut _shortCut, PlcDiagramCommand firstCommandIndex = PlcDiagramCommand.None, PlcDiagramCommand secondCommandIndex = PlcDiagramCommand.None, Image newIcon = null)
        {
            // The settings are fixed at construction, and the interface exposes them only for
            // reading.
            this.shortcutToMenuItem = _shortCut;
            this.menuPosition = firstCommandIndex;
            this.toolbarPosition = secondCommandIndex;
            this.image = newIcon;
        }

        /// <summary>
        /// Gets the sortcut to the menu item.
        /// </summary>
        /// <value>
        /// The shortcut.
        /// </value>
        NShortcut ICommandSettings.Shortcut
        {
            // The interface is implemented explicitly, so these values are reachable only through
            // an ICommandSettings reference.
            get { return this.shortcutToMenuItem; }
        }

        /// <summary>
        /// Gets the command to insert before (for menu item).
        /// </summary>
        /// <value>
        /// Command of the menu position.
        /// </value>
        PlcDiagramCommand ICommandSettings.InsertBeforeCommand
        {
            get { return this.menuPosition; }
        }

        /// <summary>
        /// Gets the command to insert before (for toolbar item).
        /// </summary>
        /// <value>
        /// Command of the toolbar position.
        /// </value>
        PlcDiagramCommand ICommandSettings.InsertBeforeToolBarCommand
        {
            get { return this.toolbarPosition; }
        }

        /// <summary>
        /// Gets the image for the toolbar item.
        /// </summary>
        /// <value>
        /// Images commands for the toolbar.
        /// </value>
        Image ICommandSettings.Image
        {
            get { return this.image; }
        }
    }
}
