/*
 * Supplies the dashboard's display texts, file-dialog settings and images as static read-only
 * properties, and builds the drag cursor in memory as the bytes of a .cur file. The string
 * properties return fixed text. The image properties call Blank to make an empty square bitmap of
 * 16 or 32 pixels. move_m calls MoveCursor, which writes the icon directory, one entry, a bitmap
 * header, a two-colour palette and the two masks, in that order. Because every property is
 * expression-bodied, each read runs its body again, so every image or cursor read yields a new
 * object.
 */
using System;
using System.Drawing;
using System.IO;

namespace WinDashboard.Properties
{
    /// <summary>
    /// Texts and pictures of the dashboard (the resource class its files read). The texts are the element
    /// type names new elements are named after; the pictures are blank placeholders; move_m is the drag cursor.
    /// </summary>
    internal static class Resources
    {
        /// <summary>
        /// Several names come in pairs, such as Bulb and Bulb1, that return the same text; changing
        /// one of a pair does not change the other.
        /// </summary>
        internal static string Bulb => "Bulb";
        internal static string Bulb1 => "Bulb";
        internal static string BulbImage => "Bulb image";
        internal static string Button => "Button";
        internal static string Button1 => "Button";
        internal static string Chart => "Chart";
        internal static string Checkbox => "Checkbox";
        internal static string Checkbox1 => "Checkbox";
        internal static string Circle => "Circle";
        internal static string Circle1 => "Circle";
        internal static string Combobox => "Combobox";
        internal static string Combobox1 => "Combobox";
        internal static string Dashboard => "Dashboard";
        internal static string DashboardOpen => "Open dashboard";
        internal static string DashboardSave => "Save dashboard";
        /// <summary>
        /// The extension has no leading dot, which is the form a file dialog's DefaultExt takes.
        /// DefaultFileDsh and DshFilter use the same extension, so all three must change together.
        /// </summary>
        internal static string DefaultExtDsh => "dsh";
        internal static string DefaultFileDsh => "Dashboard.dsh";
        /// <summary>
        /// The filter text follows the file-dialog form: a shown label, a bar, then the match
        /// pattern.
        /// </summary>
        internal static string DshFilter => "Dashboard (*.dsh)|*.dsh";
        /// <summary>
        /// The text differs from the property name: both FlowLayoutPanel entries read as radio
        /// buttons.
        /// </summary>
        internal static string FlowLayoutPanel => "Radio buttons";
        internal static string FlowLayoutPanel1 => "Radio buttons";
        internal static string GageDial => "Dial";
        internal static string GageDial1 => "Dial";
        internal static string GaugeHalfRound => "Half round left";
        internal static string GaugeHalfRound1 => "Half round left";
        internal static string GaugeHalfRoundR => "Half round right";
        internal static string GaugeHalfRoundR1 => "Half round right";
        internal static string GaugeRound => "Round gauge";
        internal static string GaugeRound1 => "Round gauge";
        internal static string GroupName => "Group";
        internal static string IcoFilter => "Icon (*.ico)|*.ico";
        internal static string Image => "Image";
        internal static string Image1 => "Image";
        internal static string LNLcontainer => "Name-Numeric-Unit";
        internal static string LTLcontainer => "Name-Text-Unit";
        internal static string Label => "Label";
        internal static string Label1 => "Label";
        internal static string Line => "Line";
        internal static string Line1 => "Line";
        internal static string Lineal => "Horizontal scale";
        internal static string Lineal1 => "Horizontal scale";
        internal static string Listbox => "Listbox";
        internal static string Listbox1 => "Listbox";
        internal static string NumericUpDown => "Numeric";
        internal static string NumericUpDown1 => "Numeric";
        internal static string OnOff => "On-Off";
        internal static string OnOff1 => "On-Off";
        internal static string Overview => "Overview";
        internal static string Overview1 => "Overview";
        internal static string Page => "Page";
        internal static string Page1 => "Page";
        internal static string ParameterNotSet => "Parameter not set";
        internal static string RadioButton => "Radio button";
        internal static string Rectangle => "Rectangle";
        internal static string Rectangle1 => "Rectangle";
        internal static string Rhombus => "Rhombus";
        internal static string Slider => "Slider";
        internal static string Synchroscope => "Synchroscope";
        internal static string Textbox => "Textbox";
        internal static string Textbox1 => "Textbox";
        internal static string Thermometer => "Thermometer";
        internal static string Thermometer1 => "Thermometer";
        internal static string ToolTipHelp => "Help";
        internal static string ToolTipMinimizeRibbon => "Minimize the ribbon";
        internal static string VLineal => "Vertical scale";
        internal static string VLineal1 => "Vertical scale";

