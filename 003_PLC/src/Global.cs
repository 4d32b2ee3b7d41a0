/*
 * Parses, checks and re-serialises PLC programs stored as fixed-width hexadecimal text, and holds
 * the shared hooks the editor needs. CommonInfo.LoadPlcCode drives the read: FillCommonPLCData
 * takes the version and hardware limits into MaxConfig, IsVersionCompatible filters by version,
 * FillCurrentPLCData reads the code size, parameter table and code bytes, and AnalyzePLCCode walks
 * the bytes to count the resources used into CurrConfig. PrepareDataForSaveInFile writes the same
 * layout back. Static delegate fields at the end are empty until the host program assigns them.
 */
using PLC.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization.Json;
using System.Threading;
using System.Windows.Forms;
namespace PLC
{
    /// <summary>
    /// PLC Editor version and other common methods used frequently.
    /// </summary>
    public static class Global
    {
        /// <summary>
        /// Inclusive bounds on a program's version, used by IsVersionCompatible and
        /// CheckPLCCompatibility; with both set to 1, only version 1 is accepted.
        /// </summary>
        private const int kPLCVersionMin = 1;
        private const int kPLCVersionMax = 1;
        /// <summary>
        /// Radix for every Convert.ToInt32 parse here, and also the factor applied to
        /// MaxConfig.iNoOfBinary wherever binary slots are counted or bounds-checked.
        /// </summary>
        private const int baseForConvertToHex = 16;
        /// <summary>
        /// Every header field and parameter number takes four hex digits, so each value must stay
        /// within 0..0xFFFF for the fixed-width reading to line up.
        /// </summary>
        private const int commonDataLength = 4;
        /// <summary>
        /// Each code byte takes two hex digits, so each oPLCCode value is 0..255 when read.
        /// </summary>
        private const int plcCodeDataLength = 2;

        #region PLC Editor Version
        /// <summary>
        /// Global Version
        /// </summary>
        public static readonly int[] PLCEditorVersion = new int[2] { kPLCVersionMin, kPLCVersionMax };
        #endregion
        #region Enums
        public enum StatisticDiagram
        {
            Parameters,
            Timers,
            Governors,
            Variables,
            Binaries,
            Codesize,
            Stacksize
        }

        /// <summary>
        /// This selection will be used Loading time of PLC code Editor.
        /// </summary>
        public enum LoadingMode
        {
            NewDiagram,
            SystemDiagram,
            FileDiagram
        }
        /// <summary>
        /// Values are indices into CommonInfo.commonParamsNumber; GetParamNumber uses Var and
        /// BinaryVar as the base numbers for variables and binary slots.
        /// </summary>
        public enum PlcCommonParams
        {
            enabledPlcCode = 0,
            plcCodeRunning = 1,
            Var = 2,
            BinaryVar = 3,
        }

        /// <summary>
        /// The base CheckPLCCompatibility returns only None or Recource; overrides may return the
        /// other values.
        /// </summary>
        public enum CauseInCompatibility
        {
            None,
            Recource,
            Parameters,
            NotSupported,
        }
        #endregion
        #region UnitPLCconfiguration

        /// <summary>
        /// Serves twice in CommonInfo: MaxConfig holds the limits read from a program header, and
        /// CurrConfig holds the sizes and counts that the program actually uses.
        /// </summary>
        [Serializable]
        public struct InfoStruct
        {
            /// <summary>
            /// Sets all eight counters to zero, so afterwards a CurrConfig reads as holding no
            /// configuration and a MaxConfig as not configurable.
            /// </summary>
            public void ClearConfiguration()
            {
                this.iNoOfParameters = 0;
                this.iNoOfVariables = 0;
                this.iNoOfBinary = 0;
                this.iNoOfTimers = 0;
                this.iNoOfGovernors = 0;
                iParNumberUsed = 0;
                this.iCodeSize = 0;
                this.iStackSize = 0;
            }
            public int
                iNoOfParameters,
                iNoOfVariables,
                iNoOfBinary,
                iNoOfTimers,
                iNoOfGovernors,
                iParNumberUsed,//it's not used
                iCodeSize,
                iStackSize;
        }
        /// <summary>
        /// A parsed PLC program together with the limits of its target. Subclasses supply the
        /// hardware-specific parts: file conversion, time factor, checksum and cloning. A program
        /// is loaded through LoadPlcCode, and ParameterNumbers must exist before GetParamNumber is
        /// called.
        /// </summary>
        [Serializable]
        public abstract class CommonInfo : ICloneable
        {
            /// <summary>
            /// ParamIndex values of constants: -1 a plain constant, -2 a timer delay (see ConfigureConstants).
            /// </summary>
            public enum ParameterConstType
            {
                Time = -2,
            }
            /// <summary>
            /// True once MaxConfig holds a positive stack size, for example after FillCommonPLCData
            /// read a non-zero stack field.
            /// </summary>
            public bool CanBeConfigured
            {
                get
                {
                    return MaxConfig.iStackSize > 0;
                }
            }
            /// <summary>
            /// True when a program with at least one code byte has been read into CurrConfig.
            /// </summary>
            public bool ContainsConfiguration
            {
                get
                {
                    return CurrConfig.iCodeSize > 0;
                }
            }
            /// <summary>
            /// Parsed from the first four hex digits of the import string, so "0001" gives 1.
            /// </summary>
            public int iVersion;

