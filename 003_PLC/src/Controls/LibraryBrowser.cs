/*
 * Gives a shape library browser and its groups a fixed look and behaviour, and shows a tooltip
 * naming the shape under the mouse in a group's view. Initialize styles the browser itself.
 * LibraryGroupInitializer must run for each group and also hooks the mouse handler. The tooltip
 * and the last mouse position live in static fields shared by all groups.
 */
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.GraphicsCore;
using Nevron.UI;
using Nevron.UI.WinForm.Controls;
using PLC.Models;
using System.Drawing;
using System.Windows.Forms;

namespace PLC.Controls
{
    internal static class LibraryBrowser
    {
        internal static void Initialize(NLibraryBrowser libBrowser)
        {
            libBrowser.IsCollapsible = false;
            libBrowser.HasBandExpander = false;
            libBrowser.ViewStyle = LibraryViewStyle.Gallery;
            libBrowser.DisplayOptionsCommand = false;
            libBrowser.MinCaptionHeight = 25;
            libBrowser.ButtonFont = new Font("Tahoma", 10F);

            NImageAndTextItem item = libBrowser.CaptionItem;
            item.Style.FontInfo = new NThemeFontInfo("Tahoma", 10, FontStyleEx.Regular);
            item.TextAlign = ContentAlignment.MiddleCenter;
            item.ContentAlign = ContentAlignment.MiddleCenter;

            libBrowser.Refresh();
        }

        internal static void LibraryGroupInitializer(ref NLibraryGroup libGroup)
        {
            libGroup.ShowCaptionImage = false;
            libGroup.Image = null;
            libGroup.View.NonScrollableSceneAlignment = ContentAlignment.TopCenter;
            libGroup.View.DelegateBuildContextMenu = null;
            libGroup.Document.BackgroundStyle.FillStyle = ControlStyling.CreateGradienStyle();
            libGroup.Document.Protection = new NAbilities(AbilitiesMask.All);
            libGroup.View.ShowMessages = false;

            // The button area height is the first band's height times the number of bands, capped
            // at five. For example, with bands 30 high, three bands give 90 and eight bands give
            // 150.
            libGroup.Browser.ButtonsPreferredHeight = libGroup.Browser.Bands[0].Height * (libGroup.Browser.Bands.Length > 5 ? 5 : libGroup.Browser.Bands.Length);
            libGroup.View.Selection.Mode = DiagramSelectionMode.EnhancedSelection;
            libGroup.View.ItemLayout.ThumbnailSpacing = new NSizeF(0, 10);
            libGroup.View.ItemLayout.ThumbnailImagePadding = -10;
            libGroup.View.ItemLayout.ThumbnailImageSize = new NSizeF(64, 64);
            libGroup.View.ItemLayout.ThumbnailsSize = new NSizeF(64, 64);

            libGroup.View.MouseMove += View_MouseMove;
        }

        static Point lastMousePosition = Point.Empty;
        static NTooltipInfo toolTip = new NTooltipInfo();
        private static void View_MouseMove(object sender, MouseEventArgs e)
        {
            // Events at an unchanged position are ignored, so the hit test and tooltip display run
            // only when the mouse actually moves.
            if (e.Location == lastMousePosition)
            {
                return;
            }

            lastMousePosition = e.Location;
            NMaster lastHitMaster = ((NLibraryView)sender).LastHitMaster(((NLibraryView)sender).GetMousePositionInDevice(), Nevron.Diagram.Filters.NFilters.TypeNMaster);

            if (lastHitMaster != null)
            {
                // The cast expects the hit master's first 2D child to be a PlcCompositeShape. The
                // tooltip caption comes from that shape's text function with argument 1 when the
                // function is set, and from the master's name otherwise. Moving off every master
                // closes the tooltip.
                PlcCompositeShape plcShape = (PlcCompositeShape)(lastHitMaster.Children(Nevron.Diagram.Filters.NFilters.Shape2D)[0]);
                toolTip.CaptionText = plcShape.FuncGetShapeText != null ? plcShape.FuncGetShapeText?.Invoke(1) : lastHitMaster.Name;
                NTooltipController.Instance.Display((Control)sender, toolTip);
            }
            else
            {
                NTooltipController.Instance.Close();
            }
        }
    }
}
