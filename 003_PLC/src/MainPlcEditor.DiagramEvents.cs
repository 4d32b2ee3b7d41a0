/*
 * Handles the diagram events of the PLC editor form and keeps functionScheme in step with the
 * Nevron drawing. Shapes that are added, removed, moved, connected or disconnected are mirrored
 * into the scheme, and each connection attempt is checked and can be cancelled.
 * AddAllElementsToScheme rebuilds the scheme from a loaded drawing in a fixed order: operators,
 * then their text labels, then links. ShowWarningErrors reports scheme issues and highlights
 * shapes with errors. The context-menu path changes an operator's type or parameter, replaces the
 * shape when its type changes, and keeps EditorPLCInfo.ParameterNumbers and the shapes' stored
 * fields in sync. Debug and display modes toggle flags, switch editing and put the document's
 * modified flag back when they end.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;

using Nevron.Diagram;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm;
using Nevron.Filters;
using Nevron.GraphicsCore;
using Nevron.Dom;

using C1.Win.C1Command;

using PLC.Models;
using PLC.Utils;


namespace PLC
{
    public partial class MainPlcEditor : Form
    {
        /// <summary>
        /// Collects the current scheme issues, updates the error marks on the shapes, and hands the
        /// list to the issues grid, adding an all-OK row first when the list allows it.
        /// </summary>
        void ShowWarningErrors(bool isMarkShapesWithErrors = false)
        {
            var warningErrorList = GetSchemaErrors();
            // Shapes are marked or unmarked before the AllOk row is added, so that row never
            // counts as an issue for any shape.
            MarkElementsWithError(warningErrorList, isMarkShapesWithErrors);

            // The all-OK row is added only when no item is an error and no item is information;
            // other issue kinds do not block it.
            if(warningErrorList.Count(item => item.Warning_ErrorsType.IsError()) == 0)
            {
                if (warningErrorList.Count(item => item.Warning_ErrorsType.IsInformation()) == 0)
                {
                    // A blank message marks an edited document whose code differs from the
                    // device's (CompareDeviceAndFormsPlcCode gives 0), so the all-OK row can tell
                    // it apart from the plain case.
                    bool hasUnsentChanges = (drwgView.Document.IsModified && (CompareDeviceAndFormsPlcCode() == 0));
                    warningErrorList.Add(new IssuesItem(Issues.AllOk, Guid.NewGuid(), string.Empty, Guid.Empty, hasUnsentChanges ? " " : string.Empty));
                }
            }
            
            // The grid receives the full list, including the extra all-OK row when one was added.
            flxErrors.ShowWarningErrors(warningErrorList);
        }

        /// <summary>
        /// Walks every 2D shape on the active layer and restyles each PLC shape. With
        /// isMarkShapesWithErrors false every shape gets the normal style, so this call also clears
        /// earlier error marks.
        /// </summary>
        void MarkElementsWithError(List<IssuesItem> collErrors,  bool isMarkShapesWithErrors = false)
        {
            foreach (object shp in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (shp is PlcCompositeShape shape)
                {
                    // A shape counts as invalid only if at least one error item carries its
                    // UniqueId as OperatorId, and only when the caller asked for marking.
                    if (collErrors.Count(x => x.OperatorId == shape.UniqueId && x.Warning_ErrorsType.IsError()) > 0 & isMarkShapesWithErrors)
                    {
                        PLC.Controls.ControlStyling.MarkInvalidShape(shape);
                    }
                    else
                    {
                        PLC.Controls.ControlStyling.MarkNormalShape(shape);
                    }
                }
            }
            // A single refresh after the loop redraws all restyled shapes at once.
            drwgView.Document.SmartRefreshAllViews();
        }
        /// <summary>
        /// Reacts to a finished connection, but only when at least one of the two joined elements
        /// is a port. Links made without ports leave the scheme UI untouched.
        /// </summary>
        void OnElementConnected(NConnectionEventArgs args)
        {
            NElement element1 = drwgView.Document.GetElementFromUniqueId(args.UniqueId1);
            NElement element2 = drwgView.Document.GetElementFromUniqueId(args.UniqueId2);

            if (!(element1 is NPort) && !(element2 is NPort))
            {
                return;
            }
            functionScheme.RefreshUI();
            // Re-evaluates the connector state for the whole document after each port connection.
            Shapes.IsConnectorActive(drwgView.Document);
        }
        /// <summary>
        /// Reacts to a broken link: it finds the block that lost its input and asks the scheme to
        /// update that operator's test action, then refreshes the UI.
        /// </summary>
        void OnElementDisconnected(NConnectionEventArgs args)
        {
            var plug = args.Document.GetElementFromUniqueId(args.UniqueId1) as NPlug;
            var port = args.Document.GetElementFromUniqueId(args.UniqueId2) as NPort;

            if (plug != null && port != null)
            {
                NShape sourceShape = port.Shape;
                // The connector's far end is ToShape, or FromShape when ToShape is null.
                NShape targetShape = plug.Shape.ToShape ?? plug.Shape.FromShape;
                // When the freed port is an output, the roles swap, so targetShape ends up as the
                // block on the port side.
                if (port.Name.Contains("Output"))
                {
                    var tempShape = sourceShape;
                    sourceShape = targetShape;
                    targetShape = tempShape;
                    
                }

                if (targetShape != null)
                {
                    functionScheme.UpdateTestOperatorAction(targetShape.UniqueId);
                }
            }
            // The UI refresh and connector check run even when the plug or port lookup fails.
            functionScheme.RefreshUI();
            Shapes.IsConnectorActive(drwgView.Document);
        }

        /// <summary>
        /// Runs before a connection is made, and can veto it by setting args.Cancel. When the link
        /// joins two PLC blocks, it may first turn a timer's unassigned parameter input into a
        /// constant and records the link in the scheme's test data.
        /// </summary>
        private void OnElementConnecting(NConnectionCancelEventArgs args)
        {
            var plug = args.Document.GetElementFromUniqueId(args.UniqueId1) as NPlug;
            var port = args.Document.GetElementFromUniqueId(args.UniqueId2) as NPort;

            // UniqueId1 is read as the plug and UniqueId2 as the port, the same pairing used by
            // OnElementDisconnected.
            NShape sourceShape = port.Shape;
            NShape targetShape = plug.Shape.ToShape ?? plug.Shape.FromShape;
            if(targetShape != null && targetShape is PlcCompositeShape && sourceShape != null && sourceShape is PlcCompositeShape)
            {
                // Same swap as in OnElementDisconnected: on an output port, sourceShape becomes
                // the other end of the connector.
                if (port.Name.Contains("Output"))
                {
                    var tempShape = sourceShape;
                    sourceShape = targetShape;
                    targetShape = tempShape;
                }

                // Timer sources get special handling for the port whose name has both "Input" and
                // "1". This is the port being connected, or the inward port of the start or end
                // plug of the same connector.
                if (Extensions.IsForTimer(((PlcCompositeShape)sourceShape).Operation))
                {
                    if((port.Name.Contains("Input") && port.Name.Contains("1")) || ((port.Name.Contains("Output") && plug.Shape.StartPlug.InwardPort != null && plug.Shape.StartPlug.InwardPort.Name.Contains("Input") && plug.Shape.StartPlug.InwardPort.Name.Contains("1")) || (plug.Shape.EndPlug.InwardPort != null && plug.Shape.EndPlug.InwardPort.Name.Contains("Input") && plug.Shape.EndPlug.InwardPort.Name.Contains("1"))))
                    {
                        // A GetParameter input without a parameter slot (ParamIndex -1) feeding
                        // that timer input becomes a GetConstant, on the shape and in the scheme.
                        // The change is made before verification below, so it stays even if the
                        // connection is then cancelled.
                        if (Extensions.IsForInput(((PlcCompositeShape)targetShape).Operation) && ((PlcCompositeShape)targetShape).Operation == OperatorType.GetParameter && FunctionsScheme.GetOperatorByGuid(targetShape.UniqueId).ParamIndex == -1)
                        {
                            ((PlcCompositeShape)targetShape).Operation = OperatorType.GetConstant;
                            ((PlcCompositeShape)targetShape).ParamIndex = -1;
                            functionScheme.UpdateOperatorType(targetShape.UniqueId, OperatorType.GetConstant, -1, 0);
                        }
                    }
                }
            }
            
            // ConnectionsIssues decides whether this port and plug pairing is allowed. A failed
            // check cancels the connection and returns before any test data or tool changes.
            var issue = new ConnectionsIssues(port, plug);
            if (!issue.Verification())
            {
                args.Cancel = true;
                return;
            }
            else
            if (targetShape != null && targetShape is PlcCompositeShape && sourceShape != null && sourceShape is PlcCompositeShape)
            {
                // A source of an output type always records its link in slot 0. Otherwise the slot
                // depends on the input port, as explained below.
                if (Extensions.IsForOuput(((PlcCompositeShape)sourceShape).Operation))
                {
                    functionScheme.Connection0TestInfoUpdate(sourceShape.UniqueId, targetShape.UniqueId);
                }
                else
                {
                   // The input port of the link (the other end when this end is an output) picks
                   // the slot: a name containing "1" feeds the second input slot of the test data,
                   // every other port slot 0.
                   NPort inputPort = port.Name.Contains("Output") ? (plug == plug.Shape.StartPlug ? plug.Shape.EndPlug : plug.Shape.StartPlug).InwardPort : port;
                   if (inputPort != null && inputPort.Name.Contains("1"))
                   {
                      functionScheme.Connection1TestInfoUpdate(sourceShape.UniqueId, targetShape.UniqueId);
                   }
                   else
                   {
                      functionScheme.Connection0TestInfoUpdate(sourceShape.UniqueId, targetShape.UniqueId);
                   }
                }
            }

            // After an accepted connection, only these interaction tools stay enabled on the view
            // controller.
            string[] tools = new string[]
            {
                NDWFR.ToolHandle,
                NDWFR.ToolMove,
                NDWFR.ToolSelector,
                NDWFR.ToolContextMenu,
                NDWFR.ToolKeyboard,
                NDWFR.ToolInplaceEdit,
                NDWFR.ToolMouseEventDelegator,
            };

            drwgView.Controller.Tools.SingleEnableTools(tools);
        }

        /// <summary>
        /// Removes a deleted PLC block from the scheme, together with the text label that belongs
        /// to it. Other removed elements only trigger a UI refresh.
        /// </summary>
        void OnElementRemoved(NChildNodeEventArgs args)
        {
            if (args.Child is PlcCompositeShape)
            {
                var shapeId = ((PlcCompositeShape)args.Child).UniqueId;
                // The label id is looked up through the scheme before RemoveOperator runs. The
                // label is then removed from the layer only if it still exists.
                var textView = drwgView.Document.ActiveLayer.GetChildFromUniqueId(functionScheme.GetTextViewIdByShapeId(shapeId));
                functionScheme.RemoveOperator((PlcCompositeShape)args.Child);
                if (textView != null)
                {
                    drwgView.Document.ActiveLayer.RemoveChild(textView);
                }
                drwgView.Document.RefreshAllViews();
            }
            else
            {
                functionScheme.RefreshUI();
            }
        }

        /// <summary>
        /// Registers a newly added PLC block in the scheme and gives it the document fill colour.
        /// Any other added shape, such as a connector, becomes editable in place.
        /// </summary>
        void OnElementAdded(NChildNodeEventArgs args)
        {
            if (args.Child is PlcCompositeShape)
            {
                functionScheme.AddOperator((PlcCompositeShape)args.Child);
                ((PlcCompositeShape)args.Child).Style.FillStyle = PLC.Controls.ControlStyling.ShapeColorOnDocument();
            }
            else if (args.Child is NShape nShape)
            {
                // Protection is read, changed and assigned back as a whole, to switch on in-place
                // editing.
                NAbilities protection = nShape.Protection;
                protection.InplaceEdit = true;
                nShape.Protection = protection;

                functionScheme.RefreshUI();
            }

            // The connector state is checked after every addition, whatever its type.
            Shapes.IsConnectorActive(drwgView.Document);
        }

        /// <summary>
        /// Creates the blue caption for a shape: operator type on one line and its value on the
        /// next. The caption is a 250 by 30 text primitive placed at the shape's top-left corner
        /// and returns the new caption's UniqueId.
        /// </summary>
        Guid AddTextViewForShape(Guid id, Operator op)
        {
            NRectangleF rec = ((NShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(id)).Bounds;

            NTextPrimitive text = new NTextPrimitive(op.Type.ToString() + Environment.NewLine + op.OperatorValueToString, rec.X, rec.Y, 250, 30);
            // The style gets an offset of minus the text height on its second argument.
            text.Style = new NStyle() { TextStyle = PLC.Controls.ControlStyling.CreateTextStyle(0, -text.Height, Color.Blue) };
            Shapes.SetProtectionMode(text);
            // The caption's Name holds the owning shape's id as a string. AddAllElementsToScheme
            // parses it back with Guid.Parse to link caption and shape after loading.
            text.Name = id.ToString();
            drwgView.Document.ActiveLayer.AddChild(text);
            drwgView.Document.UpdateAllViews();

            return text.UniqueId;
        }

        /// <summary>
        /// Rebuilds functionScheme from the drawing after loading. Operators come first, then the
        /// captions are relinked to their shapes, then the test data for every link is rebuilt. At
        /// the end the document is marked unmodified.
        /// </summary>
        void AddAllElementsToScheme()
        {
            // IsDataLoaded stays false while operators are re-added and is set true only after all
            // of them exist.
            functionScheme.IsDataLoaded = false;
            functionScheme.RemoveAllOperators();
            foreach (object shp in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (shp is PlcCompositeShape shape)
                {
                    // The text function for each shape is chosen by its operation and set again,
                    // since it is held on the shape object.
                    shape.FuncGetShapeText = Shapes.FuncShapeText(shape.Operation);

                    // ServiceText shapes keep their current protection, and all other blocks get
                    // the standard protection mode.
                    if (shape.Operation != OperatorType.ServiceText)
                    {
                        Shapes.SetProtectionMode(shape);
                    }

                    // Customised operators are re-added from their stored type, id, parameter
                    // index and constant value. Others are re-added from the shape itself.
                    if (Extensions.IsCustomised(shape.Operation))
                    {
                        functionScheme.AddOperator(shape.Operation, shape.UniqueId, shape.ParamIndex, shape.ConstValue, false);
                    }
                    else
                    {
                        functionScheme.AddOperator(shape);
                    }
                }
            }
            functionScheme.IsDataLoaded = true;

            // Every text primitive is treated as a caption. Its Name must parse as a Guid, as
            // written by AddTextViewForShape.
            foreach (NTextPrimitive txt in drwgView.Document.ActiveLayer.Children(NFilters.TypeNPrimitiveModel))
            {
                Shapes.SetProtectionMode(txt);
                functionScheme.RecoveryTextView(Guid.Parse(txt.Name), txt.UniqueId);
            }

            // Each connector's direction is worked out from its port names. targetShape is the
            // block on the input side, sourceShape the one on the output side.
            foreach (NShape connection in drwgView.Document.ActiveLayer.Children(NFilters.TypeINPoints))
            {
                NShape targetShape = null;
                NShape sourceShape = null;
                int inputIndex = 0;
                // Connectors with a free end, where either plug has no inward port, leave both
                // shapes null and are skipped below.
                if (connection.EndPlug.InwardPort != null && connection.StartPlug.InwardPort != null)
                {
                    // If the end plug sits on an output, the connector runs backwards, so
                    // FromShape is the input side and the start plug's port gives the input index.
                    if (connection.EndPlug.InwardPort.Name.Contains("Output"))
                    {
                        targetShape = connection.FromShape;
                        sourceShape = connection.ToShape;

                        // "Input" + 1 is "Input1", the second input of a block, which is recorded
                        // as input index 1.
                        if (connection.StartPlug.InwardPort.Name.Contains("Input" + 1))
                        {
                            inputIndex = 1;
                        }
                    }
                    else
                    {
                        targetShape = connection.ToShape;
                        sourceShape = connection.FromShape;
                        if (connection.EndPlug.InwardPort.Name.Contains("Input" + 1))
                        {
                            inputIndex = 1;
                        }
                    }
                }

                // Test data is recorded only when both ends are PLC blocks. The input-side block
                // is passed first and the output-side block second.
                if (sourceShape != null && sourceShape is PlcCompositeShape && targetShape != null)
                {
                    if (targetShape is PlcCompositeShape shape)
                    {
                        // An input-side block of an output type always uses slot 0, whatever
                        // inputIndex was found.
                        if (Extensions.IsForOuput(shape.Operation))
                        {
                            functionScheme.Connection0TestInfoUpdate(targetShape.UniqueId, sourceShape.UniqueId);
                        }
                        else
                        if (inputIndex == 1)
                        {
                            functionScheme.Connection1TestInfoUpdate(targetShape.UniqueId, sourceShape.UniqueId);
                        }
                        else
                        {
                            functionScheme.Connection0TestInfoUpdate(targetShape.UniqueId, sourceShape.UniqueId);
                        }
                    }
                }
            }

            drwgView.Document.SmartRefreshAllViews();
            // The rebuild does not count as an edit, so the freshly loaded document starts
            // unmodified.
            drwgView.Document.IsModified = false;
        }

        /// <summary>
        /// Keeps a customised block's caption at the block's top-left corner whenever the block
        /// moves. Other elements are ignored.
        /// </summary>
        void OnElementLocationChanged(NNodeEventArgs args)
        {
            INNode element = args.Node;

            if (element is PlcCompositeShape)
            {
                var oprType = ((PlcCompositeShape)element).Operation;

                if (Extensions.IsCustomised(oprType))
                {
                    NShape shape = (NShape)element;
                    var textViewId = functionScheme.GetTextViewIdByShapeId(shape.UniqueId);
                    var txtView = (NTextPrimitive)drwgView.Document.GetElementFromUniqueId(textViewId);
                    // The caption may be missing, for example after it was deleted. The move then
                    // changes nothing.
                    if (txtView != null)
                    {
                        txtView.Location = new NPointF(shape.Bounds.Location.X, shape.Bounds.Location.Y);
                        drwgView.Document.UpdateAllViews();
                    }
                }
            }
        }

        /// <summary>
        /// Toggles the ready flag and runs the test, then switches editing according to whether a
        /// test is actually running.
        /// </summary>
        void StartOrStopDebugMode()
        {
            DebugModeTest.IsReadyToRunTest = !DebugModeTest.IsReadyToRunTest;
            
            RunTest();
            ToggleEditMode(DebugModeTest.IsExecuted, true);

            // When no test is running afterwards, the modified flag goes back to the value held in
            // documentModeState.
            if(!DebugModeTest.IsExecuted)
            {
                drwgView.Document.IsModified = documentModeState;
            }
        }

        /// <summary>
        /// Writes the current test value, with its unit, onto each customised block, using the
        /// number format of the block's PLC parameter.
        /// </summary>
        void ShowTestValue()
        {
            foreach (object shp in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (shp is PlcCompositeShape shape)
                {
                    if (Extensions.IsCustomised(shape.Operation))
                    {
                        var op = FunctionsScheme.GetOperatorByGuid(shape.UniqueId);
                        // The operator's parameter number indexes Global.PlcParameters, which
                        // supplies both the number format and the unit.
                        var parameterId = EditorPLCInfo.GetParamNumber(op);
                        var plcParam = Global.PlcParameters[parameterId];
                        // Constants show their own ConstValue in the parameter's format, and every
                        // other customised block shows the parameter's live fValue.
                        if (op.Type == OperatorType.GetConstant)
                        {
                            shape.ShowTestValue(Global.ValueInParamFormat(plcParam.lNumber, op.ConstValue, false) + " " + plcParam.sUnit);
                        }
                        else
                        {
                            shape.ShowTestValue(Global.ValueInParamFormat(plcParam.lNumber, plcParam.fValue, false) + " " + plcParam.sUnit);
                        }
                    }
                }
            }

            drwgView.Document.SmartRefreshAllViews();
        }

        /// <summary>
        /// Toggles display mode. Measurements are prepared only when entering, and editing is
        /// switched with false as the second argument, unlike debug mode.
        /// </summary>
        void StartOrStopDisplayMode()
        {
            isTestInDisplayMode = !isTestInDisplayMode;
            if(isTestInDisplayMode)
            {
                PrepareSetForMeasurements();
            }

            ToggleEditMode(isTestInDisplayMode, false);

            // Leaving display mode puts back the modified flag held in documentModeState.
            if(!isTestInDisplayMode)
            {
                drwgView.Document.IsModified = documentModeState;
            }
        }

        /// <summary>
        /// Selects a shape by id and scrolls the view so the shape's centre lands in the middle of
        /// the viewport. An id that matches nothing does nothing.
        /// </summary>
        private void SelectElementOnView(Guid elementId)
        {
            var shape = (NShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(elementId);
            if (shape != null)
            {
                drwgView.Selection.SingleSelect(shape);

                float oPivotScalex = drwgView.ScaleX;
                float oPivotScaley = drwgView.ScaleY;
                NPointF oViewportOrigin = drwgView.ViewportOrigin;
                // The origin moves by the distance from the viewport centre to the shape centre.
                // For example, shape centre (500, 300) and viewport centre (200, 100) shift the
                // origin by (300, 200).
                NPointF viewCenter = shape.Center - drwgView.Viewport.Center;
                drwgView.ViewportOrigin = new NPointF(oViewportOrigin.X + viewCenter.X, oViewportOrigin.Y + viewCenter.Y);
                // The scale values read before the origin change are written back, so the zoom
                // level stays as it was.
                drwgView.ScaleX = oPivotScalex;
                drwgView.ScaleY = oPivotScaley;
            }
        }

        /// <summary>
        /// Opens the operator dialog for the shape in _guid[0], and _guid[2] is the block on its
        /// other input (Guid.Empty when none). On OK it may swap the shape for one of a new type,
        /// then decides which operators get the new type and parameter slot and updates
        /// EditorPLCInfo.ParameterNumbers.
        /// </summary>
        void ContextMenuForm(int inputIndex, Guid[] _guid)
        {
            // The old operator and its slot are captured before the dialog runs, because later
            // steps compare against them.
            var previousOperator = FunctionsScheme.GetOperatorByGuid(_guid[0]);
            var previousParamIndex = previousOperator.ParamIndex;
            var updatedInfo = new Forms.FrmContextMenuItem(EditorPLCInfo, inputIndex, _guid);


            if (updatedInfo.ShowDialog() == DialogResult.OK)
            {
                // The shape is replaced only when the type changed and the old type is not a
                // customised one.
                if (updatedInfo.OperatorInfo.Type != previousOperator.Type && !Extensions.IsCustomised(previousOperator.Type))
                {
                    var newShape = Shapes.Create(updatedInfo.OperatorInfo.Type);
                    var prevShape = (PlcCompositeShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(_guid[0]);
                    Dictionary<string, NPlug> connectionPlugs = new Dictionary<string, NPlug>();

                    // Each plug attached to the old shape is collected, keyed by the name of the
                    // port it sits on, so it can be reattached to the port of the same name on the
                    // new shape.
                    if (prevShape.Ports.ChildrenCount(NFilters.TypeNPort) > 0)
                    {
                        foreach (NPort port in prevShape.Ports.Children(NFilters.TypeNPort))
                        {
                            var connectionPlugList = port.Plugs;
                            if (connectionPlugList != null)
                            {
                                foreach (NPlug plug in connectionPlugList)
                                {
                                    foreach (NPlug connectedPlug in plug.Shape.Plugs)
                                    {
                                        if (connectedPlug != null)
                                        {
                                            if (connectedPlug.InwardPort != null)
                                            {
                                                if (connectedPlug.InwardPort.Shape != null)
                                                {
                                                    if (connectedPlug.InwardPort.Shape == prevShape)
                                                    {
                                                        connectionPlugs.Add(plug.InwardPort.Name, connectedPlug);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // Removal, insertion and reconnection happen between BeginInit and EndInit,
                    // followed by one full refresh.
                    drwgView.BeginInit();
                    drwgView.Document.ActiveLayer.RemoveChild(prevShape);
                    drwgView.Document.ActiveLayer.AddChild(newShape);
                    newShape.Location = prevShape.Location;
                    foreach (KeyValuePair<string, NPlug> namedPlug in connectionPlugs)
                    {
                        foreach (NPort port in newShape.Ports)
                        {
                            if (port.Name == namedPlug.Key)
                            {
                                namedPlug.Value.Connect(port);
                            }
                        }
                    }

                    drwgView.EndInit();
                    drwgView.Document.RefreshAllViews();
                    // _guid[0] now points to the new shape, so every later step in this method
                    // works on it.
                    _guid[0] = newShape.UniqueId;
                }

                // The old and new device parameter numbers are compared. For GetParameter the new
                // number comes from the dialog, because its slot is only chosen later by
                // TryAssignParameterIndex.
                var oldParameterNumberInLocalDevice = EditorPLCInfo.GetParamNumber(previousOperator.Type, previousParamIndex);
                var shapeParameterNumberInLocalDevice = updatedInfo.OperatorInfo.Type == OperatorType.GetParameter ?  updatedInfo.NewParameterNumber : EditorPLCInfo.GetParamNumber(updatedInfo.OperatorInfo.Type, updatedInfo.OperatorInfo.ParamIndex);
                // The same number with an assigned slot, for a type other than GetConstant, means
                // there is nothing to update, and the method stops here.
                if (shapeParameterNumberInLocalDevice == oldParameterNumberInLocalDevice && updatedInfo.OperatorInfo.ParamIndex != -1 && updatedInfo.OperatorInfo.Type != OperatorType.GetConstant)
                {
                    return;
                }

                // An operator without a slot (ParamIndex -1) is applied straight to the shape, and
                // the parameter table is not touched.
                if (updatedInfo.OperatorInfo.ParamIndex == -1)
                {
                    ApplyUpdateForElement(_guid[0], updatedInfo);
                    return;
                }
                else
                if (updatedInfo.OperatorInfo.Type == OperatorType.GetParameter && updatedInfo.ParameterIndexToChange >= 0 && EditorPLCInfo.ParameterNumbers[updatedInfo.ParameterIndexToChange] == 0)
                {
                    TryAssignParameterIndex(updatedInfo);
                    ApplyUpdateForElement(_guid[0], updatedInfo);
                }
                else
                if (previousParamIndex >= 0)
                {
                    if (functionScheme.GetAllOperators().Where(op => op.IsOperatorForSameParameter(previousParamIndex)).Count() > 1)
                    {
                        if (MessageService.NORROLIXMsgBox(Global.sLanguage(2339).Replace("xxx", oldParameterNumberInLocalDevice.ToString()).Replace("yyy", shapeParameterNumberInLocalDevice.ToString()), MessageService.MsgBoxStyle.YesNo | MessageService.MsgBoxStyle.Question, Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)).ToString()) == (int)DialogResult.Yes)
                        {
                            if (updatedInfo.OperatorInfo.Type == OperatorType.GetParameter)
                            {
                                // freeIndexSearch false reuses the slot of the new number if it
                                // exists, or else writes the new number into the slot already in
                                // updatedInfo. The sharers then follow that slot.
                                TryAssignParameterIndex(updatedInfo, false);
                            }

                            // The list is taken with ToList before the loop, so the query result
                            // is fixed while each sharing operator is updated.
                            foreach (Operator sharingOperator in functionScheme.GetAllOperators().Where(op => op.IsOperatorForSameParameter(previousParamIndex)).ToList())
                            {
                                ApplyUpdateForElement(sharingOperator.ShapeiD, updatedInfo);
                                var otherInputShape = (PlcCompositeShape)Shapes.GetConnectedElementByOtherInput((PlcCompositeShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(sharingOperator.ShapeiD));
                                // A constant on the other input of each updated block is moved to
                                // the same slot, so the constant stays tied to the parameter it is
                                // compared against.
                                if (otherInputShape != null && otherInputShape.Operation == OperatorType.GetConstant)
                                {
                                    FunctionsScheme.GetOperatorByGuid(otherInputShape.UniqueId).ParamIndex = updatedInfo.OperatorInfo.ParamIndex;
                                }
                            }
                            return;
                        }
                        else
                        {
                            if (updatedInfo.OperatorInfo.Type == OperatorType.GetParameter)
                            {
                                // Declining the question changes only this operator. If no free
                                // slot exists, it stops without applying anything.
                                if (!TryAssignParameterIndex(updatedInfo)) return;
                            }

                            ApplyUpdateForElement(_guid[0], updatedInfo);
                        }
                    }
                    else
                    {
                        if (updatedInfo.OperatorInfo.Type == OperatorType.GetParameter)
                        {
                            if (!TryAssignParameterIndex(updatedInfo)) return;
                        }
                        ApplyUpdateForElement(_guid[0], updatedInfo);
                    }
                }
                else
                {
                    // The previous operator had no slot (negative index), so the update is applied
                    // to this shape alone.
                    ApplyUpdateForElement(_guid[0], updatedInfo);
                }

                // After a single-shape update to GetParameter, a constant on the other input
                // (_guid[2]) follows the new slot.
                if (updatedInfo.OperatorInfo.Type == OperatorType.GetParameter & _guid[2] != Guid.Empty)
                {
                    Operator otherInputOperator = FunctionsScheme.GetOperatorByGuid(_guid[2]);
                    if (otherInputOperator.Type == OperatorType.GetConstant)
                    {
                        otherInputOperator.ParamIndex = updatedInfo.OperatorInfo.ParamIndex;
                    }
                }
            }
        }

        /// <summary>
        /// Writes the dialog's operator info into the scheme first, then copies the scheme's values
        /// onto the shape. SetNewTypeForShape reads from the scheme, so the order matters.
        /// </summary>
        void ApplyUpdateForElement(Guid _guid, Global.IOperatorUpdateInfo updatedInfo)
        {
            functionScheme.UpdateOperatorType(_guid, updatedInfo.OperatorInfo);
            SetNewTypeForShape(_guid);
        }

        /// <summary>
        /// Picks a slot in EditorPLCInfo.ParameterNumbers for updatedInfo.NewParameterNumber and
        /// stores it in OperatorInfo.ParamIndex. It returns false, after an error message, only
        /// when a free search finds neither the number nor a free slot.
        /// </summary>
        bool TryAssignParameterIndex(Global.IOperatorUpdateInfo updatedInfo, bool freeIndexSearch = true)
        {
            bool result = false;
            bool foundInTable = false;

            // First pass: reuse the slot that already holds the number. With table [5, 0, 7] and
            // number 7, ParamIndex becomes 2 and the table is left unchanged.
            for (int indx = 0; indx < EditorPLCInfo.MaxConfig.iNoOfParameters; indx++)
            {
                if (EditorPLCInfo.ParameterNumbers[indx] == updatedInfo.NewParameterNumber)
                {
                    updatedInfo.OperatorInfo.ParamIndex = indx;
                    foundInTable = true;
                    break;
                }
            }

            if (!freeIndexSearch)
            {
                result = true;
            }

            if (!foundInTable & freeIndexSearch)
            {
                // Second pass, only on a free search that missed: the first slot holding 0 or less
                // is taken. With [5, 0, 7] and number 9, ParamIndex becomes 1 and the table
                // becomes [5, 9, 7].
                for (int indx = 0; indx < EditorPLCInfo.MaxConfig.iNoOfParameters; indx++)
                {
                    if (EditorPLCInfo.ParameterNumbers[indx] <= 0)
                    {
                        updatedInfo.OperatorInfo.ParamIndex = indx;
                        result = true;
                        break;
                    }
                }
            }

            // With no match and no free slot, as in [5, 6, 7] and number 9, the user is told and
            // nothing changes.
            if (!foundInTable & !result)
            {
                MessageService.NORROLIXMsgBox(Global.sLanguage(2338), MessageService.MsgBoxStyle.Critical, Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)).ToString());
                return false;
            }

            // The number is written when a free slot was taken, and on every call with
            // freeIndexSearch false. In that case it goes into the found slot, or into the slot
            // updatedInfo already held.
            if (!foundInTable | result)
            {
                EditorPLCInfo.ParameterNumbers[updatedInfo.OperatorInfo.ParamIndex] = updatedInfo.NewParameterNumber;
            }

            return true;
        }

        /// <summary>
        /// Copies the scheme operator's type, parameter slot and constant value onto the matching
        /// shape. Guid.Empty is skipped.
        /// </summary>
        private void SetNewTypeForShape(Guid id)
        {
            if (Guid.Empty != id)
            {
                var shape = (PlcCompositeShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(id);
                shape.Operation = FunctionsScheme.GetOperatorByGuid(id).Type;
                shape.ParamIndex = FunctionsScheme.GetOperatorByGuid(id).ParamIndex;
                shape.ConstValue = FunctionsScheme.GetOperatorByGuid(id).ConstValue;
            }
        }
    }
}
