// Stand-in for ComponentOne C1.Zip: zip archives over System.IO.Compression, with the members the parts call.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace C1.Zip
{
	public class C1ZipFile
	{
		private string _fileName;

		public C1ZipEntryCollection Entries { get; private set; }
		// kept for the callers; System.IO.Compression writes no encrypted entries
		public string Password { get; set; }
		public bool OverwriteHidden { get; set; }
		public bool OverwriteReadOnly { get; set; }
		public bool OverwriteSystem { get; set; }

		public C1ZipFile()
		{
			Entries = new C1ZipEntryCollection(this);
		}

		public void Open(string fileName)
		{
			if (!File.Exists(fileName))
				throw new FileNotFoundException("Zip file not found", fileName);
			using (ZipArchive oZip = ZipFile.OpenRead(fileName)) { } // checks the format
			_fileName = fileName;
		}

		public void Create(string fileName)
		{
			using (ZipArchive oZip = ZipFile.Open(fileName, ZipArchiveMode.Create)) { }
			_fileName = fileName;
		}

		public void Close()
		{
			_fileName = null;
		}

		internal T Use<T>(ZipArchiveMode mode, Func<ZipArchive, T> job)
		{
			if (_fileName == null)
				throw new InvalidOperationException("No zip file open");
			using (ZipArchive oZip = ZipFile.Open(_fileName, mode))
				return job(oZip);
		}

		internal void Extract(string entryName, string destFile)
		{
			if (File.Exists(destFile))
			{
				FileAttributes attr = File.GetAttributes(destFile);
				// Only the read-only attribute is checked in this stub; OverwriteHidden and
				// OverwriteSystem are never read, so a hidden or system file is overwritten
				// whatever they are set to.
				if ((attr & FileAttributes.ReadOnly) != 0 && !OverwriteReadOnly)
					throw new IOException("Read-only file: " + destFile);
				File.SetAttributes(destFile, FileAttributes.Normal);
			}
			Use(ZipArchiveMode.Read, z => { z.GetEntry(entryName).ExtractToFile(destFile, true); return 0; });
		}
	}

	public class C1ZipEntry
	{
		private readonly C1ZipFile _owner;

		internal C1ZipEntry(C1ZipFile owner, string fileName)
		{
			_owner = owner;
			FileName = fileName;
		}

		public string FileName { get; private set; }

		public void Extract(string destFile)
		{
			_owner.Extract(FileName, destFile);
		}

		public Stream OpenReader()
		{
			return _owner.Use(ZipArchiveMode.Read, z =>
			{
				MemoryStream ms = new MemoryStream();
				using (Stream s = z.GetEntry(FileName).Open())
					s.CopyTo(ms);
				ms.Position = 0;
				return (Stream)ms;
			});
		}
	}

	public class C1ZipEntryCollection : IEnumerable
	{
		private readonly C1ZipFile _owner;

		internal C1ZipEntryCollection(C1ZipFile owner)
		{
			_owner = owner;
		}

		private List<C1ZipEntry> List()
		{
			return _owner.Use(ZipArchiveMode.Read, z =>
			{
				List<C1ZipEntry> list = new List<C1ZipEntry>();
				foreach (ZipArchiveEntry e in z.Entries)
					list.Add(new C1ZipEntry(_owner, e.FullName));
				return list;
			});
		}

		public int Count { get { return List().Count; } }

		public C1ZipEntry this[int index] { get { return List()[index]; } }

		public C1ZipEntry this[string name] { get { return List().Find(e => string.Equals(e.FileName, name, StringComparison.OrdinalIgnoreCase)); } }

		public IEnumerator GetEnumerator()
		{
			return List().GetEnumerator();
		}

		public void Add(string fileName)
		{
			Add(fileName, Path.GetFileName(fileName));
		}

		public void Add(string fileName, string entryName)
		{
			using (FileStream fs = File.OpenRead(fileName))
				Add(fs, entryName);
		}

		public void Add(Stream stream, string entryName)
		{
			_owner.Use(ZipArchiveMode.Update, z =>
			{
				z.GetEntry(entryName)?.Delete();
				using (Stream s = z.CreateEntry(entryName).Open())
					stream.CopyTo(s);
				return 0;
			});
		}
	}
}
