/*
 * Inverts a single upstream operator and reads only input 0. The output is 0 when that input's
 * result is above zero and 1 otherwise, recomputed and shown on each change.
 */
using System;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorNot : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                // Zero or a negative input gives 1, and any positive input, such as 3, gives 0.
                Result = operator0.testOperator.Result > 0 ? 0 : 1;
            }

            public TestOperatorNot(OperatorType _operatorType, Guid id) : base(_operatorType)
            {
                this.ShapeId = id;
            }

            internal override void Operator_ResultChanged(object sender, Guid e)
            {
                ResultsAction();
                ShowResult?.Invoke(this.ShapeId, this.ResultToString());
            }

            /// <summary>
            /// The text sent to ShowResult is the bare numeric Result.
            /// </summary>
            internal override string ResultToString()
            {
                return this.Result.ToString();
            }
        }
    }
}
