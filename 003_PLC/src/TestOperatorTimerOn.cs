/*
 * Models an on-delay timer. The output becomes 1 only after input 0 has been non-zero for the
 * number of seconds in the second operator's constant, and it drops to 0 as soon as input 0 is 0.
 * The timer does not auto-reset, so it fires once per start; its Elapsed handler sets the output
 * and publishes it, while input changes republish through Operator_ResultChanged.
 */
using System;
using System.Timers;

namespace PLC
{
    namespace Models
    {
        internal class TestOperatorTimerOn : TestModelOperator
        {
            private System.Timers.Timer _timer;
            internal override void ResultsAction()
            {
                Operator operator0 = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
                Operator operator1 = FunctionsScheme.GetOperatorByGuid(Input1ShapeId);
                // Input 0 at 0 sets the output to 0 at once. A timer that is already running is
                // stopped here.
                if (operator0.testOperator.Result == 0) 
                {
                    _timer.Stop();
                    this.Result = 0;
                    return;
                }
                // A delay of 0 skips the timer and passes input 0 straight through to the output.
                if (operator1.ConstValue == 0)
                {
                    this.Result = operator0.testOperator.Result;
                    return;                    
                }
                // With a constant of 2 the interval is 2000 ms, and the output stays 0 until the
                // Elapsed handler runs.
                _timer.Interval = operator1.ConstValue * 1000;
                _timer.Enabled = true;
                this.Result = 0;
            }
            public TestOperatorTimerOn(OperatorType _operatorType, Guid id) : base(_operatorType)
            {
                this.ShapeId = id;
                _timer = new System.Timers.Timer();
                _timer.Elapsed += OnTimedEvent;
                _timer.AutoReset = false;
            }

            private void OnTimedEvent(object sender, ElapsedEventArgs e)
            {
                if (AllowTestExecution)
                {
                    this.Result = 1;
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
