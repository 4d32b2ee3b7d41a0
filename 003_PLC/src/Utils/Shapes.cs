/*
 * Builds the operator blocks of a logic diagram as Nevron composite shapes, and finds which block
 * sits across a connector from a given port. Create picks a drawing routine by OperatorType. Each
 * routine draws a body and lead lines, hangs point ports named Input0, Input1 and Output on the
 * outer ends of the leads, and applies fill, text and protection. Create then stamps the operation
 * and a caption function on the result. GetConnectedElementByPort and its wrappers find those
 * ports by name, so the names given here tie building and lookup together. IsConnectorActive
 * separately restyles connectors by how many of their ends are attached.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using Nevron;
using Nevron.Diagram;
using Nevron.Dom;
using Nevron.GraphicsCore;
using PLC.Controls;
using PLC.Models;

namespace PLC.Utils
{
    /// <summary>
    /// Holds no state; every member is static, and the three constants below set the geometry
    /// shared by the drawing routines.
    /// </summary>
    internal static class Shapes
    {
        /// <summary>
        /// Length of each lead line. Ports sit at a lead's outer end, so with a body starting at x
        /// 5 an input terminal lands at 5 - 30 = -25 and an output terminal at 5 + 50 + 30 = 85.
        /// </summary>
        internal const float kLeadLength = 30.0f;
        /// <summary>
        /// Body width; output leads start at x + kDefaultWidth, and the OR curves scale their
        /// control points from it.
        /// </summary>
        internal const float kDefaultWidth = 50.0f;
        /// <summary>
        /// Body height. Lead y positions such as 16.666666, 25 and 33.333332 are written as
        /// literals equal to one third, one half and two thirds of 50.
        /// </summary>
        internal const float kDefaultHeight = 50.0f;

        // 전단 도형 리턴
        internal static NShape GetConnectedElementByOtherIndex(NShape connectedShape)
        {
            // Returns the shape on this shape's Input0 unless that neighbour is the shape itself,
            // and only then falls back to Input1. An empty Input0 yields null, which differs from
            // the shape, so in that case null is returned and Input1 is not tried.
            if (connectedShape == null) { return null; }
            NShape connectedToElement = GetConnectedElementByPort(connectedShape, "Input0");
            if (connectedToElement != connectedShape)
            {
                return connectedToElement;
            }
            else
            {
                return GetConnectedElementByPort(connectedShape, "Input1");
            }
        }

        // 현재 입력의 다른 입력 도형 리턴
        internal static NShape GetConnectedElementByOtherInput(NShape connectedShapeToInput)
        {
            // Takes a shape that feeds a gate input, follows its Output to the gate, then returns
            // whatever is on the gate's other input. Example: A is on Input0 and B on Input1 of
            // gate G; passing B finds A on Input0 and returns it, while passing A finds itself
            // there and returns B from Input1.
            if (connectedShapeToInput == null) { return null; }
            NShape outputShape = GetConnectedElementByOutput(connectedShapeToInput);
            if (outputShape == null) { return null; }

            // If the gate's Input0 is empty, the null result differs from the given shape and is
            // returned without checking Input1.
            NShape connectedToElement = GetConnectedElementByPort(outputShape, "Input0");
            if (connectedToElement != connectedShapeToInput)
            {
                return connectedToElement;
            }
            else
            {
                return GetConnectedElementByPort(outputShape, "Input1");
            }
        }

        //현재 도형의 입력 인덱스로 연결된 개체 리턴
        internal static NShape GetConnectedElementByInputIndex(this NShape connectedShape, string inputIndex)
        {
            // Relies on the substring match in GetConnectedElementByPort, so an empty index
            // matches every input port and the last plugged one wins. connectedShape must not be
            // null, since this wrapper does not check it.
            return GetConnectedElementByPort(connectedShape, "Input" + inputIndex);
        }

        //현재 도형의 출력에 연결된 개체 리턴
        internal static NShape GetConnectedElementByOutput(this NShape connectedShape)
        {
            // Same lookup for the port named Output; no routine here gives a shape more than one
            // such port.
            return GetConnectedElementByPort(connectedShape, "Output");
        }

        /// <summary>
        /// Reports which operator receives this shape's output. A missing neighbour, or one that is
        /// not a PlcCompositeShape, maps to OperatorType.None, so callers need no null check.
        /// </summary>
        internal static OperatorType GetConnectedOperatorByOutput(NShape shape)
        {
            var oResultShape = GetConnectedElementByPort(shape, "Output");
            if (oResultShape == null || !(oResultShape is PlcCompositeShape)) return OperatorType.None;

            return ((PlcCompositeShape)oResultShape).Operation;
        }

        // 지정된 포트명(Name에 연결 UID가 포함된 에레먼트를 찾아줌)
        internal static NShape GetConnectedElementByPort(NShape connectedShape, string portName)
        {
            // Only children of type NPort are scanned; connectedShape must not be null.
            NNodeList connectors = connectedShape.Ports.Children(Nevron.Diagram.Filters.NFilters.TypeNPort);
            NShape oResultShape = null;
            // The loop does not stop at the first match. Each matching port that has a plug
            // overwrites the result, so with several matches the last plugged port decides, and
            // matching ports without plugs leave the result unchanged.
            foreach (NDiagramElement elem in connectors)
            {
                // Contains, not equality, decides the match, so a portName of Input1 would also
                // match a port named Input10.
                if (elem.Name.Contains(portName))
                {
                    NNodeList plugs = ((Nevron.Diagram.NPort)elem).Plugs;
                    if (plugs != null)
                    {
                        if (plugs.Count > 0)
                        {
                            // Only the first plug on the port is read, so if several connectors
                            // share a port the others are ignored. The plug's Shape is the
                            // connector itself, not the neighbouring block.
                            var shape = ((NPlug)plugs[0]).Shape;
                            // ToolShape가 시작 연결이라면 ToShape
                            // FromShape가 시작 연결이라면 FromShape
                            if (plugs[0] is NStartPlug)
                            {
                                // The start plug lies on this shape, so the neighbour is at the
                                // connector's far end; an end plug means the neighbour is at its
                                // start.
                                oResultShape = shape.ToShape;
                            }
                            else
                            {
                                oResultShape = shape.FromShape;
                            }
                        }
                    }
                }
            }
            // Null when no port name matches or no matching port has a plug.
            return oResultShape;
        }

        /// <summary>
        /// Sets the listed ability flags to true on the element's Protection value and assigns it
        /// back, the same read, edit and assign pattern the routines use for label protection.
        /// Every drawing routine except CreateAnotherShape calls this.
        /// </summary>
        internal static void SetProtectionMode(INDiagramElement shape)
        {
            NAbilities HighProtect = shape.Protection;
            HighProtect.ChangeAspectRatio = true;
            HighProtect.ResizeX = true;
            HighProtect.ResizeY = true;
            HighProtect.Decompose = true; // 그룹화 해제
            HighProtect.Compose = true;// 그룹화
            HighProtect.Rotate = true;
            HighProtect.InplaceEdit = true;

            shape.Protection = HighProtect;
        }

        /// <summary>
        /// Returns a caption function for an operator. The int chooses between two language text
        /// ids, and these differ only for the two timers, so for every other type the argument has
        /// no effect. Example: TimerOnDelay gives Invoke(2342) for 0 and Invoke(2205) for any other
        /// value. Types not in the table get a function that returns an empty string.
        /// </summary>
        internal static Func<int, string> FuncShapeText(OperatorType eShape)
        {

            // The table is rebuilt on every call. The lambdas call Global.sLanguage only when
            // invoked, so a caption uses whatever language is active at that moment, not the one
            // active at creation.
            var captionFunctions = new Dictionary<OperatorType, Func<int, string>>()
            {
                { OperatorType.ServiceText, x => x == 0? Global.sLanguage.Invoke(2209): Global.sLanguage.Invoke(2209)},
                { OperatorType.TimerOnDelay, x => x == 0? Global.sLanguage.Invoke(2342): Global.sLanguage.Invoke(2205)},
                { OperatorType.TimerOffDelay, x => x == 0? Global.sLanguage.Invoke(2343): Global.sLanguage.Invoke(2206)},
                { OperatorType.Governor, x => x == 0? Global.sLanguage.Invoke(2344): Global.sLanguage.Invoke(2344)},
                { OperatorType.Not, x => x == 0? Global.sLanguage.Invoke(2210): Global.sLanguage.Invoke(2210)},

                { OperatorType.Or, x => x == 0? Global.sLanguage.Invoke(2212): Global.sLanguage.Invoke(2212)},
                { OperatorType.Xor, x => x == 0? Global.sLanguage.Invoke(2213): Global.sLanguage.Invoke(2213)},
                { OperatorType.And, x => x == 0? Global.sLanguage.Invoke(2211): Global.sLanguage.Invoke(2211)},

                { OperatorType.Lower_Equal, x => x == 0? Global.sLanguage.Invoke(2214): Global.sLanguage.Invoke(2214)},
                { OperatorType.Greater_Equal, x => x == 0? Global.sLanguage.Invoke(2215): Global.sLanguage.Invoke(2215)},
                { OperatorType.Lower_Than, x => x == 0? Global.sLanguage.Invoke(2216): Global.sLanguage.Invoke(2216)},
                { OperatorType.Greater_Than, x => x == 0? Global.sLanguage.Invoke(2217): Global.sLanguage.Invoke(2217)},
                { OperatorType.Not_Equal, x => x == 0? Global.sLanguage.Invoke(2218): Global.sLanguage.Invoke(2218)},
                { OperatorType.Equal, x => x == 0? Global.sLanguage.Invoke(2219): Global.sLanguage.Invoke(2219)},

                { OperatorType.GetParameter, x => x == 0? Global.sLanguage.Invoke(2207): Global.sLanguage.Invoke(2207)},
                { OperatorType.GetConstant, x => x == 0? Global.sLanguage.Invoke(2207): Global.sLanguage.Invoke(2207)},
                { OperatorType.GetBinaryVar, x => x == 0? Global.sLanguage.Invoke(2207): Global.sLanguage.Invoke(2207)},
                { OperatorType.GetVar, x => x == 0? Global.sLanguage.Invoke(2207): Global.sLanguage.Invoke(2207)},
                { OperatorType.SetVar, x => x == 0? Global.sLanguage.Invoke(2208): Global.sLanguage.Invoke(2208)},
                { OperatorType.SetBinaryVar, x => x == 0? Global.sLanguage.Invoke(2208): Global.sLanguage.Invoke(2208)},
            };

            if (captionFunctions.TryGetValue(eShape, out Func<int, string> oResult))
                return oResult;
            else return x => string.Empty;
        }
        /// <summary>
        /// Builds the shape for an operator and passes the enum name to the drawing routine.
        /// ServiceText instead gets a plain unnamed rectangle. Operation and the caption function
        /// are set on the result afterwards.
        /// </summary>
        internal static PlcCompositeShape Create(OperatorType eShape)
        {
            PlcCompositeShape oResultShape = null;
            string name = Enum.GetName(typeof(OperatorType), eShape);
            switch (eShape)
            {
                case OperatorType.ServiceText: oResultShape = CreateAnotherShape(); break;
                case OperatorType.TimerOnDelay: oResultShape = CreateShape_TimerOnDelay(name); break;
                case OperatorType.TimerOffDelay: oResultShape = CreateShape_TimerOffDelay(name); break;
                case OperatorType.Not: oResultShape = CreateShape_Not(name); break;
                case OperatorType.Or: oResultShape = CreateShape_Or(name); break;
                case OperatorType.Xor: oResultShape = CreateShape_Xor(name); break;
                case OperatorType.And: oResultShape = CreateShape_And(name); break;
                case OperatorType.Lower_Equal: oResultShape = CreateShape_LowerEqual(name); break;
                case OperatorType.Greater_Equal: oResultShape = CreateShape_GreaterEqual(name); break;
                case OperatorType.Lower_Than: oResultShape = CreateShape_LowerThen(name); break;
                case OperatorType.Greater_Than: oResultShape = CreateShape_GreaterThen(name); break;
                case OperatorType.Equal: oResultShape = CreateShape_Equal(name); break;
                case OperatorType.Not_Equal: oResultShape = CreateShape_NotEqual(name); break;
                case OperatorType.SetVar:
                // Variable and parameter blocks share one drawing for writing and one for reading.
                // Only these blocks are given ParamIndex -1 here; the others keep whatever value
                // PlcCompositeShape starts with.
                case OperatorType.SetBinaryVar: oResultShape = CreateShape_CommonOutput(name); oResultShape.ParamIndex = -1; break;
                case OperatorType.GetParameter:
                case OperatorType.GetConstant:
                case OperatorType.GetVar:
                case OperatorType.GetBinaryVar: oResultShape = CreateShape_CommonInput(name); oResultShape.ParamIndex = -1; break;
            }

            // Any type without a case above, such as None, leaves the result null, and Create
            // returns null before touching it.
            if (oResultShape == null) return null;

            // Set after drawing, so lookups such as GetConnectedOperatorByOutput can read which
            // operator a placed shape is.
            oResultShape.Operation = eShape;
            oResultShape.FuncGetShapeText = FuncShapeText(eShape);

            return oResultShape;
        }

        /// <summary>
        /// Timer blocks use a two-line caption, T_ON or T_OFF over (s), in the shared rectangular
        /// two-input layout.
        /// </summary>
        private static PlcCompositeShape CreateShape_TimerOnDelay(string name)
        {
            return CreateTimerShape(name, "T_ON" + Environment.NewLine + "(s)");
        }

        private static PlcCompositeShape CreateShape_TimerOffDelay(string name)
        {
            return CreateTimerShape(name, "T_OFF" + Environment.NewLine + "(s)");
        }

        /// <summary>
        /// Each comparison differs only in the symbol given as its text; all share the rectangular
        /// two-input layout.
        /// </summary>
        private static PlcCompositeShape CreateShape_LowerEqual(string name)
        {
            return CreateComparisonShape(name, "<=");
        }

        private static PlcCompositeShape CreateShape_GreaterEqual(string name)
        {
            return CreateComparisonShape(name, "=>");
        }

        private static PlcCompositeShape CreateShape_LowerThen(string name)
        {
            return CreateComparisonShape(name, "<");
        }

        private static PlcCompositeShape CreateShape_GreaterThen(string name)
        {
            return CreateComparisonShape(name, ">");
        }

        private static PlcCompositeShape CreateShape_Equal(string name)
        {
            return CreateComparisonShape(name, "=");
        }

        private static PlcCompositeShape CreateShape_NotEqual(string name)
        {
            return CreateComparisonShape(name, "<>");
        }

        /// <summary>
        /// Plain 65 by 65 rectangle at the origin with no ports, name or leads, so every port
        /// lookup on it returns null. Unlike the other routines, it adds no test-value label and
        /// skips SetProtectionMode.
        /// </summary>
        private static PlcCompositeShape CreateAnotherShape()
        {
            INNode geometry = null;

            PlcCompositeShape shapeOut = new PlcCompositeShape();

            PointF pos = new PointF(0.0f, 0.0f);

            geometry = new NRectanglePath(pos.X, pos.Y, 65.0f, 65.0f);
            shapeOut.Primitives.AddChild(geometry);

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();
            ((NShape)shapeOut).Text = Global.sLanguage.Invoke(2220);

            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        /// <summary>
        /// Comparisons pass font size 16 to the rectangular layout; timers pass 10, the same as its
        /// default.
        /// </summary>
        private static PlcCompositeShape CreateComparisonShape(string name, string text)
        {
            return CreateRectangularShape(name, text, 16);
        }

        private static PlcCompositeShape CreateTimerShape(string name, string text)
        {
            return CreateRectangularShape(name, text, 10);
        }

        /// <summary>
        /// Draws the shared two-input block. The body is 50 by 50, from x 5 to 55. Three leads sit
        /// in separate figures: Input0 at y 50/3 and Input1 at 2·50/3, both running from x -25 to
        /// 5, and the output at y 25, running from x 55 to 85. The AND and OR routines compute the
        /// same thirds spacing for two inputs.
        /// </summary>
        private static PlcCompositeShape CreateRectangularShape(string name, string text, float fontSize = 10)
        {
            NPointPort port = null;
            PlcCompositeShape shapeOut = new PlcCompositeShape();
            ((NDiagramElement)shapeOut).Name = name;
            PointF pos = new PointF(5.0f, 0.0f);

            NRectanglePath geometry = new NRectanglePath(pos.X, pos.Y, kDefaultWidth, kDefaultHeight);
            shapeOut.Primitives.AddChild(geometry);

            shapeOut.AddLabelForTestValue();

            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddLine(pos.X - kLeadLength,     16.666666f, pos.X,           16.666666f);
                path.StartFigure();
                path.AddLine(pos.X - kLeadLength,     33.333332f, pos.X,           33.333332f);
                path.StartFigure();
                path.AddLine(pos.X + kDefaultWidth,  25,          pos.X + kDefaultWidth + kLeadLength, 25);
                path.StartFigure();

                // Each AddLine in a fresh figure contributes two points, so the path holds points
                // 0 and 1 for Input0, 2 and 3 for Input1, and 4 and 5 for the output.
                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);

                // Creates the port collection that the AddChild calls below need.
                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);
                // Index 0 is the start of the first lead, its outer end at x -25. The fixed
                // indexes 0, 2 and 5 are right only while the three AddLine calls keep this order.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, 0)
                {
                    Name = "Input" + 0
                };
                shapeOut.Ports.AddChild(port);

                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, 2)
                {
                    Name = "Input" + 1
                };
                shapeOut.Ports.AddChild(port);

                // Index 5 is the end of the third lead, its outer end at x 85; its start, index 4,
                // touches the body.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, 5)
                {
                    Name = "Output"
                };
                shapeOut.Ports.AddChild(port);

                // The primitive is added after its ports, which refer to it only by UniqueId.
                shapeOut.Primitives.AddChild(pathPrimitive);

            }

            // Makes sure a label collection exists before GetChildAt(0) reads it below.
            if (shapeOut.Labels == null)
            {
                shapeOut.CreateShapeElements(ShapeElementsMask.Labels);
            }

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();
            ((NShape)shapeOut).Text = text;

            // Margins, text style with the chosen font size, and the InplaceEdit flag all go to
            // the label at index 0; the null check covers a missing first label.
            var label = (NRotatedBoundsLabel)shapeOut.Labels.GetChildAt(0);
            if (label != null)
            {
                ((NBoundsLabel)label).Margins = new NMargins(pos.X, pos.Y, 0, 0);
                ((NShape)shapeOut).Style.TextStyle = ControlStyling.CreateTextStyle(0, 0, Color.Black, HorzAlign.Left, VertAlign.Top, fontSize);
                // Protection is read, edited and assigned back to the label.
                var protect = (((NDiagramElement)label).Protection);
                protect.InplaceEdit = true;
                ((NDiagramElement)label).Protection = protect;
            }

            // Bounds are recomputed last, once every primitive, leads included, has been added.
            SetProtectionMode(shapeOut);

            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        /// <summary>
        /// Draws the NOT block. A triangle has corners (0,0), (50,25) and (0,50), and a pin circle
        /// of radius 5 spans x 50 to 60 at the tip. An output lead runs from x 60 to 80 at y 25,
        /// and an input lead from x 0 to -30 at y 25. Unlike the rectangular block, it sets no
        /// shape text.
        /// </summary>
        private static PlcCompositeShape CreateShape_Not(string name)
        {
            PlcCompositeShape shapeOut = new PlcCompositeShape();

            NPointPort port = null;
            PointF pos = new PointF(0.0f, 0.0f);
            int pinRadius = 5;
            ((NDiagramElement)shapeOut).Name = name;

            shapeOut.AddLabelForTestValue();

            using (GraphicsPath path = new GraphicsPath())
            {
                List<NPointF> oTerminals = new List<NPointF>();

                // triangle
                path.AddLine(pos, new PointF(50.0f, 25.0f));
                path.AddLine(new PointF(50.0f, 25.0f), new PointF(pos.X, 50.0f));
                path.AddLine(pos, new PointF(pos.X, 50.0f));
                path.StartFigure();

                // Pin
                path.AddEllipse(pos.X + kDefaultWidth, 25.0f - pinRadius, 2 * pinRadius, 2 * pinRadius);
                path.StartFigure();

                path.AddLine(pos.X + kDefaultWidth + (2 * pinRadius), 25, pos.X + kDefaultWidth + kLeadLength, 25);
                // The output terminal is the far end of the lead, (80, 25). The ellipse adds a run
                // of curve points before it, which is why port indexes are searched for rather
                // than fixed.
                oTerminals.Add(new NPointF(pos.X + kDefaultWidth + kLeadLength, 25));
                path.StartFigure();

                path.AddLine(pos.X, pos.Y + 25, pos.X - kLeadLength, pos.Y + 25);
                oTerminals.Add(new NPointF(pos.X - kLeadLength, pos.Y + 25));

                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);

                shapeOut.Primitives.AddChild(pathPrimitive);

                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);

                // Array.FindIndex scans the flattened path points for the exact terminal
                // coordinates and returns the first match, or -1 if none matches exactly.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[0].ToPointF()))
                {
                    Name = "Output"
                };
                shapeOut.Ports.AddChild(port);

                // Input0 is matched to (-30, 25), which is the lead's end point because the lead
                // is drawn leftwards.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[1].ToPointF()))
                {
                    Name = "Input" + 0
                };
                shapeOut.Ports.AddChild(port);
            }

            if (shapeOut.Labels == null)
            {
                shapeOut.CreateShapeElements(ShapeElementsMask.Labels);
            }

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();

            var label = (NRotatedBoundsLabel)shapeOut.Labels.GetChildAt(0);
            if (label != null)
            {
                var protect = (((NDiagramElement)label).Protection);
                protect.InplaceEdit = true;
                ((NDiagramElement)label).Protection = protect;
            }

            ((NShape)shapeOut).Style.TextStyle = ControlStyling.CreateTextStyle(-10, 0);

            // Fill style
            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();

            // As in the other routines, protection and then bounds come last.
            SetProtectionMode(shapeOut);

            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        private static PlcCompositeShape CreateShape_Xor(string name)
        {
            return CreateShape_OR(name, "XOR", true);
        }

        /// <summary>
        /// Draws the read block: a circle of diameter 50 at the origin, crossed by a diagonal from
        /// (0,50) to (50,0), with one output lead from (50,25) to (80,25). It has no input ports,
        /// so input lookups on it return null.
        /// </summary>
        private static PlcCompositeShape CreateShape_CommonInput(string name)
        {
            PlcCompositeShape shapeOut = new PlcCompositeShape();

            NPointPort port = null;
            PointF pos = new PointF(0.0f, 0.0f);
            ((NDiagramElement)shapeOut).Name = name;

            shapeOut.AddLabelForTestValue();

            using (GraphicsPath path = new GraphicsPath())
            {
                List<NPointF> oTerminals = new List<NPointF>();

                // creating rectangele  
                RectangleF rect = new RectangleF(pos, new SizeF(kDefaultWidth, kDefaultHeight));
                path.AddEllipse(rect);

                path.AddLine(pos.X + kDefaultWidth, 25, pos.X + kDefaultWidth + kLeadLength, 25);
                oTerminals.Add(new NPointF(pos.X + kDefaultWidth + kLeadLength, 25));
                path.StartFigure();
                // The diagonal is its own figure and carries no port.
                path.AddLine(pos.X + 0, pos.Y + kDefaultHeight, pos.X + kDefaultWidth, pos.Y);
                path.StartFigure();

                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);

                shapeOut.Primitives.AddChild(pathPrimitive);
                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);

                // Output is matched to (80, 25), the lead's far end.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[0].ToPointF()))
                {
                    Name = "Output"
                };
                shapeOut.Ports.AddChild(port);
            }

            if (shapeOut.Labels == null)
            {
                shapeOut.CreateShapeElements(ShapeElementsMask.Labels);
            }

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();

            var label = (NRotatedBoundsLabel)shapeOut.Labels.GetChildAt(0);
            if (label != null)
            {
                var protect = (((NDiagramElement)label).Protection);
                protect.InplaceEdit = true;
                ((NDiagramElement)label).Protection = protect;
            }

            ((NShape)shapeOut).Style.TextStyle = ControlStyling.CreateTextStyle(0, 0);

            // Fill style
            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();


            SetProtectionMode(shapeOut);
            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        /// <summary>
        /// Draws the write block: the 50 by 50 body from x 5 to 55 with one input lead from (-25,
        /// 25) to (5, 25). It has no Output port, so GetConnectedElementByOutput on it returns
        /// null.
        /// </summary>
        private static PlcCompositeShape CreateShape_CommonOutput(string name)
        {
            NPointPort port = null;
       
            PlcCompositeShape shapeOut = new PlcCompositeShape();

            ((NDiagramElement)shapeOut).Name = name;
            PointF pos = new PointF(5.0f, 0.0f);

            // Unlike the other routines, the test-value label here gets explicit offset and
            // alignment arguments.
            shapeOut.AddLabelForTestValue(0,-25, HorzAlign.Center, VertAlign.Bottom);

            NRectanglePath geometry = new NRectanglePath(pos.X, pos.Y, kDefaultWidth, kDefaultHeight);
            shapeOut.Primitives.AddChild(geometry);

            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddLine(pos.X - kLeadLength, 25 + pos.Y, pos.X, 25 + pos.Y);
                path.StartFigure();

                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);

                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);
                // Index 0 is the lead's first point, its outer end at x -25.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, 0)
                {
                    Name = "Input" + 0
                };
                shapeOut.Ports.AddChild(port);
                shapeOut.Primitives.AddChild(pathPrimitive);
            }

            var label = (NRotatedBoundsLabel)shapeOut.Labels.GetChildAt(0);
            if (label != null)
            {
                var protect = (((NDiagramElement)label).Protection);
                protect.InplaceEdit = true;
                ((NDiagramElement)label).Protection = protect;
            }

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();

            SetProtectionMode(shapeOut);
            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        private static PlcCompositeShape CreateShape_And(string name)
        {
            return CreateShape_And(name, "AND");
        }

        /// <summary>
        /// Draws the AND block for inputCount inputs. Leads run from x -30 to 0 at y =
        /// i·height/(inputCount+1). The outline has a left edge at x 0, straight top and bottom
        /// edges out to x 25, and a bezier closing them through control points (55, height) and
        /// (55, 0). An output lead runs from the curve's midpoint to x 80 at mid height.
        /// </summary>
        private static PlcCompositeShape CreateShape_And(string name, string text)
        {
            PlcCompositeShape shapeOut = new PlcCompositeShape();
            ((NDiagramElement)shapeOut).Name = text;

            shapeOut.AddLabelForTestValue();

            NPointPort port = null;

            // height 기본값 50
            float height = 50;

            int inputCount = 2; // Default  2 인풋

            using (GraphicsPath path = new GraphicsPath())
            {
                // Only counts above 4 grow the body, to ceil(n/4)·50; for example, 6 inputs give
                // ceil(1.5)·50 = 100. With the fixed count of 2, the height stays 50.
                if (inputCount > 4) // if the value of Input is 5 and more
                    height = (float)Math.Ceiling(inputCount / 4d) * height;  // Shape의 Height 보정

                PointF pos = new PointF(0.0f, 0.0f);
                List<NPointF> oTerminals = new List<NPointF>();

                // Any count below 1 becomes 2. This runs after the height step, which used the
                // count as it was.
                inputCount = inputCount < 1 ? 2 : inputCount;  // Atleast Two Inputs Default

                // Vertical Input

                var width = 25f; // 세로 인풋 부분의 Bezier 폭

                // For 2 inputs and height 50, the leads sit at y 16.67 and 33.33, matching the
                // rectangular block; each terminal is the lead's left end at x -30.
                for (int i = 1; i < inputCount + 1; i++)
                {
                    path.AddLine(pos.X - kLeadLength, (i * height / (inputCount + 1)) + pos.Y, pos.X, (i * height / (inputCount + 1)) + pos.Y); // Input1
                    oTerminals.Add(new NPointF(pos.X - kLeadLength, (i * height / (inputCount + 1)) + pos.Y));
                    path.StartFigure();
                }

                path.StartFigure();
                path.AddLine(pos.X, pos.Y, pos.X, height + pos.Y);
                path.AddLine(pos.X, height + pos.Y, width, height + pos.Y);

                // main bezier

                var point1 = new PointF(width, height + pos.Y);                     // Input1
                var point2 = new PointF(kDefaultWidth + 5 + pos.X, height + pos.Y);     // Control Point Start
                var point3 = new PointF(kDefaultWidth + 5 + pos.X, pos.Y);              // Control Point End

                // Output bezier End Point
                var point4 = new PointF(width, pos.Y);                              // Input1

                // The curve runs from (25, height) around to (25, 0), bulging right toward the
                // control points at x 55.
                path.AddBezier(point1, point2, point3, point4);

                //t = 0.5
                double t = 0.5;

                // To calculate the bezier point with t
                double x_bezier = Math.Pow(1 - t, 3) * point1.X +
                  3 * Math.Pow(1 - t, 2) * t * point2.X + 3 * (1 - t) * Math.Pow(t, 2) * point3.X + Math.Pow(t, 3) * point4.X;

                path.AddLine(pos.X, pos.Y, width, pos.Y);

                // Ouput Leadline
                path.StartFigure();
                // The cubic at t 0.5 gives 0.125·25 + 0.375·55 + 0.375·55 + 0.125·25 = 47.5, the
                // curve's rightmost point at mid height. The output lead therefore starts on the
                // outline at (47.5, 25) and ends at (80, 25).
                path.AddLine((float)x_bezier, pos.Y + height / 2, kDefaultWidth + pos.X + kLeadLength, pos.Y + height / 2);
                // The output terminal is added after all inputs, so its index is oTerminals.Count
                // - 1.
                oTerminals.Add(new NPointF(kDefaultWidth + pos.X + kLeadLength, pos.Y + height / 2));

                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);
                shapeOut.Primitives.AddChild(pathPrimitive);

                // Add points to the path
                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);

                // Input ports take terminals 0 to inputCount-1 in top-to-bottom order, so Input0
                // is the upper lead.
                for (int i = 0; i < inputCount; i++)
                {
                    port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[i].ToPointF()))
                    {
                        Name = "Input" + i
                    };
                    shapeOut.Ports.AddChild(port);
                }
                // Output uses the final terminal, (80, 25) at the default height.
                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[oTerminals.Count - 1].ToPointF()))
                {
                    Name = "Output"
                };
                shapeOut.Ports.AddChild(port);
            }

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();
            ((NShape)shapeOut).Style.TextStyle = ControlStyling.CreateTextStyle(0, 0);

            ((NShape)shapeOut).Text = text;

            SetProtectionMode(shapeOut);
            ((NAggregateModel)shapeOut).UpdateModelBounds();

            return shapeOut;
        }

        private static PlcCompositeShape CreateShape_Or(string name)
        {
            return CreateShape_OR(name, "OR");
        }

        /// <summary>
        /// Draws OR, or XOR when isXor is set. There is a back curve on the left, two main curves
        /// meeting at the tip (startPoint.X + 50, height/2), and an output lead from the tip to 30
        /// units beyond it. Input leads end on the back curve.
        /// </summary>
        private static PlcCompositeShape CreateShape_OR(string name, string text, bool isXor = false)
        {
            PlcCompositeShape shapeOut = new PlcCompositeShape();

            int inputCount = 2; // Default  2 인풋
            float height = 50;
            ((NDiagramElement)shapeOut).Name = name;

            shapeOut.AddLabelForTestValue();

            NPointPort port = null;

            using (GraphicsPath path = new GraphicsPath())
            {
                if (inputCount > 4) // if the value of Input is 5 and more
                    height = (float)Math.Ceiling(inputCount / 4d) * height;  // Shape의 Height 보정

                inputCount = inputCount < 1 ? 2 : inputCount;  // Atleast Two Inputs Default

                var width = 25f;  // 세로 인풋 부분의 Bezier 폭

                List<NPointF> oTerminals = new List<NPointF>();

                // Setting Start Point
                PointF startPoint;

                // OR starts at x 5, the same body offset as the rectangular blocks; XOR starts at
                // 0 and adds a second back curve 5 units further left.
                if (isXor) startPoint = new PointF(0.0f, 0.0f);
                else startPoint = new PointF(5.0f, 0.0f);

                // Main Left Bezier
                PointF point1 = new PointF(startPoint.X, height + startPoint.Y);                                                         // Input1
                // With width 25 and kDefaultWidth 50, the lower curve's control points are at x
                // startPoint.X + 25 and + 37.5, at y height - height/12 ≈ 45.83; the curve ends at
                // the tip.
                PointF point2 = new PointF(width / 4 + (3 * kDefaultWidth / (2 * 4)) + startPoint.X, height - height / 12 + startPoint.Y); // Left Control Point Start
                PointF point3 = new PointF((3 * width / 4) + (3 * kDefaultWidth / (2 * 4)) + startPoint.X, height - height / 12 + startPoint.Y);     // Left Control Point End
                PointF point4 = new PointF(kDefaultWidth + startPoint.X, height / 2 + startPoint.Y);                                             // Output Bezier End Point

                path.AddBezier(point1, point2, point3, point4);
                path.StartFigure();

                // Small Left Bezier
                PointF point1a = new PointF(startPoint.X, height + startPoint.Y);            // Input1
                // The back curve runs from (x, height) to (x, 0) with both control points at x +
                // 25/2 - 25/6 ≈ x + 8.33. At t 0.5 it is at y 25 and x + 6.25, its furthest point
                // to the right.
                PointF point2a = new PointF(startPoint.X + width / 2 - width / 6, 3 * height / 4 + startPoint.Y); // Left Control Point Start
                PointF point3a = new PointF(startPoint.X + width / 2 - width / 6, height / 4 + startPoint.Y);      // Left Control Point End
                PointF point4a = new PointF(startPoint.X, startPoint.Y);                   // Output Bezier End Point

                path.AddBezier(point1a, point2a, point3a, point4a);

                // Main Right Bezier
                PointF point1b = new PointF(startPoint.X, startPoint.Y);                                                                  // Input1
                // Mirror of the lower curve, with control-point y at height/12 ≈ 4.17.
                PointF point2b = new PointF(width / 4 + (3 * kDefaultWidth / (2 * 4)) + startPoint.X, height / 12 + startPoint.Y);         // Left Control Point Start
                PointF point3b = new PointF((3 * width / 4) + (3 * kDefaultWidth / (2 * 4)) + startPoint.X, height / 12 + startPoint.Y);  // Left Control Point End
                PointF point4b = new PointF(kDefaultWidth + startPoint.X, height / 2 + startPoint.Y);                                      // Output Bezier End Point

                path.AddBezier(point1b, point2b, point3b, point4b);

                if (isXor)
                {
                    // Small Left Bezier
                    path.StartFigure();
                    // The back curve moved 5 units left, the extra stroke that marks XOR; it
                    // carries no port.
                    PointF point1c = new PointF(startPoint.X - 5, height + startPoint.Y);            // Input1
                    PointF point2c = new PointF(startPoint.X - 5 + width / 2 - width / 6, 3 * height / 4 + startPoint.Y); // Left Control Point Start
                    PointF point3c = new PointF(startPoint.X - 5 + width / 2 - width / 6, height / 4 + startPoint.Y);      // Left Control Point End
                    PointF point4c = new PointF(startPoint.X - 5, startPoint.Y);                                           // Output Bezier End Point

                    path.AddBezier(point1c, point2c, point3c, point4c);
                }

                path.StartFigure();

                path.AddLine(kDefaultWidth + startPoint.X, startPoint.Y + height / 2, kDefaultWidth + startPoint.X + kLeadLength, startPoint.Y + height / 2); // Ouput Pin
                // The output terminal is added first, so oTerminals[0] is the output and the
                // inputs follow from index 1.
                oTerminals.Add(new NPointF(kDefaultWidth + startPoint.X + kLeadLength, startPoint.Y + height / 2));

                // calculate the input1 inserting point
                // to traverse the bezier with some 0.01 fixed intervals

                for (int i = 1; i < inputCount + 1; i++)
                {
                    // t is only used by the fallback below.
                    double t = ((double)i) / (inputCount + 1);
                    // The target y uses height + startPoint.Y. With startPoint.Y at 0, this equals
                    // the lead's own y, i·height/(n+1).
                    double inputLeadEndX = GetXFromBezierByY(new PointF[] { point1a, point2a, point3a, point4a }, ((i) * (height + startPoint.Y) / (inputCount + 1)));
                    // When the search finds no step, the point on the curve at t is used instead.
                    if (double.IsNaN(inputLeadEndX))
                    {
                        // x getting from bezier function
                        inputLeadEndX = Math.Pow(1 - t, 3) * point1a.X + 3 * Math.Pow(1 - t, 2) * t * point2a.X + 3 * (1 - t) * Math.Pow(t, 2) * point3a.X + Math.Pow(t, 3) * point4a.X;
                    }
                    path.StartFigure();
                    // End point of the input line in the circle line of the triangle
                    path.AddLine(startPoint.X - kLeadLength, (i) * height / (inputCount + 1) + startPoint.Y, (float)inputLeadEndX, (i) * height / (inputCount + 1) + startPoint.Y);
                    // The terminal is the lead's left end: x -25 for OR and -30 for XOR.
                    oTerminals.Add(new NPointF(startPoint.X - kLeadLength, (i) * height / (inputCount + 1) + startPoint.Y));
                }

                // Built from every figure above, curves included, so terminal indexes must be
                // found by coordinates.
                NCustomPath pathPrimitive = new NCustomPath(path, PathType.Line);

                shapeOut.CreateShapeElements(ShapeElementsMask.Ports);

                port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[0].ToPointF()))
                {
                    Name = "Output"
                };

                shapeOut.Ports.AddChild(port);


                for (int i = 0; i < inputCount; i++)
                {
                    // Input i uses terminal i + 1 because the output took index 0.
                    port = new NPointPort(pathPrimitive.UniqueId, PointIndexMode.FirstTerminalGluePoint, Array.FindIndex(pathPrimitive.Points, w => w.ToPointF() == oTerminals[i + 1].ToPointF()))
                    {
                        Name = "Input" + i
                    };
                    shapeOut.Ports.AddChild(port);
                }

                // Added after the ports, which refer to it by UniqueId.
                shapeOut.Primitives.AddChild(pathPrimitive);

            }

            // Here protection is applied before styles and text; bounds are still updated last.
            SetProtectionMode(shapeOut);

            ((NShape)shapeOut).Style.FillStyle = ControlStyling.ShapeColor();
            ((NShape)shapeOut).Style.TextStyle = ControlStyling.CreateTextStyle(0, 0);
            ((NShape)shapeOut).Text = text;
            ((NAggregateModel)shapeOut).UpdateModelBounds();
            return shapeOut;
        }

        /// <summary>
        /// Steps the parameter from 0.01 upward by 0.01 in float and returns the x of the first
        /// point whose y is no more than 0.01 above inputY rounded to two places. It returns NaN
        /// when no step qualifies. On a curve that falls from y height to 0, like the back curve,
        /// this is the first step that has come down to the target. For target 16.67 that step lies
        /// past t 0.5, where y is still 25.
        /// </summary>
        private static double GetXFromBezierByY(PointF[] oPointForBezier, double inputY)
        {
            for (float i = 0.01f; i < 1.0f; i += 0.01f)
            {
                // Cubic Bezier y at parameter i, from the four points in order.
                double bezierY = Math.Pow(1 - i, 3) * oPointForBezier[0].Y +
                        3 * Math.Pow(1 - i, 2) * i * oPointForBezier[1].Y + 3 * (1 - i) * Math.Pow(i, 2) * oPointForBezier[2].Y + Math.Pow(i, 3) * oPointForBezier[3].Y;

                if (bezierY - 0.01 <= Math.Round(inputY, 2) && Math.Round(bezierY, 2) < bezierY + 0.01)
                {
                    // x getting from bezier function
                    return Math.Pow(1 - i, 3) * oPointForBezier[0].X + 3 * Math.Pow(1 - i, 2) * i * oPointForBezier[1].X + 3 * (1 - i) * Math.Pow(i, 2) * oPointForBezier[2].X + Math.Pow(i, 3) * oPointForBezier[3].X;
                }
            }
            return double.NaN;
        }
        /// <summary>
        /// Restyles every 1D shape on the active layer. One attached at both ends or at neither end
        /// gets a 1-unit solid black stroke; one attached at exactly one end gets a 2-unit dark-red
        /// dash. Styles are overwritten on each call, so it can be rerun after any edit.
        /// </summary>
        public static void IsConnectorActive(NDrawingDocument doc)
        {
            NNodeList oNList = doc.ActiveLayer.Children(Nevron.Diagram.Filters.NFilters.Shape1D);
            foreach (NShape shape in oNList)
            {
                // Ends are judged only by whether ToShape and FromShape are set.
                if ((shape.ToShape != null && shape.FromShape != null) || (shape.ToShape == null && shape.FromShape == null))
                { // it's a connected connector
                    // set the default connector style
                    shape.Style.StrokeStyle = new NStrokeStyle(1.0f, Color.Black, LinePattern.Solid);
                }
                else
                { // it's disconnected but should be connected
                    // set the dashed style to the connector
                    shape.Style.StrokeStyle = new NStrokeStyle(2.0f, Color.DarkRed, LinePattern.Dash);
                }
            }
        }
    }
}
