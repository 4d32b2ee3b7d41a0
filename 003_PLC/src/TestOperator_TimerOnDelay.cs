/*
 * Compares two inputs and outputs 1 or 0, choosing the comparison rule by the type of input 0. It
 * re-evaluates and publishes the result on each input change.
 */
using System;
using System.Timers;

namespace PLC
{
    namespace Models
    {
        internal class TestOperator_TimerOnDelay : TestModelOperator
        {
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // When input 0 is a constant, its ConstValue is the threshold and the test is
                // inclusive, so 5 against 5 gives 1. Otherwise the test against input 0's live
                // result is strict, so 5 against 5 gives 0.
                if (operator0.Type == OperatorType.GetConstant)
                {
                    this.Result = operator1.testOperator.Result >= operator0.ConstValue ? 1 : 0;
                    return;
                }
                this.Result = operator1.testOperator.Result > operator0.testOperator.Result ? 1 : 0;
            }

            public TestOperator_TimerOnDelay(OperatorType _operatorType, Guid id) : base(_operatorType)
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
