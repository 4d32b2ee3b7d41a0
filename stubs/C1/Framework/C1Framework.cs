// Stand-in for ComponentOne's shared parts: C1.Framework (XView element view, C1BitmapIcon/C1IconSet icon holders,
// AutoSizeElement), C1.Util.Localization (Language) and C1.Win (LongOperationEventArgs).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Framework
{
	public enum AutoSizeElement { None, Width, Height, Both }

	/// <summary>An icon: a bitmap of a given size and colour, drawn from its image or as a plain swatch.</summary>
	public class C1BitmapIcon
	{
		public C1BitmapIcon() { }
		public C1BitmapIcon(string name, Size size, Color color, Image image) { Name = name; Size = size; Color = color; Image = image; }
		public C1BitmapIcon(string name, Size size, Color color, string key, int index) { Name = name; Size = size; Color = color; Key = key; Index = index; }
		public string Name { get; set; }
		public Size Size { get; set; }
		public Color Color { get; set; }
		public Image Image { get; set; }
		public string Key { get; set; }
		public int Index { get; set; }
	}

	public class C1IconSet : Collection<C1BitmapIcon>
	{
		public C1BitmapIcon GetIcon(Size size)
		{
			foreach (C1BitmapIcon icon in this) if (icon.Size == size) return icon;
			return Count > 0 ? this[0] : null;
		}
	}

	/// <summary>An element of an XView: children in order, parent link.</summary>
	public class XElement
	{
		public XElement Parent { get; internal set; }
		public List<XElement> Children { get; } = new List<XElement>();
		public int Index { get; internal set; }
	}

	/// <summary>A control showing a row of elements; tracks the element under the mouse (HoveredElement).</summary>
	public class XView : Control
	{
		readonly XElement _root = new XElement();
		int _wHovered = -1;

		public XView() { DoubleBuffered = true; }

		protected virtual int ElementCount { get { return 0; } }
		protected virtual Rectangle ElementBounds(int wIndex) { return Rectangle.Empty; }
		protected virtual void OnElementHovered(int wIndex) { }
		protected int HoveredIndex { get { return _wHovered; } }

		void SyncElements()
		{
			while (_root.Children.Count < ElementCount) _root.Children.Add(new XElement { Parent = _root, Index = _root.Children.Count });
			if (_root.Children.Count > ElementCount) _root.Children.RemoveRange(ElementCount, _root.Children.Count - ElementCount);
		}

		public XElement HoveredElement
		{
			get { SyncElements(); return _wHovered >= 0 && _wHovered < _root.Children.Count ? _root.Children[_wHovered] : null; }
		}

		public Rectangle GetBounds(XElement element) { return element == null ? Rectangle.Empty : ElementBounds(element.Index); }

		protected void SetHovered(int wIndex)
		{
			if (wIndex == _wHovered) return;
			_wHovered = wIndex;
			Invalidate();
			OnElementHovered(wIndex);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			int wFound = -1;
			for (int i = 0; i < ElementCount; i++) if (ElementBounds(i).Contains(e.Location)) { wFound = i; break; }
			SetHovered(wFound);
			base.OnMouseMove(e);
		}

		protected override void OnMouseLeave(EventArgs e) { SetHovered(-1); base.OnMouseLeave(e); }
	}
}

namespace C1.Util.Localization
{
	public enum Language { Default, English, German, French, Portuguese, Turkish, Spanish, Italian, Japanese, Chinese, Russian }
}

namespace C1.Win
{
	/// <summary>Progress of a long operation (export, generate): Complete runs from 0 to 1.</summary>
	public class LongOperationEventArgs : EventArgs
	{
		public LongOperationEventArgs(double complete) { Complete = complete; }
		public double Complete { get; private set; }
		public bool Cancel { get; set; }
	}
	public delegate void LongOperationEventHandler(object sender, LongOperationEventArgs e);
}

