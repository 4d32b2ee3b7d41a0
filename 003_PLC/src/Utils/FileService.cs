/*
 * Saves a diagram by serializing it through NPersistencyManager into memory and storing those
 * bytes as one password-protected zip entry. Loading reverses these steps and returns false when
 * the archive lacks that entry.
 */
using Nevron.Diagram;
using Nevron.Diagram.Extensions;
using Nevron.UI;
using System;
using System.IO;
using System.Windows.Forms;
using Nevron.Serialization;
using C1.Zip;
using System.Security.Cryptography;

namespace PLC.Utils
{
	public static class FileService
	{
		public const string kExtentionDiagramFiles = "plc";
		internal const PersistencyFormat kRegularExtentionPLCFiles = PersistencyFormat.Zip;

		const String kZipKey = "ZIP_PASSWORD_PLACEHOLDER";
		const String kZipEntryName = "PLCInfo";

		internal static void SaveToFile(NPersistencyManager manager, String fileName)
		{
			using (MemoryStream ms = new MemoryStream())
			{
				manager.SaveToStream(ms, kRegularExtentionPLCFiles, null);

				C1ZipFile zipFile = new C1ZipFile();
				zipFile.Create(fileName);
				zipFile.Password = kZipKey;

				// Rewinds so the entry receives the serialized data from its start; without this
				// the stream sits at its end.
				ms.Position = 0;
				zipFile.Entries.Add(ms, kZipEntryName);

				zipFile.Close();
			}
		}

		internal static Boolean LoadFromFile(NPersistencyManager manager, String fileName)
		{
			using (MemoryStream ms = new MemoryStream())
			{
				C1ZipFile zipFile = new C1ZipFile();
				zipFile.Open(fileName);
				zipFile.Password = kZipKey;
				C1ZipEntry zipEntry = zipFile.Entries[kZipEntryName];

				var buffer = new byte[4096];
				if (zipEntry == null)
				{
					zipFile.Close();
					return false;
				}

				using (var s = zipEntry.OpenReader())
				{
					while (true)
					{
						var size = s.Read(buffer, 0, buffer.Length);
						if (size == 0)
							break;
						ms.Write(buffer, 0, size);
					}
				}

				zipFile.Close();

				// Rewinds the copied bytes before deserializing. The archive can already be closed
				// because the whole entry is buffered in memory.
				ms.Position = 0;
				manager.LoadFromStream(ms, kRegularExtentionPLCFiles, null);
				return true;
			}
		}
	}
}
