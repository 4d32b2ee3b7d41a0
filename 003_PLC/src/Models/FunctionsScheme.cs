/*
 * Holds the model behind the diagram: a static map from shape id to Operator, plus a map from
 * customised shapes to their text-view shapes. The owner reaches the UI, code generation and
 * parameter lookups through delegate fields, and any of these may be left unset. Every change
 * calls RefreshUI, which always recomputes the statistics but invokes the display callbacks only
 * once IsDataLoaded is true. Setting IsDataLoaded to true after a load replays the per-operator
 * info and refreshes once. For test runs, the Connection*TestInfoUpdate methods make a source
 * operator's ResultChanged call the target's handler, and RunTest starts this from every input
 * operator.
 */
using Nevron.Diagram;
using Nevron.Dom;
using PLC.Forms;
using PLC.Utils;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PLC.Models
{
    internal class FunctionsScheme
    {
        /// <summary>
        /// Static so that the static GetOperatorByGuid can serve the connection rules. Constructing
        /// a FunctionsScheme replaces both maps, which drops every operator recorded by an earlier
        /// instance.
        /// </summary>
        private static Dictionary<Guid, Operator> Operators;
        /// <summary>
        /// Maps a customised operator's shape id to the id of its text view. Other operator types
        /// never get an entry.
        /// </summary>
        private static Dictionary<Guid, Guid> TextViews;
        private Dictionary<Global.StatisticDiagram, int> diagramInfo;
        internal Action<Guid> ShowInputOutputInfo;
        internal Action<Guid, String> ShowTestValueAction;
        internal Func<Operator, int> UsedParamNumbers;
        internal bool isSchemeCompletead;
        internal Func<int[]> GetPLCCode;
        internal Action ShowSchemeInfo;
        internal Action<bool> ShowErrorsInfo;
        internal Func<bool> IsMarkElements;
        internal Func<int> GetUsedParameterCount;
        internal EventHandler SchemeChanged;
        internal Func<Guid, Operator, Guid> CreateTextView;
        private bool isDataLoaded;
        internal FunctionsScheme()
        {
            Operators = new Dictionary<Guid, Operator>();
            TextViews = new Dictionary<Guid, Guid>(); 
        }
        public bool IsDataLoaded
        {
            get { return isDataLoaded; }
            // Setting false only stores the flag. Setting true invokes ShowInputOutputInfo for
            // each current operator and then RefreshUI.
            set
            {
                isDataLoaded = value;
                if (isDataLoaded)
                {
                    foreach (Operator item in Operators.Values)
                    {
                        ShowInputOutputInfo?.Invoke(item.ShapeiD);
                    }
                    RefreshUI();
                }
            }
        }
        internal int[] TemporaryPlcCode { get; set; }
        /// <summary>
        /// ServiceText shapes are not modelled. The test delegates are attached before the operator
        /// is stored. A repeated id makes Dictionary.Add throw and stops before any UI update.
        /// </summary>
        internal void AddOperator(OperatorType type, Guid id, int paramIndex, double constValue, bool isAddViewElement = true)
        {
            if (type == OperatorType.ServiceText) return;
            Operator newitem = new Operator(type, id, paramIndex, constValue); 
            newitem.testOperator.ShowResult = ShowTestValueAction;
            newitem.testOperator.ParamNumbers = UsedParamNumbers;
            Operators.Add(id, newitem);
            if (type.IsCustomised())
            {
                newitem.ParamIndexChanged += Operator_ParamIndexChanged;
                if (isAddViewElement)
                {
                    // With no CreateTextView set, a fresh random Guid is recorded. A callback
                    // result of Guid.Empty means no view is recorded.
                    Guid textViewId = CreateTextView?.Invoke(id, newitem) ?? Guid.NewGuid();
                    if (textViewId != Guid.Empty)
                        TextViews.Add(id, textViewId);
                }
            }
            RefreshUI();
            if (isDataLoaded)
            {
                ShowInputOutputInfo?.Invoke(id);
            }
        }

        internal void AddOperator(PlcCompositeShape diagramElement)
        {
            AddOperator(diagramElement.Operation, diagramElement.UniqueId, diagramElement.Operation.IsCustomised() ? diagramElement.ParamIndex : 0, diagramElement.ConstValue);
        }
        /// <summary>
        /// Outside a loaded scheme the id pair is ignored. An id that is already present makes
        /// Dictionary.Add throw.
        /// </summary>
        internal void RecoveryTextView(Guid shapeId, Guid idView)
        {
            if (isDataLoaded) TextViews.Add(shapeId, idView);
        }

        /// <summary>
        /// Sets the static DebugModeTest flag and then calls the result handler of every input
        /// operator with a new Guid. Results reach later operators only through the ResultChanged
        /// links made by the connection updates.
        /// </summary>
        internal void RunTest()
        {
            DebugModeTest.IsExecuted = true;
            foreach (Operator op in Operators.Values)
            {
                if (op.IsInput) op.testOperator.Operator_ResultChanged(null, Guid.NewGuid());
            }
        }
        internal void Operator_ParamIndexChanged(object sender, Guid e)
        {
            ShowInputOutputInfo?.Invoke(e);
            RefreshUI();
        }

        /// <summary>
        /// The target records which shape feeds its input 0. The source's ResultChanged is then
        /// pointed at the target's handler, replacing any earlier link because it is assigned
        /// rather than added. Both ids must exist, or the indexer throws KeyNotFoundException.
        /// </summary>
        internal void Connection0TestInfoUpdate(Guid id, Guid Input0Id)
        {
            if (Input0Id != Guid.Empty)
            { 
                Operators[id].testOperator.Input0ShapeId = Input0Id;
                Operators[Input0Id].testOperator.ResultChanged = Operators[id].testOperator.Operator_ResultChanged; 
            }
        }
        internal void Connection1TestInfoUpdate(Guid id, Guid Input1Id)
        {
            if (Input1Id != Guid.Empty)
            {
                Operators[id].testOperator.Input1ShapeId = Input1Id;
                // Timer targets record their input-1 source but do not receive its result changes.
                if (!Operators[id].Type.IsForTimer()) Operators[Input1Id].testOperator.ResultChanged = Operators[id].testOperator.Operator_ResultChanged;
            }
        }
        /// <summary>
        /// Clears the removed operator's own ResultChanged before deleting it and its text-view
        /// entry. The id must exist.
        /// </summary>
        internal void RemoveOperator(INDiagramElement diagramElement)
        {
            Operators[diagramElement.UniqueId].testOperator.ResultChanged = null;
            Operators.Remove(diagramElement.UniqueId);
            TextViews.Remove(diagramElement.UniqueId);
            RefreshUI();
        }

        internal void UpdateTestOperatorAction(Guid id)
        {
            Operators[id].testOperator.ResultChanged = null;
        }
        internal void UpdateOperatorType(Guid id, Operator op)
        {
            UpdateOperatorType(id, op.Type, op.ParamIndex, op.ConstValue);
        }
        /// <summary>
        /// An unknown id is ignored. A constant value is kept only for GetConstant. For example,
        /// switching to GetParameter with 5.0 stores ConstValue 0.
        /// </summary>
        internal void UpdateOperatorType(Guid id, OperatorType opType, int paramIndex, double constValue = 0)
        {
            if (Operators.TryGetValue(id, out Operator item))
            {
                Operators[id].Type = opType;
                Operators[id].ParamIndex = paramIndex;
                Operators[id].ConstValue = ((opType == OperatorType.GetConstant) ? constValue : 0d);
                ShowInputOutputInfo?.Invoke(id);
                RefreshUI();
            }
        }

        /// <summary>
        /// The statistics cache is rebuilt even before loading, so GetDiagramInfoByItem stays
        /// current. The callbacks run in order: scheme info, error marking (false if IsMarkElements
        /// is unset), then SchemeChanged with null arguments.
        /// </summary>
        internal void RefreshUI()
        {
            diagramInfo = GetDiagramInfo();
            if (isDataLoaded)
            {
                ShowSchemeInfo?.Invoke();
                ShowErrorsInfo?.Invoke(IsMarkElements?.Invoke() ?? false);
                SchemeChanged?.Invoke(this, null);
            }

        }
        internal static Operator GetOperatorByGuid(Guid guid)
        {
            return Operators[guid];
        }

        /// <summary>
        /// Only GetParameter operators count. Variable blocks with the same index do not.
        /// </summary>
        internal bool IsParameterInUse(int paramIndex)
        {

            if (Operators.Values.ToArray().Length > 0)
            {
                foreach (Operator item in Operators.Values.ToArray())
                {
                    if (item.Type == OperatorType.GetParameter && item.ParamIndex == paramIndex) return true;
                }
            }
            return false;
        }


        internal Guid[] GetIdsAllOperators()
        {
            return Operators.Keys.ToArray();
        }

        internal Operator[] GetAllOperators()
        {
            return Operators.Values.ToArray();
        }

        /// <summary>
        /// An unknown shape id gives a new random Guid, so each call for it returns a different
        /// value.
        /// </summary>
        internal Guid GetTextViewIdByShapeId(Guid id)
        {
            return TextViews.TryGetValue(id, out Guid IdView) ? IdView : Guid.NewGuid();
        }

        /// <summary>
        /// Updates the info and error displays while still loaded, then resets the backing field
        /// directly, so no replay happens and SchemeChanged is not raised.
        /// </summary>
        internal void RemoveAllOperators()
        {
            Operators.Clear();
            TextViews.Clear();
            diagramInfo?.Clear();
            if (isDataLoaded)
            {
                ShowSchemeInfo?.Invoke();
                ShowErrorsInfo?.Invoke(IsMarkElements?.Invoke() ?? false);
            }
            isDataLoaded = false;
        }
        /// <summary>
        /// Stack size is worked out from freshly generated code on every call, and that code is
        /// kept in TemporaryPlcCode. Other items come from the cache built by the last RefreshUI,
        /// or 0 if it has none.
        /// </summary>
        internal int GetDiagramInfoByItem(Global.StatisticDiagram item)
        {
            if (item == Global.StatisticDiagram.Stacksize) {
                TemporaryPlcCode = GetPLCCode?.Invoke();
                int maxStackSize = 0;
                if (TemporaryPlcCode != null && TemporaryPlcCode.Length > 0)
                {
                    int stackSize = 0;
                    // Walks the opcodes, skipping each one's operand bytes, and records the peak
                    // running stack. For example, with [A, x, B], where A has 1 operand byte and
                    // adds 2 and B has none and removes 1, i goes 0, 2, 3, the stack goes 2 then
                    // 1, and the peak is 2.
                    for (int i = 0; i < TemporaryPlcCode.Length;)
                    {
                        var operatorInfo = Operator.GetInfo(Operator.GetOperatorByCode(TemporaryPlcCode[i]));
                        stackSize += operatorInfo.ChangeStackSizeInBytes;
                        i = i + operatorInfo.postOperatorByteCount + 1;
                        if (stackSize > maxStackSize)
                        {
                            maxStackSize = stackSize;
                        }
                    }
                }
                return maxStackSize > 0 ? maxStackSize : 0;
            }
            else
              return diagramInfo != null && diagramInfo.TryGetValue(item, out int value) ? value : 0;
        }

        /// <summary>
        /// Each modelled operator adds its operand bytes plus one opcode byte to Codesize. Timers
        /// and governors are counted per block. Types not listed add nothing.
        /// </summary>
        private Dictionary<Global.StatisticDiagram, int> GetDiagramInfo()
        {
            Dictionary<Global.StatisticDiagram, int> diagramElementsInfo = new Dictionary<Global.StatisticDiagram, int>();
            // Adds to the running total for an item, creating the entry on first use.
            void AddInfoToColl(Global.StatisticDiagram item, int addedValue)
            {
                if (diagramElementsInfo.TryGetValue(item, out int res))
                {
                    res += addedValue;
                    diagramElementsInfo[item] = res;
                }
                else
                    diagramElementsInfo.Add(item, addedValue);
            }
            var usedBinaryIndexes = new List<int>();
            var usedVariableIndexes = new List<int>();
            foreach (var diagramElement in Operators.Values)
            {
                switch (diagramElement.Type)
                {
                    case OperatorType.TimerOnDelay:
                    case OperatorType.TimerOffDelay:
                        {
                            AddInfoToColl(Global.StatisticDiagram.Timers, 1);
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    case OperatorType.Not: case OperatorType.Or: case OperatorType.Xor: case OperatorType.And:
                    case OperatorType.Lower_Equal: case OperatorType.Greater_Equal: case OperatorType.Lower_Than: case OperatorType.Greater_Than: case OperatorType.Equal: case OperatorType.Not_Equal:
                        {
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    case OperatorType.GetParameter:
                        {
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    case OperatorType.GetConstant:
                        {
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    case OperatorType.GetVar:
                    case OperatorType.SetVar: // Single variable
                        {
                            // A variable index is counted once, however many get and set blocks
                            // use it; negative indexes are unassigned and skipped. Every block
                            // adds its code bytes.
                            if (diagramElement.ParamIndex > -1 && !usedVariableIndexes.Contains(diagramElement.ParamIndex))
                            {
                                usedVariableIndexes.Add(diagramElement.ParamIndex);
                                AddInfoToColl(Global.StatisticDiagram.Variables, 1);
                            }
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    // Binary indexes are tracked apart from variable indexes, so index 2 used both
                    // as a variable and as a binary counts once in each total.
                    case OperatorType.GetBinaryVar: // Single binary
                    case OperatorType.SetBinaryVar: // Single binary
                        {
                            if (diagramElement.ParamIndex > -1 && !usedBinaryIndexes.Contains(diagramElement.ParamIndex))
                            {
                                usedBinaryIndexes.Add(diagramElement.ParamIndex);
                                AddInfoToColl(Global.StatisticDiagram.Binaries, 1);
                            }
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                    case OperatorType.Governor:
                        {
                            AddInfoToColl(Global.StatisticDiagram.Governors, 1);
                            AddInfoToColl(Global.StatisticDiagram.Codesize, diagramElement.OperatorDetails().postOperatorByteCount + 1);
                            break;
                        }
                }
            }
            // Always adds the Parameters entry, with 0 when GetUsedParameterCount is unset.
            AddInfoToColl(Global.StatisticDiagram.Parameters, GetUsedParameterCount?.Invoke() ?? 0);
            return diagramElementsInfo;
        }
    }
}
