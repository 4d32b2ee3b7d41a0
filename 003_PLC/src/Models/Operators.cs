using System;

namespace PLC.Models
{
    internal static class OperatorPortType
    {
        /// <summary>
        /// Port type names are plain strings and are matched by text.
        /// </summary>
        internal const string Input = "Input";
        internal const string Output = "Output";
    }

    /// <summary>
    /// Group elements controls to be Plc operators
    /// </summary>
    public enum eGroupOperatorTypes
    {
        /// <summary>
        /// Groups operators into categories such as logic, timers, comparisons and inputs/outputs.
        /// </summary>
        None,
        Logic,
        Timer,
        Comparison,
        InputOutputs,
        Others,
    }
}