            #region Properties
            /// <summary>
            /// Maps a parameter index used in the code to a real parameter number. It holds
            /// MaxConfig.iNoOfParameters entries, and GetParamNumber's GetParameter and GetConstant
            /// cases index into it.
            /// </summary>
            public List<int> ParameterNumbers;
            /// <summary>
            /// One element per code byte, holding the opcodes and their following operand bytes in
            /// sequence.
            /// </summary>
            public int[] oPLCCode;
            /// <summary>
            /// Base numbers indexed by PlcCommonParams. A variable or binary index is added to its
            /// base, so a Var base of 500 and index 3 give 503.
            /// </summary>
            public int[] commonParamsNumber = new int[4];
            public InfoStruct
                MaxConfig, CurrConfig;

            public abstract float[] PrepareConfForPPFile();
            public abstract void LoadConfFromPPFile(float[] conf);
            public abstract CommonInfo CreateInstance();
            public abstract double GetTimeFactor();
            public abstract bool VerifyChecksum(string plcCodeString);
            #endregion
            #region Private Field
            /// <summary>
            /// Text currently being parsed. Setting it through ImportString resets counter, so
            /// every new string is read from position 0.
            /// </summary>
            private string importString;
            internal string ImportString { get => importString;
                set
                {
                    importString = value;
                    counter = 0;
                }
            }
            /// <summary>
            /// Character position where the next Fill step starts reading. FillCommonPLCData must
            /// run before FillCurrentPLCData because the second step starts where the first one
            /// stopped.
            /// </summary>
            private int counter=0;
            /// <summary>
            /// Running maximum of MinVersionForUse over every operator analysed. AnalyzePLCCode
            /// does not reset it, so it can only rise on a given instance.
            /// </summary>
            public int minSupportedVersion;
            #endregion
            #region Methods
            /// <summary>
            /// initialize ParameterNumber object for various Hardware.
            /// </summary>
            public void ParamListInit()
            {
                // Builds a list of MaxConfig.iNoOfParameters zeros, so MaxConfig must already be
                // set. A count of zero gives an empty list.
                ParameterNumbers = Enumerable.Repeat(0, MaxConfig.iNoOfParameters).ToList();
            }

            /// <summary>
            /// This function is used to Insert new Plc code string in PlcDiagram .Also
            /// This will Perform some action like Checksum, Version check of PLC code and Analysing PLC code.
            /// </summary>
            /// <param name="inputValues"></param>
            /// <returns></returns>
            public bool LoadPlcCode(string inputValues)
            {
                // Assigning ImportString resets counter to 0 before parsing. Parse errors from the
                // two Fill steps escape as exceptions, while a bad version or bad code returns
                // false and leaves ImportString set.
                ImportString = inputValues;
                FillCommonPLCData();
                if (!IsVersionCompatible())
                    return false;

                FillCurrentPLCData();

                if (!AnalyzePLCCode())
                    return false;

                // Clears the text only on success; clearing it also resets counter again.
                ImportString = string.Empty;

                return true;
            }

