/*
 * Models an off-delay timer. While input 0 is 1 the output is 1; once input 0 leaves 1, the output
 * holds 1 for the number of seconds in the second operator's constant and then falls to 0. A
 * one-shot timer drives the fall, and its Elapsed handler runs on a thread-pool thread and
 * publishes the change itself.
 */
using System;
using System.Timers;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorTimerOff : TestModelOperator
        {
            private System.Timers.Timer _timer;
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                if (operator0.testOperator.Result == 1)
                {
                    _timer.Stop();
                    this.Result = 1;
                    return;
                }
                if(operator1.ConstValue == 0)
                {
                    this.Result = operator0.testOperator.Result;
                    return;
                }
                // The constant is in seconds, so 3 becomes an interval of 3000 ms.
                _timer.Interval = operator1.ConstValue * 1000;
                _timer.Enabled = true;
                this.Result = 1;
            }

            public TestOperatorTimerOff(OperatorType _operatorType, Guid id) : base(_operatorType)
            {
               this.ShapeId = id;
                _timer = new System.Timers.Timer();
                _timer.Elapsed += OnTimedEvent;
                _timer.AutoReset = false;
            }

            private void OnTimedEvent(object sender, ElapsedEventArgs e)
            {
                // When AllowTestExecution is false, the elapsed event is ignored and the output
                // stays at 1.
                if (AllowTestExecution)
                {
                    this.Result = 0;
                    _timer.Stop();
                    ShowResult?.Invoke(this.ShapeId, this.ResultToString());
                }
            }

            internal override void Operator_ResultChanged(object sender, Guid e)
            {
                ResultsAction();
                ShowResult?.Invoke(this.ShapeId, this.ResultToString());
            }
        }
    }
}
