/*
 * Test-run calculator for source operators. It reads the current value of the configured PLC
 * parameter, or the operator's constant for GetConstant, and sends the formatted text to the
 * shape.
 */
using System;

namespace PLC.Models
{
    internal class TestInputOperator : TestModelOperator
    {
        public TestInputOperator(OperatorType _operatorType, System.Guid id) : base(_operatorType)
        {
            ShapeId = id;
        }
        private int paramNumber;

        internal override void ResultsAction()
        {
            Operator currentOperator = FunctionsScheme.GetOperatorByGuid(ShapeId);

            // Without a ParamNumbers delegate the parameter number falls back to 0. That number
            // also sets the format and unit used for a constant.
            paramNumber = ParamNumbers?.Invoke(currentOperator) ?? 0;
            if (currentOperator.Type == OperatorType.GetConstant)
            {
                Result = currentOperator.ConstValue;
                return;
            }

            Result = Global.PlcParameters[paramNumber].fValue;
        }

        internal override void Operator_ResultChanged(object sender, System.Guid e)
        {
            ResultsAction();
            ShowResult?.Invoke(ShapeId, ResultToString());
        }

        internal override string ResultToString()
        {
            return Global.ValueInParamFormat(paramNumber, Result, false) + " " + Global.PlcParameters[paramNumber].sUnit;
        }
    }
}
