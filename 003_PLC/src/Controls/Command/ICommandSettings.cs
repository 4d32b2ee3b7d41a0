/*
 * Read-only per-command settings, forwarded by the custom commands: two placement command ids, a
 * shortcut and an image.
 */
using Nevron.UI.WinForm.Controls;
using WDImage = System.Drawing.Image;

namespace PLC.Controls.Command
{
    interface ICommandSettings
    {
        PlcDiagramCommand InsertBeforeCommand { get; }
        PlcDiagramCommand InsertBeforeToolBarCommand { get; }
        NShortcut Shortcut { get; }

        System.Drawing.Image Image { get; }
    }
}
