/*
 * Hands out sequence numbers for each operator type, starting at 0; all timer types share one
 * counter. Clear must run first, because Indexes is null until then. For example, Or, Or, And
 * gives 0, 1, 0.
 */
using System.Collections.Generic;

namespace PLC.Models
{
    internal static class IndexForOperator
    {
        private static Dictionary<OperatorType, int> Indexes;
        public static void Clear()
        {
            Indexes = new Dictionary<OperatorType, int>();
        }
        public static int CreateIndex(OperatorType operatorType)
        {
            if (operatorType.IsForTimer()) operatorType = OperatorType.TimerOnDelay;
            if (Indexes.TryGetValue(operatorType, out int result))
            {
                Indexes[operatorType] = ++result;
                return result;
            }
            else
            {
                Indexes.Add(operatorType, 0);
                return 0;
            }
        }
    }
}
