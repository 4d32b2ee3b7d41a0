/*
 * Outputs 1 when the two input operators hold different results and 0 when they match. It
 * re-evaluates and publishes on every input change.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperator_NotEqual : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // For example, 4 against 5 gives 1, and 5 against 5 gives 0.
                this.Result = operator0.testOperator.Result != operator1.testOperator.Result ? 1 : 0;            
            }

            /// <summary>
            /// This Guid identifies the shape, and it is the value passed to ShowResult with each
            /// new result.
            /// </summary>
            public TestOperator_NotEqual(OperatorType _operatorType, Guid id) : base(_operatorType)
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
