/*
 * Loads toolbar icons from the assembly's embedded resources, named PLC.Resources.<name>.ico. Each
 * property read opens the stream again and returns a new Icon.
 */
using System.Drawing;
using System.IO;

namespace PLC.Properties
{
    /// <summary>
    /// The editor's toolbar icons (blank placeholders, embedded from src/Resources).
    /// </summary>
    internal static class Resources
    {
        private static Icon GetIcon(string name)
        {
            using (Stream stream = typeof(Resources).Assembly.GetManifestResourceStream("PLC.Resources." + name + ".ico"))
            {
                return new Icon(stream);
            }
        }

        internal static Icon Display_Test => GetIcon("Display_Test");

        internal static Icon Debug_Test => GetIcon("Debug_Test");

        internal static Icon markErrorShapes => GetIcon("markErrorShapes");
    }
}
