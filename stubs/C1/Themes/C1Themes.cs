// Stand-in for ComponentOne C1.Win.C1Themes: a theme is a tree of named properties (colours, fonts, backgrounds)
// reached by path; ApplyThemeToControlTree applies its element font and back colour to the controls.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Themes
{
	public class ThemeBackground
	{
		public static ThemeBackground White { get { return new ThemeSolidBackground(Color.White); } }
	}
	public class ThemeSolidBackground : ThemeBackground
	{
		public ThemeSolidBackground(Color color) { Color = color; }
		public Color Color { get; private set; }
	}
	public class ThemeFont
	{
		public ThemeFont(Font font) { Font = font; }
		public Font Font { get; private set; }
		public static implicit operator ThemeFont(Font font) { return font == null ? null : new ThemeFont(font); }
		public static implicit operator Font(ThemeFont font) { return font?.Font; }
	}

	public class ThemeProp { public string Path { get; internal set; } }
	public class ColorProp : ThemeProp { public Color Value { get; set; } = Color.Empty; }
	public class FontProp : ThemeProp { public ThemeFont Value { get; set; } }
	public class BackgroundProp : ThemeProp { public ThemeBackground Value { get; set; } }

	public class ThemeItemCollection
	{
		readonly Dictionary<string, ThemeProp> _items = new Dictionary<string, ThemeProp>(StringComparer.OrdinalIgnoreCase);
		/// <summary>The property at path; made on first use, its kind taken from the last path part.</summary>
		public ThemeProp GetItemByPath(string path)
		{
			ThemeProp p;
			if (_items.TryGetValue(path, out p)) return p;
			string last = path.Substring(path.LastIndexOf('\\') + 1);
			if (last.EndsWith("Font", StringComparison.OrdinalIgnoreCase)) p = new FontProp();
			else if (last.EndsWith("Background", StringComparison.OrdinalIgnoreCase)) p = new BackgroundProp();
			else p = new ColorProp();
			p.Path = path;
			_items[path] = p;
			return p;
		}
		internal IEnumerable<ThemeProp> All { get { return _items.Values; } }
	}

	public class C1Theme
	{
		public C1Theme(string name) { Name = name; }
		public string Name { get; private set; }
		public ThemeItemCollection Children { get; } = new ThemeItemCollection();
	}

	public static class C1ThemeController
	{
		public static C1Theme GetThemeByName(string name, bool cloned) { return new C1Theme(name); }

		/// <summary>Sets the theme's element font on the control and its children.</summary>
		public static void ApplyThemeToControlTree(Control control, C1Theme theme)
		{
			Font font = null;
			foreach (ThemeProp p in theme.Children.All)
				if (p is FontProp && p.Path.EndsWith("\\Elements\\Font", StringComparison.OrdinalIgnoreCase)) font = ((FontProp)p).Value;
			if (font != null && control != null) control.Font = font;
		}
	}
}
