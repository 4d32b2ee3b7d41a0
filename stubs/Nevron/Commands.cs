// Stand-in for Nevron Diagram's command framework (Nevron.Diagram.WinForm.Commands): diagram commands (button,
// check button, menu, batch) with the stock commands (new, open, save, exit, cut, copy, paste, delete, the view
// toggles, pointer and connector tools, zoom), the commander, and the command bars manager that keeps contexts
// and toolbars and shows them as a WinForms MenuStrip and ToolStrips on its parent control. Written from the PLC
// editor's calls; the command ids of the stock set are those the editor's PlcDiagramCommand enum numbers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Nevron.Dom;
using Nevron.Diagram.WinForm;
using Nevron.UI.WinForm.Controls;

namespace Nevron.Diagram
{
    public enum DiagramCommandRange
    {
        File, Edit, View, Format, Insert, Tools, Layout, Actions, Help, Custom, Windows, PriorityHigh, PriorityLow, Protected
    }

    public interface INDiagramMenuCommand
    {
        int[] Items { get; }
    }
}

namespace Nevron.Diagram.WinForm.Commands
{
    /// <summary>Ids of the stock commands the view's keys run.</summary>
    public static class NDiagramCommandIds
    {
        public const int NewDrawing = 0, OpenDrawing = 1, SaveDrawing = 2, Exit = 14, SelectAll = 15, Cut = 18, Copy = 19, Paste = 20,
            Delete = 21, ToggleGrid = 24, ToggleRulers = 25, TogglePorts = 27, ToggleStatusbar = 30, ZoomIn = 51, ZoomOut = 52,
            EnablePointerTool = 77, EnableCreateConnectorTool = 90, LastCommandId = 171;
    }

    public abstract class NDiagramCommand
    {
        protected NDiagramCommand(int rangeId, int id) { RangeId = rangeId; Id = id; }
        protected NDiagramCommand(int rangeId, int id, string text, string tooltipText) : this(rangeId, id) { Text = text; TooltipText = tooltipText; }

        public int Id { get; }
        public int RangeId { get; }
        public string Text { get; set; }
        public string TooltipText { get; set; }
        public NShortcut Shortcut { get; set; }
        public NDiagramCommander Commander { get; internal set; }

        public virtual bool Enabled => Commander?.View?.Document != null;
        public virtual void Execute() { }

        public virtual object CreateUICommand()
        {
            var context = new NCommandContext { RangeID = RangeId };
            context.Properties.ID = Id;
            context.Properties.Text = Text;
            context.Properties.TooltipText = TooltipText ?? Text;
            context.Properties.Shortcut = Shortcut;
            if (GetImageInfo(out NCustomImageList list, out int index)) context.Properties.ImageInfo.Image = list.GetImage(index);
            return context;
        }

        /// <summary>The stock commands have no icons in the stand-in.</summary>
        public virtual bool GetImageInfo(out NCustomImageList imageList, out int imageIndex)
        {
            imageList = null;
            imageIndex = -1;
            return false;
        }
    }

    public class NDiagramButtonCommand : NDiagramCommand
    {
        public NDiagramButtonCommand(int rangeId, int id) : base(rangeId, id) { }
        public NDiagramButtonCommand(int rangeId, int id, string text, string tooltipText) : base(rangeId, id, text, tooltipText) { }
    }

    public class NDiagramCheckButtonCommand : NDiagramButtonCommand
    {
        public NDiagramCheckButtonCommand(int rangeId, int id) : base(rangeId, id) { }
        public NDiagramCheckButtonCommand(int rangeId, int id, string text, string tooltipText) : base(rangeId, id, text, tooltipText) { }
        public virtual bool Checked => false;
    }

    public class NDiagramMenuCommand : NDiagramCommand, INDiagramMenuCommand
    {
        public NDiagramMenuCommand(int rangeId, int id) : base(rangeId, id) { }
        public NDiagramMenuCommand(int rangeId, int id, string text, string tooltipText) : base(rangeId, id, text, tooltipText) { }
        public int[] Items { get; set; }
    }

    public class NBatchButtonCommand : NDiagramButtonCommand
    {
        public NBatchButtonCommand(int rangeId, int id, string text, string tooltipText) : base(rangeId, id, text, tooltipText) { }
        public override bool Enabled => IsEnabled();
        protected virtual bool IsEnabled() => Commander?.View?.Document != null;
    }

