/*
 * Compacts the editor's parameter number list so that every nonzero entry that PlcParameters knows
 * sits before the zero padding, and remaps each parameter-based operator's ParamIndex to the
 * entry's new position. The remapping runs before the list is replaced because it reads the old
 * positions. The editor then redraws the list, shape captions and scheme. Dispose releases the
 * designer components.
 */
using System;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Data;
using static PLC.Global;
using System.Linq;
using PLC.Models;
using Nevron.Diagram;
using Nevron.Diagram.Shapes;
using Nevron.Diagram.WinForm;
using Nevron.GraphicsCore;
using Nevron.Dom;
using Nevron.UI;
using Nevron.UI.WinForm;
using Nevron.UI.WinForm.Controls;
using Nevron.UI.WinForm.Docking;

namespace PLC
{
    public partial class MainPlcEditor : Form
    {

        #region ColumnNumberList Work

        private void NormalizeParameterList()
        {
            var lastNonZeroParameterIndex = EditorPLCInfo.ParameterNumbers.FindLastIndex(x => x > 0);
            // The list is already compact when every entry up to the last positive one is valid:
            // [5,7,0] gives 2 valid of 2 and nothing changes, while [5,0,7] gives 2 of 3. An
            // all-zero list gives -1, so 0 of 0 also skips.
            if (EditorPLCInfo.ParameterNumbers.Take(lastNonZeroParameterIndex + 1).Count(x => x > 0 && PlcParameters.TryGetValue(x, out _)) !=
                lastNonZeroParameterIndex + 1)
            {
                foreach (var idOperand in functionScheme.GetIdsAllOperators())
                {
                    if (FunctionsScheme.GetOperatorByGuid(idOperand).ParamIndex > -1 &&
                        FunctionsScheme.GetOperatorByGuid(idOperand).Type.IsBasedOnParameter())
                    {
                        var oldParamIndex = FunctionsScheme.GetOperatorByGuid(idOperand).ParamIndex;
                        // The new position counts the valid entries before the old one: with
                        // [5,0,7] an operator at index 2 moves to 1, one at index 1 is unset (-1).
                        var oldParameter = EditorPLCInfo.ParameterNumbers.ElementAtOrDefault(oldParamIndex);
                        // An index past the list end reads as 0, so that operator is also unset.
                        var newParamIndex = oldParameter > 0 && PlcParameters.TryGetValue(oldParameter, out _)
                            ? EditorPLCInfo.ParameterNumbers.Take(oldParamIndex).Count(x => x > 0 && PlcParameters.TryGetValue(x, out _))
                            : -1;

                        FunctionsScheme.GetOperatorByGuid(idOperand).ParamIndex = newParamIndex;
                    }
                }


                var newParameters = EditorPLCInfo.ParameterNumbers.Where(x => x > 0 && PlcParameters.TryGetValue(x, out _)).ToList();
                // Zero padding keeps the original length, so [5,0,7] becomes [5,7,0].
                newParameters.AddRange(Enumerable.Repeat(0, EditorPLCInfo.ParameterNumbers.Count - newParameters.Count));
                EditorPLCInfo.ParameterNumbers = newParameters;
                // The list, captions and scheme are refreshed only after both the indexes and the
                // list have changed.
                FillListWithParams();
                UpdateAllShapeCaptionsByLanguage();
                functionScheme.RefreshUI();
            }
        }

        #endregion

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // The components are released only on an explicit dispose, not during finalization.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