        /// <summary>
        /// Each read creates a new Bitmap, so the caller holds its own instance. Sizes are 16
        /// pixels here and 32 for the DshIco set.
        /// </summary>
        internal static Bitmap AlignObjectsBottomHS => Blank(16);
        internal static Bitmap AlignObjectsLeftHS => Blank(16);
        internal static Bitmap AlignObjectsRightHS => Blank(16);
        internal static Bitmap AlignObjectsTopHS => Blank(16);
        internal static Bitmap BringForwardHS => Blank(16);
        internal static Bitmap BringToFrontHS => Blank(16);
        internal static Bitmap CloneHS => Blank(16);
        internal static Bitmap ConditionsHS => Blank(16);
        internal static Bitmap ConfigParameterHS => Blank(16);
        internal static Bitmap CopyHS => Blank(16);
        internal static Bitmap CutHS => Blank(16);
        internal static Bitmap DeleteHS => Blank(16);
        internal static Bitmap PasteHS => Blank(16);
        internal static Bitmap PasteHSCond => Blank(16);
        internal static Bitmap PropertiesHS => Blank(16);
        internal static Bitmap FileExport => Blank(16);
        internal static Bitmap FileImport => Blank(16);
        internal static Bitmap DshIco1 => Blank(32);
        internal static Bitmap DshIco2 => Blank(32);
        internal static Bitmap DshIco3 => Blank(32);
        internal static Bitmap DshIco4 => Blank(32);
        internal static Bitmap DshIco5 => Blank(32);
        internal static Bitmap DshIco6 => Blank(32);
        internal static Bitmap DshIco7 => Blank(32);
        internal static Bitmap DshIco8 => Blank(32);
        internal static Bitmap None => Blank(16);
        internal static Bitmap GaugeHalfRoundLeftAS => Blank(16);
        internal static Bitmap GaugeHalfRoundRightAS => Blank(16);
        internal static Bitmap GaugeHoriz => Blank(16);
        internal static Bitmap GaugeHorizS => Blank(16);
        internal static Bitmap GaugeRoundBig => Blank(16);
        internal static Bitmap GaugeRoundBigAS => Blank(16);
        internal static Bitmap GaugeRoundS => Blank(16);
        internal static Bitmap GaugeRoundSAS => Blank(16);
        internal static Bitmap gaugeVertAS => Blank(16);
        internal static Bitmap gaugeVertsAS => Blank(16);
        internal static Bitmap RangeSlider => Blank(16);
        internal static Bitmap RangeSliderS => Blank(16);

        /// <summary>Drag cursor (.cur file): a 32x32 arrow-less cross, hot spot in the middle.</summary>
        internal static byte[] move_m => MoveCursor();

        /// <summary>
        /// A Bitmap made from only a size uses 32-bit ARGB with every byte zero, so the square is
        /// fully transparent.
        /// </summary>
        private static Bitmap Blank(int iSize)
        {
            return new Bitmap(iSize, iSize);
        }

        private static byte[] MoveCursor()
        {
            using (var ms = new MemoryStream())
            using (var w = new BinaryWriter(ms))
            {
                // ICONDIR
                w.Write((short)0); w.Write((short)2); w.Write((short)1);
                // ICONDIRENTRY: 32x32, 2 colours, hot spot 16/16, size, offset
                w.Write((byte)32); w.Write((byte)32); w.Write((byte)2); w.Write((byte)0);
                w.Write((short)16); w.Write((short)16);
                // The image size is 40 header bytes, plus 8 palette bytes, plus 128 XOR bytes,
                // plus 128 AND bytes, which is 304. The image starts at offset 22, right after the
                // 6-byte ICONDIR and the single 16-byte entry. Both numbers must change if any
                // part written below changes size.
                w.Write(40 + 8 + 128 + 128); w.Write(6 + 16);
                // BITMAPINFOHEADER (height counts XOR and AND mask)
                w.Write(40); w.Write(32); w.Write(64); w.Write((short)1); w.Write((short)1);
                // Compression 0 means uncompressed. The image-size field of 256 covers both masks,
                // each of 32 rows of 4 bytes.
                w.Write(0); w.Write(128 + 128); w.Write(0); w.Write(0); w.Write(0); w.Write(0);
                // palette: black, white
                w.Write(0); w.Write(0x00FFFFFF);
                // XOR mask (rows bottom-up): all black
                for (int i = 0; i < 128; i++) w.Write((byte)0);
                // AND mask: transparent but a cross of 3 px through the middle
                for (int y = 31; y >= 0; y--)
                {
                    // A set AND bit leaves its pixel transparent, and a clear bit shows the black
                    // XOR pixel. 0xC0000003 keeps only the two outer pixels at each end
                    // transparent, which gives a horizontal bar from column 2 to 29 on rows 15 to
                    // 17.
                    uint row = 0xFFFFFFFF;
                    if (y >= 15 && y <= 17) row = 0xC0000003;
                    else if (y >= 2 && y <= 29) row &= ~(0x7u << 14);
                    // Bytes are written high byte first, so the leftmost pixel lands in the most
                    // significant bit of the first byte, which is the order in which mask rows are
                    // read.
                    w.Write((byte)(row >> 24)); w.Write((byte)(row >> 16)); w.Write((byte)(row >> 8)); w.Write((byte)row);
                }
                // Flush pushes anything the writer still holds into the stream before ToArray
                // copies the stream's bytes out.
                w.Flush();
                return ms.ToArray();
            }
        }
    }
}
