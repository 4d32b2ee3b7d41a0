// Stand-in for Nevron UI for WinForms (Nevron.UI.WinForm.Controls): command contexts, commands, docking
// toolbars and their collections, tooltips, bands and status-bar panels, written from the PLC editor's calls.
// The command model is plain data; NDiagramCommandBarsManager (Commands.cs) shows it as a WinForms
// MenuStrip and ToolStrips.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Nevron.UI.WinForm.Controls
{
    /// <summary>Counts changes of the command model so the shown menus know when to rebuild.</summary>
    internal static class NCommandModelVersion
    {
        internal static int Value;
        internal static void Touch() { Value++; }
    }

    public class NShortcut
    {
        public NShortcut(Keys keys) { Keys = keys; }
        public NShortcut() { }
        public Keys Keys { get; set; }
        public override string ToString() => Keys == Keys.None ? string.Empty : Keys.ToString();
    }

    public class NImageInfo
    {
        Image image;
        public Image Image { get => image; set { image = value; NCommandModelVersion.Touch(); } }
    }

    public class NCommandProperties
    {
        int id = -1;
        string text, tooltipText;
        bool visible = true;
        public int ID { get => id; set { id = value; NCommandModelVersion.Touch(); } }
        public string Text { get => text; set { text = value; NCommandModelVersion.Touch(); } }
        public string TooltipText { get => tooltipText; set { tooltipText = value; NCommandModelVersion.Touch(); } }
        public bool Visible { get => visible; set { visible = value; NCommandModelVersion.Touch(); } }
        public NShortcut Shortcut { get; set; }
        public NImageInfo ImageInfo { get; } = new NImageInfo();
    }

    /// <summary>The description of a command for menus and toolbars; Execute runs the command it stands for.</summary>
    public class NCommandContext
    {
        public NCommandContext()
        {
            Contexts = new NCommandContextCollection(this);
        }
        public int RangeID { get; set; }
        public NCommandProperties Properties { get; set; } = new NCommandProperties();
        /// <summary>Child contexts (submenu items).</summary>
        public NCommandContextCollection Contexts { get; }
        public NCommandContext ParentContext { get; internal set; }
        /// <summary>Set by the command bars manager: runs the command behind this context.</summary>
        internal Action<NCommandContext> Executor { get; set; }
        public virtual void Execute() { Executor?.Invoke(this); }
    }

    public class NListBoxCommandContext : NCommandContext { }

    public class NCommandContextCollection : IEnumerable<NCommandContext>
    {
        readonly List<NCommandContext> items = new List<NCommandContext>();
        readonly NCommandContext owner;
        internal NCommandContextCollection(NCommandContext owner) { this.owner = owner; }
        public int Count => items.Count;
        public NCommandContext this[int index] => items[index];
        /// <summary>Set on the manager's collection: runs the command of a context added to it.</summary>
        internal Action<NCommandContext> Executor { get; set; }
        public void Add(NCommandContext context)
        {
            items.Add(context);
            if (owner != null) context.ParentContext = owner;
            if (Executor != null) SetExecutor(context, Executor);
            NCommandModelVersion.Touch();
        }
        static void SetExecutor(NCommandContext context, Action<NCommandContext> executor)
        {
            if (context.Executor == null) context.Executor = executor;
            foreach (var c in context.Contexts) SetExecutor(c, executor);
        }
        public void Remove(NCommandContext context) { items.Remove(context); NCommandModelVersion.Touch(); }
        /// <summary>Finds a context by its ID, searching child contexts too.</summary>
        public NCommandContext ContextFromID(int id)
        {
            foreach (var c in items)
            {
                if (c.Properties.ID == id) return c;
                var sub = c.Contexts.ContextFromID(id);
                if (sub != null) return sub;
            }
            return null;
        }
        public IEnumerator<NCommandContext> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public abstract class NCommandParent
    {
        protected NCommandParent() { Commands = new NCommandCollection(this); }
        public NCommandCollection Commands { get; }
    }

    /// <summary>A menu or toolbar item; its Properties are those of its context.</summary>
    public class NCommand : NCommandParent
    {
        bool enabled = true;
        NCommandContext context;
        public NCommand() { context = new NCommandContext(); }
        public static NCommand FromContext(NCommandContext context)
        {
            var c = new NCommand { context = context ?? new NCommandContext() };
            if (context != null)
                foreach (var child in context.Contexts) c.Commands.Add(FromContext(child));
            return c;
        }
        public NCommandContext Context => context;
        public NCommandProperties Properties => context.Properties;
        public bool Enabled { get => enabled; set { enabled = value; NCommandModelVersion.Touch(); } }
    }

    public class NCommandCollection : IEnumerable<NCommand>
    {
        readonly List<NCommand> items = new List<NCommand>();
        internal NCommandCollection(NCommandParent owner) { Owner = owner; }
        public NCommandParent Owner { get; }
        public int Count => items.Count;
        public NCommand this[int index] => items[index];
        public void Add(NCommand command) { items.Add(command); NCommandModelVersion.Touch(); }
        public void Insert(int index, NCommand command) { items.Insert(index, command); NCommandModelVersion.Touch(); }
        public void Remove(NCommand command) { items.Remove(command); NCommandModelVersion.Touch(); }
        public int IndexOf(NCommand command) => items.IndexOf(command);
        /// <summary>Finds a direct child by its ID.</summary>
        public NCommand GetCommandById(int id) => items.FirstOrDefault(c => c.Properties.ID == id);
        public IEnumerator<NCommand> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class NDockingToolbar : NCommandParent
    {
        bool visible = true, enabled = true;
        string text;
        public string Text { get => text; set { text = value; NCommandModelVersion.Touch(); } }
        public bool Visible { get => visible; set { visible = value; NCommandModelVersion.Touch(); } }
        public bool Enabled { get => enabled; set { enabled = value; NCommandModelVersion.Touch(); } }
        public int RowIndex { get; set; }
        public bool AllowHide { get; set; } = true;
        public bool HasPendantCommand { get; set; } = true;
        public bool Moveable { get; set; } = true;
        public bool CanFloat { get; set; } = true;
        /// <summary>The main menu toolbar is shown as a menu strip.</summary>
        public bool IsMainMenu { get; set; }
    }

    public class NDockingToolbarCollection : IEnumerable<NDockingToolbar>
    {
        readonly List<NDockingToolbar> items = new List<NDockingToolbar>();
        public int Count => items.Count;
        public NDockingToolbar this[int index] => items[index];
        public NDockingToolbar this[string text] => items.FirstOrDefault(t => t.Text == text);
        public void Add(NDockingToolbar toolbar) { items.Add(toolbar); NCommandModelVersion.Touch(); }
        public IEnumerator<NDockingToolbar> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    /// <summary>An image list the commands take their icons from.</summary>
    public class NCustomImageList
    {
        readonly List<Image> images = new List<Image>();
        public void Add(Image image) => images.Add(image);
        public Image GetImage(int index) => index >= 0 && index < images.Count ? images[index] : null;
    }

    public class NStatusBarPanel : ToolStripStatusLabel
    {
        public NStatusBarPanel() { Spring = false; AutoSize = true; }
    }

    public enum FontStyleEx { Regular = 0, Bold = 1, Italic = 2, Underline = 4 }

    public class NThemeFontInfo
    {
        public NThemeFontInfo(string name, float size, FontStyleEx style) { Name = name; Size = size; Style = style; }
        public string Name { get; }
        public float Size { get; }
        public FontStyleEx Style { get; }
        public Font ToFont() => new Font(Name, Size, (FontStyle)(int)Style);
    }

    public class NItemStyle
    {
        public NThemeFontInfo FontInfo { get; set; }
    }

    public class NImageAndTextItem
    {
        public NItemStyle Style { get; } = new NItemStyle();
        public ContentAlignment TextAlign { get; set; }
        public ContentAlignment ContentAlign { get; set; }
    }

    /// <summary>A band of a browser (a collapsible group with a caption).</summary>
    public class NBand
    {
        public int Height { get; set; } = 25;
        public string Text { get; set; }
    }

    public class NBandCollection : IEnumerable<NBand>
    {
        readonly List<NBand> items = new List<NBand>();
        public int Length => items.Count;
        public NBand this[int index] => items[index];
        internal void Add(NBand band) => items.Add(band);
        public IEnumerator<NBand> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    public class NTooltipInfo
    {
        public string CaptionText { get; set; }
        public string BodyText { get; set; }
    }

    /// <summary>Shows one tooltip at a time through a WinForms ToolTip.</summary>
    public class NTooltipController
    {
        public static NTooltipController Instance { get; } = new NTooltipController();
        readonly ToolTip toolTip = new ToolTip();
        Control shownOn;
        string shownText;
        /// <summary>
        /// Only CaptionText is shown, 16 pixels right of and below the mouse, for 3000 ms; BodyText
        /// is never displayed, unlike a Nevron tooltip, which shows the caption with its body text
        /// beneath.
        /// </summary>
        public void Display(Control control, NTooltipInfo info)
        {
            var text = info?.CaptionText ?? string.Empty;
            if (control == shownOn && text == shownText) return;
            Close();
            shownOn = control; shownText = text;
            var p = control.PointToClient(Cursor.Position);
            toolTip.Show(text, control, p.X + 16, p.Y + 16, 3000);
        }
        public void Close()
        {
            if (shownOn != null && !shownOn.IsDisposed) toolTip.Hide(shownOn);
            shownOn = null; shownText = null;
        }
    }

    /// <summary>A group box with a caption.</summary>
    public class NGroupBox : GroupBox { }
}