            /// <summary>
            /// This Function will check the version of PlCCode which is compatible or not.
            /// </summary>
            /// <returns></returns>
            public bool IsVersionCompatible()
            {
                // Checks this instance's iVersion against the inclusive
                // kPLCVersionMin..kPLCVersionMax range; any value outside it returns false.
                if (iVersion < kPLCVersionMin)
                    return false;
                if (iVersion > kPLCVersionMax)
                    return false;
                return true;
            }
            /// <summary>
            /// Compares another program's version and CurrConfig against this instance's MaxConfig.
            /// Exceeding any limit gives Recource, and isViewAllowed skips every check.
            /// </summary>
            public virtual CauseInCompatibility CheckPLCCompatibility(CommonInfo plcInstance, bool isViewAllowed = false)
            {
                if (isViewAllowed)
                    return CauseInCompatibility.None;
                if (plcInstance.iVersion < kPLCVersionMin ||
                    plcInstance.iVersion > kPLCVersionMax ||
                    plcInstance.CurrConfig.iNoOfParameters > MaxConfig.iNoOfParameters ||
                    plcInstance.CurrConfig.iNoOfVariables > MaxConfig.iNoOfVariables ||
                    plcInstance.CurrConfig.iNoOfBinary > MaxConfig.iNoOfBinary * baseForConvertToHex ||
                    plcInstance.CurrConfig.iNoOfTimers > MaxConfig.iNoOfTimers ||
                    plcInstance.CurrConfig.iNoOfGovernors > MaxConfig.iNoOfGovernors ||
                    plcInstance.CurrConfig.iCodeSize > MaxConfig.iCodeSize ||
                    plcInstance.CurrConfig.iStackSize > MaxConfig.iStackSize)
                    return CauseInCompatibility.Recource;

                // A newer program still passes when its minSupportedVersion is at or below this
                // version. It fails only when both the version and the minSupportedVersion are
                // higher.
                if (plcInstance.iVersion > iVersion && plcInstance.minSupportedVersion > iVersion)
                    return CauseInCompatibility.Recource;

                return CauseInCompatibility.None;
            }

            /// <summary>
            /// This will prepare all thePlcCode common information which is same for all
            /// Hardware Configurations.
            /// </summary>
            private void FillCommonPLCData()
            {
                // Reads eight consecutive four-digit fields: version, then the MaxConfig
                // parameters, variables, binaries, timers, governors, code size and stack size. A
                // short string throws ArgumentOutOfRangeException and non-hex text throws
                // FormatException.
                int startIndex = counter;
                try
                {
                    // For example, "0001" at this position parses to 1, and "00FF" for a later
                    // field parses to 255.
                    this.iVersion = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iNoOfParameters = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iNoOfVariables = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iNoOfBinary = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iNoOfTimers = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iNoOfGovernors = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iCodeSize = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    this.MaxConfig.iStackSize = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                    startIndex += commonDataLength;
                    // Advances counter by 32 characters, eight fields of four, ready for
                    // FillCurrentPLCData.
                    counter = startIndex;
                }
                catch(Exception)
                {
                    // Rethrows unchanged, so the caller of LoadPlcCode receives the parse
                    // exception instead of a false result.
                    throw;
                }
                
            }

            /// <summary>
            /// This will prepare all thePlcCode Information which is required by Different
            /// Hardware Configuration.
            /// </summary>
            private void FillCurrentPLCData()
            {
                // Reads the code size and parameter count, then MaxConfig.iNoOfParameters
                // parameter numbers of four digits each, then CurrConfig.iCodeSize code bytes of
                // two digits each. It needs MaxConfig already filled.
                int startIndex = counter;
                this.CurrConfig.iCodeSize = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                startIndex += commonDataLength;

                // This count is read from the header, but AnalyzePLCCode later replaces it with
                // the number of parameters the code actually reads.
                this.CurrConfig.iNoOfParameters = Convert.ToInt32(ImportString.Substring(startIndex, commonDataLength), baseForConvertToHex);
                startIndex += commonDataLength;
                ParameterNumbers = new List<int>();
                // Loops over the MaxConfig count rather than the CurrConfig count, so the table
                // always has one entry per possible parameter; 3 parameters consume 12 characters.
                for (int rdsIdx = startIndex; rdsIdx < startIndex + MaxConfig.iNoOfParameters * commonDataLength; rdsIdx += commonDataLength)
                {
                    ParameterNumbers.Add(Convert.ToInt32(ImportString.Substring(rdsIdx, commonDataLength), baseForConvertToHex));

                }
                startIndex += MaxConfig.iNoOfParameters * commonDataLength;
                oPLCCode = new int[CurrConfig.iCodeSize];
                int counterLocal = 0;
                // Each code byte takes two characters, so a code size of 5 consumes 10 characters,
                // and "1A" becomes 26.
                for (int rdsIdx = startIndex; rdsIdx < startIndex + CurrConfig.iCodeSize * plcCodeDataLength; rdsIdx += plcCodeDataLength)
                {
                    oPLCCode[counterLocal] = Convert.ToInt32(ImportString.Substring(rdsIdx, plcCodeDataLength), baseForConvertToHex);
                    counterLocal++;
                }
                counter = startIndex + CurrConfig.iCodeSize;
            }

