using System;

namespace PLC.Models
{
    /// <summary>
    /// Field names keep their type prefixes, e.g. l for int, f for double, w for Int16, b for bool.
    /// </summary>
    public interface IPlcParameter
    {
        /// <summary>
        /// Parameter number in PLC
        /// </summary>
        int lNumber { get; set; }

        /// <summary>
        /// Parameter name
        /// </summary>
        string sName { get; set; }

        /// <summary>
        /// Unit of measure
        /// </summary>
        string sUnit { get; set; }

        /// <summary>
        /// Programming workplace
        /// </summary>
        Int16 wLevel { get; set; }

        /// <summary>
        /// Hex flag
        /// </summary>
        bool bHexValue { get; set; }

        /// <summary>
        /// Text flag
        /// </summary>
        bool bText { get; set; }

        /// <summary>
        /// Bit flag
        /// </summary>
        bool bBit { get; set; }

        /// <summary>
        ///W - word, B - byte
        /// </summary>
        bool bWordOrByte { get; set; }



        /// <summary>
        /// Rating coefficient
        /// </summary>
        double fNk { get; set; }

        /// <summary>
        /// Print format
        /// </summary>
        string sFormat { get; set; }

        /// <summary>
        /// Parameter minimum value
        /// </summary>
        double fParMin { get; set; }

        /// <summary>
        /// Parameter maximum value
        /// </summary>
        double fParMax { get; set; }

        /// <summary>
        /// Value in PLC format
        /// </summary>
        int lUnValue { get; set; }

        /// <summary>
        /// Parameter value
        /// </summary>
        double fValue { get; set; }

        /// <summary>
        /// Number of available values
        /// </summary>
        Int16 wListNumber { get; set; }

        /// <summary>
        /// Minimum value of parameter (after Nk)
        /// </summary>
        double fIntMin { get; set; }

        /// <summary>
        /// Maximum value of parameter (after Nk)
        /// </summary>
        double fIntMax { get; set; }

        /// <summary>
        /// Read-only, unlike every other member of this interface.
        /// </summary>
        bool IsConstValueBeDivided { get; }
    }
}
