/*
 * Assigns diagram operator types to palette groups and fills a library browser with one group per
 * category. OperatorGroupDictionary is the one mapping: GetGroupByOperator and GetOperatorsByGroup
 * read it. CreateGroupForEachElement uses it to add a shape for each operator whose minimum
 * version fits the requested element version. Each created group is named after its enum value.
 * SetLanguage later uses that name as the key to find the caption delegate in collLibraryGroups
 * and relabel the group and its shapes.
 */
using Nevron.Collections;
using Nevron.Diagram;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm;
using Nevron.Dom;
using Nevron.UI.WinForm.Controls;
using PLC.Utils;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace PLC.Models
{
    internal static class LibraryGroups
    {
        internal static eGroupOperatorTypes GetGroupByOperator(OperatorType op)
        {
            // Linear scan that returns the first group whose list holds op. Governor maps to None
            // because it sits in the None list. An operator found in no list also gives None, so
            // the two cases look the same to the caller.
            foreach (var item in OperatorGroupDictionary)
            {
                if (item.Value.Exists(x => x == op))
                    return item.Key;
            }
            return eGroupOperatorTypes.None;
        }

        internal static List<OperatorType> GetOperatorsByGroup(eGroupOperatorTypes group)
        {
            // The returned list is the dictionary's own instance, so adding to it changes the
            // grouping for every later caller. An unknown group gets a fresh empty list.
            if (OperatorGroupDictionary.TryGetValue(group, out List<OperatorType> operators))
            {
                return operators;
            }
            return new List<OperatorType>();
        }

        /// <summary> Create a Group for each Element in an Element Dictionary
        /// </summary>
        internal static void CreateGroupForEachElement(NLibraryBrowser libBrowser,
            eGroupOperatorTypes eType, int elementsVersion)
        {
            NLibraryGroup libGroup = null;
            NLibraryDocument libDocument = null;
            List<OperatorType> selectedOperatorTypes = GetOperatorsByGroup(eType);

            // eGroupOperatorTypes.None and any other unlisted value return at default before a
            // group is created. None and Governor therefore never get a browser group from this
            // method.
            switch (eType)
            {
                case eGroupOperatorTypes.Comparison:
                    libGroup = libBrowser.NewEmptyLibraryGroup("Comparisons");
                    libDocument = libGroup.Document;
                    libGroup.Text = "Comparisons";
                    break;

                case eGroupOperatorTypes.Timer:
                    libGroup = libBrowser.NewEmptyLibraryGroup("Timers");
                    libDocument = libGroup.Document;
                    libGroup.Text = "Timers";
                    break;

                case eGroupOperatorTypes.Logic:
                    libGroup = libBrowser.NewEmptyLibraryGroup("Logic");
                    libDocument = libGroup.Document;
                    // This runs before the loop below adds any shapes, so it only reaches shapes
                    // the new group's document already contains.
                    foreach (object item in libDocument.Children(NFilters.Shape2D))
                    {
                        if (item is PlcCompositeShape shape)
                            shape.Protection = new NAbilities(AbilitiesMask.All);
                    }
                    libGroup.Text = "Logical operators ";
                    break;

                case eGroupOperatorTypes.InputOutputs:
                    libGroup = libBrowser.NewEmptyLibraryGroup("InputOutputs");
                    libDocument = libGroup.Document;
                    libGroup.Text = "Inputs and Outputs";
                    // Replaces the dictionary list, so this group offers only GetParameter and
                    // SetBinaryVar even though the InputOutputs entry holds six types.
                    selectedOperatorTypes = new List<OperatorType> { OperatorType.GetParameter, OperatorType.SetBinaryVar };
                    break;

                case eGroupOperatorTypes.Others:
                    libGroup = libBrowser.NewEmptyLibraryGroup("Others");
                    libDocument = libGroup.Document;
                    libGroup.Text = "Others ...";
                    break;

                default: return;

            }

            // SetLanguage matches this name against the collLibraryGroups keys through ToString,
            // which gives the same text as Enum.GetName for a defined value. Naming groups any
            // other way breaks that lookup.
            libGroup.Name = Enum.GetName(typeof(eGroupOperatorTypes), eType);
            foreach (var item in selectedOperatorTypes)
            {
                // Version filter example: Governor has MinVersionForUse 2, so it would be skipped
                // for elementsVersion 1 and kept for 2 or more. Every other operator needs version
                // 1.
                if (Operator.GetInfo(item).MinVersionForUse <= elementsVersion)
                {
                    Controls.LibraryDocument.AddShape(libDocument, Shapes.Create(item), item.GetName());
                }
            }

            Controls.LibraryBrowser.LibraryGroupInitializer(ref libGroup);
        }

        /// <summary> Set Language to display a Group in a specific language.
        /// </summary>
        internal static void SetLanguage(this NLibraryBrowser libBrowser)
        {
            for (int i = 0; i < libBrowser.Bands.Length; i++)
            {
                NLibraryGroup group = (NLibraryGroup)libBrowser.Bands[i];
                // Finds the caption delegate by comparing enum names with the group Name set in
                // CreateGroupForEachElement, then invokes it. The text is therefore fetched again
                // on each call.
                string text = collLibraryGroups.FirstOrDefault(x => x.Key.ToString() == group.Name).Value.Invoke();

                if (!string.IsNullOrEmpty(text))
                {
                    group.Text = text;
                    group.TooltipText = text;
                    NNodeList shapes = group.Document.Children(NFilters.TypeNMaster);
                    for (int j = 0; j < shapes.Count; j++)
                    {
                        NMaster master = (NMaster)shapes[j];
                        var shape = (PlcCompositeShape)master.Children(NFilters.Shape2D)[0];
                        // FuncGetShapeText is not serialized, so it is null on a shape that was
                        // loaded from a stream. In that case the master's Tag text becomes the
                        // name.
                        master.Name = (shape.FuncGetShapeText != null) ? shape.FuncGetShapeText?.Invoke(0) : master.Tag.ToString();
                    }
                }
            }
        }

        /// <summary>
        /// Captions are delegates rather than strings, so each SetLanguage call asks
        /// Global.sLanguage for the text at that moment.
        /// </summary>
        internal static Dictionary<eGroupOperatorTypes, Func<string>> collLibraryGroups = new Dictionary<eGroupOperatorTypes,
           Func<string>>()
            {
                    { eGroupOperatorTypes.InputOutputs, () => Global.sLanguage(2201) },
                    { eGroupOperatorTypes.Comparison, () => Global.sLanguage(2200) },
                    { eGroupOperatorTypes.Timer, () => Global.sLanguage(2202) },
                    { eGroupOperatorTypes.Logic, () => Global.sLanguage(2203) },
                    { eGroupOperatorTypes.Others, () => Global.sLanguage(2204) }
            };


        /// <summary>
        /// Each operator type appears in exactly one list. The None entry holds None and Governor,
        /// and CreateGroupForEachElement never builds a group for that entry.
        /// </summary>
        internal static Dictionary<eGroupOperatorTypes, List<OperatorType>> OperatorGroupDictionary = new Dictionary<eGroupOperatorTypes,
            List<OperatorType>>()
        {
            {eGroupOperatorTypes.InputOutputs, new List<OperatorType>{ OperatorType.GetParameter, OperatorType.GetConstant, OperatorType.GetVar,  OperatorType.SetVar,  OperatorType.GetBinaryVar, OperatorType.SetBinaryVar} },
            {eGroupOperatorTypes.Timer, new List<OperatorType>{OperatorType.TimerOnDelay, OperatorType.TimerOffDelay} },
            {eGroupOperatorTypes.Logic, new List<OperatorType>{OperatorType.Not, OperatorType.Or  , OperatorType.Xor, OperatorType.And } },
            {eGroupOperatorTypes.Comparison, new List<OperatorType>{ OperatorType.Lower_Equal,
                OperatorType.Greater_Equal , OperatorType.Lower_Than, OperatorType.Greater_Than , OperatorType.Equal, OperatorType.Not_Equal } },
            {eGroupOperatorTypes.Others, new List<OperatorType>{ OperatorType.ServiceText} },
            {eGroupOperatorTypes.None, new List<OperatorType>{ OperatorType.None,  OperatorType.Governor} }
        };
    }
}