    // ------------------------------------------------------------------ stock commands

    public class NNewDrawingCommand : NDiagramButtonCommand
    {
        public NNewDrawingCommand() : base((int)DiagramCommandRange.File, NDiagramCommandIds.NewDrawing, "New", "New drawing") { }
        public override bool Enabled => Commander?.View != null;
        public override void Execute()
        {
            var view = Commander?.View;
            if (view != null) view.Document = new NDrawingDocument();
        }
    }

    public class NOpenDrawingCommand : NDiagramButtonCommand
    {
        public NOpenDrawingCommand() : base((int)DiagramCommandRange.File, NDiagramCommandIds.OpenDrawing, "Open...", "Open drawing") { }
        public override bool Enabled => Commander?.View != null;
        public override void Execute()
        {
            var view = Commander?.View;
            if (view == null) return;
            using (var dlg = new OpenFileDialog { Filter = "Drawing files (*.ndb)|*.ndb|All files (*.*)|*.*" })
            {
                if (dlg.ShowDialog(view.FindForm()) != DialogResult.OK) return;
                var manager = new NPersistencyManager();
                using (var fs = System.IO.File.OpenRead(dlg.FileName))
                    manager.LoadFromStream(fs, PersistencyFormat.Binary, null);
                var doc = manager.PersistentDocument.Sections.Select(s => s.Object).OfType<NDrawingDocument>().FirstOrDefault();
                if (doc != null) view.Document = doc;
            }
        }
    }

    public class NSaveDrawingCommand : NDiagramButtonCommand
    {
        public NSaveDrawingCommand() : base((int)DiagramCommandRange.File, NDiagramCommandIds.SaveDrawing, "Save As...", "Save drawing") { }
        public override void Execute()
        {
            var view = Commander?.View;
            if (view?.Document == null) return;
            using (var dlg = new SaveFileDialog { Filter = "Drawing files (*.ndb)|*.ndb|All files (*.*)|*.*" })
            {
                if (dlg.ShowDialog(view.FindForm()) != DialogResult.OK) return;
                var manager = new NPersistencyManager();
                manager.PersistentDocument.Sections.Add(new NPersistentSection("Drawing", view.Document));
                using (var fs = System.IO.File.Create(dlg.FileName))
                    manager.SaveToStream(fs, PersistencyFormat.Binary, null);
                view.Document.IsModified = false;
            }
        }
    }

    public class NExitCommand : NDiagramButtonCommand
    {
        public NExitCommand() : base((int)DiagramCommandRange.File, NDiagramCommandIds.Exit, "Exit", "Exit") { }
        public override bool Enabled => true;
        public override void Execute() { Commander?.View?.FindForm()?.Close(); }
    }

    public class NCutCommand : NDiagramButtonCommand
    {
        public NCutCommand() : base((int)DiagramCommandRange.Edit, NDiagramCommandIds.Cut, "Cut", "Cut") { }
        public override bool Enabled => NDiagramEditing.HasSelection(Commander?.View);
        public override void Execute()
        {
            NDiagramEditing.CopySelection(Commander?.View);
            NDiagramEditing.DeleteSelection(Commander?.View);
        }
    }

    public class NCopyCommand : NDiagramButtonCommand
    {
        public NCopyCommand() : base((int)DiagramCommandRange.Edit, NDiagramCommandIds.Copy, "Copy", "Copy") { }
        public override bool Enabled => NDiagramEditing.HasSelection(Commander?.View);
        public override void Execute() => NDiagramEditing.CopySelection(Commander?.View);
    }

    public class NPasteCommand : NDiagramButtonCommand
    {
        public NPasteCommand() : base((int)DiagramCommandRange.Edit, NDiagramCommandIds.Paste, "Paste", "Paste") { }
        public override bool Enabled => Commander?.View?.Document != null && NDiagramEditing.CanPaste;
        public override void Execute() => NDiagramEditing.Paste(Commander?.View);
    }

    public class NDeleteCommand : NDiagramButtonCommand
    {
        public NDeleteCommand() : base((int)DiagramCommandRange.Edit, NDiagramCommandIds.Delete, "Delete", "Delete") { }
        public override bool Enabled => NDiagramEditing.HasSelection(Commander?.View);
        public override void Execute() => NDiagramEditing.DeleteSelection(Commander?.View);
    }

