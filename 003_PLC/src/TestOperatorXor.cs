/*
 * Outputs 1 when two upstream operators differ after truncation to int, and 0 when they match. The
 * value is recomputed and shown whenever an input signals a change.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorXor : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // Inputs are compared as ints rather than as true/false values, so 1 and 2 give 1
                // even though both are non-zero, while 0 and 0 give 0.
                Result = (int)operator0.testOperator.Result == (int)operator1.testOperator.Result ? 0 : 1;
            }

            public TestOperatorXor(OperatorType _operatorType, Guid id) : base(_operatorType)
            {
                this.ShapeId = id;
            }

            internal override void Operator_ResultChanged(object sender, Guid e)
            {
                ResultsAction();
                ShowResult?.Invoke(this.ShapeId, this.ResultToString());
            }
        }
    }
}
