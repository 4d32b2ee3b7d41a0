using System.Collections.Generic;
using Nevron.Diagram.WinForm.Commands;
using Nevron.UI.WinForm.Controls;
using PLC.Controls.Command;
using PLC.Models;

namespace PLC.Controls
{
    /// <summary>
    /// Right-click menu of the drawing: the block properties first when a block is selected, then cut,
    /// copy, paste and delete.
    /// </summary>
    internal class CustomContextMenuBuilder : NDiagramContextMenuBuilder
    {
        public override NCommandContext[] BuildContextMenu(NDiagramCommandBarsManager manager)
        {
            List<NCommandContext> contexts = new List<NCommandContext>();
            if (manager.Commander.Selection?.FirstNode is PlcCompositeShape)
            {
                NCommandContext properties = manager.Contexts.ContextFromID(PlcDiagramCommand.Properties.ConvertToDiagramCommand());
                if (properties != null)
                {
                    contexts.Add(properties);
                }
            }
            contexts.AddRange(base.BuildContextMenu(manager));
            return contexts.ToArray();
        }
    }
}
