namespace PLC.Models
{
    /// <summary>
    /// Static description of one operator: input count, stack change, code, trailing byte count,
    /// allowed connections and minimum version.
    /// </summary>
    internal class CommonOperatorsInfo
    {
        public readonly int CountOfInputs; // Number of inputs
        public readonly int ChangeStackSizeInBytes; // Stack size changes during the operation
        /// <summary>
        /// Number of bytes that follow the operator code, for example 2 for GetConstant and 1 for
        /// GetParameter.
        /// </summary>
        public readonly int postOperatorByteCount;
        public readonly int plcCode; // Operator code
        /// <summary>
        /// Always two slots; operators with fewer inputs leave later slots null, and input/output
        /// operators leave both null.
        /// </summary>
        public OperatorType[][] AllowedInputTypes; // Input operators. [i] i-th input, possible operator in the input
        public OperatorType[] AllowedOutputTypes; // Allow Output
        public readonly int MinVersionForUse;

        public CommonOperatorsInfo(int _countOfInputs, int _changeStackSizeInBytes, int _opCode,
        OperatorType[][] _typeOfInput, OperatorType[] _typeOfOutput, int _postOperatorByteCount = 0, int _opVersion = 1)
        {
            CountOfInputs = _countOfInputs;
            ChangeStackSizeInBytes = _changeStackSizeInBytes;
            plcCode = _opCode;
            AllowedInputTypes = _typeOfInput;
            AllowedOutputTypes = _typeOfOutput;
            postOperatorByteCount = _postOperatorByteCount;
            MinVersionForUse = _opVersion;

        }
    }
}
