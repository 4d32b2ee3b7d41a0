/*
 * Numbers the PLC operator kinds from None at 0 up to Governor at 19. The service entries start at
 * 100, and ServiceEmpty takes 101.
 */
using System;

namespace PLC
{
    #region Operators' types

    /// <summary>
    /// Operator Type Enumerator
    /// </summary>
    public enum OperatorType
    {
        None,
        TimerOnDelay,
        TimerOffDelay,
        Not,
        Or,
        Xor,
        And,
        Lower_Equal,
        Greater_Equal,
        Lower_Than,
        Greater_Than,
        Equal,
        Not_Equal,
        GetParameter,
        GetConstant,
        GetVar,
        SetVar,
        GetBinaryVar,
        SetBinaryVar,
        Governor,
        ServiceText = 100,
        ServiceEmpty
    }
    #endregion
}
