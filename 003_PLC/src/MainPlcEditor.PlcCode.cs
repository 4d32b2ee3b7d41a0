/*
 * Converts between the editor's PLC data, a flat integer code array and the diagram of composite
 * shapes, and loads and saves .plc files. Encoding starts in GetPlcCodeFromDiagram, which begins
 * at each output shape and uses ShapesBrowse to walk back through its inputs. Words go onto a
 * stack, so ToArray yields postfix order: operands come before the operator that uses them, and
 * each operator code comes before its trailing words. Decoding in CreateSchemeFromPLCCode reads
 * that order with a stack of output ports, creates and connects the shapes, then lets
 * ConfigureConstants turn raw constant words into display values. CommonLoadPlcInfo either shows a
 * saved drawing or rebuilds one from code, possibly after a database lookup, and SaveToPlcFile
 * writes the persistent document and a database record. EditorPLCInfo, PlcParameters,
 * IndexForOperator and drwgView.Document are the shared state these methods read and change.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Globalization;
using System.Linq;
using System.Runtime.Versioning;
using System.Windows.Forms;
using static PLC.Global;
using Nevron.Collections;
using Nevron.Diagram;
using Nevron.Diagram.Decorators;
using Nevron.Diagram.Extensions;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm;
using Nevron.Dom;
using Nevron.GraphicsCore;
using PLC.Models;
using static PLC.Utils.FileService;
using static PLC.Utils.MessageService;
using Tuple = System.Tuple;

namespace PLC
{
    public partial class MainPlcEditor : Form
    {
        /// <summary>
        /// Reads a persisted file and returns the PlcDocument held in its section named
        /// kBranchName, the name SaveToPlcFile writes. A failed load or any exception gives a new
        /// empty PlcDocument instead.
        /// </summary>
        private PlcDocument LoadFromFile(string fileName)
        {
            try
            {
                var manager = new NPersistencyManager();
                if (!PLC.Utils.FileService.LoadFromFile(manager, fileName))
                    return new PlcDocument();
                return (PlcDocument)manager.PersistentDocument.Sections.GetByName(kBranchName).Object;
            }
            catch (Exception)
            {
                return new PlcDocument();
            }
        }

        /// <summary>
        /// Wraps the document read from fileName in a LoadedFileInfo. CommonLoadPlcInfo compares
        /// this object's PlcCode with the code it searched the database for before switching to the
        /// file.
        /// </summary>
        protected virtual LoadedFileInfo ExtractPlcCodeFromFile(string fileName)
        {
            var document = LoadFromFile(fileName);
            var additionals = new[] { document.PlcCode, document.HardWareTyp, document.SoftWareVersion };
            return new LoadedFileInfo(fileName, document, null);
        }

        /// <summary>
        /// Функция подсчета числа используемых параметров.
        /// </summary>
        protected int GetUsedParameterCount()
        {
            // Counts entries of ParameterNumbers that are positive and have a key in
            // PlcParameters. A number listed twice is counted twice. Example: [5, 0, 7, 5] with
            // keys 5 and 9 gives 2.
            var count = 0;
            for (var j = 0; j < EditorPLCInfo.ParameterNumbers.Count; j++)
            {
                if (EditorPLCInfo.ParameterNumbers[j] > 0 &&
                    PlcParameters.TryGetValue(EditorPLCInfo.ParameterNumbers[j], out _))
                {
                    count++;
                }
            }
            return count;
        }


        /// <summary>
        /// LifoStack
        /// </summary>
        protected int[] GetPlcCodeFromDiagram()
        {
            // Words are pushed in the reverse of their final order, because Stack.ToArray returns
            // the last pushed word first. Example: an output with one parameter input pushes
            // outIdx, outCode, inIdx, inCode and returns [inCode, inIdx, outCode, outIdx], the
            // order CreateSchemeFromPLCCode reads.
            var outputCode = new Stack<int>() ;
            var Shapes = new List<PlcCompositeShape>();

            // Only output operators start a chain. Every other shape is reached through input
            // connections in ShapesBrowse.
            foreach (NShape shape in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (shape is PlcCompositeShape PlcShape)
                {
                    if (PlcShape.Operation.IsForOuput())
                        Shapes.Add(PlcShape);
                }
            }

            // Reset once per encoding, before ShapesBrowse calls CreateIndex for operators that
            // carry a trailing word.
            IndexForOperator.Clear();
            // This reversal cancels the one done by ToArray, so output chains appear in the array
            // in the same order as their shapes on the layer.
            Shapes.Reverse();
            foreach (var Shape in Shapes)
            {
                // A negative ParamIndex is written as 0.
                outputCode.Push(Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).ParamIndex > -1 ? Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).ParamIndex : 0);
                outputCode.Push(Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).OperatorDetails().plcCode);
                // An output without ports contributes only its code and index word.
                if (Shape.Ports.ChildrenCount(NFilters.TypeNPort) > 0)
                {
                    ShapesBrowse(Shape, outputCode);
                }
            }
            return outputCode.ToArray();
        }

        /// <summary>
        /// Returns false as soon as any operator code among the first iCodeSize words has a version
        /// other than 1, and true otherwise, including when iCodeSize is 0. It steps through the
        /// same word layout that CreateSchemeFromPLCCode decodes, so operand words are never read
        /// as operator codes. After a constant, two value words are skipped. After any other input
        /// or an output, one parameter word is skipped. After any other operator, one word is
        /// skipped only when postOperatorByteCount is positive.
        /// </summary>
        private bool CheckElementVersionInPLCCode()
        {
            // Only the first iCodeSize words are meaningful, and the copy limits both the scan and
            // the rebuild to them.
            var oPLCCode = new int[EditorPLCInfo.CurrConfig.iCodeSize];
            Array.Copy(EditorPLCInfo.oPLCCode, 0, oPLCCode, 0, EditorPLCInfo.CurrConfig.iCodeSize);
            if (oPLCCode.Length == 0)
                return true;
            for (var i = 0; i < oPLCCode.Length; i++)
            {
                if (Operator.GetOperatorByCode(oPLCCode[i]).GetOperatorVersion() != 1)
                {
                    return false;
                }
                //  доработано для GetConstant
                if (Operator.GetOperatorByCode(oPLCCode[i]).IsForInput())
                {
                    if (Operator.GetOperatorByCode(oPLCCode[i]) == OperatorType.GetConstant)
                    {
                        i = i + 2;
                    }
                    else
                    {
                        i++;
                    }
                }
                else
                {
                    if (Operator.GetOperatorByCode(oPLCCode[i]).IsForOuput())
                    {
                        i++;
                    }
                    else
                    {
                        if (Models.Operator.GetInfo(Operator.GetOperatorByCode(oPLCCode[i])).postOperatorByteCount > 0)
                            i++;
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// Rebuilds the diagram from the first iCodeSize words of EditorPLCInfo.oPLCCode, read in
        /// the postfix order that GetPlcCodeFromDiagram produces.
        /// </summary>
        private void CreateSchemeFromPLCCode()
        {
            var oPLCCode = new int[EditorPLCInfo.CurrConfig.iCodeSize];
            Array.Copy(EditorPLCInfo.oPLCCode, 0, oPLCCode, 0, EditorPLCInfo.CurrConfig.iCodeSize);
            if (oPLCCode.Length == 0)
                return;

            // Stays false while shapes are created and becomes true only after ConfigureConstants
            // has run.
            functionScheme.IsDataLoaded = false;

            // Removes the old shapes and operator records before any new shape is added.
            RemoveAllShapes();
            functionScheme.RemoveAllOperators();
            drwgView.Document.SmartRefreshAllViews();

            PlcCompositeShape CompositeShape;
            var inputCount = 0;
            // Each entry holds the output port of a value already built and the x where its
            // consumer should go, which is the shape's right edge plus Space. Inputs push an
            // entry, outputs pop one, and other operators pop one per input and then push their
            // own Output port.
            var PortStack = new Stack<Tuple<NPort, int>>();
            var BestX = 0;
            var Space = 100;
            // True at the start and after each output, so BestX goes back to 0 when the first
            // input of a new chain appears. Within a chain, BestX only moves right.
            var FlagFirstOutput = true;

            for (var i = 0; i < oPLCCode.Length; i++)
            {
                if (Operator.GetOperatorByCode(oPLCCode[i]).IsForInput())
                {
                    CompositeShape = Utils.Shapes.Create(Operator.GetOperatorByCode(oPLCCode[i]));
                    var scale = drwgView.MeasurementUnitConverter.ConvertSize(NGraphicsUnit.Pixel, drwgView.HorizontalRuler.MeasurementUnit, CompositeShape.Bounds.Size);
                    // Inputs are placed in a column at x=50, with a gap of one shape height
                    // between them. Example: a height of 20 puts the tops of the first three
                    // inputs at 20, 60 and 100.
                    CompositeShape.Bounds = new NRectangleF(50, inputCount * 2 * scale.Height + scale.Height, scale.Width, scale.Height);

                    if (FlagFirstOutput) BestX = 0;
                    FlagFirstOutput = false;

                    drwgView.Document.ActiveLayer.AddChild(CompositeShape);
                    ++inputCount;
                    // The first port of an input shape is used as its output, paired with the x
                    // where a consumer should start.
                    PortStack.Push(new Tuple<NPort, int>((NPort)CompositeShape.Ports.Children(NFilters.TypeNPort)[0],
                        (int)CompositeShape.Bounds.Right + Space));
                    // доработано для GetConstant
                    var oper = Models.FunctionsScheme.GetOperatorByGuid(CompositeShape.UniqueId);

                    if (Operator.GetOperatorByCode(oPLCCode[i]) == OperatorType.GetConstant)
                    {
                        // A constant's value spans the next two words, low then high. Words 44 and
                        // 1 give 0x100*1 + 44 = 300. Adding 2 to i makes the loop's increment land
                        // on the next operator code.
                        oper.ConstValue = 0x100 * oPLCCode[i + 2] + oPLCCode[i + 1];
                        CompositeShape.ConstValue = oper.ConstValue;
                        i = i + 2;
                    }
                    else
                    {
                        // Any other input carries one parameter-index word.
                        ++i;
                        oper.ParamIndex=oPLCCode[i];
                    }
                    CompositeShape.ParamIndex = oper.ParamIndex;
                }
                else
                {
                    if (Operator.GetOperatorByCode(oPLCCode[i]).IsForOuput())
                    {
                        CompositeShape = Utils.Shapes.Create(Operator.GetOperatorByCode(oPLCCode[i]));
                        var scale = drwgView.MeasurementUnitConverter.ConvertSize(NGraphicsUnit.Pixel, drwgView.HorizontalRuler.MeasurementUnit, CompositeShape.Bounds.Size);
                        CompositeShape.Bounds = new NRectangleF(0.0f, 0.0f, scale.Width, scale.Height);
                        FlagFirstOutput = true;
                        drwgView.Document.ActiveLayer.AddChild(CompositeShape);
                        var connector = new NStep3Connector(false);
                        drwgView.Document.ActiveLayer.AddChild(connector);
                        // An output consumes the most recently built value. If the stack is empty,
                        // Stack.Pop throws InvalidOperationException.
                        var tuple = PortStack.Pop();
                        var sourcePort = tuple.Item1;
                        BestX = Math.Max(BestX, tuple.Item2);
                        connector.StartPlug.Connect(CompositeShape.Ports.Children(NFilters.TypeNPort)[0] as NPort);
                        connector.EndPlug.Connect(sourcePort);
                        // The output is placed at the largest consumer x seen so far and centred
                        // vertically on its source port.
                        CompositeShape.Bounds =
                            new NRectangleF(
                                BestX,
                                sourcePort.Location.Y - scale.Height / 2,
                                scale.Width, 
                                scale.Height);
                        ++i;
                        var oper = Models.FunctionsScheme.GetOperatorByGuid(CompositeShape.UniqueId);
                        oper.ParamIndex = (oPLCCode[i]);
                        CompositeShape.ParamIndex = oper.ParamIndex;
                    }
                    else
                    {
                        CompositeShape = Utils.Shapes.Create(Operator.GetOperatorByCode(oPLCCode[i]));

                        // The number of stack entries this operator consumes.
                        var inputPorts = Operator.GetInfo(Operator.GetOperatorByCode(oPLCCode[i])).CountOfInputs;

                        var scale = drwgView.MeasurementUnitConverter.ConvertSize(NGraphicsUnit.Pixel, drwgView.HorizontalRuler.MeasurementUnit, CompositeShape.Bounds.Size);
                        // Skips the trailing index word that ShapesBrowse writes for such
                        // operators. Its value is not kept, because encoding creates a new one.
                        if (Operator.GetInfo(Operator.GetOperatorByCode(oPLCCode[i])).postOperatorByteCount > 0)
                        {
                            i++;
                        }
                        CompositeShape.Bounds = new NRectangleF(0.0f, 0.0f, scale.Width, scale.Height);
                        drwgView.Document.ActiveLayer.AddChild(CompositeShape);
                        var ports = CompositeShape.Ports.Children(NFilters.TypeNPort);
                        var summ = 0.0f;
                        for (var iCount = 0; iCount < inputPorts; iCount++)
                        {
                            var connector = new NStep3Connector(false, 0.0f, 0.5f, false);
                            drwgView.Document.ActiveLayer.AddChild(connector);
                            // Pops run in reverse of push order, so the first pop, the most
                            // recently built operand, goes to the highest-numbered input, "Input"
                            // + (inputPorts - 1 - iCount). Example with two inputs: the first pop
                            // connects to Input1, the second to Input0. A port named just "Input"
                            // matches on every pass.
                            var tuple = PortStack.Pop();
                            var startPlug = tuple.Item1;
                            summ += startPlug.Location.Y;
                            // A single-input operator sits at its source's suggested x. With
                            // several inputs, it takes the furthest right of them.
                            if (inputPorts == 1)
                                BestX = tuple.Item2;
                            else
                                BestX = Math.Max(BestX, tuple.Item2);

                            foreach (NPort inPort in ports)
                            {
                                if (inPort.Name == "Input" || inPort.Name == "Input" + (inputPorts - 1 - iCount))
                                {
                                    connector.StartPlug.Connect(startPlug);
                                    connector.EndPlug.Connect(inPort);
                                }
                            }
                        }
                        // One input: centred on the source y. Otherwise summ/2 is used, which is
                        // the midpoint of the two source ports when there are two inputs.
                        if (inputPorts == 1)
                        {
                            CompositeShape.Bounds = new NRectangleF(BestX, summ - scale.Height / 2, scale.Width, scale.Height);
                        }
                        else
                        {
                            CompositeShape.Bounds = new NRectangleF(BestX, summ / 2 - scale.Height / 2, scale.Width, scale.Height);
                        }

                        // The Output port is pushed so that a later operator or output can take
                        // this result.
                        foreach (NPort outputPort in ports)
                        {
                            if (outputPort.Name == "Output")
                            {
                                PortStack.Push(new Tuple<NPort, int>(outputPort,
                                    (int)CompositeShape.Bounds.Right + Space));
                            }
                        }
                    }
                }
            }

            // Runs after every connection exists, because each constant's conversion depends on
            // the shape it feeds.
            ConfigureConstants();
            functionScheme.IsDataLoaded = true;
            drwgView.Document.SmartRefreshAllViews();
            // A freshly rebuilt diagram is not counted as an unsaved change.
            drwgView.Document.IsModified = false;
        }

        /// <summary>
        /// The inverse of the constant encoding in ShapesBrowse, run on each constant shape of the
        /// layer.
        /// </summary>
        private void ConfigureConstants()
        {
            foreach (NShape shape in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                if (shape is PlcCompositeShape PlcShape && PlcShape.Operation == OperatorType.GetConstant)
                {
                    var constant = Models.FunctionsScheme.GetOperatorByGuid(shape.UniqueId);
                    // The operator keeps -1 unless the constant feeds a timer or an operator whose
                    // other input is customised. In that fallback case the shape's own ParamIndex
                    // and ConstValue are left as they are.
                    constant.ParamIndex = -1;
                    var targetShape = Utils.Shapes.GetConnectedElementByOutput(shape);
                    if (((PlcCompositeShape)targetShape).Operation.IsForTimer())
                    {
                        // Timer constants are stored in code multiplied by GetTimeFactor, so they
                        // are divided back here.
                        constant.ParamIndex = (int)Global.CommonInfo.ParameterConstType.Time;
                        // константа для регулятора задержки
                        constant.ConstValue = constant.ConstValue / EditorPLCInfo.GetTimeFactor();
                        PlcShape.ParamIndex = constant.ParamIndex;
                        PlcShape.ConstValue = constant.ConstValue;
                    }
                    else
                    {
                        var targetInputShape = Utils.Shapes.GetConnectedElementByOtherIndex(targetShape);
                        // The constant takes the ParamIndex of the customised shape on the other
                        // input of the operator it feeds.
                        if (((PlcCompositeShape)targetInputShape).Operation.IsCustomised())
                        {
                            var others = Models.FunctionsScheme.GetOperatorByGuid(targetInputShape.UniqueId);
                            constant.ParamIndex = others.ParamIndex;
                            if (PlcParameters.TryGetValue(GetParamNumber(others), out var parameter))
                            {
                                // NormValue gets the raw value doubled when IsConstValueBeDivided
                                // is set, matching the halving after UnnormValue in ShapesBrowse.
                                // If no parameter is found, the raw value stays.
                                constant.ConstValue = parameter.IsConstValueBeDivided ? Global.NormValue(parameter.lNumber, ((int)constant.ConstValue) * 2) : Global.NormValue(parameter.lNumber, (int)constant.ConstValue);
                            }
                            PlcShape.ParamIndex = constant.ParamIndex;
                            PlcShape.ConstValue = constant.ConstValue;
                        }
                    }
                }
            }
            return;
        }

        /// <summary>
        /// Removes connectors (1D shapes) before the 2D shapes they attach to, then clears anything
        /// else left on the layer.
        /// </summary>
        private void RemoveAllShapes()
        {
            foreach (INNode shape in drwgView.Document.ActiveLayer.Children(NFilters.Shape1D))
            {
                drwgView.Document.ActiveLayer.RemoveChild(shape);
            }
            foreach (INNode shape in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
            {
                drwgView.Document.ActiveLayer.RemoveChild(shape);
            }
            drwgView.Document.ActiveLayer.RemoveAllChildren();
        }


        /// <summary>
        /// Recursive search from last to first shapes in Schemem
        /// </summary>
        private void ShapesBrowse(PlcCompositeShape CurrShape, Stack<int> OutputCode)
        {
            //Use Ports property of the CurrShape to find inputs
            var Ports = CurrShape.Ports.Children(NFilters.TypeNPort);
            // Pushes, depth first, the encoding of every shape wired to CurrShape's input ports.
            // Each input or operator code is pushed after its operand words, so it comes before
            // them once ToArray reverses the stack.
            if (Ports != null && Ports.Count > 0)
            {
                var InputedShapes = new List<PlcCompositeShape>();
                var InputList = new List<NPort>();
                foreach (NPort port in Ports)
                {
                    if (port.Name.Contains("Input"))
                        InputList.Add(port);
                }
                // Sorting by descending input number (Input1 before Input0) means Input0's operand
                // comes first in the array after ToArray. Decoding pops it last and connects it
                // back to Input0.
                InputList.Sort(CompareInputPorts);

                for (int PortNum = 0; PortNum < InputList.Count; PortNum++)
                {
                    //Check Any Connection to Input Port
                    var portPlugs = InputList[PortNum].Plugs;
                    // Only the first plug on a port is used. A port with no plug contributes no
                    // operand at all.
                    if (portPlugs != null && portPlugs.Count > 0)
                    {
                        //Start Point Connection should be one
                        var connectorShape = ((NPlug)portPlugs[0]).Shape;
                        // If the connector starts at this port, the feeding shape is at its end;
                        // otherwise it is at its start.
                        if (((NPlug)portPlugs[0]) is NStartPlug)
                        {
                            CurrShape = (PlcCompositeShape)connectorShape.ToShape;
                        }
                        else
                        {
                            CurrShape = (PlcCompositeShape)connectorShape.FromShape;
                        }
                        if (CurrShape != null)
                        {
                            InputedShapes.Add(CurrShape);
                        }
                    }
                }
                foreach (var Shape in InputedShapes)
                {
                    if (Shape.Operation.IsForInput())
                    {
                        if (Shape.Operation == OperatorType.GetConstant)
                        {
                            // getting constant will be a special way
                            int constVal = 0;
                            var constant = Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId);
                            if (constant.ParamIndex == (int)Global.CommonInfo.ParameterConstType.Time)
                            {
                                // Time constants are multiplied by GetTimeFactor, the inverse of
                                // the division in ConfigureConstants.
                                constVal = (int)(constant.ConstValue * EditorPLCInfo.GetTimeFactor());
                            }
                            else
                            {
                                // The value is scaled by the parameter of the customised shape on
                                // the other input of the operator the constant feeds. Without such
                                // a shape or parameter, constVal stays 0.
                                var targetInputShape = Utils.Shapes.GetConnectedElementByOtherIndex(Utils.Shapes.GetConnectedElementByOutput(Shape));
                                if (targetInputShape != null)
                                {
                                    if (((PlcCompositeShape)targetInputShape).Operation.IsCustomised())
                                    {
                                        var others = Models.FunctionsScheme.GetOperatorByGuid(targetInputShape.UniqueId);
                                        if (PlcParameters.TryGetValue(GetParamNumber(others), out var iPlcParameter))
                                        {
                                            constVal = iPlcParameter.IsConstValueBeDivided ? Global.UnnormValue(iPlcParameter.lNumber, constant.ConstValue) / 2 : Global.UnnormValue(iPlcParameter.lNumber, constant.ConstValue);
                                        }
                                    }
                                }
                            }
                            // The high byte is pushed first, so the array reads code, low, high.
                            // Example: 300 pushes 1 then 44 and ends up as code, 44, 1.
                            OutputCode.Push(constVal / 0x100);
                            OutputCode.Push(constVal % 0x100);
                        }
                        else
                        {
                            if (Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).ParamIndex > -1)
                            {
                                if (Shape.Operation == OperatorType.GetParameter)
                                {
                                    var biasedValue = FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).ParamIndex;
                                    // GetParameter writes its position among used parameters. That
                                    // position is the count of positive numbers with a
                                    // PlcParameters entry among the first ParamIndex entries of
                                    // ParameterNumbers. Example: [5, 0, 7, 9] with keys 5 and 9
                                    // and ParamIndex 3 gives 1.
                                    var usedparam = EditorPLCInfo.ParameterNumbers.Take(biasedValue).Count(x => PlcParameters.TryGetValue(x, out _) && x > 0);
                                    OutputCode.Push(usedparam);
                                }
                                else
                                    OutputCode.Push(Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).ParamIndex);
                            }
                            else
                            {
                                // An input without a parameter index emits 0 as its operand word.
                                OutputCode.Push(0);
                            }
                        }
                        // Pushed after the operand words, so in the array the code comes before
                        // them.
                        OutputCode.Push(Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).OperatorDetails().plcCode);
                    }
                    else
                    {
                        if (!Shape.Operation.IsForOuput() && Operator.GetInfo(Shape.Operation).postOperatorByteCount > 0)
                        {
                            // The index is pushed before the code, so in the array it follows the
                            // code, where CreateSchemeFromPLCCode skips it.
                            OutputCode.Push(IndexForOperator.CreateIndex(Shape.Operation));
                        }
                        OutputCode.Push(Models.FunctionsScheme.GetOperatorByGuid(Shape.UniqueId).OperatorDetails().plcCode);
                        // Recursing after this code is pushed puts this operator's own inputs
                        // before it in the final array.
                        ShapesBrowse(Shape, OutputCode);
                    }
                }
            }
        }
        /// <summary>
        /// Comparison for List.Sort on input ports. A port whose name contains "Input" sorts before
        /// null. Two Input ports sort by descending trailing number. Any other pair compares equal.
        /// Example: Input2 against Input0 returns -1, so Input2 comes first.
        /// </summary>
        public int CompareInputPorts(NPort portA, NPort portB) 
        { 
            if(portA == null) 
            { 
                if(portB == null) 
                    return 0; 
                else 
                { 
                    if(!String.IsNullOrEmpty(portB.Name) && portB.Name.Contains("Input")) 
                        return 1; 
                    else 
                        return 0; 
                } 
            } 
            else 
            { 
                if(portB == null) 
                { 
                    if(!String.IsNullOrEmpty(portA.Name) && portA.Name.Contains("Input")) 
                        return -1; 
                    else 
                        return 0; 
                } 
                else 
                { 
                    if(!String.IsNullOrEmpty(portA.Name) && portA.Name.Contains("Input") && !String.IsNullOrEmpty(portB.Name) && portB.Name.Contains("Input")) 
                    { 
                        // A suffix that is missing or not numeric leaves 0, so "Input" and
                        // "Input0" compare equal.
                        int intA; Int32.TryParse(portA.Name.Substring("Input".Length), out intA); 
                        int intB; Int32.TryParse(portB.Name.Substring("Input".Length), out intB); 
                        if(intA == intB) return 0; 
                        if(intB > intA) return  1; 
                        if(intA > intB) return -1; 
                    } 
                } 
            } 

            return 0; 
        }

        private void SaveToPlcFile(PlcDocument document, string fileName)
        {
            // Shows the wait cursor while saving, restored at the end.
            Cursor.Current = Cursors.WaitCursor;
            var manager = new NPersistencyManager();

            GetPLCData();

            // The code string, versions and section are filled in before SaveToFile writes them.
            document.PlcCode = EditorPLCInfo.PrepareDataForSaveInFile();
            document.HardWareTyp = VersionsFromSystem()[0].ToString();
            document.SoftWareVersion = IsbExtendedSoftwareVersion() ? VersionsFromSystem()[1].ToString() : string.Format("{0000000000}", VersionsFromSystem()[1].ToString());
            // Stored under kBranchName, the section LoadFromFile reads back.
            manager.PersistentDocument.Sections.Add(new NPersistentSection(kBranchName, document));
            SaveToFile(manager, fileName);
            ShowVersionsInfo(true);

            // Completed is true only when the configuration is compatible and
            // CheckDiagramForErrors(false) passes. The time is written in invariant culture as
            // "yyyy-MM-dd HH:mm:ss".
            dBExtension.SaveInfoToDB(new Dictionary<Fields, object>
            {
                [Fields.FileName] = fileName,
                [Fields.LastEditTime] = DateTime.Now.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) + " " + DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture),
                [Fields.HardwareTyp] = document.HardWareTyp,
                [Fields.SoftwareVersion] = document.SoftWareVersion,
                [Fields.PlcData] = document.PlcCode,
                [Fields.Completed] = IsCompatibleWithDeviceConfig() && CheckDiagramForErrors(false)
            });

            colRecentFiles.Add(fileName);
            DefaultFileName = fileName;
            // After a save, the drawing counts as unmodified.
            drwgView.Document.IsModified = false;
            Cursor.Current = Cursors.Default;
        }

        /// <summary>
        /// Это обобщающий метод, используемый для открытия файла и проверки на корректность
        /// </summary>
        /// <param name="pathToFile">Путь, если передан, то загрузка файла будет происходить по пути; Если путь передан, а значения параметров нет, то метод сам попытается загрузить файл</param>
        /// <param name="plcFileInfo">Чтобы проверку не конвертировать в установку, передаем информацию, загруженную с БД</param>
        private void CommonLoadPlcInfo(string pathToFile, LoadedFileInfo plcFileInfo = null)
        {
            Cursor.Current = Cursors.WaitCursor;
            // Any extension containing "plc" after lower-casing counts as a saved drawing whose
            // stored diagram can be shown directly.
            var openingByFile = Path.GetExtension(pathToFile).ToLowerInvariant().Contains("plc");
            var noFileInfo = plcFileInfo is null;
            // With no file info, or a path that is not a .plc file, the database is searched for a
            // saved file with the same code and versions, so its stored layout can replace a
            // generated one.
            if ((noFileInfo || !openingByFile))
            {
                var plcCode = string.Empty;
                var softwareVersion = string.Empty;
                var harwareType = string.Empty;
                if (noFileInfo)
                {
                    // Without passed info, the current editor code and system versions become the
                    // search keys.
                    plcCode = EditorPLCInfo.PrepareDataForSaveInFile();
                    harwareType = VersionsFromSystem()[0].ToString();

                    softwareVersion = VersionsFromSystem()[1].ToString();
                }
                else
                {
                    plcCode = plcFileInfo.PlcCode;
                    softwareVersion = plcFileInfo.SoftWareVersion;
                    harwareType = plcFileInfo.HardWareTyp;
                }

                var fileName = dBExtension?.SearchFileNameInDb(plcCode, softwareVersion, harwareType);
                if (!string.IsNullOrEmpty(fileName) && File.Exists(fileName))
                {
                    var fileInfo = ExtractPlcCodeFromFile(fileName);
                    // Only an exact match of the code string switches to that file. Otherwise the
                    // earlier values stay.
                    if (plcCode == fileInfo.PlcCode)
                    {
                        plcFileInfo = fileInfo;
                        pathToFile = fileName;
                        openingByFile = true;
                        noFileInfo = false;
                    }
                }
            }

            if (!noFileInfo)
            {
                VersionsFromFile = new string[]
                    { plcFileInfo.SoftWareVersion, plcFileInfo.HardWareTyp };

                var newInfo = EditorPLCInfo.CreateInstance();
                // The code is loaded into a fresh instance, so EditorPLCInfo stays unchanged if
                // loading fails or the load is aborted below.
                if (!newInfo.LoadPlcCode(plcFileInfo.PlcCode))
                {
                    NORROLIXMsgBox(sLanguage(2309).Replace("zzz", sLanguage(2330)).Replace("yyy", "FenneVik"), MsgBoxStyle.Critical, sLanguage(1924).Replace("zzz", sLanguage(2330)));
                    return;
                }

                if (DevicePLCInfo.CanBeConfigured)
                {
                    // Any result other than None stops the load before EditorPLCInfo is replaced.
                    var plcStatus = DevicePLCInfo.CheckPLCCompatibility(newInfo, true);
                    if (plcStatus != CauseInCompatibility.None)
                        return;
                }

                // Each limit is capped at the device's maximum. Example: 64 timers against a
                // device maximum of 32 becomes 32, and lower values are kept.
                if (newInfo.MaxConfig.iNoOfParameters > DevicePLCInfo.MaxConfig.iNoOfParameters)
                {
                    newInfo.MaxConfig.iNoOfParameters = DevicePLCInfo.MaxConfig.iNoOfParameters;
                }
                if (newInfo.MaxConfig.iNoOfVariables > DevicePLCInfo.MaxConfig.iNoOfVariables)
                {
                    newInfo.MaxConfig.iNoOfVariables = DevicePLCInfo.MaxConfig.iNoOfVariables;
                }
                if (newInfo.MaxConfig.iNoOfBinary > DevicePLCInfo.MaxConfig.iNoOfBinary)
                {
                    newInfo.MaxConfig.iNoOfBinary = DevicePLCInfo.MaxConfig.iNoOfBinary;
                }
                if (newInfo.MaxConfig.iNoOfTimers > DevicePLCInfo.MaxConfig.iNoOfTimers)
                {
                    newInfo.MaxConfig.iNoOfTimers = DevicePLCInfo.MaxConfig.iNoOfTimers;
                }
                if (newInfo.MaxConfig.iNoOfGovernors > DevicePLCInfo.MaxConfig.iNoOfGovernors)
                {
                    newInfo.MaxConfig.iNoOfGovernors = DevicePLCInfo.MaxConfig.iNoOfGovernors;
                }
                if (newInfo.MaxConfig.iCodeSize > DevicePLCInfo.MaxConfig.iCodeSize)
                {
                    newInfo.MaxConfig.iCodeSize = DevicePLCInfo.MaxConfig.iCodeSize;
                }
                if (newInfo.MaxConfig.iStackSize > DevicePLCInfo.MaxConfig.iStackSize)
                {
                    newInfo.MaxConfig.iStackSize = DevicePLCInfo.MaxConfig.iStackSize;
                }

                // Assigned before CreateSchemeFromPLCCode below, which reads EditorPLCInfo.
                EditorPLCInfo = newInfo;
                DefaultFileName = pathToFile;
            }
            else
            {
                // Software first, then hardware, the same order as the branch above.
                VersionsFromFile = new string[] { VersionsFromSystem()?[1] ?? "", VersionsFromSystem()?[0] ?? "" };
            }

            // The stored drawing is shown only for a .plc file with info. Otherwise the diagram is
            // rebuilt from EditorPLCInfo's code.
            if (!noFileInfo && openingByFile)
            {
                drwgView.Document = (NDrawingDocument)plcFileInfo.FileContent;
                drwgView.Document.AutoBoundsMode = AutoBoundsMode.CustomNonConstrained;
                drwgView.Refresh();
            }
            else
            {
                CreateSchemeFromPLCCode();
            }

            FillListWithCommonInfo();
            HideVersionPanel(false);

            // Skipped only when there is no info and the path is not a .plc file.
            if (!noFileInfo || openingByFile)
                AddAllElementsToScheme();

            FillListWithParams();

            UpdateAllShapeCaptionsByLanguage();
            drwgView.ViewportOrigin = new NPointF(-50.0f, -50.0f);
            // An empty path passes true to ShowVersionsInfo.
            ShowVersionsInfo(pathToFile == string.Empty);
            Cursor.Current = Cursors.Default;
        }

        /// <summary>
        /// Refreshes the caption of each customised composite shape through SetShapeCaption and
        /// leaves every other shape unchanged.
        /// </summary>
        private void UpdateAllShapeCaptionsByLanguage()
        {
            foreach (var shape in drwgView.Document.ActiveLayer.Children(NFilters.Shape2D))
                {
                if (shape is PlcCompositeShape composite)
                {
                    if (composite.Operation.IsCustomised())
                        SetShapeCaption(composite.UniqueId);
                }
            }
        }
    }
}
