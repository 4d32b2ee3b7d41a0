/*
 * Sorts issue codes into warnings, information and errors, turns each code into display text, and
 * IssuesItem pairs one code with the operator it concerns. IsError is defined as the complement of
 * the other two lists, so each code falls into exactly one class. GetDescription looks texts up by
 * number through Global.sLanguage and fills the placeholders xxx and yyy, some of them from
 * additionalText, which the caller must size for the code given.
 */
using PLC.Forms;
using System;
using System.Linq;

namespace PLC.Models
{
    internal static class Extensions
    {
        /// <summary>
        /// Warnings are the issues that are allowed but worth noting.
        /// </summary>
        internal static bool IsWarning(this Issues warning_Errors)
        {
            return new[] { Issues.AllTimersUsed, Issues.AllGovernorsUsed, Issues.UnusedConnectors, Issues.ParameterDuplicated }.Contains(warning_Errors);
        }
        /// <summary>
        /// AllOk and the MustHave codes count as information, so IsError is false for them.
        /// </summary>
        internal static bool IsInformation(this Issues warning_Errors)
        {
            return new[] { Issues.MustHaveOneInput, Issues.MustHaveOneOutput, Issues.MustHaveActionElements, Issues.AllOk }.Contains(warning_Errors);
        }
        /// <summary>
        /// Anything that is neither a warning nor information counts as an error, including values
        /// added later.
        /// </summary>
        internal static bool IsError(this Issues warning_Errors)
        {
            return !warning_Errors.IsWarning() && !warning_Errors.IsInformation();
        }
        /// <summary>
        /// An additionalText array shorter than a case reads throws IndexOutOfRangeException
        /// instead of giving a partial text.
        /// </summary>
        internal static string GetDescription(this Issues warning_Errors, params string[] additionalText)
        {
            switch (warning_Errors)
            {
                case Issues.UnconnectedInput:
                    return Global.sLanguage(2191);
                case Issues.UnconnectedOutput:
                    return Global.sLanguage(2192);
                case Issues.UnconfiguredInput:
                    return Global.sLanguage(2193);
                case Issues.UnconfiguredOutput:
                    return Global.sLanguage(2194);
                case Issues.WrongConfiguredConstTime:
                    return Global.sLanguage(2197);
                case Issues.ParameterNotExist:
                    return Global.sLanguage(2198);
                case Issues.WrongConfigured:
                    return Global.sLanguage(2199);
                case Issues.WrongConfiguredAfterConnect:
                    // additionalText must hold at least one element here.
                    return Global.sLanguage(2402).Replace("xxx", additionalText[0]);
                case Issues.MustHaveOneInput:
                    return Global.sLanguage(2221);
                case Issues.MustHaveOneOutput:
                    return Global.sLanguage(2222);
                case Issues.MustHaveActionElements:
                    return Global.sLanguage(2223);
                case Issues.StackSizeOverflow:
                    // Both size overflows share template 2225 and differ only in the text put in
                    // for xxx: 2234 here and 2233 for code size.
                    return Global.sLanguage(2225).Replace("xxx", Global.sLanguage(2234));
                case Issues.CodeSizeOverflow:
                    return Global.sLanguage(2225).Replace("xxx", Global.sLanguage(2233));
                case Issues.AllTimersUsed:
                    // Timers and governors share two templates: 2243 when all are used, which is a
                    // warning, and 2242 on overflow, which counts as an error. Each template is
                    // filled with 2202 for timers or 2232 for governors.
                    return Global.sLanguage(2243).Replace("xxx", Global.sLanguage(2202));
                case Issues.UnsupportedElements:
                    return Global.sLanguage(2227);
                case Issues.AllGovernorsUsed:
                    return Global.sLanguage(2243).Replace("xxx", Global.sLanguage(2232));
                case Issues.TimersOverflow:
                    return Global.sLanguage(2242).Replace("xxx", Global.sLanguage(2202));
                case Issues.GovernorsOverflow:
                    return Global.sLanguage(2242).Replace("xxx", Global.sLanguage(2232));
                case Issues.UnusedConnectors:
                    return Global.sLanguage(2337);
                case Issues.ParameterDuplicated:
                    // Reads the second element, so additionalText needs at least two.
                    return Global.sLanguage(2403).Replace("yyy", Global.sLanguage(2208)).Replace("xxx", additionalText[1]);
                // Index 0 is not read here, but index 1 always is, so the array needs two
                // elements. For example, GetDescription(Issues.AllOk, "", " ") gives text 2226
                // followed by a space and text 2408.
                case Issues.AllOk:
                    // A single space in the second element appends an extra note to the all-ok
                    // text.
                    string allOkNote = additionalText[1] == " " ? " " + Global.sLanguage(2408) : string.Empty;
                    return Global.sLanguage(2226) + allOkNote;
                // Any code without a case gives an empty string rather than throwing.
                default:
                    return string.Empty;
            }
        }
    }
    /// <summary>
    /// One found issue, made of its code, the operator it belongs to and a second related operator.
    /// Every property can be set after construction.
    /// </summary>
    public class IssuesItem
    {
        /// <summary>
        /// Takes every value as given, so a null name or details text stays null, unlike in the
        /// one-argument constructor.
        /// </summary>
        public IssuesItem(Issues issues, Guid operatorId, string operatorName, Guid relatedOperatorId, string details)
        {
            OperatorId = operatorId;
            Warning_ErrorsType = issues;
            OperatorName = operatorName;
            RelatedOperatorId = relatedOperatorId;
            Details = details;
        }
        /// <summary>
        /// The chained constructor first sets random ids and empty texts; only the id, type and
        /// name are then overwritten.
        /// </summary>
        public IssuesItem(Issues issues, Guid operatorId, string operatorName) : this(issues)
        {
            OperatorId = operatorId;
            Warning_ErrorsType = issues;
            OperatorName = operatorName;
        }
        /// <summary>
        /// Both ids get fresh Guid.NewGuid values rather than Guid.Empty, so an issue with no
        /// operator still carries a non-empty OperatorId. The texts start empty, never null.
        /// </summary>
        public IssuesItem(Issues issues)
        {
            OperatorId = Guid.NewGuid();
            RelatedOperatorId = Guid.NewGuid();
            Warning_ErrorsType = issues;
            OperatorName = string.Empty;
            Details = string.Empty;
        }
        public Guid OperatorId { get; set; }
        public Guid RelatedOperatorId { get; set; }
        public Issues Warning_ErrorsType { get; set; }
        public string OperatorName { get; set; }
        public string Details { get; set; }
    }
}
