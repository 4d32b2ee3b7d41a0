// Stand-in for ComponentOne C1.Win.Ribbon (C1Ribbon and its tabs, groups, buttons, toggle/split buttons,
// menus, check/numeric boxes, labels, application menu, and the C1StatusBar with its panes) as used by
// 002_WinDashboard.
// Built on WinForms: the ribbon is a Control holding a tab strip (application menu + one button per tab)
// and an item strip that shows the groups of the selected tab. Every ribbon item owns one ToolStripItem
// and raises the events (Click, CheckedChanged, ValueChanged, ...) that the dashboard handles.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace C1.Win.Ribbon
{
    public enum StyleBrush
    {
        RibbonTab,
        RibbonHotTab,
        RibbonAppButton
    }

    /// <summary>Icons added to a ribbon item; the first one that carries an image is shown.</summary>
    public class RibbonIconSet : Collection<object>
    {
        internal event EventHandler Changed;

        protected override void InsertItem(int index, object item)
        {
            base.InsertItem(index, item);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        internal Image FirstImage(int iMaxSize)
        {
            Image oBest = null;
            foreach (object o in this)
            {
                Image img = o as Image;
                if (img == null && o != null)
                {
                    PropertyInfo pi = o.GetType().GetProperty("Image");
                    img = pi?.GetValue(o) as Image;
                }
                if (img == null)
                    continue;
                if (oBest == null || (img.Width <= iMaxSize && img.Width > oBest.Width) || oBest.Width > iMaxSize)
                    oBest = img;
            }
            return oBest;
        }
    }

    public class RibbonStyleBrushSet
    {
        private readonly Dictionary<StyleBrush, Color> colors = new Dictionary<StyleBrush, Color>();
        internal event EventHandler Changed;

        public void SetColor(StyleBrush brush, Color color)
        {
            colors[brush] = color;
            Changed?.Invoke(this, EventArgs.Empty);
        }

        public Color GetColor(StyleBrush brush)
        {
            return colors.TryGetValue(brush, out Color c) ? c : Color.Empty;
        }
    }

    public class RibbonStyle
    {
        public RibbonStyleBrushSet BrushSet { get; } = new RibbonStyleBrushSet();
    }

    /// <summary>Base of every ribbon element; wraps one ToolStripItem.</summary>
    public class RibbonItem : Component
    {
        protected internal ToolStripItem tsItem;
        private bool bVisible = true;
        private string sName;

        public RibbonItem() : this(new ToolStripButton()) { }

        protected RibbonItem(ToolStripItem item)
        {
            tsItem = item;
            tsItem.Tag = this;
            IconSet.Changed += (s, e) => UpdateImage();
        }

        public RibbonIconSet IconSet { get; } = new RibbonIconSet();

        public string Name
        {
            get { return sName; }
            set { sName = value; tsItem.Name = value; }
        }

        public virtual string Text
        {
            get { return tsItem.Text; }
            set { tsItem.Text = value; }
        }

        public bool Visible
        {
            get { return bVisible; }
            set
            {
                bVisible = value;
                tsItem.Available = value;
                Owner?.Refresh();
            }
        }

        public bool Enabled
        {
            get { return tsItem.Enabled; }
            set { tsItem.Enabled = value; }
        }

        public object Tag { get; set; }

        public string ToolTip
        {
            get { return tsItem.ToolTipText; }
            set { tsItem.ToolTipText = value; }
        }

        public Image LargeImage
        {
            get { return tsItem.Image; }
            set { tsItem.Image = value; }
        }

        /// <summary>
        /// SmallImage is only stored and never drawn in this stub, because the item strip shows the
        /// large image, unlike ComponentOne, where small items display their small image.
        /// </summary>
        public Image SmallImage { get; set; }

        internal ToolStripItem ToolStripItem => tsItem;

        internal C1Ribbon Owner { get; set; }

        protected virtual void UpdateImage()
        {
            Image img = IconSet.FirstImage(32);
            if (img != null)
            {
                tsItem.Image = img;
                if (SmallImage == null)
                    SmallImage = IconSet.FirstImage(16);
            }
        }

        public void PerformClick()
        {
            tsItem.PerformClick();
        }
    }

    /// <summary>Items of a group, menu, split button or pane.</summary>
    public class RibbonItemCollection : Collection<RibbonItem>
    {
        internal event EventHandler Changed;
        internal Action<RibbonItem> OnAdd;
        internal Action<RibbonItem> OnRemove;

        protected override void InsertItem(int index, RibbonItem item)
        {
            base.InsertItem(index, item);
            OnAdd?.Invoke(item);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        protected override void RemoveItem(int index)
        {
            RibbonItem item = this[index];
            base.RemoveItem(index);
            OnRemove?.Invoke(item);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        protected override void ClearItems()
        {
            List<RibbonItem> items = new List<RibbonItem>(this);
            base.ClearItems();
            foreach (RibbonItem item in items)
                OnRemove?.Invoke(item);
            Changed?.Invoke(this, EventArgs.Empty);
        }
    }

    public class RibbonButton : RibbonItem
    {
        public event EventHandler Click;

        public RibbonButton() : base(new ToolStripButton())
        {
            tsItem.Click += (s, e) => OnClick(e);
        }

        public RibbonButton(string text) : this()
        {
            Text = text;
        }

        protected virtual void OnClick(EventArgs e)
        {
            Click?.Invoke(this, e);
        }
    }

    public class RibbonToggleButton : RibbonItem
    {
        public event EventHandler Click;
        public event EventHandler PressedChanged;

        public RibbonToggleButton() : base(new ToolStripButton { CheckOnClick = true })
        {
            ToolStripButton b = (ToolStripButton)tsItem;
            b.CheckedChanged += (s, e) => PressedChanged?.Invoke(this, e);
            b.Click += (s, e) => Click?.Invoke(this, e);
        }

        public bool Pressed
        {
            get { return ((ToolStripButton)tsItem).Checked; }
            set { ((ToolStripButton)tsItem).Checked = value; }
        }
    }

    public class RibbonCheckBox : RibbonItem
    {
        public event EventHandler CheckedChanged;

        public RibbonCheckBox() : base(new ToolStripButton { CheckOnClick = true, DisplayStyle = ToolStripItemDisplayStyle.Text })
        {
            ((ToolStripButton)tsItem).CheckedChanged += (s, e) => CheckedChanged?.Invoke(this, e);
        }

        public bool Checked
        {
            get { return ((ToolStripButton)tsItem).Checked; }
            set { ((ToolStripButton)tsItem).Checked = value; }
        }
    }

    public class RibbonLabel : RibbonItem
    {
        public RibbonLabel() : base(new ToolStripLabel()) { }

        public int MinTextWidth
        {
            get { return tsItem.AutoSize ? 0 : tsItem.Width; }
            // Setting MinTextWidth is ignored in this stub, unlike ComponentOne, where it sets the
            // least width of the label's text. The getter gives the item's width only when the
            // item is not auto-sized, and 0 otherwise.
            set { }
        }
    }

    public class RibbonSeparator : RibbonItem
    {
        public RibbonSeparator() : base(new ToolStripSeparator()) { }
    }

    /// <summary>A list entry of a pane (e.g. the application menu's right pane); holds its own items.</summary>
    public class RibbonListItem : RibbonItem
    {
        public RibbonListItem() : base(new ToolStripMenuItem())
        {
            Items.Changed += (s, e) => Text = Items.Count > 0 ? Items[0].Text : "";
            tsItem.Click += (s, e) => Click?.Invoke(this, e);
        }

        public RibbonListItem(params RibbonItem[] items) : this()
        {
            foreach (RibbonItem item in items)
                Items.Add(item);
        }

        public event EventHandler Click;

        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonSplitButton : RibbonItem
    {
        public event EventHandler Click;

        public RibbonSplitButton() : base(new ToolStripSplitButton())
        {
            ToolStripSplitButton b = (ToolStripSplitButton)tsItem;
            b.ButtonClick += (s, e) => Click?.Invoke(this, e);
            Items.OnAdd = item => b.DropDownItems.Add(item.ToolStripItem);
            Items.OnRemove = item => b.DropDownItems.Remove(item.ToolStripItem);
        }

        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonMenu : RibbonItem
    {
        public RibbonMenu() : base(new ToolStripDropDownButton())
        {
            ToolStripDropDownButton b = (ToolStripDropDownButton)tsItem;
            Items.OnAdd = item => b.DropDownItems.Add(item.ToolStripItem);
            Items.OnRemove = item => b.DropDownItems.Remove(item.ToolStripItem);
        }

        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonNumericBox : RibbonItem
    {
        private readonly NumericUpDown numeric;
        private readonly ToolStripLabel label = new ToolStripLabel();

        public event EventHandler ValueChanged;
        public new event KeyEventHandler KeyUp;
        public event EventHandler LostFocus;
        public event EventHandler MouseLeave;

        public RibbonNumericBox() : base(new ToolStripControlHost(new NumericUpDown()))
        {
            numeric = (NumericUpDown)((ToolStripControlHost)tsItem).Control;
            numeric.ValueChanged += (s, e) => ValueChanged?.Invoke(this, e);
            numeric.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
            numeric.LostFocus += (s, e) => LostFocus?.Invoke(this, e);
            numeric.MouseLeave += (s, e) => MouseLeave?.Invoke(this, e);
        }

        internal ToolStripLabel LabelItem => label;

        public string Label
        {
            get { return label.Text; }
            set { label.Text = value; }
        }

        public override string Text
        {
            get { return numeric.Text; }
            set { numeric.Text = value; }
        }

        public decimal Maximum
        {
            get { return numeric.Maximum; }
            set { numeric.Maximum = value; }
        }

        public decimal Minimum
        {
            get { return numeric.Minimum; }
            set { numeric.Minimum = value; }
        }

        public double Value
        {
            get { return (double)numeric.Value; }
            set { numeric.Value = Math.Max(numeric.Minimum, Math.Min(numeric.Maximum, (decimal)value)); }
        }

        public int TextAreaWidth
        {
            get { return numeric.Width; }
            // The setter adds 20 to the value, so writing 50 then reading gives 70, unlike the
            // ComponentOne property, which reads back the width that was set.
            set { numeric.Width = value + 20; }
        }
    }

    public class RibbonGroup : RibbonItem
    {
        public RibbonGroup() : base(new ToolStripSeparator())
        {
            Items.Changed += (s, e) => Owner?.Refresh();
        }

        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonGroupCollection : Collection<RibbonGroup>
    {
        internal event EventHandler Changed;

        protected override void InsertItem(int index, RibbonGroup item)
        {
            base.InsertItem(index, item);
            Changed?.Invoke(this, EventArgs.Empty);
        }

        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            Changed?.Invoke(this, EventArgs.Empty);
        }
    }

    public class RibbonTab : RibbonItem
    {
        public RibbonTab() : base(new ToolStripButton { DisplayStyle = ToolStripItemDisplayStyle.Text })
        {
            Groups.Changed += (s, e) => Owner?.Refresh();
        }

        public RibbonGroupCollection Groups { get; } = new RibbonGroupCollection();
    }

    public class RibbonTabCollection : Collection<RibbonTab>
    {
        internal Action Changed;

        protected override void InsertItem(int index, RibbonTab item)
        {
            base.InsertItem(index, item);
            Changed?.Invoke();
        }

        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            Changed?.Invoke();
        }
    }

    public class RibbonApplicationMenu : RibbonItem
    {
        /// <summary>
        /// The application menu is one drop-down titled File. Its right-pane items follow the
        /// left-pane items after a single separator, instead of forming a second pane beside them
        /// as in ComponentOne.
        /// </summary>
        public RibbonApplicationMenu() : base(new ToolStripDropDownButton { DisplayStyle = ToolStripItemDisplayStyle.Text, Text = "File" })
        {
            ToolStripDropDownButton b = (ToolStripDropDownButton)tsItem;
            LeftPaneItems.OnAdd = item => b.DropDownItems.Add(item.ToolStripItem);
            LeftPaneItems.OnRemove = item => b.DropDownItems.Remove(item.ToolStripItem);
            RightPaneItems.OnAdd = item =>
            {
                if (!rightSeparatorAdded)
                {
                    b.DropDownItems.Add(rightSeparator);
                    rightSeparatorAdded = true;
                }
                b.DropDownItems.Add(item.ToolStripItem);
            };
            RightPaneItems.OnRemove = item => b.DropDownItems.Remove(item.ToolStripItem);
        }

        private readonly ToolStripSeparator rightSeparator = new ToolStripSeparator();
        private bool rightSeparatorAdded;

        /// <summary>
        /// DropDownWidth is only stored and does not size the drop-down, unlike ComponentOne.
        /// </summary>
        public int DropDownWidth { get; set; }

        public RibbonItemCollection LeftPaneItems { get; } = new RibbonItemCollection();

        public RibbonItemCollection RightPaneItems { get; } = new RibbonItemCollection();
    }

    public class RibbonQat : RibbonItem
    {
        /// <summary>
        /// The quick access tool bar is never placed in the ribbon, and MenuVisible, ShowBelowItem
        /// and ShowMinimizeItem only store values, unlike ComponentOne, which shows this tool bar
        /// above or below the ribbon.
        /// </summary>
        public RibbonQat() : base(new ToolStripSeparator()) { }

        public bool MenuVisible { get; set; }
        public bool ShowBelowItem { get; set; }
        public bool ShowMinimizeItem { get; set; }
    }

    public class RibbonTopToolBar : RibbonItem
    {
        public RibbonTopToolBar() : base(new ToolStripSeparator()) { }
    }

    public class RibbonBottomToolBar : RibbonItem
    {
        public RibbonBottomToolBar() : base(new ToolStripSeparator()) { }
    }

    public class RibbonConfigToolBar : RibbonItem
    {
        public RibbonConfigToolBar() : base(new ToolStripSeparator()) { }

        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    /// <summary>The ribbon: tab strip on top (application menu, tab buttons, config tool bar),
    /// below it the items of the selected tab's visible groups.</summary>
    public class C1Ribbon : Control, ISupportInitialize
    {
        private readonly ToolStrip tabStrip = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
        private readonly ToolStrip itemStrip = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32) };
        private readonly ToolStripButton minimizeButton = new ToolStripButton("^") { Alignment = ToolStripItemAlignment.Right };
        private RibbonApplicationMenu applicationMenu;
        private RibbonConfigToolBar configToolBar;
        private RibbonTab selectedTab;
        private bool bMinimized;
        private int iInit;

        public event EventHandler MinimizedChanged;
        public event EventHandler SelectedTabChanged;

        public C1Ribbon()
        {
            Dock = DockStyle.Top;
            Height = 110;
            Tabs.Changed = Refresh;
            Controls.Add(itemStrip);
            Controls.Add(tabStrip);
            minimizeButton.Click += (s, e) => Minimized = !Minimized;
            RibbonStyle.BrushSet.Changed += (s, e) =>
            {
                Color c = RibbonStyle.BrushSet.GetColor(StyleBrush.RibbonTab);
                if (!c.IsEmpty)
                    tabStrip.BackColor = c;
            };
        }

        public RibbonTabCollection Tabs { get; } = new RibbonTabCollection();

        public RibbonStyle RibbonStyle { get; } = new RibbonStyle();

        /// <summary>
        /// AllowContextMenu, AllowSimplifiedView and Selectable are only stored, because this
        /// ribbon has no context menu or simplified view, unlike ComponentOne.
        /// </summary>
        public bool AllowContextMenu { get; set; }
        public bool AllowSimplifiedView { get; set; }
        public bool Selectable { get; set; }

        public RibbonApplicationMenu ApplicationMenu => applicationMenu ?? (ApplicationMenuHolder = new RibbonApplicationMenu());

        public RibbonApplicationMenu ApplicationMenuHolder
        {
            get { return applicationMenu; }
            set { applicationMenu = value; Refresh(); }
        }

        public RibbonQat QatHolder { get; set; }
        /// <summary>
        /// Top and bottom tool bars set here are stored but never shown in this stub, unlike
        /// ComponentOne.
        /// </summary>
        public RibbonTopToolBar TopToolBarHolder { get; set; }
        public RibbonBottomToolBar BottomToolBarHolder { get; set; }

        public RibbonConfigToolBar ConfigToolBarHolder
        {
            get { return configToolBar; }
            set
            {
                configToolBar = value;
                if (value != null)
                    value.Items.Changed += (s, e) => Refresh();
                Refresh();
            }
        }

        public RibbonTab SelectedTab
        {
            get { return selectedTab; }
            set
            {
                if (selectedTab == value)
                    return;
                selectedTab = value;
                Refresh();
                SelectedTabChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public bool Minimized
        {
            get { return bMinimized; }
            set
            {
                if (bMinimized == value)
                    return;
                bMinimized = value;
                Refresh();
                MinimizedChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public void BeginInit()
        {
            iInit++;
        }

        public void EndInit()
        {
            if (iInit > 0)
                iInit--;
            Refresh();
        }

        /// <summary>Rebuilds both strips from the tabs/groups/items.</summary>
        public override void Refresh()
        {
            if (iInit > 0)
                return;
            foreach (RibbonTab t in Tabs)
                t.Owner = this;
            if (selectedTab != null && (!Tabs.Contains(selectedTab) || !selectedTab.Visible))
                selectedTab = null;
            if (selectedTab == null)
                foreach (RibbonTab t in Tabs)
                    if (t.Visible) { selectedTab = t; break; }

            tabStrip.SuspendLayout();
            tabStrip.Items.Clear();
            if (applicationMenu != null)
                tabStrip.Items.Add(applicationMenu.ToolStripItem);
            foreach (RibbonTab t in Tabs)
            {
                ToolStripButton b = (ToolStripButton)t.ToolStripItem;
                b.Checked = t == selectedTab;
                b.Click -= TabButton_Click;
                b.Click += TabButton_Click;
                tabStrip.Items.Add(b);
            }
            tabStrip.Items.Add(minimizeButton);
            if (configToolBar != null)
                foreach (RibbonItem item in configToolBar.Items)
                {
                    item.ToolStripItem.Alignment = ToolStripItemAlignment.Right;
                    tabStrip.Items.Add(item.ToolStripItem);
                }
            tabStrip.ResumeLayout();

            itemStrip.SuspendLayout();
            itemStrip.Items.Clear();
            if (selectedTab != null)
            {
                bool bFirst = true;
                foreach (RibbonGroup g in selectedTab.Groups)
                {
                    g.Owner = this;
                    if (!g.Visible)
                        continue;
                    if (!bFirst)
                        itemStrip.Items.Add(new ToolStripSeparator());
                    bFirst = false;
                    foreach (RibbonItem item in g.Items)
                    {
                        item.Owner = this;
                        if (item is RibbonNumericBox nb)
                            itemStrip.Items.Add(nb.LabelItem);
                        itemStrip.Items.Add(item.ToolStripItem);
                    }
                }
            }
            itemStrip.Visible = !bMinimized;
            itemStrip.ResumeLayout();
            Height = tabStrip.PreferredSize.Height + (bMinimized ? 0 : itemStrip.PreferredSize.Height);
            base.Refresh();
        }

        /// <summary>The items of all tabs, groups and menus go with the ribbon.</summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                var items = new List<ToolStripItem>();
                foreach (RibbonTab t in Tabs)
                {
                    items.Add(t.ToolStripItem);
                    foreach (RibbonGroup g in t.Groups)
                        foreach (RibbonItem item in g.Items)
                            items.Add(item.ToolStripItem);
                }
                tabStrip.Items.Clear();
                itemStrip.Items.Clear();
                foreach (ToolStripItem item in items)
                    item.Dispose();
            }
            base.Dispose(disposing);
        }

        private void TabButton_Click(object sender, EventArgs e)
        {
            SelectedTab = (RibbonTab)((ToolStripItem)sender).Tag;
        }
    }
    /// <summary>Status bar at the form's bottom: left and right panes of ribbon items.</summary>
    public class C1StatusBar : Control, ISupportInitialize
    {
        private readonly StatusStrip strip = new StatusStrip { Dock = DockStyle.Fill, SizingGrip = false };

        public C1StatusBar()
        {
            Dock = DockStyle.Bottom;
            Height = 22;
            Controls.Add(strip);
            LeftPaneItems.OnAdd = item => strip.Items.Insert(LeftPaneItems.Count - 1, item.ToolStripItem);
            LeftPaneItems.OnRemove = item => strip.Items.Remove(item.ToolStripItem);
            RightPaneItems.OnAdd = item =>
            {
                item.ToolStripItem.Alignment = ToolStripItemAlignment.Right;
                strip.Items.Add(item.ToolStripItem);
            };
            RightPaneItems.OnRemove = item => strip.Items.Remove(item.ToolStripItem);
        }

        public RibbonItemCollection LeftPaneItems { get; } = new RibbonItemCollection();

        public RibbonItemCollection RightPaneItems { get; } = new RibbonItemCollection();

        /// <summary>
        /// RightPaneWidth is only stored and does not size the right pane, unlike ComponentOne.
        /// </summary>
        public int RightPaneWidth { get; set; }

        public bool SizingGrip
        {
            get { return strip.SizingGrip; }
            set { strip.SizingGrip = value; }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }
}