    /// <summary>A stock on/off command over a view setting.</summary>
    public class NToggleCommand : NDiagramCheckButtonCommand
    {
        readonly Func<NDiagramCommander, bool> get;
        readonly Action<NDiagramCommander, bool> set;
        internal NToggleCommand(int range, int id, string text, Func<NDiagramCommander, bool> get, Action<NDiagramCommander, bool> set)
            : base(range, id, text, text) { this.get = get; this.set = set; }
        public override bool Checked => Commander?.View != null && get(Commander);
        public override bool Enabled => Commander?.View != null;
        public override void Execute()
        {
            if (Commander?.View == null) return;
            set(Commander, !get(Commander));
            Commander.View.Invalidate();
        }
    }

    /// <summary>A stock command that the stand-in shows but that does nothing.</summary>
    public class NStockCommand : NDiagramButtonCommand
    {
        readonly Action<NDiagramCommander> action;
        internal NStockCommand(int range, int id, string text, Action<NDiagramCommander> action = null) : base(range, id, text, text) { this.action = action; }
        public override void Execute() { if (Commander != null) action?.Invoke(Commander); }
    }

    // ------------------------------------------------------------------ commander

    public class NDiagramCommander
    {
        internal NDiagramCommander() { Commands = new NDiagramCommandCollection(this); }
        public NDiagramCommandCollection Commands { get; }
        public NDrawingView View { get; internal set; }
        public NDrawingDocument Document => View?.Document;
        public NSelection Selection => View?.Selection;
    }

    public class NDiagramCommandCollection : IEnumerable<NDiagramCommand>
    {
        readonly List<NDiagramCommand> items = new List<NDiagramCommand>();
        readonly NDiagramCommander commander;
        internal NDiagramCommandCollection(NDiagramCommander commander) { this.commander = commander; }
        public int Count => items.Count;
        public NDiagramCommand this[int index] => items[index];
        public NDiagramCommand GetCommandFromId(int id) => items.FirstOrDefault(c => c.Id == id);
        public int IndexOf(NDiagramCommand command) => items.IndexOf(command);
        public void Add(NDiagramCommand command) { command.Commander = commander; items.Add(command); }
        public void Insert(int index, NDiagramCommand command) { command.Commander = commander; items.Insert(index, command); }
        public void Remove(NDiagramCommand command) { items.Remove(command); }
        public IEnumerator<NDiagramCommand> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class NDiagramToolbarsBuilder
    {
        readonly NDiagramCommandBarsManager manager;
        internal NDiagramToolbarsBuilder(NDiagramCommandBarsManager manager) { this.manager = manager; }
        /// <summary>A toolbar or menu item for the command with the given id.</summary>
        public NCommand CreateCommand(int id, bool beginGroup)
        {
            var ctx = manager.Contexts.ContextFromID(id);
            if (ctx == null) return null;
            return NCommand.FromContext(ctx);
        }
    }

    /// <summary>Builds the right-click menu of the view: the contexts to show for the current selection.</summary>
    public class NDiagramContextMenuBuilder
    {
        public virtual NCommandContext[] BuildContextMenu(NDiagramCommandBarsManager manager)
        {
            // This stub always offers the same four edit commands and never looks at the
            // selection, unlike Nevron's builder, which fills the menu according to what is
            // selected.
            return new[] { NDiagramCommandIds.Cut, NDiagramCommandIds.Copy, NDiagramCommandIds.Paste, NDiagramCommandIds.Delete }
                .Select(id => manager.Contexts.ContextFromID(id)).Where(c => c != null).ToArray();
        }
    }

    /// <summary>Keeps the commands, their contexts and the toolbars, and shows them on ParentControl.</summary>
    public class NDiagramCommandBarsManager : Component
    {
        NDrawingView view;
        Control parentControl;
        MenuStrip menuStrip;
        readonly List<ToolStrip> toolStrips = new List<ToolStrip>();
        readonly Dictionary<ToolStripItem, NDockingToolbar> itemToolbars = new Dictionary<ToolStripItem, NDockingToolbar>();
        int builtVersion = -1;

