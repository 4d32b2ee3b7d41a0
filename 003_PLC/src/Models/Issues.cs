/*
 * Names the kinds of scheme problems. The values are numbered from 0 in declaration order, with
 * AllOk last.
 */
namespace PLC.Models
{
    public enum Issues
    {
        UnconnectedInput,
        UnconnectedOutput,
        UnconfiguredInput,
        UnconfiguredOutput,
        WrongConfiguredConstTime,
        ParameterNotExist,
        WrongConfigured,
        WrongConfiguredAfterConnect,
        MustHaveOneInput,
        MustHaveOneOutput,
        MustHaveActionElements,
        StackSizeOverflow,
        CodeSizeOverflow,
        AllTimersUsed,
        AllGovernorsUsed,
        TimersOverflow,
        GovernorsOverflow,
        UnusedConnectors,
        UnsupportedElements,
        ParameterDuplicated,
        AllOk
    }
}
