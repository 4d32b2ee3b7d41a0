/*
 * Tests ConfigPackager loading from a zipped .dsh archive, a coded file, an uncoded file and
 * garbage, plus the version check that decides how read-only a config is. Each loading test sets
 * Parameters.PutText to Xor before building its input, so the coding the test applies matches what
 * the loader undoes. Inputs are BinaryFormatter serializations of a sample ConfigPackager, written
 * to temp files.
 */
using System.IO;
using System.IO.Compression;
using System.Runtime.Serialization.Formatters.Binary;
using HwParameters;
using Xunit;

namespace HwParameters.Tests
{
	// One class: the tests share the static Parameters.PutText.
	public class ConfigPackagerTests
	{
		/// <summary>
		/// XOR with one fixed byte undoes itself, so the same routine codes the test input and,
		/// installed as PutText, decodes it in the loader; src and dst must both hold at least len
		/// bytes.
		/// </summary>
		private static void Xor(ref byte[] src, ref byte[] dst, int len)
		{
			for (int i = 0; i < len; i++)
				dst[i] = (byte)(src[i] ^ 0x5A);
		}

		private static byte[] Serialize(ConfigPackager oConfig)
		{
			using (MemoryStream ms = new MemoryStream())
			{
				new BinaryFormatter().Serialize(ms, oConfig);
				return ms.ToArray();
			}
		}

		private static ConfigPackager Sample()
		{
			// From "01.08.05" the first test expects SoftwareVersionNamePrevious to be "05", its
			// last group.
			ConfigPackager oConfig = new ConfigPackager { Title = "Engine A", Version = 3, GroupId = 7, sSoftwareVersionName = "01.08.05" };
			oConfig.MenuItems.Add(new DBMenuItem { Name = "Speed", ParentName = "Root" });
			return oConfig;
		}

		[Fact]
		public void LoadConfigDBFile_ReadsConfigIniOutOfTheDashboardArchive()
		{
			Parameters.PutText = Xor;
			byte[] plain = Serialize(Sample());
			byte[] coded = new byte[plain.Length];
			Xor(ref plain, ref coded, plain.Length);
			string sZip = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".dsh");
			using (ZipArchive oZip = ZipFile.Open(sZip, ZipArchiveMode.Create))
			using (Stream s = oZip.CreateEntry("config.ini").Open())
				s.Write(coded, 0, coded.Length);

			ConfigPackager oRead = ConfigPackager.LoadConfigDBFile(sZip);

			Assert.NotNull(oRead);
			Assert.Equal("Engine A", oRead.Title);
			Assert.Equal(7, oRead.GroupId);
			Assert.Equal("Speed", oRead.MenuItems[0].Name);
			Assert.Equal("05", oRead.SoftwareVersionNamePrevious);
			File.Delete(sZip);
		}

		[Fact]
		public void LoadConfigFile_FallsBackToAnUncodedFile_AndRefusesGarbage()
		{
			Parameters.PutText = Xor;
			string sIni = Path.GetTempFileName();
			// Written without XOR coding, so the loader has to fall back to reading it plain.
			File.WriteAllBytes(sIni, Serialize(Sample()));
			Assert.Equal(3, ConfigPackager.LoadConfigFile(sIni).Version);

			// Four bytes that form neither a coded nor a plain serialization must make the loader
			// return null.
			File.WriteAllBytes(sIni, new byte[] { 1, 2, 3, 4 });
			Assert.Null(ConfigPackager.LoadConfigFile(sIni));
			File.Delete(sIni);
		}

		[Fact]
		public void LoadConfigFile_ReadsAPackageWithItsIcon()
		{
			Parameters.PutText = Xor;
			ConfigPackager oConfig = Sample();
			oConfig.IconOfFile = new System.Drawing.Bitmap(16, 16);
			// The icon and version struct make the round trip cover these members too; the third
			// argument, 5, is expected back in lChangeIndex.
			oConfig.sSwVersion = new SW_VersionStruct(1, 2, 5);
			byte[] plain = Serialize(oConfig);
			byte[] coded = new byte[plain.Length];
			Xor(ref plain, ref coded, plain.Length);
			string sIni = Path.GetTempFileName();
			File.WriteAllBytes(sIni, coded);

			ConfigPackager oRead = ConfigPackager.LoadConfigFile(sIni);

			Assert.Equal(16, oRead.IconOfFile.Width);
			Assert.Equal(5, oRead.sSwVersion.lChangeIndex);
			Assert.Equal("Speed", oRead.MenuItems[0].Name);
			File.Delete(sIni);
		}

		[Fact]
		public void LoadConfigDBFile_ReturnsNullForAMissingArchive()
		{
			Assert.Null(ConfigPackager.LoadConfigDBFile(Path.Combine(Path.GetTempPath(), "no_such_file.dsh")));
		}

		[Theory]
		[InlineData(1, 2, "01.08.05", "01.08.05", "00", ConfigPackager.VersionStatus.Readonly)]       // other hardware
		[InlineData(1, 1, "01.08.05", "01.08.05", "00", ConfigPackager.VersionStatus.NotReadonly)]    // same software
		[InlineData(1, 1, "01.08.05", "01.08.03", "02", ConfigPackager.VersionStatus.NotReadonly)]    // newer within the allowed range
		[InlineData(1, 1, "01.08.05", "01.08.01", "02", ConfigPackager.VersionStatus.LightReadonly)]  // older than the range
		[InlineData(1, 1, "01.08.05", "01.09.05", "00", ConfigPackager.VersionStatus.LightReadonly)]  // other minor version
		public void CheckVersions_ComparesHardwareThenSoftwareDigits(int oldHW, int newHW, string oldSW, string newSW, string oldSWFrom, ConfigPackager.VersionStatus expected)
		{
			// With equal hardware the result follows the software groups: last groups 05 and 03
			// with oldSWFrom "02" stay NotReadonly, 05 and 01 give LightReadonly, and middle
			// groups 08 and 09 give LightReadonly even with equal last groups.
			Assert.Equal(expected, ConfigPackager.checkVersions(oldHW, newHW, oldSW, newSW, oldSWFrom));
		}
	}
}