        public NDiagramCommandBarsManager() : this(null) { }
        public NDiagramCommandBarsManager(IContainer container)
        {
            container?.Add(this);
            Commander = new NDiagramCommander();
            Contexts = new NCommandContextCollection(null);
            Contexts.Executor = ctx => ExecuteCommand(ctx.Properties.ID);
            ToolbarsBuilder = new NDiagramToolbarsBuilder(this);
            CreateStockCommands();
            CreateStockToolbars();
            Application.Idle += Application_Idle;
            refreshTimer.Tick += Application_Idle;
            refreshTimer.Start();
        }

        readonly Timer refreshTimer = new Timer { Interval = 250 };

        public NDiagramCommander Commander { get; }
        public NCommandContextCollection Contexts { get; }
        public NDockingToolbarCollection Toolbars { get; } = new NDockingToolbarCollection();
        public NDiagramToolbarsBuilder ToolbarsBuilder { get; }
        public NDiagramStatusBar StatusBar { get; set; }
        public bool ContextMenuEnabled { get; set; } = true;
        public NDiagramContextMenuBuilder ContextMenuBuilder { get; set; } = new NDiagramContextMenuBuilder();
        public bool AllowCustomize { get; set; } = true;

        public NDrawingView View
        {
            get => view;
            set
            {
                if (view != null) view.CommandBarsManager = null;
                view = value;
                Commander.View = value;
                if (view != null) view.CommandBarsManager = this;
            }
        }

        /// <summary>The control the menu and toolbars are shown on.</summary>
        public Control ParentControl
        {
            get => parentControl;
            set { parentControl = value; builtVersion = -1; }
        }

        public void ExecuteCommand(int id)
        {
            var cmd = Commander.Commands.GetCommandFromId(id);
            if (cmd != null && cmd.Enabled) cmd.Execute();
            view?.Invalidate();
        }

        // ------------------------------------------------------------ stock set

        static DiagramCommandRange RangeOf(int id)
        {
            if (id <= 14) return DiagramCommandRange.File;
            if (id <= 23) return DiagramCommandRange.Edit;
            // Guidelines, ports, shadows and arrowheads toggles and the snapping toggles sit in the Tools menu.
            if ((id >= 26 && id <= 29) || (id >= 34 && id <= 37)) return DiagramCommandRange.Tools;
            if (id <= 57) return DiagramCommandRange.View;
            if (id <= 76) return DiagramCommandRange.Format;
            if (id <= 104) return DiagramCommandRange.Tools;
            if (id <= 126) return DiagramCommandRange.Layout;
            if (id <= 159) return DiagramCommandRange.Actions;
            if (id == 160) return DiagramCommandRange.Insert;
            if (id == 161) return DiagramCommandRange.Help;
            return DiagramCommandRange.Windows;
        }

        void CreateStockCommands()
        {
            var cmds = new List<NDiagramCommand>
            {
                new NNewDrawingCommand(), new NOpenDrawingCommand(), new NSaveDrawingCommand(), new NExitCommand(),
                new NCutCommand(), new NCopyCommand(), new NPasteCommand(), new NDeleteCommand(),
                new NToggleCommand((int)DiagramCommandRange.View, NDiagramCommandIds.ToggleGrid, "Grid", c => c.View.Grid.Visible, (c, v) => c.View.Grid.Visible = v),
                new NToggleCommand((int)DiagramCommandRange.View, NDiagramCommandIds.ToggleRulers, "Rulers", c => c.View.HorizontalRuler.Visible, (c, v) => { c.View.HorizontalRuler.Visible = v; c.View.VerticalRuler.Visible = v; }),
                new NToggleCommand((int)DiagramCommandRange.Tools, NDiagramCommandIds.TogglePorts, "Ports", c => c.View.GlobalVisibility.ShowPorts, (c, v) => c.View.GlobalVisibility.ShowPorts = v),
                new NToggleCommand((int)DiagramCommandRange.View, NDiagramCommandIds.ToggleStatusbar, "Status bar", c => StatusBarOf(c)?.Visible ?? false, (c, v) => { var sb = StatusBarOf(c); if (sb != null) sb.Visible = v; }),
                new NStockCommand((int)DiagramCommandRange.View, NDiagramCommandIds.ZoomIn, "Zoom In", c => { c.View.ScaleX *= 1.25f; c.View.ScaleY *= 1.25f; }),
                new NStockCommand((int)DiagramCommandRange.View, NDiagramCommandIds.ZoomOut, "Zoom Out", c => { c.View.ScaleX /= 1.25f; c.View.ScaleY /= 1.25f; }),
                new NToggleCommand((int)DiagramCommandRange.Tools, NDiagramCommandIds.EnablePointerTool, "Pointer Tool",
                    c => !c.View.Controller.Tools.IsEnabled(NDWFR.ToolCreateConnector), (c, v) => c.View.Controller.Tools.EnableAllTools()),
                new NToggleCommand((int)DiagramCommandRange.Tools, NDiagramCommandIds.EnableCreateConnectorTool, "Connector Tool",
                    c => c.View.Controller.Tools.IsEnabled(NDWFR.ToolCreateConnector),
                    (c, v) => { c.View.Controller.Tools.EnableAllTools(); c.View.Controller.Tools.GetToolByName(NDWFR.ToolCreateConnector).Enabled = v; }),
            };
            // Every id up to LastCommandId with no command above gets a placeholder NStockCommand
            // with no action, filed under the range RangeOf picks, so its menu and toolbar items
            // show but do nothing; in Nevron Diagram these ids are working stock commands such as
            // the format, layout and action commands.
            for (int id = 0; id <= NDiagramCommandIds.LastCommandId; id++)
                if (!cmds.Any(c => c.Id == id))
                    cmds.Add(new NStockCommand((int)RangeOf(id), id, "Command " + id));
            foreach (var c in cmds.OrderBy(c => c.Id))
            {
                Commander.Commands.Add(c);
                if (c.CreateUICommand() is NCommandContext ctx) Contexts.Add(ctx);
            }
        }