            /// <summary>
            /// Writes the same layout that LoadPlcCode reads: ten four-digit header fields, then
            /// the parameter table, then the code bytes at two digits each.
            /// </summary>
            public virtual string PrepareDataForSaveInFile(bool norrolixOrPlcFile = true)
            {
                // Builds the format "X4": uppercase hex padded with zeros to at least four digits,
                // so 26 becomes "001A".
                string hexValueforConvert = "X" +commonDataLength.ToString();
                System.Text.StringBuilder sb = new System.Text.StringBuilder();
                sb.Append(this.iVersion.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iNoOfParameters.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iNoOfVariables.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iNoOfBinary.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iNoOfTimers.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iNoOfGovernors.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iCodeSize.ToString(hexValueforConvert));
                sb.Append(this.MaxConfig.iStackSize.ToString(hexValueforConvert));
                sb.Append(this.CurrConfig.iCodeSize.ToString(hexValueforConvert));
                sb.Append(this.CurrConfig.iNoOfParameters.ToString(hexValueforConvert));

                // A null list or null code array is skipped. If ParameterNumbers is not null, it
                // must hold at least MaxConfig.iNoOfParameters entries.
                if (this.ParameterNumbers != null)
                {
                    for (int i = 0; i < this.MaxConfig.iNoOfParameters; i++)
                    {
                        sb.Append(this.ParameterNumbers[i].ToString(hexValueforConvert));
                    }
                }
                if (oPLCCode != null)
                {
                    for (int i = 0; i < this.CurrConfig.iCodeSize; i++)
                    {
                        // "X2" writes each code byte as two digits, so 26 becomes "1A".
                        sb.Append(oPLCCode[i].ToString("X" + plcCodeDataLength.ToString()));
                    }
                }
                return sb.ToString();
            }

            /// <summary>
            /// Turns an operator's parameter index into an absolute number, and only for types
            /// where IsCustomised is true. Every other type, and every out-of-range index except in
            /// the GetConstant case, returns 0.
            /// </summary>
            internal int GetParamNumber(OperatorType operatorType, int paramIndex)
            {
                {
                    if (operatorType.IsCustomised())
                    {
                        // Find actual parameter number:
                        switch (operatorType)
                        {
                            // Get parameter
                            case OperatorType.GetParameter:
                                if ((paramIndex >= 0) && (paramIndex < ParameterNumbers.Count))
                                    return ParameterNumbers[paramIndex];
                                break;

                            case OperatorType.GetConstant:
                                // An index outside the table is returned as it stands, so the
                                // negative ParameterConstType value -2 passes through as -2.
                                if ((paramIndex >= 0) && (paramIndex < ParameterNumbers.Count))
                                    return ParameterNumbers[paramIndex];
                                return paramIndex;

                            // Get Variable:
                            case OperatorType.GetVar:
                            // Variable:
                            case OperatorType.SetVar:
                                // Valid indices run from 0 to MaxConfig.iNoOfVariables - 1, and
                                // the result is the Var base plus the index.
                                if ((paramIndex >= 0) && (paramIndex < MaxConfig.iNoOfVariables))
                                    return commonParamsNumber[(byte)PlcCommonParams.Var] + paramIndex;
                                break;

                            // Get BinaryParameter:
                            case OperatorType.GetBinaryVar:
                            case OperatorType.SetBinaryVar:
                                // Valid indices run from 0 to 16 times MaxConfig.iNoOfBinary,
                                // minus 1.
                                if ((paramIndex >= 0) && (paramIndex < MaxConfig.iNoOfBinary * baseForConvertToHex))
                                    return commonParamsNumber[(byte)PlcCommonParams.BinaryVar] + paramIndex;
                                break;
                        }
                    }
                }
                return 0;
            }

            internal int GetParamNumber(Models.Operator currOperator)
            {
                // Same lookup, taking the type and index from an Operator.
                return GetParamNumber(currOperator.Type, currOperator.ParamIndex);
            }

