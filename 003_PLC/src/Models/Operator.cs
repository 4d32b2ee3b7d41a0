/*
 * Models one operator placed on the PLC diagram and holds the static table of operator properties.
 * GetInfo is the single source for input count, stack change, operator code, allowed input and
 * output types, extra byte count and minimum version. The static constructor caches each type's
 * code for reverse lookup. CheckInputOutputCompatibility uses the allowed-type lists to decide
 * whether a connection is valid. Each instance is tied to a diagram shape by ShapeiD, owns a
 * test-mode calculator from DebugModeTest, and raises ParamIndexChanged whenever its parameter
 * index or constant is assigned.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace PLC.Models
{
    /// <summary>
    /// model a Operator class
    /// </summary>
    internal class Operator
    {
        //Event raised when changed paramIndex
        internal event EventHandler<Guid> ParamIndexChanged;

        internal OperatorType Type { get; set; }

        //Value of the const operator
        private double constValue;

        //Value of the Param Operator
        private int indexOfParam;

        /// <summary>
        /// Builds a fresh CommonOperatorsInfo on every call; nothing is cached.
        /// </summary>
        internal  CommonOperatorsInfo OperatorDetails()
        {
            return GetInfo(Type);
        }

        internal readonly Guid ShapeiD; //Unique ID of the operator

        //Stores code of the operator
        private static Dictionary<OperatorType, int> _operatorCode;

        internal TestModelOperator testOperator;
       

        /// <summary>
        /// Every enum value gets an entry. Types with no case in GetInfo, such as None and
        /// ServiceText, all receive code 0.
        /// </summary>
        static Operator()
        {
            _operatorCode = new Dictionary<OperatorType, int>();

            foreach (OperatorType item in Enum.GetValues(typeof(OperatorType)))
            {
                _operatorCode.Add(item, Operator.GetInfo(item).plcCode); //takes info for the operator type
            }
        }

        public Operator(OperatorType typeOperator, Guid id)
        {
            Type = typeOperator;
            ShapeiD = id;
            testOperator = DebugModeTest.CreateTestOperator(typeOperator, id);
            // When IsCustomised is true, the index becomes -1, so OperatorValueToString shows
            // "unconfigured"; otherwise the fields keep 0 and 0.0. No handler can be subscribed
            // yet inside the constructor, so these setters raise nothing.
            if (Type.IsCustomised())
            {
                ParamIndex = -1;
                ConstValue = 0;
            }
        }

        /// <summary>
        /// Rebuilds an operator with known settings. ParamIndex is set before ConstValue, and
        /// neither raises an event because no handler is attached yet.
        /// </summary>
        public Operator(OperatorType typeOperator, Guid id, int paramIndex, double constValue)
        {
            Type = typeOperator;
            ShapeiD = id;
            testOperator = DebugModeTest.CreateTestOperator(typeOperator, id);
            ParamIndex = paramIndex;
            ConstValue = constValue;
        }

        /// <summary>Gets the const value.
        /// if  ValueChanged => recalc Opcode
        /// </summary>
        /// <value>
        /// The contant value. </value>
        public double ConstValue
        {
            get { return constValue; }
            set
            {
                // Assigning the constant raises ParamIndexChanged too, so one handler covers both
                // kinds of edit. The event fires even when the new value equals the old one.
                constValue = value; //Set constValue to specified value
                ParamIndexChanged?.Invoke(this, ShapeiD); //Raises event 
            }
        }

        /// <summary>
        /// Gets or sets the index of the parameter.
        /// if  ValueChanged => recalc OPCode
        /// </summary>
        /// <value>
        /// The index of the parameter.
        /// </value>
        public int ParamIndex
        {

            get { return indexOfParam; }
            set
            {
                // Fires on every assignment with no equality check, so handlers must tolerate
                // repeated notifications.
                indexOfParam = value; //Set value to ParamIndex
                ParamIndexChanged?.Invoke(this, ShapeiD); //Raises event 
            }
        }

        public string OperatorValueToString
        {
            get
            {
                // Example: a GetConstant with ConstValue 2.5 shows 2.5 in the current culture's
                // number format. Any other type with index -1 shows "unconfigured", and with index
                // 3 shows "3".
                if (Type == OperatorType.GetConstant)
                    return ConstValue.ToString();

                if (indexOfParam < 0) return "unconfigured";
                return indexOfParam.ToString();
            }

        }

        public bool IsOutput
        {
            get { return Type.IsForOuput(); }
        }

        public bool IsInput
        {
            get { return Type.IsForInput(); }
        }

        /// <summary>
        /// Checks whether endOperator's output may feed input inputIndex of this operator; every
        /// output type of endOperator must appear in that input's allowed list. Example:
        /// GetConstant into input 1 of Lower_Than passes. GetConstant into input 0 fails, because
        /// input 0 lists only GetParameter, GetVar and GetBinaryVar.
        /// </summary>
        internal bool CheckInputOutputCompatibility(OperatorType endOperator, int inputIndex)
        {
            // An input index this operator has no allowed-type list for accepts nothing.
            OperatorType[] allowedOperatorTypes = GetInfo(Type).AllowedInputTypes.ElementAtOrDefault(inputIndex);
            // The input table has only two slots. Index 2 or higher, and slots a type leaves
            // unfilled (all of a getter's slots, for instance), return false.
            if (allowedOperatorTypes == null)
                return false;

            OperatorType[] allowedOutputTypes = GetInfo(endOperator).AllowedOutputTypes;

            // Set types are rewritten to their Get counterparts because the input lists name Get
            // types. For example, a gate's SetBinaryVar output becomes GetBinaryVar and then
            // matches And's inputs. The array comes fresh from GetInfo, so the rewrite does not
            // reach other callers.
            for (int i = 0; i < allowedOutputTypes.Length; i++)
            {
                if (allowedOutputTypes[i] == OperatorType.SetBinaryVar)
                    allowedOutputTypes[i] = OperatorType.GetBinaryVar;
                if (allowedOutputTypes[i] == OperatorType.SetVar)
                    allowedOutputTypes[i] = OperatorType.GetVar;
            }

            return allowedOutputTypes.All(x => allowedOperatorTypes.Contains(x));
        }

        internal static OperatorType GetOperatorByCode(int opCode)
        {
            // Reverse lookup over the cached codes: 21 gives Or. An unknown code yields
            // default(OperatorType). Code 0 matches just one of the several types that share it.
            return _operatorCode.FirstOrDefault(x => x.Value == opCode).Key;
        }

        internal static CommonOperatorsInfo GetInfo(OperatorType typeOperator)
        {
            int containedInputNumber = 0; //contained numbers of input
            int sizeOfChange = 0; //size changing in a stack
            int code = 0; //operator code
            int postbytes = 0;
            int ver = 1;

            // There are always two input slots, whatever containedInputNumber says. Types with no
            // case keep every default: 0 inputs, 0 stack change, code 0, no allowed types and
            // version 1.
            OperatorType[][] typeOfInput = new OperatorType[2][]; //current Operator's input
            OperatorType[] typeOfOutput = null; //current Operator's output

            // Stack change equals one minus the number of inputs for operators that produce a
            // value: -1 for two-input operators, 0 for Not, -2 for the three-input Governor.
            // Getters are +1 and setters -1.
            switch (typeOperator)
            {
                case OperatorType.TimerOnDelay:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 40;
                    // Timers take a signal on input 0 and only a constant on input 1, and carry
                    // one extra byte after the code.
                    typeOfInput[0] = new OperatorType[] {OperatorType.GetParameter,
                        OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    postbytes = 1;
                    break;

                case OperatorType.TimerOffDelay:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 41;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter,
                        OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    postbytes = 1;
                    break;

                case OperatorType.Not:
                    containedInputNumber = 1;
                    sizeOfChange = 0;
                    code = 22;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Or:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 21;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Xor:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 23;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.And:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 20;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetBinaryVar, OperatorType.GetVar };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Lower_Equal:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 30;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    // Every comparison follows this pattern: input 1 also accepts GetConstant,
                    // input 0 does not, and the codes run from 30 to 35.
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Greater_Equal:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 31;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Lower_Than:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 32;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Greater_Than:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 33;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Equal:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 34;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.Not_Equal:
                    containedInputNumber = 2;
                    sizeOfChange = -1;
                    code = 35;
                    typeOfInput[0] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar };
                    typeOfInput[1] = new OperatorType[] { OperatorType.GetParameter, OperatorType.GetVar, OperatorType.GetBinaryVar, OperatorType.GetConstant };
                    typeOfOutput = new OperatorType[] { OperatorType.SetBinaryVar };
                    break;

                case OperatorType.GetParameter:
                    containedInputNumber = 1;
                    sizeOfChange = 1;
                    code = 1;
                    postbytes = 1;
                    typeOfOutput = new OperatorType[] { OperatorType.GetParameter };
                    break;

                case OperatorType.GetConstant:
                    containedInputNumber = 1;
                    sizeOfChange = 1;
                    code = 2;
                    // GetConstant is the only operator with two extra bytes; every other operator
                    // that has extra bytes uses one.
                    postbytes = 2;
                    typeOfOutput = new OperatorType[] { OperatorType.GetConstant };
                    break;

                case OperatorType.GetVar:
                    containedInputNumber = 1;
                    sizeOfChange = 1;
                    code = 10;
                    postbytes = 1;
                    typeOfOutput = new OperatorType[] { OperatorType.GetVar };
                    break;

                // Setters declare no output types, so typeOfOutput stays null.
                case OperatorType.SetVar:
                    containedInputNumber = 1;
                    sizeOfChange = -1;
                    code = 11;
                    postbytes = 1;
                    break;

                case OperatorType.GetBinaryVar:
                    containedInputNumber = 1;
                    sizeOfChange = 1;
                    code = 12;
                    typeOfOutput = new OperatorType[] { OperatorType.GetBinaryVar };
                    postbytes = 1;
                    break;

                case OperatorType.SetBinaryVar:
                    containedInputNumber = 1;
                    sizeOfChange = -1;
                    code = 13;
                    postbytes = 1;
                    break;
                case OperatorType.Governor:
                    containedInputNumber = 3;
                    sizeOfChange = -2;
                    code = 50;
                    typeOfOutput = new OperatorType[] { OperatorType.SetVar };
                    postbytes = 1;
                    // Governor is the only operator that needs version 2. The version filter in
                    // LibraryGroups compares against this value.
                    ver = 2;
                    break;
            }

            return new CommonOperatorsInfo(containedInputNumber, sizeOfChange, code, typeOfInput, typeOfOutput, postbytes, ver);
        }
    }
}