        NDiagramStatusBar StatusBarOf(NDiagramCommander c) => StatusBar;

        void CreateStockToolbars()
        {
            var mainMenu = new NDockingToolbar { Text = "Main Menu", IsMainMenu = true };
            // Index 0 is an empty entry; File is 1 ... Help is 10 (the order of the diagram ranges' menus).
            var menus = new[] { "", "File", "Edit", "View", "Insert", "Format", "Tools", "Layout", "Actions", "Window", "Help" };
            var menuRange = new DiagramCommandRange?[] { null, DiagramCommandRange.File, DiagramCommandRange.Edit, DiagramCommandRange.View,
                DiagramCommandRange.Insert, DiagramCommandRange.Format, DiagramCommandRange.Tools, DiagramCommandRange.Layout,
                DiagramCommandRange.Actions, DiagramCommandRange.Windows, DiagramCommandRange.Help };
            for (int i = 0; i < menus.Length; i++)
            {
                var top = new NCommand();
                top.Properties.Text = menus[i];
                top.Properties.ID = -1 - i;
                top.Properties.Visible = i != 0;
                if (menuRange[i] != null)
                    foreach (var c in Commander.Commands.Where(c => c.RangeId == (int)menuRange[i]))
                        top.Commands.Add(ToolbarsBuilder.CreateCommand(c.Id, false));
                mainMenu.Commands.Add(top);
            }
            Toolbars.Add(mainMenu);
            AddToolbar("Standard", 0, 1, 2, 18, 19, 20, 21);
            AddToolbar("View", 24, 25, 51, 52);
            AddToolbar("Format", 58, 59, 60);
            AddToolbar("Tools", 77, 90);
            AddToolbar("Layout", 107, 108, 109);
            AddToolbar("Action", 131, 132, 135, 136);
            AddToolbar("Library", 162, 163, 164);
        }

        void AddToolbar(string text, params int[] ids)
        {
            var tb = new NDockingToolbar { Text = text };
            foreach (var id in ids) tb.Commands.Add(ToolbarsBuilder.CreateCommand(id, false));
            Toolbars.Add(tb);
        }

        // ------------------------------------------------------------ WinForms UI

        void Application_Idle(object sender, EventArgs e)
        {
            if (parentControl == null || parentControl.IsDisposed || !parentControl.IsHandleCreated) return;
            if (builtVersion != NCommandModelVersion.Value) BuildUI();
            UpdateUIState();
        }

