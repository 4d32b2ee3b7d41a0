/*
 * Lets the user change a block's operator type and the value that goes with it. The constructor
 * builds the list of types: the block's own group, filtered by device version and by input or
 * output direction. It also fills the parameter list and preselects the block's current values.
 * Changing the type shows only the matching controls and sets the index range. OK builds a new
 * Operator with the block's id, a per-type paramIndex and a constant. For a parameter, OK also
 * records which slot gets which parameter number so the caller can apply it; invalid input returns
 * early and keeps the dialog open.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using PLC.Models;
using PLC.Utils;

namespace PLC.Forms
{
    /// <summary>
    /// Block properties dialog: the operator type within the block's group and, by type, the parameter,
    /// the constant or the variable index. ids[0] is the block, ids[1] the element on the chosen input,
    /// ids[2] the element on the other input; inputIndex is the input of the next block this one feeds.
    /// </summary>
    internal partial class FrmContextMenuItem : Form, Global.IOperatorUpdateInfo
    {
        private readonly Global.CommonInfo editorInfo;
        private readonly int inputIndex;
        private readonly Guid[] ids;
        private readonly Operator currentOperator;
        private readonly List<OperatorType> operatorTypes;
        private readonly List<int> parameterNumbers;

        public Operator OperatorInfo { get; private set; }
        /// <summary>
        /// Stays -1 unless OK is pressed with GetParameter chosen, so the caller can tell whether a
        /// parameter slot must change.
        /// </summary>
        public int ParameterIndexToChange { get; private set; } = -1;
        public int NewParameterNumber { get; private set; }

        public FrmContextMenuItem(Global.CommonInfo editorInfo, int inputIndex, Guid[] ids)
        {
            InitializeComponent();
            this.editorInfo = editorInfo;
            this.inputIndex = inputIndex;
            this.ids = ids;
            currentOperator = FunctionsScheme.GetOperatorByGuid(ids[0]);

            // Only the types of the block's own group that the device version supports; an input stays
            // an input and an output an output.
            operatorTypes = LibraryGroups.GetOperatorsByGroup(LibraryGroups.GetGroupByOperator(currentOperator.Type))
                .Where(t => Operator.GetInfo(t).MinVersionForUse <= editorInfo.iVersion)
                .Where(t => !currentOperator.Type.IsForInput() || t.IsForInput())
                .Where(t => !currentOperator.Type.IsForOuput() || t.IsForOuput())
                .ToList();
            if (!operatorTypes.Contains(currentOperator.Type))
            {
                operatorTypes.Insert(0, currentOperator.Type);
            }
            foreach (OperatorType type in operatorTypes)
            {
                // Shows the shape text with the enum name in brackets, or the enum name alone when
                // the text is empty or not a string.
                cboType.Items.Add(Shapes.FuncShapeText(type).Invoke(1) is string s && s.Length > 0 ? s + " (" + type + ")" : type.ToString());
            }

            // Key 0 is left out; with no parameter table the list is empty and nothing can be
            // picked.
            parameterNumbers = Global.PlcParameters == null ? new List<int>() : Global.PlcParameters.Keys.Where(k => k > 0).ToList();
            foreach (int number in parameterNumbers)
            {
                cboParameter.Items.Add(number + " - " + Global.PlcParameters[number].sName);
            }

            cboType.SelectedIndex = operatorTypes.IndexOf(currentOperator.Type);
            int currentNumber = editorInfo.GetParamNumber(currentOperator);
            // A number not in the list gives -1, so nothing is selected and OK stays ineffective
            // until the user picks one.
            cboParameter.SelectedIndex = parameterNumbers.IndexOf(currentNumber);
            txtConstant.Text = currentOperator.ConstValue.ToString();
            // Clamps the value so NumericUpDown does not throw on it; for example, a ParamIndex of
            // -1 becomes 0.
            numIndex.Value = Math.Max(0, Math.Min(numIndex.Maximum, currentOperator.ParamIndex));
            Text = Global.sLanguage?.Invoke(1566) ?? Text;
        }

        /// <summary>
        /// Falls back to the block's own type while nothing is selected.
        /// </summary>
        private OperatorType SelectedType => cboType.SelectedIndex >= 0 ? operatorTypes[cboType.SelectedIndex] : currentOperator.Type;

        private void cboType_SelectedIndexChanged(object sender, EventArgs e)
        {
            OperatorType type = SelectedType;
            lblParameter.Visible = cboParameter.Visible = type == OperatorType.GetParameter;
            lblConstant.Visible = txtConstant.Visible = type == OperatorType.GetConstant;
            bool isVar = type == OperatorType.GetVar || type == OperatorType.SetVar;
            bool isBinary = type == OperatorType.GetBinaryVar || type == OperatorType.SetBinaryVar;
            lblIndex.Visible = numIndex.Visible = isVar || isBinary;
            // Binary variables are counted in 16s: an iNoOfBinary of 4 gives 64 indexes, so the
            // maximum is 63. The Math.Max keeps the maximum at 0 or more when the count is 0.
            int count = isVar ? editorInfo.MaxConfig.iNoOfVariables : editorInfo.MaxConfig.iNoOfBinary * 16;
            numIndex.Maximum = Math.Max(0, count - 1);
        }

        private void cmdOk_Click(object sender, EventArgs e)
        {
            OperatorType type = SelectedType;
            int paramIndex = currentOperator.ParamIndex;
            double constValue = 0;
            switch (type)
            {
                case OperatorType.GetParameter:
                    if (cboParameter.SelectedIndex < 0)
                    {
                        return;
                    }
                    NewParameterNumber = parameterNumbers[cboParameter.SelectedIndex];
                    // The slot that already holds the parameter, else the block's own slot, else a free one.
                    ParameterIndexToChange = editorInfo.ParameterNumbers.IndexOf(NewParameterNumber);
                    if (ParameterIndexToChange < 0)
                    {
                        ParameterIndexToChange = currentOperator.Type == OperatorType.GetParameter && currentOperator.ParamIndex >= 0
                            ? currentOperator.ParamIndex : editorInfo.ParameterNumbers.IndexOf(0);
                    }
                    paramIndex = ParameterIndexToChange;
                    break;
                case OperatorType.GetConstant:
                    // Parsing uses the current culture; on failure OK does nothing.
                    if (!double.TryParse(txtConstant.Text, out constValue))
                    {
                        return;
                    }
                    // A constant takes the time format on a timer's delay input, else the format of the
                    // parameter on the other input of the block it feeds.
                    Operator target = ids.Length > 1 && ids[1] != Guid.Empty ? FunctionsScheme.GetOperatorByGuid(ids[1]) : null;
                    Operator other = ids.Length > 2 && ids[2] != Guid.Empty ? FunctionsScheme.GetOperatorByGuid(ids[2]) : null;
                    if (target != null && target.Type.IsForTimer() && inputIndex == 1)
                    {
                        paramIndex = (int)Global.CommonInfo.ParameterConstType.Time;
                    }
                    else
                    {
                        // The result is -1 when the other input holds no parameter block.
                        paramIndex = other != null && other.Type == OperatorType.GetParameter ? other.ParamIndex : -1;
                    }
                    break;
                case OperatorType.GetVar:
                case OperatorType.SetVar:
                case OperatorType.GetBinaryVar:
                case OperatorType.SetBinaryVar:
                    // Every other type keeps the block's old ParamIndex, and constValue stays 0
                    // except for constants.
                    paramIndex = (int)numIndex.Value;
                    break;
            }
            // Passing ids[0] keeps the block's identity, so the caller replaces its settings in
            // place.
            OperatorInfo = new Operator(type, ids[0], paramIndex, constValue);
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
