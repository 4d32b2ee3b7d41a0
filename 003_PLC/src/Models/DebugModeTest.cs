/*
 * Holds the global switch for debug test runs and builds the test-time calculator for each diagram
 * operator. CreateTestOperator maps an operator type to a TestModelOperator subclass and points
 * its callTestAllowed delegate back at IsReadyToRunTest. That way one static flag decides whether
 * any of those calculators may store a result. Turning the flag off also clears IsExecuted.
 */
using System;

namespace PLC.Models
{
    internal static class DebugModeTest
    {
        private static bool isReadyToRunTest;

        /// <summary>
        /// Setting false also resets IsExecuted to false; setting true leaves IsExecuted as it was.
        /// </summary>
        public static bool IsReadyToRunTest
        {
            get { return isReadyToRunTest; }
            set
            {
                isReadyToRunTest = value;
                if (!isReadyToRunTest)
                {// the stop button is clicked
                    IsExecuted = false;
                }
            }
        }

        internal static bool IsExecuted { get; set; }

        /// <summary>
        /// Selector for test method variant
        /// </summary>
        /// <returns>null - if none; class for gate logic calculation </returns>
        internal static TestModelOperator CreateTestOperator(OperatorType _operatorType, Guid id)
        {
            TestModelOperator testOperator = null;
            // Timers, comparisons and logic gates get their own calculator classes. Getters and
            // Governor share TestInputOperator, and setters share TestOutputOperator. Any type
            // with no case here, such as ServiceText, reaches default and is also treated as an
            // input.
            switch (_operatorType)
            {
                // None is the only type that yields no calculator, so an Operator of type None
                // holds a null testOperator.
                case OperatorType.None:
                    return null;
                case OperatorType.TimerOnDelay:
                    testOperator = new TestOperatorTimerOn(_operatorType, id);
                    break;
                case OperatorType.TimerOffDelay:
                    testOperator = new TestOperatorTimerOff(_operatorType, id);
                    break;
                case OperatorType.Not:
                    testOperator = new TestOperatorNot(_operatorType, id);
                    break;
                case OperatorType.Or:
                    testOperator = new TestOperatorOr(_operatorType, id);
                    break;
                case OperatorType.Xor:
                    testOperator = new TestOperatorXor(_operatorType, id);
                    break;
                case OperatorType.And:
                    testOperator = new TestOperatorAnd(_operatorType, id);
                    break;
                case OperatorType.Lower_Equal:
                    testOperator = new TestOperatorLower_Equal(_operatorType, id);
                    break;
                case OperatorType.Greater_Equal:
                    testOperator = new TestOperatorGreater_Equal(_operatorType, id);
                    break;
                case OperatorType.Lower_Than:
                    testOperator = new TestOperator_Lower_Than(_operatorType, id);
                    break;
                case OperatorType.Greater_Than:
                    testOperator = new TestOperator_Greater_Than(_operatorType, id);
                    break;
                case OperatorType.Equal:
                    testOperator = new TestOperator_Equal(_operatorType, id);
                    break;
                case OperatorType.Not_Equal:
                    testOperator = new TestOperator_NotEqual(_operatorType, id);
                    break;
                case OperatorType.GetParameter:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;
                case OperatorType.GetConstant:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;
                case OperatorType.GetVar:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;
                case OperatorType.SetVar:
                    testOperator = new TestOutputOperator(_operatorType, id);
                    break;
                case OperatorType.GetBinaryVar:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;
                case OperatorType.SetBinaryVar:
                    testOperator = new TestOutputOperator(_operatorType, id);
                    break;
                case OperatorType.Governor:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;

                default:
                    testOperator = new TestInputOperator(_operatorType, id);
                    break;
            }
            
            if (testOperator != null)
            {
                // The lambda reads the property on every call instead of capturing its present
                // value. Switching IsReadyToRunTest later therefore enables or blocks Result
                // writes on operators created earlier.
                testOperator.callTestAllowed = () => IsReadyToRunTest;
            }

            return testOperator;
        }
    }
}
