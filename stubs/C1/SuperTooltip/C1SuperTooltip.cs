// Stand-in for ComponentOne C1.Win.C1SuperTooltip: a tooltip component over the WinForms ToolTip. Its texts may be
// HTML; they are shown as plain text (tags dropped, <br>/<hr>/rows/blocks become line breaks).
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1SuperTooltip
{
	public class ImageEntry
	{
		public ImageEntry(string name, Image image) { Name = name; Image = image; }
		public string Name { get; private set; }
		public Image Image { get; private set; }
	}
	public class ImageEntryCollection : Collection<ImageEntry> { }

	public class C1SuperTooltip : Component
	{
		readonly ToolTip _tip = new ToolTip();

		public C1SuperTooltip() { }
		public C1SuperTooltip(IContainer container) { container?.Add(this); }

		/// <summary>
		/// Images are kept but never shown, because the text reaches the ToolTip as plain text.
		/// </summary>
		public ImageEntryCollection Images { get; } = new ImageEntryCollection();
		public Font Font { get; set; }
		public RightToLeft RightToLeft { get; set; }
		public int AutomaticDelay { get { return _tip.AutomaticDelay; } set { _tip.AutomaticDelay = value; } }
		public int AutoPopDelay { get { return _tip.AutoPopDelay; } set { _tip.AutoPopDelay = value; } }
		public bool Active { get { return _tip.Active; } set { _tip.Active = value; } }
		public bool IsBalloon { get { return _tip.IsBalloon; } set { _tip.IsBalloon = value; } }
		/// <summary>
		/// Shadow, Border, RoundedCorners and BackgroundGradient, like Font and RightToLeft, are
		/// only stored here, while the library tooltip draws with them.
		/// </summary>
		public bool Shadow { get; set; }
		public bool UseFading { get { return _tip.UseFading; } set { _tip.UseFading = value; } }
		public bool Border { get; set; }
		public bool RoundedCorners { get; set; }
		public int BackgroundGradient { get; set; }

		/// <summary>The HTML text as plain lines.</summary>
		internal static string PlainText(string html)
		{
			if (string.IsNullOrEmpty(html) || html.IndexOf('<') < 0) return html ?? "";
			string s = Regex.Replace(html, @"\r?\n\s*", " ");
			s = Regex.Replace(s, @"<\s*(br|hr)[^>]*>|</\s*(tr|div|p|h\d|li)\s*>", "\n", RegexOptions.IgnoreCase);
			s = Regex.Replace(s, "<[^>]*>", "");
			s = WebUtility.HtmlDecode(s);
			return Regex.Replace(s.Trim(), @" *\n+ *", "\n");
		}

		public void SetToolTip(Control control, string text) { _tip.SetToolTip(control, PlainText(text)); }
		public void Show(string text, IWin32Window window, Point location) { _tip.Show(PlainText(text), window, location); }
		public void Hide() { foreach (Form f in Application.OpenForms) _tip.Hide(f); }
		public void Hide(IWin32Window window) { _tip.Hide(window); }

		protected override void Dispose(bool disposing)
		{
			if (disposing) _tip.Dispose();
			base.Dispose(disposing);
		}
	}
}
