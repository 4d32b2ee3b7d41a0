/*
 * Replaces a form's diagram status bar with one whose panel texts are translated into the current
 * language. Initialize copies the old bar's placement and palette onto a new CustomStatusBar, adds
 * it to the same parent, then removes and disposes the old bar. It returns the new bar, which
 * callers must use from then on. On each status update, the library's English texts are taken and
 * known phrases are replaced with localised strings.
 */
using Nevron.Diagram;
using Nevron.Diagram.WinForm;

namespace PLC.Controls
{
    internal class CustomStatusBar : NDiagramStatusBar
    {
        public override void UpdateStatusBar()
        {
            NStatusBarInfo statusInfo = new NStatusBarInfo();
            // The view fills in its English texts first; any phrase not in the replacement list
            // below stays in English.
            View.UpdateStatusBarInfo(statusInfo);

            // Replace Nevron string in local language
            statusInfo.Primary = statusInfo.Primary.Replace("Ready", Global.sLanguage(2326));
            statusInfo.Primary = statusInfo.Primary.Replace("Selector tool", Global.sLanguage(2323));
            statusInfo.Primary = statusInfo.Primary.Replace("Move tool", Global.sLanguage(2324));

            statusInfo.Secondary = statusInfo.Secondary.Replace("Moved bounds", Global.sLanguage(2328));
            statusInfo.Secondary = statusInfo.Secondary.Replace("Selection bounds", Global.sLanguage(2327));
            statusInfo.Secondary = statusInfo.Secondary.Replace("Selector rect", Global.sLanguage(2329));

            statusInfo.MeasurementUnit = statusInfo.MeasurementUnit.Replace("Pixel", Global.sLanguage(1607));

            statusInfo.MousePosition = statusInfo.MousePosition.Replace("Mouse pos", Global.sLanguage(2325));

            // Set panel's text
            PrimaryPanel.Text = statusInfo.Primary;
            SecondaryPanel.Text = statusInfo.Secondary;
            MousePositionPanel.Text = statusInfo.MousePosition;
            MeasurementUnitPanel.Text = statusInfo.MeasurementUnit;
        }
    }

    internal static class StatusBarDiagram
    {
        internal static NDiagramStatusBar Initialize(NDiagramStatusBar statusBar, NDrawingView view)
        {
            NDiagramStatusBar newStatusBar = new CustomStatusBar();
            newStatusBar.Location = statusBar.Location;
            newStatusBar.Size = statusBar.Size;
            newStatusBar.Parent = statusBar.Parent;
            newStatusBar.Dock = statusBar.Dock;
            newStatusBar.Palette = statusBar.Palette;

            // The new bar is added before the old one is removed, so it takes over the docked
            // slot. After Dispose, the bar that was passed in must not be used again.
            statusBar.Parent.Controls.Add(newStatusBar);
            statusBar.Parent.Controls.Remove(statusBar);

            statusBar.Dispose();

            newStatusBar.MeasurementUnitPanel.Visible = true;
            newStatusBar.SecondaryPanel.Visible = true;
            newStatusBar.PrimaryPanel.Visible = true;
            newStatusBar.ControlPanel.Visible = false;
            newStatusBar.ShiftPanel.Visible = false;

            newStatusBar.View = view;

            return newStatusBar;
        }
    }
}
