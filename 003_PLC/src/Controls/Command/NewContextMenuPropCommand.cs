/*
 * On execute, reads the first selected node and acts only if it is a PlcCompositeShape. It
 * collects that shape's GUID and up to two neighbour GUIDs, passes them with an input number to
 * MethodForExecute, and then calls AfterContextMenuMethod. For customised operations, the
 * connector on the shape's first port gives the first neighbour, and the input number comes from
 * the last character of the name of the Input port that connector is attached to. The first
 * neighbour's other Input ports are then scanned for a second neighbour. ICommandSettings members
 * forward to the settings object passed in.
 */
using Nevron.Diagram;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm.Commands;
using PLC.Models;
using PLC.Utils;
using System;
using System.Linq;

namespace PLC.Controls.Command
{
    /// <summary>
    /// Command to allow property editing for the selected composite element.
    /// </summary>
    internal class NewContextMenuPropCommand : NDiagramButtonCommand, Controls.IRemoveDelegates, ICommandSettings
    {
        /// <summary>
        /// This is the backing object for every explicit ICommandSettings member below.
        /// </summary>
        internal readonly ICommandSettings Settings;

        /// <summary>
        /// Gets or sets the method for execute the command.
        /// </summary>
        /// <value>
        /// The method called after the execute: arg 1 is order number of input  of the destination HW input (the second selected node).
        /// Second argument holds the GUIDs of the selected element and of its connected elements.
        /// </value>
        internal Action<int, Guid[]> MethodForExecute { get; set; }