            /* The function will count all "Timer", "Governor" ... directives in the plc-code,
             * calculate the maximum stacksize (for runtime)
             * and determine the minimum supported version. */
            public bool AnalyzePLCCode()
            {
                // Walks the opcode stream, tracking stack depth and marking which timers,
                // governors, parameters, variables and binary slots are referenced; it then counts
                // the marks into CurrConfig. It returns false on an unknown opcode or any
                // exception.
                InfoStruct runningStack;
                int nPos = 0;
                int PPS = 0;
                this.CurrConfig.iStackSize = 0;
                byte[] bUsedParameter = new byte[this.MaxConfig.iNoOfParameters];
                byte[] bUsedVariable = new byte[this.MaxConfig.iNoOfVariables];
                byte[] bUsedBinaryParameter = new byte[this.MaxConfig.iNoOfBinary * baseForConvertToHex];
                byte[] bUsedTimer = new byte[this.MaxConfig.iNoOfTimers];
                byte[] bUsedGovernor = new byte[this.MaxConfig.iNoOfGovernors];

                try
                {
                    if (this.CurrConfig.iCodeSize > 0)
                    {
                        runningStack.iStackSize = 0;
                        do
                        {
                            // The byte after the opcode is taken as its operand index. On the
                            // final byte, PPS keeps the value from the step before.
                            if (nPos < (this.CurrConfig.iCodeSize - 1)) PPS = this.oPLCCode[nPos + 1];
                            OperatorType type = PLC.Models.Operator.GetOperatorByCode(oPLCCode[nPos]);
                            if (type == OperatorType.None) return false;     // bad PLC code
                            CommonOperatorsInfo operatorInfo = PLC.Models.Operator.GetInfo(type);


                            // The running depth changes per operator, for example by +2, then +2,
                            // then -2. The peak, here 4, is stored in CurrConfig.iStackSize at the
                            // end of each step.
                            runningStack.iStackSize += operatorInfo.ChangeStackSizeInBytes;
                            // Skips the opcode and its operand bytes, so an operator with one
                            // operand at position 0 moves to position 2. The loop stops once the
                            // position reaches the code size.
                            nPos = nPos + operatorInfo.postOperatorByteCount + 1;

                            minSupportedVersion = Math.Max(minSupportedVersion, operatorInfo.MinVersionForUse);
                            switch (type)
                            {
                                case OperatorType.TimerOnDelay:
                                case OperatorType.TimerOffDelay:
                                    // The usage arrays are sized from MaxConfig, so an operand
                                    // beyond a limit throws IndexOutOfRangeException. The catch
                                    // below turns that into false.
                                    if (bUsedTimer[PPS] == 0)
                                        bUsedTimer[PPS] = 1;
                                    break;
                                case OperatorType.Governor:
                                    if (bUsedGovernor[PPS] == 0)
                                        bUsedGovernor[PPS] = 1;
                                    break;
                                case OperatorType.GetParameter:
                                    if (bUsedParameter[PPS] == 0)
                                        bUsedParameter[PPS] = 1;
                                    break;
                                case OperatorType.GetVar:
                                    if (bUsedVariable[PPS] == 0)
                                        bUsedVariable[PPS] = 1;
                                    break;
                                case OperatorType.SetVar:
                                    if (bUsedVariable[PPS] == 0)
                                        bUsedVariable[PPS] = 1;
                                    break;
                                // Only SetBinaryVar marks a binary slot; there is no GetBinaryVar
                                // case in this switch.
                                case OperatorType.SetBinaryVar:
                                    if (bUsedBinaryParameter[PPS] == 0)
                                        bUsedBinaryParameter[PPS] = 1;
                                    break;
                            }
                            if (runningStack.iStackSize > this.CurrConfig.iStackSize)
                                this.CurrConfig.iStackSize = runningStack.iStackSize;
                        } while (nPos < (this.CurrConfig.iCodeSize));
                    }

                    // Each count is the number of distinct indices marked, so using one variable
                    // twice still counts as 1.
                    this.CurrConfig.iNoOfParameters = 0;
                    for (int i = 0; i < this.MaxConfig.iNoOfParameters; i++)
                    {
                        if (bUsedParameter[i] != 0)
                            this.CurrConfig.iNoOfParameters++;

                    }

                    this.CurrConfig.iNoOfVariables = 0;
                    for (int i = 0; i < this.MaxConfig.iNoOfVariables; i++)
                    {
                        if (bUsedVariable[i] != 0)
                            this.CurrConfig.iNoOfVariables++;
                    }

                    this.CurrConfig.iNoOfBinary = 0;
                    for (int i = 0; i < this.MaxConfig.iNoOfBinary * baseForConvertToHex; i++)
                    {
                        if (bUsedBinaryParameter[i] != 0)
                            this.CurrConfig.iNoOfBinary++;
                    }
                    this.CurrConfig.iNoOfTimers = 0;
                    for (int i = 0; i < this.MaxConfig.iNoOfTimers; i++)
                    {
                        if (bUsedTimer[i] != 0)
                            this.CurrConfig.iNoOfTimers++;
                    }
                    this.CurrConfig.iNoOfGovernors = 0;
                    for (int i = 0; i < this.MaxConfig.iNoOfGovernors; i++)
                    {
                        if (bUsedGovernor[i] != 0)
                            this.CurrConfig.iNoOfGovernors++;
                    }
                }
                catch (Exception)
                {
                    // Any exception, such as an operand index out of range, is reported as a
                    // failed analysis. In that case CurrConfig may already be partly updated.
                    return false;
                }
                return true;
            }

