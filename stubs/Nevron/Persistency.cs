// Stand-in for Nevron's persistency (Nevron.Serialization sections and Nevron.Diagram.NPersistencyManager):
// named sections holding objects, written to and read from a stream with the .NET BinaryFormatter.
// PersistencyFormat.Zip is written as a deflate stream.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using Nevron.Serialization;
using Nevron.Diagram;

namespace Nevron.Serialization
{
    [Serializable]
    public class NPersistentDocument
    {
        public NPersistentSectionCollection Sections { get; private set; } = new NPersistentSectionCollection();
        internal void SetSections(NPersistentSectionCollection sections) { Sections = sections ?? new NPersistentSectionCollection(); }
    }
}

namespace Nevron.Diagram
{
    [Serializable]
    public class NPersistentSection
    {
        public NPersistentSection(string name, object obj) { Name = name; Object = obj; }
        public string Name { get; set; }
        public object Object { get; set; }
    }

    [Serializable]
    public class NPersistentSectionCollection : List<NPersistentSection>
    {
        public NPersistentSection GetByName(string name) => this.FirstOrDefault(s => s.Name == name);
    }

    public class NPersistencyManager
    {
        public NPersistentDocument PersistentDocument { get; } = new NPersistentDocument();

        /// <summary>
        /// The section list is written with BinaryFormatter under this assembly's type names, so
        /// files saved here cannot be opened by Nevron's own persistency manager, and its files
        /// cannot be read here.
        /// </summary>
        public void SaveToStream(Stream stream, PersistencyFormat format, object context)
        {
            var bf = new BinaryFormatter();
            if (format == PersistencyFormat.Zip)
            {
                using (var z = new DeflateStream(stream, CompressionMode.Compress, true))
                    bf.Serialize(z, PersistentDocument.Sections);
            }
            else
                bf.Serialize(stream, PersistentDocument.Sections);
        }

        public void LoadFromStream(Stream stream, PersistencyFormat format, object context)
        {
            var bf = new BinaryFormatter();
            object o;
            if (format == PersistencyFormat.Zip)
            {
                using (var z = new DeflateStream(stream, CompressionMode.Decompress, true))
                    o = bf.Deserialize(z);
            }
            else
                o = bf.Deserialize(stream);
            PersistentDocument.SetSections(o as NPersistentSectionCollection);
        }
    }
}
