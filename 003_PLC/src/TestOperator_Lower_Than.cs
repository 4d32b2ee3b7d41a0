/*
 * Outputs 1 when the first input's result is strictly less than the second's, and 0 otherwise. The
 * value is recomputed and shown each time an input changes.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperator_Lower_Than : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // Input 0 is the left operand: 3 against 5 gives 1, 5 against 3 gives 0, and equal
                // values give 0.
                this.Result = operator0.testOperator.Result < operator1.testOperator.Result ? 1 : 0;
            }

            public TestOperator_Lower_Than(OperatorType _operatorType, Guid id) : base(_operatorType)
            {
                this.ShapeId = id;
            }

            /// <summary>
            /// The sender and Guid arguments are ignored, and both inputs are re-read from
            /// FunctionsScheme.
            /// </summary>
            internal override void Operator_ResultChanged(object sender, Guid e)
            {
                ResultsAction();
                ShowResult?.Invoke(this.ShapeId, this.ResultToString());
            }
        }
    }
}