        void BuildUI()
        {
            builtVersion = NCommandModelVersion.Value;
            parentControl.SuspendLayout();
            foreach (var ts in toolStrips) { parentControl.Controls.Remove(ts); ts.Dispose(); }
            toolStrips.Clear();
            itemToolbars.Clear();
            if (menuStrip != null) { parentControl.Controls.Remove(menuStrip); menuStrip.Dispose(); menuStrip = null; }

            var bars = Toolbars.Where(t => t.Visible && !t.IsMainMenu).ToList();
            var strip = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
            foreach (var tb in bars)
            {
                if (strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                foreach (var c in tb.Commands)
                    if (c != null && c.Properties.Visible)
                    {
                        var item = CreateToolItem(c);
                        itemToolbars[item] = tb;
                        strip.Items.Add(item);
                    }
            }
            toolStrips.Add(strip);
            parentControl.Controls.Add(strip);

            var main = Toolbars.FirstOrDefault(t => t.IsMainMenu);
            if (main != null && main.Visible)
            {
                menuStrip = new MenuStrip { Dock = DockStyle.Top };
                foreach (var c in main.Commands)
                    if (c != null && c.Properties.Visible) menuStrip.Items.Add(CreateMenuItem(c));
                parentControl.Controls.Add(menuStrip);
            }
            parentControl.ResumeLayout();
            builtVersion = NCommandModelVersion.Value;
        }

        ToolStripMenuItem CreateMenuItem(NCommand c)
        {
            var item = new ToolStripMenuItem(c.Properties.Text ?? string.Empty) { Tag = c, ToolTipText = c.Properties.TooltipText };
            if (c.Properties.ImageInfo.Image != null) item.Image = c.Properties.ImageInfo.Image;
            foreach (var sub in c.Commands)
                if (sub != null && sub.Properties.Visible) item.DropDownItems.Add(CreateMenuItem(sub));
            if (c.Properties.ID >= 0) item.Click += (s, e) => c.Context.Execute();
            return item;
        }

        ToolStripItem CreateToolItem(NCommand c)
        {
            ToolStripItem item;
            if (c.Commands.Count > 0)
            {
                var dd = new ToolStripDropDownButton(c.Properties.Text);
                foreach (var sub in c.Commands)
                    if (sub != null && sub.Properties.Visible) dd.DropDownItems.Add(CreateMenuItem(sub));
                item = dd;
            }
            else
            {
                item = new ToolStripButton(c.Properties.Text);
                item.Click += (s, e) => c.Context.Execute();
            }
            item.Tag = c;
            item.ToolTipText = c.Properties.TooltipText;
            if (c.Properties.ImageInfo.Image != null) { item.Image = c.Properties.ImageInfo.Image; item.DisplayStyle = string.IsNullOrEmpty(c.Properties.Text) ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText; }
            return item;
        }

        void UpdateUIState()
        {
            if (menuStrip != null)
                foreach (ToolStripItem it in menuStrip.Items) UpdateItem(it, true);
            foreach (var ts in toolStrips)
                foreach (ToolStripItem it in ts.Items) UpdateItem(it, false);
        }

        void UpdateItem(ToolStripItem item, bool topLevel)
        {
            if (!(item.Tag is NCommand c)) return;
            var cmd = c.Properties.ID >= 0 ? Commander.Commands.GetCommandFromId(c.Properties.ID) : null;
            bool enabled = c.Enabled && (cmd == null || cmd.Enabled) && (!itemToolbars.TryGetValue(item, out var bar) || bar.Enabled);
            if (item.Enabled != enabled) item.Enabled = enabled;
            bool check = cmd is NDiagramCheckButtonCommand chk && chk.Checked;
            if (item is ToolStripMenuItem mi)
            {
                if (mi.Checked != check) mi.Checked = check;
                if (mi.DropDown.Visible || topLevel)
                    foreach (ToolStripItem sub in mi.DropDownItems) UpdateItem(sub, false);
            }
            else if (item is ToolStripButton b && b.Checked != check) b.Checked = check;
        }

        internal void ShowContextMenu(NDrawingView v, Point location)
        {
            var contexts = ContextMenuBuilder?.BuildContextMenu(this);
            if (contexts == null || contexts.Length == 0) return;
            var menu = new ContextMenuStrip();
            foreach (var ctx in contexts)
            {
                var cmd = Commander.Commands.GetCommandFromId(ctx.Properties.ID);
                var item = new ToolStripMenuItem(ctx.Properties.Text ?? string.Empty) { Enabled = cmd == null || cmd.Enabled };
                var c = ctx;
                item.Click += (s, e) => c.Execute();
                menu.Items.Add(item);
            }
            menu.Show(v, location);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { Application.Idle -= Application_Idle; refreshTimer.Dispose(); }
            base.Dispose(disposing);
        }
    }
}
