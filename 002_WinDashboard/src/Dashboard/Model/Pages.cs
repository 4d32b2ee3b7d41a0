/*
 * Holds one dashboard page's element models in a separate collection per kind, along with the
 * z-order list, the conditions and a use count per parameter number. It also defines the smaller
 * records saved beside pages: groups, the window layout, the conditions and the clipboard wrapper.
 * CreateNew and CreateDuplicate set a page's identity by probing Main.PageList for the first
 * unused ControlName, and CreateDuplicate builds its content from a deep clone of the source.
 * AddParams, deletePageParamsList and updatePageParamsList keep ParamNumbers counted per user;
 * when the last user goes, the number can also be dropped from the page's list in
 * Global.MainParameters.ActivePageParameters. MyBinder resolves type names during a binary load,
 * and GeneralObject with CustomProperty feeds the property grid.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using HwParameters;
using WinDashboard.Dashboard.Enums;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// One dashboard page (a tab of the Standard or the Overview area): its element models by kind,
    /// their z-order, conditions, and the parameters the page reads. Saved with the dashboard; the
    /// undo stack and the hosted controls are not saved.
    /// </summary>
    [Serializable]
    public class Pages
    {
        /// <summary>
        /// These three fields are marked NonSerialized, so a deserialized page has them null or
        /// false; CreateNew and CreateDuplicate assign all of them.
        /// </summary>
        [NonSerialized] private UndoRedo unDoObject;
        [NonSerialized] private Collection<object> hostContols;
        [NonSerialized] private bool isLoaded;

        public string Id { get; set; }
        public string Name { get; set; }
        public string ControlName { get; set; }
        public string English { get; set; }
        public string German { get; set; }
        public string French { get; set; }
        public string Russian { get; set; }
        public string Chinese { get; set; }
        public PageType PageType { get; set; }
        /// <summary>
        /// CreateNew replaces this default with the first tab group's ControlName when no group has
        /// the ControlName "Default".
        /// </summary>
        public string GroupName { get; set; } = "Default";
        public bool Selected { get; set; }
        public Color PanelColor { get; set; } = Color.White;
        public int MarginRight { get; set; }
        public int MarginBottom { get; set; }

        public Collection<Label> Labels { get; set; } = new Collection<Label>();
        public Collection<Line> Lines { get; set; } = new Collection<Line>();
        public Collection<Rectangle> Rectangles { get; set; } = new Collection<Rectangle>();
        public Collection<Circle> Circles { get; set; } = new Collection<Circle>();
        public Collection<Rhombus> Rhombuses { get; set; } = new Collection<Rhombus>();
        public Collection<Image> Images { get; set; } = new Collection<Image>();
        public Collection<Button> Buttons { get; set; } = new Collection<Button>();
        public Collection<Bulb> Bulbs { get; set; } = new Collection<Bulb>();
        public Collection<BulbImage> BulbImages { get; set; } = new Collection<BulbImage>();
        public Collection<Checkbox> Checkboxes { get; set; } = new Collection<Checkbox>();
        public Collection<Combobox> Comboboxes { get; set; } = new Collection<Combobox>();
        public Collection<Listbox> Listboxes { get; set; } = new Collection<Listbox>();
        public Collection<Textbox> Textboxes { get; set; } = new Collection<Textbox>();
        public Collection<NumericUpDown> NumericUpDowns { get; set; } = new Collection<NumericUpDown>();
        public Collection<OnOff> OnOffs { get; set; } = new Collection<OnOff>();
        public Collection<DashObject> RadioButtons { get; set; } = new Collection<DashObject>();
        public Collection<FlowLayoutPanel> FlowLayoutPanels { get; set; } = new Collection<FlowLayoutPanel>();
        public Collection<Chart> Charts { get; set; } = new Collection<Chart>();
        public Collection<LTLcontainer> LTLcontainers { get; set; } = new Collection<LTLcontainer>();
        public Collection<LNLcontainer> LNLcontainers { get; set; } = new Collection<LNLcontainer>();
        public Collection<Gauge1> Gauge1s { get; set; } = new Collection<Gauge1>();
        public Collection<Gauge2> Gauge2s { get; set; } = new Collection<Gauge2>();
        public Collection<Gauge3> Gauge3s { get; set; } = new Collection<Gauge3>();
        public Collection<Gauge4> Gauge4s { get; set; } = new Collection<Gauge4>();
        public Collection<Gauge5> Gauge5s { get; set; } = new Collection<Gauge5>();
        public Collection<Gauge6> Gauge6s { get; set; } = new Collection<Gauge6>();
        public Collection<Gauge7> Gauge7s { get; set; } = new Collection<Gauge7>();
        public Collection<Gauge9> Gauge9s { get; set; } = new Collection<Gauge9>();
        public Collection<Gauge10> Gauge10s { get; set; } = new Collection<Gauge10>();

        /// <summary>Element ids from back to front.</summary>
        public Collection<string> ZOrderDisplay { get; set; } = new Collection<string>();
        public Collection<string> ControlNames { get; set; } = new Collection<string>();
        public Collection<ConditionHead> ConditionHeads { get; set; } = new Collection<ConditionHead>();
        public Collection<Condition> Conditions { get; set; } = new Collection<Condition>();

        /// <summary>Parameter numbers the page's elements use, with the number of users.</summary>
        public Dictionary<int, int> ParamNumbers { get; set; } = new Dictionary<int, int>();

        /// <summary>
        /// Browsable(false) hides these runtime-only properties from the PropertyGrid.
        /// </summary>
        [Browsable(false)]
        public UndoRedo UnDoObject
        {
            get { return unDoObject; }
            set { unDoObject = value; }
        }

        [Browsable(false)]
        public Collection<object> HostContols
        {
            get { return hostContols; }
            set { hostContols = value; }
        }

        [Browsable(false)]
        public bool IsLoaded
        {
            get { return isLoaded; }
            set { isLoaded = value; }
        }

        /// <summary>Makes this an empty page numbered wNumber of main (the caller adds it to main's page list).</summary>
        internal void CreateNew(Main main, int wNumber)
        {
            Id = Guid.NewGuid().ToString();
            // The loop raises n until sType + n is a free ControlName; for example, with wNumber 3
            // and pages named sType+"3" and sType+"4" already present, n ends at 5.
            string sType = PageType == PageType.Overview ? Properties.Resources.Overview : Properties.Resources.Page;
            int n = wNumber;
            while (main.PageList.Any(x => x.ControlName == sType + n.ToString()))
                n++;
            // Name puts a space between type and number, but ControlName, the key the probe
            // checks, has none.
            Name = sType + " " + n.ToString();
            ControlName = sType + n.ToString();
            // Only English takes the generated name; the other language fields stay null.
            English = Name;
            // The new page starts with an empty undo history that has no helper attached.
            UnDoObject = new UndoRedo(null);
            HostContols = new Collection<object>();
            // Only Standard pages are moved into a group, and only when groups exist and the
            // current GroupName matches none of them.
            if (PageType == PageType.Standard && main.TabGroups.Count > 0 && main.TabGroups.All(x => x.ControlName != GroupName))
                GroupName = main.TabGroups[0].ControlName;
        }

        /// <summary>Makes this page a copy of source (new ids for the page and its elements) after source in the dashboard.</summary>
        internal void CreateDuplicate(SetControls.Helper o, Pages source)
        {
            // The deep clone keeps the new page from sharing any collection with source.
            // Reflection then copies every writable public property except PageType and the three
            // transient ones, so this instance keeps its own PageType.
            Pages copy = (Pages)Functions.DeepClone(source);
            foreach (var prop in typeof(Pages).GetProperties())
                if (prop.CanWrite && prop.Name != nameof(PageType) && prop.Name != nameof(UnDoObject) && prop.Name != nameof(HostContols) && prop.Name != nameof(IsLoaded))
                    prop.SetValue(this, prop.GetValue(copy));
            Id = Guid.NewGuid().ToString();
            var names = new List<string>();
            // Every element copied from source gets a fresh Guid. Its entry in ZOrderDisplay is
            // rewritten in place, so the stacking order survives; IndexOf replaces only the first
            // entry holding the old id.
            foreach (DashObject d in AllObjects())
            {
                string sOld = d.Id;
                d.Id = Guid.NewGuid().ToString();
                int i = ZOrderDisplay.IndexOf(sOld);
                if (i >= 0)
                    ZOrderDisplay[i] = d.Id;
            }
            string sType = PageType == PageType.Overview ? Properties.Resources.Overview : Properties.Resources.Page;
            // Unlike CreateNew, numbering starts at 1 and takes the lowest free number; for
            // example, with sType+"1" and sType+"2" taken, the copy becomes sType+"3".
            int n = 1;
            while (Global.MainDashboard.PageList.Any(x => x.ControlName == sType + n.ToString()))
                n++;
            Name = sType + " " + n.ToString();
            ControlName = sType + n.ToString();
            English = Name;
            // The cloned Selected state and the transient state are reset so the copy starts
            // unselected, unloaded and with its own empty undo history bound to o.
            Selected = false;
            UnDoObject = new UndoRedo(o);
            HostContols = new Collection<object>();
            IsLoaded = false;
            // The copy is placed directly after source; if source is not in PageList, IndexOf
            // gives -1 and the copy goes to the end. This method inserts the page itself, whereas
            // CreateNew leaves that to its caller.
            int iSource = Global.MainDashboard.PageList.IndexOf(source);
            if (iSource >= 0)
                Global.MainDashboard.PageList.Insert(iSource + 1, this);
            else
                Global.MainDashboard.PageList.Add(this);
        }

        /// <summary>Every element model of the page.</summary>
        internal IEnumerable<DashObject> AllObjects()
        {
            // The kinds are listed in a fixed order, so elements come out kind by kind rather than
            // in z-order.
            IEnumerable<DashObject>[] lists =
            {
                Labels, Lines, Rectangles, Circles, Rhombuses, Images, Buttons, Bulbs, BulbImages, Checkboxes, Comboboxes,
                Listboxes, Textboxes, NumericUpDowns, OnOffs, FlowLayoutPanels, Charts, LTLcontainers,
                LNLcontainers, Gauge1s, Gauge2s, Gauge3s, Gauge4s, Gauge5s, Gauge6s, Gauge7s, Gauge9s, Gauge10s
            };
            // Null collections are skipped because each setter accepts null.
            return lists.Where(l => l != null).SelectMany(l => l);
        }

        internal Point SetMatchedLocation(ObjectType type)
        {
            return Functions.SetMatchedLocation(this, type);
        }

        internal void SetDashObjName(DashObject d)
        {
            Functions.SetDashObjName(this, d);
        }

        /// <summary>Counts one more user of parameter lNumber.</summary>
        internal void AddParams(int lNumber)
        {
            // The dictionary is created on demand because its setter, or a load, can leave it
            // null.
            if (ParamNumbers == null)
                ParamNumbers = new Dictionary<int, int>();
            // When lNumber is missing, TryGetValue leaves n at 0, so the first user stores 1.
            ParamNumbers.TryGetValue(lNumber, out int n);
            ParamNumbers[lNumber] = n + 1;
        }

        /// <summary>One user less of lNumber; at none the parameter leaves the page's read list (when bRemoveFromPage).</summary>
        internal void deletePageParamsList(int lNumber, bool bRemoveFromPage)
        {
            // An unknown number or a null dictionary changes nothing, so no count can go below
            // one.
            if (ParamNumbers == null || !ParamNumbers.TryGetValue(lNumber, out int n))
                return;
            // With three users the count drops to 2 and the page's read list is left alone.
            if (n > 1)
            {
                ParamNumbers[lNumber] = n - 1;
                return;
            }
            // The last user is gone, so the number leaves the dictionary whether or not
            // bRemoveFromPage is set.
            ParamNumbers.Remove(lNumber);
            if (bRemoveFromPage && Id != null && Global.MainParameters.ActivePageParameters.TryGetValue(Id, out var list))
            {
                // The lock is taken on the shared list object itself, and ToList takes a snapshot
                // so the list can be changed during the loop.
                lock (list)
                {
                    foreach (var p in list.Where(x => x.lNumber == lNumber).ToList())
                        list.Remove(p);
                }
            }
        }

        /// <summary>An element changed its parameter from lOld to lNew.</summary>
        internal void updatePageParamsList(int lOld, int lNew, bool bRemoveFromPage)
        {
            // Zero means no parameter, so changing from 5 to 0 only releases 5, and changing from
            // 0 to 7 only counts 7.
            if (lOld != 0)
                deletePageParamsList(lOld, bRemoveFromPage);
            if (lNew != 0)
                AddParams(lNew);
        }
    }

    /// <summary>Identity of a page carried in a page tab's context menu.</summary>
    public class PageLight
    {
        public string id;
        public PageType pageType;
    }

    /// <summary>A group of Standard pages (left dock, "Groups").</summary>
    [Serializable]
    public class Group
    {
        /// <summary>
        /// Each Group created with new gets its own Guid id.
        /// </summary>
        public string Id { get; set; } = Guid.NewGuid().ToString();
        public string Name { get; set; }
        public string ControlName { get; set; }
        public string English { get; set; }
        public string German { get; set; }
        public string French { get; set; }
        public string Russian { get; set; }
        public string Chinese { get; set; }
        public bool Enabled { get; set; } = true;
        public bool IsDefault { get; set; }
        public bool Selected { get; set; }
        public string FirstPageId { get; set; }
    }

    /// <summary>Window layout of a dashboard (docks, tabs, panes).</summary>
    [Serializable]
    public class Configuration
    {
        public bool ShowTabsStandart { get; set; } = true;
        public bool ShowTabsOvewView { get; set; } = true;
        public bool ShowOvewView { get; set; } = true;
        public bool ShowGroups { get; set; } = true;
        public int LeftPanelWidth { get; set; } = 250;
        public PanelDock PanelDock { get; set; } = PanelDock.Left;
    }

    /// <summary>An element's property that conditions drive (one head per control and property).</summary>
    [Serializable]
    public class ConditionHead
    {
        /// <summary>
        /// Hid is the key that links Conditions to this head.
        /// </summary>
        public int Hid { get; set; }
        public string ControlName { get; set; }
        public string ControlProperty { get; set; }
    }

    /// <summary>
    /// One comparison "parameter ParamNumber Sign ParamValue"; conditions of one head and GroupId are
    /// joined by AndOr, and the first group that holds sets the head's property to PropValue.
    /// </summary>
    [Serializable]
    public class Condition
    {
        public int Cid { get; set; }
        public int Hid { get; set; }
        public int GroupId { get; set; }
        public int BoundId { get; set; }
        public string ControlName { get; set; }
        public string ControlProperty { get; set; }
        public int ParamNumber { get; set; }
        /// <summary>
        /// A new condition compares with "=" until another sign is set.
        /// </summary>
        public string Sign { get; set; } = "=";
        public double ParamValue { get; set; }
        public string PropValue { get; set; }
        public string AndOr { get; set; }
    }

    /// <summary>An element together with its conditions and button values (clipboard format).</summary>
    [Serializable]
    public class DashObjectWithConditions
    {
        public DashObject CommonDashObject;
        public List<ConditionHead> lstConditionHeads;
        public List<Condition> lstConditions;
        /// <summary>
        /// Neither constructor sets parametersValues, so it stays null unless assigned.
        /// </summary>
        public List<(int lNumber, double fValue)> parametersValues;

        public DashObjectWithConditions(DashObject d)
            : this(d, new List<ConditionHead>(), new List<Condition>())
        {
        }

        public DashObjectWithConditions(DashObject d, List<ConditionHead> heads, List<Condition> conditions)
        {
            CommonDashObject = d;
            // Null arguments become empty lists so users can enumerate both without checks.
            lstConditionHeads = heads ?? new List<ConditionHead>();
            lstConditions = conditions ?? new List<Condition>();
        }
    }

    /// <summary>Binds saved type names to this assembly's types, so files of older builds load; other types only as ConfigPackager.ConfigBinder allows.</summary>
    public sealed class MyBinder : System.Runtime.Serialization.SerializationBinder
    {
        public override Type BindToType(string assemblyName, string typeName)
        {
            Type t = null;
            // Assembly names that begin with "WinDashboard" (compared ordinally, so case counts)
            // are looked up by type name alone in this assembly, whatever their version.
            // Assembly.GetType returns null when the name is not found, and the fallback then
            // applies.
            if (assemblyName != null && assemblyName.StartsWith("WinDashboard", StringComparison.Ordinal))
                t = typeof(MyBinder).Assembly.GetType(typeName);
            // Types from other assemblies, and names this assembly lacks, go to
            // ConfigPackager.ConfigBinder with this assembly as its argument.
            return t ?? new ConfigPackager.ConfigBinder(typeof(MyBinder).Assembly).BindToType(assemblyName, typeName);
        }
    }

    /// <summary>Read-only view of the control unit's parameters by number.</summary>
    public class ParameterCollection
    {
        /// <summary>
        /// Every access calls Global.MainParameters.Get again; nothing is cached here.
        /// </summary>
        public Parameter this[int lNumber] => Global.MainParameters.Get(lNumber);
    }

    /// <summary>Name/value list the property grid shows for a selection.</summary>
    public class GeneralObject : List<CustomProperty>
    {
        public CustomProperty GetProperty(string sName)
        {
            // The name comparison is exact and case-sensitive. With duplicate names the first
            // entry wins, and a missing name gives null.
            return this.FirstOrDefault(x => x.Name == sName);
        }
    }

    /// <summary>
    /// Name, ReadOnly and Category are fixed by the constructor; only Value can change afterwards.
    /// </summary>
    public class CustomProperty
    {
        public CustomProperty(string sName, object oValue, bool bReadOnly, string sCategory)
        {
            Name = sName;
            Value = oValue;
            ReadOnly = bReadOnly;
            Category = sCategory;
        }

        public string Name { get; }
        public object Value { get; set; }
        public bool ReadOnly { get; }
        public string Category { get; }
    }
}
