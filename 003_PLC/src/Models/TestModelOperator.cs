/*
 * Base for test-mode calculators, each tied to one diagram shape by ShapeId. Result starts as NaN.
 * Its setter stores a value and announces it through ResultChanged only while callTestAllowed
 * returns true. Subclasses recompute in ResultsAction and report text through ShowResult.
 */
using System;

namespace PLC.Models
{
    internal abstract class TestModelOperator
    {
        internal EventHandler<Guid> ResultChanged;
        internal Func<bool> callTestAllowed;
        internal Func<Operator, int> ParamNumbers;
        internal readonly OperatorType operatorType;

        internal TestModelOperator(OperatorType _operatorType)
        {
            operatorType = _operatorType;
        }

        internal Guid Input0ShapeId { get; set; }

        internal Guid Input1ShapeId { get; set; }

        internal Guid ShapeId { get; set; }

        internal bool AllowTestExecution => callTestAllowed != null && callTestAllowed.Invoke();

        private double resultValue = double.NaN;

        internal double Result
        {
            get { return resultValue; }
            set
            {
                // With no callTestAllowed delegate, or one that returns false, the write is
                // dropped silently and the old value stays.
                if (AllowTestExecution)
                {
                    resultValue = value;
                    ResultChanged?.Invoke(this, ShapeId);
                }
            }
        }

        internal abstract void ResultsAction();

        internal Action<Guid, string> ShowResult { get; set; }

        internal abstract void Operator_ResultChanged(object sender, Guid e);

        internal virtual string ResultToString()
        {
            return Result.ToString();
        }
    }
}
