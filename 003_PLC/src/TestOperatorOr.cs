/*
 * Computes a logical OR of two operators looked up by shape Guid. It pushes the new value to
 * ShowResult whenever an input change is signalled.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorOr : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // The output is 1 if either input, truncated to int, is above zero, and 0 only
                // when both are zero or below. For example, 0 and 2 give 1.
                Result = (int)operator0.testOperator.Result > 0 || (int)operator1.testOperator.Result > 0 ? 1 : 0;
            }

            public TestOperatorOr(OperatorType _operatorType, Guid id) : base(_operatorType)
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
