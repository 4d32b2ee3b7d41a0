/*
 * Decides whether a connector end may be attached to a port by running five rule objects in a
 * fixed order. Each rule works out which shape is the source and which is the target from the port
 * and plug, and sets warningText when it finds a problem. The base ShowWarning then shows a
 * message box and returns true, which refuses the connection. ConnectionsIssues.Verification stops
 * at the first refusal, so the user sees at most one message. The timer rule behaves differently:
 * it can instead offer to turn the source block into a constant 0 and then allow the connection.
 */
using Nevron.Diagram;
using PLC.Utils;
using System.Collections.Generic;
using System.Linq;

namespace PLC.Models
{
    /// <summary>
    /// Its fields are filled once in the constructor, and subclasses read them in Check. An empty
    /// warningText means the rule found nothing.
    /// </summary>
    abstract class Rule
    {
        /// <summary>
        /// After the constructor runs, this is the shape whose input receives the connection,
        /// whichever end the user dragged.
        /// </summary>
        internal readonly PlcCompositeShape targetShape;
        internal readonly PlcCompositeShape sourceShape;
        /// <summary>
        /// Keeps the port as it was passed in. It is never swapped, so CheckOneConnection and
        /// CheckPortsType look at the port actually being plugged.
        /// </summary>
        internal readonly NPort targetPort;
        internal readonly NPlug targetPlug;
        internal readonly int targetInputIndex;
        internal string warningText = string.Empty;
        /// <summary>
        /// If either end has no composite shape, both shapes may stay null and targetInputIndex
        /// stays 0. Subclasses test the shapes for null before they use them.
        /// </summary>
        internal Rule(NPort _targetPort, NPlug _targetPlug)
        {
            targetPort = _targetPort;
            targetPlug = _targetPlug;
            // Looks at the connector that owns the plug and takes the shape at its far end, using
            // FromShape when ToShape is null.
            sourceShape = (PlcCompositeShape)(targetPlug.Shape.ToShape ?? targetPlug.Shape.FromShape);
            targetShape = (PlcCompositeShape)targetPort.Shape;
            if (targetShape != null && sourceShape != null)
            {
                // When the port is an output, the real input is at the other end of the connector,
                // so the roles of the two shapes are reversed below.
                if (targetPort.Name.Contains("Output"))
                {
                    // Takes the inward port from the connector's end plug, or from its start plug
                    // when the end plug has none.
                    NPort inPort = targetPlug.Shape.EndPlug.InwardPort ?? targetPlug.Shape.StartPlug.InwardPort;
                    // The input index is the last character of the port name, so only input
                    // numbers 0 to 9 parse; an output at the other end leaves 0 (CheckPortsType refuses it).
                    int.TryParse(inPort.Name.ToCharArray().Last().ToString(), out targetInputIndex);
                    targetShape = (PlcCompositeShape)(targetPlug.Shape.ToShape ?? targetPlug.Shape.FromShape);
                    sourceShape = (PlcCompositeShape)targetPort.Shape;
                } else targetInputIndex = int.Parse(targetPort.Name.ToCharArray().Last().ToString());
            }
        }
        internal virtual bool Check()
        {
            return ShowWarning(warningText);
        }
        /// <summary>
        /// Returns true only when a message was shown, and callers treat true as a refused
        /// connection. The title is text 1924 with "zzz" replaced by text 2330.
        /// </summary>
        internal virtual bool ShowWarning(string _warningText)
        {
            if (_warningText != string.Empty)
            {
                MessageService.NORROLIXMsgBox(_warningText,
                                          MessageService.MsgBoxStyle.Exclamation,
                                          Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)));
                return true;
            }
            return false;
        }
    }
    class CheckDirectConnection : Rule
    {
        public CheckDirectConnection(NPort _targetPort, NPlug _targetPlug) : base(_targetPort, _targetPlug) { }
        /// <summary>
        /// If both conditions hold, the same-shape text wins because it is assigned last. For
        /// example, a customised block wired to itself reports text 2299, not 2298.
        /// </summary>
        internal override bool Check()
        {
            if (sourceShape != null && targetShape != null)
            {
                if (targetShape.Operation.IsCustomised() && sourceShape.Operation.IsCustomised())
                {
                    warningText = Global.sLanguage(2298);
                }
                if (sourceShape.UniqueId == targetShape.UniqueId)
                {
                    warningText = Global.sLanguage(2299);
                }
            }
            return base.Check();
        }
    }
    class CheckOneConnection : Rule
    {
        public CheckOneConnection(NPort _targetPort, NPlug _targetPlug) : base(_targetPort, _targetPlug) { }
        /// <summary>
        /// Refuses the connection if the port already carries any plug, so each port accepts only
        /// one connector.
        /// </summary>
        internal override bool Check()
        {
            if (targetPort.Plugs != null 
                && targetPort.Plugs.Count > 0)
            {
                warningText = Global.sLanguage(2300);
            }
            return base.Check();
        }
    }
    class CheckPortsType : Rule
    {
        public CheckPortsType(NPort _targetPort, NPlug _targetPlug) : base(_targetPort, _targetPlug) { }
        /// <summary>
        /// Compares only port names. A connector whose start already sits on a port with the same
        /// name as the target, such as two outputs, is refused.
        /// </summary>
        internal override bool Check()
        {
            if (targetPlug.Shape.StartPlug.InwardPort != null
                && targetPlug.Shape.StartPlug.InwardPort.Name == targetPort.Name)
            {
                warningText = Global.sLanguage(2301);
            }
            return base.Check();
        }
    }
    class CheckInputShapeAsInput : Rule
    {
        public CheckInputShapeAsInput(NPort _targetPort, NPlug _targetPlug) : base(_targetPort, _targetPlug) { }
        /// <summary>
        /// Output blocks are skipped. For other blocks, the target's operator decides whether the
        /// source operation suits the input at targetInputIndex. The message replaces "xxx" with
        /// the shape's display text from FuncGetShapeText(0) or, if there is none, its Name.
        /// </summary>
        internal override bool Check()
        {
            if (sourceShape != null && targetShape != null
                && !targetShape.Operation.IsForOuput()
                && !FunctionsScheme.GetOperatorByGuid(targetShape.UniqueId).CheckInputOutputCompatibility(sourceShape.Operation, targetInputIndex))
            {
                warningText = Global.sLanguage(2302).Replace("xxx", targetShape.FuncGetShapeText != null ? targetShape.FuncGetShapeText(0) : (targetShape).Name);
            }
            return base.Check();
        }
    }
    /// <summary>
    /// Timer input check; its own ShowWarning returns true when the user takes the offer to
    /// convert with OK, and the offer never blocks the connection.
    /// </summary>
    class CheckInputShapesForTimer : Rule
    {
        public CheckInputShapesForTimer(NPort _targetPort, NPlug _targetPlug) : base(_targetPort, _targetPlug) { }
        internal override bool ShowWarning(string txt)
        {
            if (txt != string.Empty)
            {
                // OK runs the conversion branch below; Cancel leaves the source as it is.
                return MessageService.NORROLIXMsgBox(txt,
                                        MessageService.MsgBoxStyle.Exclamation | MessageService.MsgBoxStyle.OkCancel,
                                        Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330))) == (int)MessageService.MsgBoxResult.Ok;
            }
            return false;
        }
        /// <summary>
        /// Applies only to timer targets whose input "0" already has an element connected. A source
        /// that is not an input operation blocks the connection through the base message. An input
        /// source that is out of range only leads to an offer to convert it.
        /// </summary>
        internal override bool Check()
        {
            bool sourceIsNotInput = false;
            bool offerConversion = false;
            if (sourceShape != null
                && targetShape != null
                && targetShape.Operation.IsForTimer()
                && targetShape.GetConnectedElementByInputIndex("0") != null)
            {
                if (sourceShape.Operation.IsForInput())
                {
                    Operator sourceOperator = FunctionsScheme.GetOperatorByGuid(sourceShape.UniqueId);
                    // A parameter source is offered conversion when ParamIndex is above 0 and its
                    // parameter's unit is not "s" or its minimum is 0 or more.
                    if (sourceShape.Operation == OperatorType.GetParameter)
                    {
                        if (FunctionsScheme.GetOperatorByGuid(sourceShape.UniqueId).ParamIndex > 0
                        && (Global.PlcParameters[sourceOperator.testOperator.ParamNumbers(sourceOperator)].sUnit != "s"
                        || Global.PlcParameters[sourceOperator.testOperator.ParamNumbers(sourceOperator)].fParMin >= 0))
                        {
                            offerConversion = true;
                        }
                    } else
                    {
                        // Any input other than a constant is offered conversion, and so is a
                        // constant outside 0 to 100. For example, a constant 150 gets the offer
                        // and a constant 50 does not.
                        if (sourceShape.Operation != OperatorType.GetConstant
                            || sourceOperator.ConstValue > 100
                            || sourceOperator.ConstValue < 0)
                        {
                            offerConversion = true;
                        }
                    }
                } else
                {
                    sourceIsNotInput = true;
                }
            }
            if (sourceIsNotInput)
            {
                warningText = Global.sLanguage(2303);
                return base.ShowWarning(warningText);
            }
            else if (offerConversion)
            {
                warningText = Global.sLanguage(2304);
                // Accepting rewrites the source's Operator in the model to a constant 0, and the
                // connection still goes ahead.
                if (ShowWarning(warningText))
                {
                    Operator item = FunctionsScheme.GetOperatorByGuid(sourceShape.UniqueId);
                    item.Type = OperatorType.GetConstant;
                    item.ConstValue = 0;
                    return false;
                }
            }
            return false;
        }
    }

    class ConnectionsIssues
    {
        private readonly NPort targetPort;
        private readonly NPlug targetPlug;

        public ConnectionsIssues(NPort _targetPort, NPlug _targetPlug)
        {
            targetPort = _targetPort;
            targetPlug = _targetPlug;
        }

        /// <summary>
        /// Returns true only if every rule passes. The first rule whose Check returns true ends the
        /// loop.
        /// </summary>
        internal bool Verification()
        {
            foreach (Rule rule in CheckFields())
            {
                if (rule.Check())
                {
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// The rules are yielded lazily, so a rule after a refusal is never even constructed. The
        /// order also decides which message the user sees when several rules would fail.
        /// </summary>
        private IEnumerable<Rule> CheckFields()
        {
            yield return new CheckDirectConnection(targetPort, targetPlug);
            yield return new CheckOneConnection(targetPort, targetPlug);
            yield return new CheckPortsType(targetPort, targetPlug);
            yield return new CheckInputShapeAsInput(targetPort, targetPlug);
            yield return new CheckInputShapesForTimer(targetPort, targetPlug);
        }
    }
}