            public abstract object Clone();
            #endregion
        }

        #endregion
        #region DB
        /// <summary>
        /// Storage of PLC file records in the current database, keyed by the Fields values.
        /// </summary>
        public interface IDBExtension
        {
            System.Collections.Generic.Dictionary<Fields, Type> FieldsType { get; }

            /// <summary>
            /// check if the plcinfo table is in the current database
            /// </summary>
            /// <returns></returns>
            bool CheckTableExists();
            /// <summary>
            /// Maps each field to a pair of strings, value and fieldName.
            /// </summary>
            Dictionary<Fields, (string value,string fieldName)> FieldsName { get; }

            /// <summary>
            /// search a plc code with the combination of file name and control type and firmware. using several like with %
            /// </summary>
            /// <param name="searchedText"></param>
            /// <param name="sw"></param>
            /// <param name="hw"></param>
            /// <returns></returns>
            string SearchFileNameInDb(string searchedText, string sw, string hw);
            /// <summary>
            /// create the PlcInfo table in the current database if not found
            /// </summary>
            void CreateDBTablePlcInfo();
            /// <summary>
            /// save a plc file info in the current database
            /// </summary>
            /// <param name="FieldsValues"></param>
            void SaveInfoToDB(System.Collections.Generic.Dictionary<Fields, object> FieldsValues);
        }
        /// <summary>
        /// Keys for the dictionaries in IDBExtension, including the values passed to SaveInfoToDB.
        /// </summary>
        public enum Fields
        {
            FileName,
            LastEditTime,
            HardwareTyp,
            SoftwareVersion,
            PlcData,
            Completed,
        }
        #endregion
        #region Common Write and Read methods

        /// <summary>
        /// Formats a parameter value for display from its index and value; paramsInClearText
        /// defaults to true.
        /// </summary>
        public delegate string callGetParamFormat(int paramIndex, double paramValue,bool paramsInClearText=true);
        #endregion
        #region Event Handlers
        /// <summary>
        /// Keyboard events for PLC editor.
        /// </summary>
        /// <param name="e"></param>
        /// <param name="Form"></param>

        public delegate void callGlobalKeyHandler(KeyEventArgs e, out Form Form);
        /// <summary>
        /// Returns a Form through the out parameter; notSetFontObj defaults to an empty string.
        /// </summary>
        public delegate void callSetFormFont(out Form Form, string notSetFontObj = "");
        #endregion
        #region Methods and Fileds
        /// <summary>
        /// These hooks stay null until the host assigns them, and invoking one that is still null
        /// throws NullReferenceException.
        /// </summary>
        public static Func<int, double, int> UnnormValue;
        public static Func<int, int, double> NormValue;
        public static callGlobalKeyHandler GlobalKeyHandler;
        public static callSetFormFont SetFormFont;
        public static Func<int, string> sLanguage;
        public static SortedDictionary<int, Models.IPlcParameter> PlcParameters;
        public static Func<string[]> VersionsFromSystem;
        /// <summary>
        /// Starts as a one-element array whose element is null.
        /// </summary>
        public static string[] VersionsFromFile = new string[1];
        public static Func<bool> IsbExtendedSoftwareVersion;
        public static Func<bool> IsOnlineMode;
        public static Func<bool> IsPlcParserSupported;
        /// <summary>
        /// Describes an operator together with the parameter index to change and the new number to
        /// use for it.
        /// </summary>
        internal interface IOperatorUpdateInfo
        {
            Operator OperatorInfo { get; }
            int ParameterIndexToChange { get; }
            int NewParameterNumber { get; }
        }
        public static callGetParamFormat ValueInParamFormat;

        #endregion

    }
}