        /// <summary>
        /// Invoked right after MethodForExecute, and only when MethodForExecute is set.
        /// </summary>
        internal Action AfterContextMenuMethod { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="NewContextMenuPropCommand"/> class.
        /// </summary>
        /// <param name="_methodForExecute">Method to handle command execute.</param>
        /// <param name="_afterContextMenuMethod">Method to perform notification about a command end.</param>
        public NewContextMenuPropCommand(Action<int, Guid[]> _methodForExecute, Action _afterContextMenuMethod, ICommandSettings settings) :
            base(12, ((int)PlcDiagramCommand.Properties).ConvertToDiagramCommand(), "Properties...", "New Command Tooltip")
        {
            // Either delegate may be null: Execute skips both callbacks when MethodForExecute is
            // null.
            this.MethodForExecute = _methodForExecute;
            this.Settings = settings;
            this.AfterContextMenuMethod = _afterContextMenuMethod;
        }

        /// <summary>
        /// Placement, shortcut and icon all come from the settings object given to the constructor.
        /// </summary>
        PlcDiagramCommand ICommandSettings.InsertBeforeCommand
        {
            get { return this.Settings.InsertBeforeCommand; }
        }

        PlcDiagramCommand ICommandSettings.InsertBeforeToolBarCommand
        {
            get { return this.Settings.InsertBeforeToolBarCommand; }
        }

        Nevron.UI.WinForm.Controls.NShortcut ICommandSettings.Shortcut
        {
            get { return this.Settings.Shortcut; }
        }

        System.Drawing.Image ICommandSettings.Image
        {
            get { return this.Settings.Image; }
        }

        /// <summary>
        /// Performs the command.
        /// </summary>
        public override void Execute()
        {            
            // An empty Guid marks a neighbour that was not found, and it is passed on unchanged in
            // the result array.
            Guid connectedFirstElementGuid = Guid.Empty;
            Guid connectedSecondElementGuid = Guid.Empty;
            NShape connectedFirstElement = null;
            NShape connectedSecondElement = null;
            // Stays 0 when the operation is not customised or no Input port is found.
            int HWinputOfDestinationNode = 0;

            // When the first selected node is not a PlcCompositeShape, Execute does nothing and no
            // callback runs.
            if (base.Commander.Selection.FirstNode is PlcCompositeShape selectedCompositionShape)
            {
                // For a non-customised operation the callback still runs, but with input 0 and
                // both neighbour GUIDs empty.
                if (selectedCompositionShape.Operation.IsCustomised())
                {
                    // This value only survives when the first port has no plug. It is then used
                    // for the port scan below, while its GUID stays empty.
                    connectedFirstElement = selectedCompositionShape.GetConnectedElementByInputIndex("0");

                    // The first NPort child is used. Its first plug, if any, identifies the
                    // connector attached to it.
                    NPort firstPort = (NPort)selectedCompositionShape.Ports.Children(NFilters.TypeNPort)[0];
                    NPlug plug = (firstPort?.Plugs != null && firstPort.Plugs.Count > 0) ? (NPlug)firstPort.Plugs[0] : null;
                    NShape shape = plug?.Shape;
                    // No connector on the first port means input number 0.
                    if (shape == null)
                    {
                        HWinputOfDestinationNode = 0;
                    }
                    else if (shape.EndPlug.InwardPort != null && shape.EndPlug.InwardPort.Name.Contains("Input"))
                    {
                        // The input number is the last character of the port name, for example
                        // "Input3" gives 3; int.Parse throws a FormatException if that character
                        // is not a digit. The end plug is checked before the start plug.
                        HWinputOfDestinationNode = int.Parse(shape.EndPlug.InwardPort.Name.ToCharArray().Last().ToString());
                    }
                    else if (shape.StartPlug.InwardPort != null && shape.StartPlug.InwardPort.Name.Contains("Input"))
                    {
                        // Reached only when the start plug is attached to a port; a loose start
                        // plug leaves the input number at 0.
                        HWinputOfDestinationNode = int.Parse(shape.StartPlug.InwardPort.Name.ToCharArray().Last().ToString());
                    }

                    /*Search for connected elements*/
                    if (plug != null)
                    {
                        // If the connector's start plug sits on this port, the neighbour is at the
                        // other end (ToShape); otherwise it is FromShape.
                        if (plug is NStartPlug)
                        {
                            connectedFirstElement = shape.ToShape;
                        }
                        else
                        {
                            connectedFirstElement = shape.FromShape;
                        }

                        // A connector that leads back to the selected shape itself does not count
                        // as a neighbour.
                        if ((connectedFirstElement != null) && (!ReferenceEquals(connectedFirstElement, selectedCompositionShape)))
                        {
                            connectedFirstElementGuid = connectedFirstElement.UniqueId;
                        }
                        else
                        {
                            connectedFirstElement = null;
                        }
                    }

                    // This is null when no first neighbour exists, and then the scan for a second
                    // neighbour is skipped.
                    Nevron.Dom.NNodeList ports = connectedFirstElement?.Ports.Children(NFilters.TypeNPort);
                    if (ports != null)
                    {
                        foreach (NPort port in ports)
                        {
                            // Ports without "Input" in the name are skipped, as is the port
                            // matching the input number found above; for example, with input 2 the
                            // port "Input2" is skipped.
                            if (port.Name.Contains("Input") && (port.Name != "Input" + HWinputOfDestinationNode))
                            {
                                var plugs = port.Plugs;
                                if (plugs != null && plugs.Count > 0)
                                {
                                    NPlug firstPlug = (NPlug)plugs[0];
                                    NShape connectedSecondShape = firstPlug.Shape;
                                    // The same start/end rule as for the first neighbour picks the
                                    // far end of the connector.
                                    if (firstPlug is NStartPlug)
                                    {
                                        connectedSecondElement = connectedSecondShape.ToShape;
                                    }
                                    else
                                    {
                                        connectedSecondElement = connectedSecondShape.FromShape;
                                    }

                                    if ((connectedSecondElement != null) && (!ReferenceEquals(selectedCompositionShape, connectedSecondElement)))
                                    {
                                        connectedSecondElementGuid = connectedSecondElement.UniqueId;
                                        // The first port that yields a neighbour other than the
                                        // selected shape ends the scan.
                                        break;
                                    }
                                }
                            }
                        }
                    }
                }

                if (this.MethodForExecute != null)
                {
                    // The array order is fixed: the selected shape, then the first neighbour, then
                    // the second neighbour.
                    this.MethodForExecute(HWinputOfDestinationNode, new Guid[] { selectedCompositionShape.UniqueId, connectedFirstElementGuid, connectedSecondElementGuid });
                    this.AfterContextMenuMethod?.Invoke();
                }
            }
        }

        /// <summary>
        /// Removes the references to the methods.
        /// </summary>
        public void ResetDelegates()
        {
            // After this call Execute still reads the selection but invokes no callbacks.
            MethodForExecute = null;
            AfterContextMenuMethod = null;
        }
    }
}
