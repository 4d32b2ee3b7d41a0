// Stand-in for ScintillaNET's Scintilla editor control, built on WinForms' RichTextBox.
// It holds the text, gives it out by lines (Lines(i).Text/Length/Goto), keeps up to 32 markers per
// line as a bit mask (MarkerAdd/MarkerDelete/MarkerGet, Markers(n).DeleteAll) and shows a line that
// carries a marker with that marker's back colour. Modified/SetSavePoint/EmptyUndoBuffer keep the
// "changed since saved" state and the undo list of the text box.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace ScintillaNET
{
    public class Scintilla : RichTextBox
    {
        private readonly Dictionary<int, uint> lineMarkers = new Dictionary<int, uint>();
        private bool painting;

        public Scintilla()
        {
            WordWrap = false;
            AcceptsTab = true;
            DetectUrls = false;
            Font = new Font(FontFamily.GenericMonospace, 9f);
            Lines = new LineCollection(this);
            Markers = new MarkerCollection(this);
        }

        /// <summary>The text by lines (hides RichTextBox's string array).</summary>
        public new LineCollection Lines { get; }

        public MarkerCollection Markers { get; }

        /// <summary>The caret position in characters.</summary>
        public int CurrentPosition
        {
            get { return SelectionStart; }
            set { SelectionStart = value; SelectionLength = 0; }
        }

        /// <summary>Index of the line that holds the caret.</summary>
        public int CurrentLine
        {
            get { return GetLineFromCharIndex(SelectionStart); }
        }

        public int LineFromPosition(int position)
        {
            return GetLineFromCharIndex(position);
        }

        /// <summary>Marks the current text as saved: Modified turns False until the next edit.</summary>
        public void SetSavePoint()
        {
            Modified = false;
        }

        public void EmptyUndoBuffer()
        {
            ClearUndo();
        }

        internal uint GetMarkers(int line)
        {
            uint mask;
            return lineMarkers.TryGetValue(line, out mask) ? mask : 0u;
        }

        internal void SetMarkers(int line, uint mask)
        {
            if (mask == 0)
                lineMarkers.Remove(line);
            else
                lineMarkers[line] = mask;
            PaintLine(line);
        }

        internal void DeleteMarkerEverywhere(int marker)
        {
            foreach (int line in new List<int>(lineMarkers.Keys))
                SetMarkers(line, lineMarkers[line] & ~(1u << marker));
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (painting)
                return;
            // Markers belong to line numbers; lines that no longer exist lose theirs.
            int count = Lines.Count;
            foreach (int line in new List<int>(lineMarkers.Keys))
                if (line >= count)
                    lineMarkers.Remove(line);
            base.OnTextChanged(e);
        }

        /// <summary>Shows a line with the back colour of its highest marker, or the control's back colour.</summary>
        private void PaintLine(int line)
        {
            if (line < 0 || line >= Lines.Count)
                return;
            uint mask = GetMarkers(line);
            Color color = BackColor;
            for (int i = 31; i >= 0; i--)
            {
                if ((mask & (1u << i)) != 0)
                {
                    color = Markers[i].BackColor;
                    break;
                }
            }
            bool modified = Modified;
            int selStart = SelectionStart, selLength = SelectionLength;
            painting = true;
            try
            {
                Select(Lines[line].Position, Math.Max(Lines[line].Length, 1));
                SelectionBackColor = color;
                Select(selStart, selLength);
            }
            finally
            {
                painting = false;
                Modified = modified;
            }
        }
    }

    /// <summary>The lines of a Scintilla's text, by index.</summary>
    public class LineCollection
    {
        private readonly Scintilla owner;

        internal LineCollection(Scintilla owner)
        {
            this.owner = owner;
        }

        public int Count
        {
            get { return ((TextBoxBase)owner).Lines.Length == 0 ? 1 : ((TextBoxBase)owner).Lines.Length; }
        }

        public Line this[int index]
        {
            get { return new Line(owner, index); }
        }
    }

    /// <summary>One line of a Scintilla's text.</summary>
    public class Line
    {
        private readonly Scintilla owner;

        internal Line(Scintilla owner, int index)
        {
            this.owner = owner;
            Index = index;
        }

        public int Index { get; }

        /// <summary>The line's text with its line end, as the editor holds it.</summary>
        public string Text
        {
            get
            {
                string[] lines = ((TextBoxBase)owner).Lines;
                if (Index < 0 || Index >= lines.Length)
                    return "";
                return Index < lines.Length - 1 ? lines[Index] + "\n" : lines[Index];
            }
        }

        public int Length
        {
            get { return Text.Length; }
        }

        /// <summary>Character index of the line's first character.</summary>
        public int Position
        {
            get { return Index <= 0 ? 0 : owner.GetFirstCharIndexFromLine(Index); }
        }

        public int EndPosition
        {
            get { return Position + Length; }
        }

        public void MarkerAdd(int marker)
        {
            owner.SetMarkers(Index, owner.GetMarkers(Index) | (1u << marker));
        }

        public void MarkerDelete(int marker)
        {
            owner.SetMarkers(Index, marker < 0 ? 0u : owner.GetMarkers(Index) & ~(1u << marker));
        }

        /// <summary>Bit n is set when marker n is on this line.</summary>
        public uint MarkerGet()
        {
            return owner.GetMarkers(Index);
        }

        /// <summary>Puts the caret at the start of the line and scrolls it into view.</summary>
        public void Goto()
        {
            owner.Select(Math.Max(Position, 0), 0);
            owner.ScrollToCaret();
        }
    }

    /// <summary>The editor's 32 markers, by number.</summary>
    public class MarkerCollection
    {
        private readonly Marker[] markers = new Marker[32];

        internal MarkerCollection(Scintilla owner)
        {
            Color[] defaults = { Color.LightSkyBlue, Color.LightCoral, Color.Gold, Color.LightGreen };
            for (int i = 0; i < markers.Length; i++)
                markers[i] = new Marker(owner, i) { BackColor = i < defaults.Length ? defaults[i] : Color.LightGray };
        }

        public Marker this[int index]
        {
            get { return markers[index]; }
        }
    }

    /// <summary>One marker number: the colour its lines show, and removal from every line.</summary>
    public class Marker
    {
        private readonly Scintilla owner;

        internal Marker(Scintilla owner, int index)
        {
            this.owner = owner;
            Index = index;
        }

        public int Index { get; }

        public Color BackColor { get; set; }

        public Color ForeColor { get; set; }

        public void DeleteAll()
        {
            owner.DeleteMarkerEverywhere(Index);
        }
    }
}
