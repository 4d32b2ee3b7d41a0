/*
 * Computes a logical AND of two upstream operators, which it looks up by shape Guid. It recomputes
 * the result and republishes it whenever an input reports a change.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorAnd : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // Each input counts as true when its Result, cast to int, is above zero. For
                // example, inputs 3 and 1 give 1, and inputs 3 and 0 give 0.
                this.Result = (int)operator0.testOperator.Result > 0 && (int)operator1.testOperator.Result > 0 ? 1 : 0;
            }

            public TestOperatorAnd(OperatorType _operatorType, Guid id) : base(_operatorType)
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
