/*
 * Configures a drawing view once at startup and keeps a callback that wires event handlers onto
 * whichever document the view displays. Initialize stores the callback and applies it to the
 * current document. It then subscribes to the view's displayed-document change, so any later
 * document gets the same wiring. All appearance settings are made between BeginInit and EndInit.
 */
using Nevron.Diagram;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm;
using Nevron.GraphicsCore;
using PLC.Models;
using System;
using System.Drawing;

namespace PLC.Controls
{
    internal static class DrawingView
    {
        /// <summary>
        /// There is one static field for all views, so a second Initialize call replaces the
        /// callback used by every view that has already subscribed.
        /// </summary>
        internal static Action<NDocument> SetEvents;

        internal static void Initialize(NDrawingView drwView, Action<NDocument> _setEvents)
        {
            drwView.BeginInit();
            SetEvents = _setEvents;
            SetEvents?.Invoke(drwView.Document);

            drwView.EventSinkService.DisplayedDocumentChanged += EventSinkService_DisplayedDocumentChanged;

            drwView.InteractiveAppearance.SelectedStrokeStyle = new NStrokeStyle(Color.Blue);
            NFillStyle style = new NColorFillStyle(Color.Blue);
            drwView.InteractiveAppearance.SelectedTextFillStyle= style;

            drwView.Grid.Visible=true;

            drwView.GlobalVisibility.ShowPorts = true;
            drwView.GlobalVisibility.ShowGuidelines = true;
            drwView.GlobalVisibility.ShowArrowheads = false;
            drwView.GlobalVisibility.ShowShadows = true;

            drwView.ViewLayout = ViewLayout.Normal;
            drwView.ShowMessages = false;

            drwView.EndInit();
        }

        /// <summary>
        /// Only 2D shapes on the active layer that are PlcCompositeShape are visited. When
        /// allShapes is false, only shapes whose operation reports itself as customised are
        /// toggled.
        /// </summary>
        public static void ToogleTestLabelsVisibility(this NDrawingView drwView, Boolean isVisible, bool allShapes)
        {
            foreach (var child in drwView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (child is PlcCompositeShape shape)
                {
                    if (allShapes || shape.Operation.IsCustomised())
                    {
                        shape.ToogleTestValueVisible(isVisible);
                    }
                }
            }
        }

        private static void EventSinkService_DisplayedDocumentChanged(NDocumentEventArgs args)
        {
            SetEvents?.Invoke(args.Document);
        }
    }
}
