/*
 * Holds one device parameter as a serializable record: its number, names, unit, value, current and
 * original limits, display format, a set of mask and type flags, and optional lists of possible
 * values and clear texts. Copy duplicates every property into a new instance. CopyLight and
 * ToParameterPLC project subsets into the smaller ParameterLight and ParameterPLC types. Equals
 * compares the properties one by one. Nothing checks values against the limits; every property is
 * plain settable storage.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace HwParameters
{
    /// <summary>
    /// Serializable so BinaryFormatter can write it; ConfigPackager.ConfigBinder admits this type
    /// and any subclass when reading a file, so derived parameter classes deserialize too.
    /// </summary>
    [Serializable()]
    public class Parameter : IEquatable<Parameter>
    {
        public int lNumber { get; set; }
        public string sOriginalName { get; set; }
        public String sName { get; set; }
        public String sUnit { get; set; }
        public String sOriginalUnit { get; set; }
        public Int16 wLevel { get; set; }
        public Boolean bNorm { get; set; }
        public Boolean bVarLimit { get; set; }
        public Boolean bVarLimitRef { get; set; }
        public Boolean bHexValue { get; set; }
        public Boolean bText { get; set; }
        public Boolean bBit { get; set; }
        public Boolean bWordOrByte { get; set; }
        public Boolean bParamInMask { get; set; }
        public Boolean bParamInList { get; set; }
        public Boolean bFieldMaskOn { get; set; }
        public Boolean bFieldMaskSelectOn { get; set; }
        public Boolean bFieldMaskParamOn { get; set; }
        public Boolean bFieldMaskLoadOn { get; set; }
        public Boolean bParamField { get; set; }
        public Boolean bParamValueExceed { get; set; }
        public double fNk { get; set; }
        public string sFormat { get; set; }

        public double fParMin { get; set; }
        /// <summary>
        /// The original limits sit next to fParMin/fParMax; Copy carries them, but Equals does not
        /// compare them, so two parameters that differ only here count as equal.
        /// </summary>
        public double fOriginalParMin { get; set; }

        public double fOriginalParMax { get; set; }
        public double fParMax { get; set; }
        public double fIntMin { get; set; }
        public double fIntMax { get; set; }
        public int lParNoMinRef { get; set; }
        public int lParNoMaxRef { get; set; }

        public int lUnValue { get; set; }

        /// <summary>
        /// Backing field for fValue; the setter stores the value unchanged, with no clamping to
        /// fParMin..fParMax or fIntMin..fIntMax.
        /// </summary>
        private double _fvalue;

        public double fValue
        {
            get { return _fvalue; }

            set
            {
                _fvalue = value;
            }
        }

        public string sParNameRange { get; set; }
        public short wListNumber { get; set; }
        public int lFieldRefNumber { get; set; }
        public short wFieldMaxIndex { get; set; }

        public int lParValDescriptionIndex { get; set; }

        /// <summary>
        /// Both collections are held by reference: Copy shares them with the source, and Equals
        /// treats two parameters as equal only if they point at the same collection objects, not at
        /// collections with equal contents.
        /// </summary>
        public Collection<KeyValuePair<int, string>> ParPossibleValues { get; set; }
        public Dictionary<int, string> ClearTextValues { get; set; }
    
        /// <summary>
        /// Builds a new Parameter with every property taken from this one. Numbers and strings end
        /// up independent, but ParPossibleValues and ClearTextValues stay shared, so adding an
        /// entry to the copy's dictionary also shows up in the source. Because of that sharing, a
        /// fresh copy passes Equals against its source unless one of its double properties holds
        /// NaN.
        /// </summary>
        public Parameter Copy()
        {
            return new Parameter
            {
                bBit = this.bBit,
                bWordOrByte = this.bWordOrByte,
                bFieldMaskLoadOn = this.bFieldMaskLoadOn,
                bFieldMaskOn = this.bFieldMaskOn,
                bFieldMaskParamOn = this.bFieldMaskParamOn,
                bFieldMaskSelectOn = this.bFieldMaskSelectOn,
                bHexValue = this.bHexValue,
                bNorm = this.bNorm,
                bParamField = this.bParamField,
                bParamInList = this.bParamInList,
                bParamInMask = this.bParamInMask,
                bParamValueExceed = this.bParamValueExceed,
                bText = this.bText,
                bVarLimit = this.bVarLimit,
                bVarLimitRef = this.bVarLimitRef,
                fIntMax = this.fIntMax,
                fIntMin = this.fIntMin,
                fNk = this.fNk,
                fParMax = this.fParMax,
                fParMin = this.fParMin,
                fValue = this.fValue,
                lFieldRefNumber = this.lFieldRefNumber,
                lNumber = this.lNumber,
                lParNoMaxRef = this.lParNoMaxRef,
                lParNoMinRef = this.lParNoMinRef,
                lParValDescriptionIndex = this.lParValDescriptionIndex,
                lUnValue = this.lUnValue,
                ParPossibleValues = this.ParPossibleValues,
                ClearTextValues = this.ClearTextValues,
                sFormat = this.sFormat,
                sName = this.sName,
                sOriginalName = this.sOriginalName,
                sOriginalUnit = this.sOriginalUnit,
                sParNameRange = this.sParNameRange,
                sUnit = this.sUnit,
                wFieldMaxIndex = this.wFieldMaxIndex,
                wLevel = this.wLevel,
                wListNumber = this.wListNumber,
                fOriginalParMax = this.fOriginalParMax,
                fOriginalParMin = this.fOriginalParMin
            };
        }

        /// <summary>
        /// Projects number, list number, value and unit into a ParameterLight and tags it with the
        /// caller's priority; names, limits and flags are dropped.
        /// </summary>
        public ParameterLight CopyLight(priorityType pType)
        {
            return new ParameterLight {
                fValue = this.fValue,
                lNumber = this.lNumber,
                wListNumber = this.wListNumber,
                sUnit = this.sUnit,
                PriorityType = pType,
            };
        }

        /// <summary>
        /// Builds a ParameterPLC from 15 properties, using the current limits rather than the
        /// originals; sNameShort is not set, so it stays null. ParameterPLC.IsEqual later compares
        /// these fields except fValue and lUnValue.
        /// </summary>
        public ParameterPLC ToParameterPLC()
        {
            return new ParameterPLC
            {
                bBit = this.bBit,
                bHexValue = this.bHexValue,
                bText = this.bText,
                bWordOrByte = this.bWordOrByte,
                fNk = this.fNk,
                fParMax = this.fParMax,
                fParMin = this.fParMin,
                fValue = this.fValue,
                lNumber = this.lNumber,
                lUnValue = this.lUnValue,
                sFormat = this.sFormat,
                sName = this.sName,
                sUnit = this.sUnit,
                wLevel = this.wLevel,
                wListNumber = this.wListNumber
            };
        }

        #region "IEquatable implementation"

        /// <summary>
        /// Returns false for null; otherwise true only when every compared property matches.
        /// </summary>
        public bool Equals(Parameter other)
        {
            if (other == null)
                return false;
            
            // Doubles are compared with ==, so 0.1 + 0.2 and 0.3 differ, and a NaN in any double
            // property makes a parameter unequal even to itself. Strings use ordinal
            // string.Equals, under which two nulls match.
            return
                ((other.bBit == this.bBit) &&
                (other.bWordOrByte == this.bWordOrByte) &&               
                (other.bFieldMaskLoadOn == this.bFieldMaskLoadOn) &&               
                (other.bFieldMaskOn == this.bFieldMaskOn) &&               
                (other.bFieldMaskParamOn == this.bFieldMaskParamOn) &&               
                (other.bFieldMaskSelectOn == this.bFieldMaskSelectOn) &&               
                (other.bHexValue == this.bHexValue) &&               
                (other.bNorm == this.bNorm) &&               
                (other.bParamField == this.bParamField) &&               
                (other.bParamInList == this.bParamInList) &&               
                (other.bParamInMask == this.bParamInMask) &&               
                (other.bParamValueExceed == this.bParamValueExceed) &&               
                (other.bText == this.bText) &&               
                (other.bVarLimit == this.bVarLimit) &&               
                (other.bVarLimitRef == this.bVarLimitRef) &&               
                (other.fIntMax == this.fIntMax) &&               
                (other.fIntMin == this.fIntMin) &&               
                (other.fNk == this.fNk) &&               
                (other.fParMax == this.fParMax) &&               
                (other.fParMin == this.fParMin) &&               
                (other.fValue == this.fValue) &&               
                (other.lFieldRefNumber == this.lFieldRefNumber) &&               
                (other.lNumber == this.lNumber) &&               
                (other.lParNoMaxRef == this.lParNoMaxRef) &&               
                (other.lParNoMinRef == this.lParNoMinRef) &&               
                (other.lParValDescriptionIndex == this.lParValDescriptionIndex) &&               
                (other.lUnValue == this.lUnValue) &&               
                object.ReferenceEquals(other.ParPossibleValues,this.ParPossibleValues) &&               
                object.ReferenceEquals(other.ClearTextValues,this.ClearTextValues) &&               
                string.Equals(other.sFormat, this.sFormat) &&
                string.Equals(other.sName, this.sName) &&
                string.Equals(other.sOriginalName, this.sOriginalName) &&
                string.Equals(other.sOriginalUnit, this.sOriginalUnit) &&
                string.Equals(other.sParNameRange, this.sParNameRange) &&
                string.Equals(other.sUnit, this.sUnit) &&
                (other.wFieldMaxIndex == this.wFieldMaxIndex) &&               
                (other.wLevel == this.wLevel) &&               
                (other.wListNumber == this.wListNumber));
        }
        #endregion
    }
}
