using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using C1.Zip;
using System.Runtime.InteropServices;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace HwParameters
{
	[Serializable()] // this is req to have data saved so binaryformatter can convert it to a binary file.
	public class ConfigPackager
    {
		#region Properties
        public System.Drawing.Image IconOfFile { get; set; }
        public String[] ToolTips { get { return _ToolTips; } set { _ToolTips = value; } } // fixed because adding an element in enum in dll causes "out of index"
        public List<DBMenuItem> MenuItems { get; set; }
        public int GroupId { get; set; }
        public int Version { get; set; }
        public int DongleId { get; set; }
        public string sSoftwareVersionName { get; set; } // user friendly for display on screen
        public string SoftwareVersionNamePrevious   // previous sw version is stored on last digits of the sw name
        {
            get
            {
                if (sSoftwareVersionNamePrevious == null)
                    return sSoftwareVersionName.Substring(sSoftwareVersionName.LastIndexOf(".") + 1, 2);
                else
                    return sSoftwareVersionNamePrevious;
            }
            set
            {
                sSoftwareVersionNamePrevious = value;
            }
        }
        public String IconName { get; set; }
        public string DBFileName { get; set; }
        public string Title { get; set; }
        public string FileId { get; set; }
        public string ModifiedDate { get; set; }
        public bool[] AllowTypeComm { get { return iAllowTypeComm; } set { iAllowTypeComm = value; } }
        public int[] NoDongleHWAccess { get { return lNoDongleHWAccess; } set { lNoDongleHWAccess = value; } }
        public int lHardware;
        private String sSoftwareVersionNamePrevious;
        private String[] _ToolTips = new String[] { "", "", "", "", "", "" };
        private bool[] iAllowTypeComm = new bool[3]; // same definition as (m_lAllowTypeComm) in C++ source code
        private const int kHwAccessMaxIndex = 3; // check also value in SWPLC - ParamDBFile.cpp (static ConstuctDBMenu CDecodeDBFile::ConstructDBMenu(LPCTSTR sConfigFile, bool bIsLowConfigDataBase))
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = kHwAccessMaxIndex + 1)] // +1 because it starts with 0
        private int[] lNoDongleHWAccess = new int[kHwAccessMaxIndex + 1];
        public SW_VersionStruct sSwVersion;
        public static String sDateFormat = "dd/MM/yyyy HH:mm"; // be carefull about booster start date (it's in "24h" format)
        public enum VersionStatus
		{
            NotReadonly,
			LightReadonly,
			Readonly,
			// names the dashboard (002) and the program (004) use: checkVersions' three results, and the states they set themselves
			Ok = NotReadonly,
			Warning = LightReadonly,
			Error = Readonly,
			OpenReadonly,
			Invalid,
			Developer,
			DeviceManufacturer,
			DataOwner
		}
		#endregion

		public ConfigPackager()
        {
            MenuItems = new List<DBMenuItem>();
		}

		#region Functions
		// get all info pertinent to the upload so we can have it when the user changes the selected file
		public static ConfigPackager LoadConfigDBFile(String DbfileName)
		{
			C1ZipFile cFileToRead = new C1ZipFile ();
			String sTempPath = Path.GetTempPath (); //we extract files to folder to see it's content
			try 
			{
				cFileToRead.Open (DbfileName);
                cFileToRead.OverwriteHidden = true;
                cFileToRead.OverwriteReadOnly = true;
                cFileToRead.OverwriteSystem = true;

				if (File.Exists (Path.Combine (sTempPath, "config.ini")))
					File.Delete (Path.Combine (sTempPath, "config.ini"));

				foreach (C1ZipEntry oItem in cFileToRead.Entries) 
				{
					if (Path.GetExtension (oItem.FileName) == ".ini") 
						oItem.Extract (Path.Combine (Path.Combine (sTempPath, Path.GetFileName (oItem.FileName))));
				}

				return !File.Exists (Path.Combine (sTempPath, "config.ini")) ? null : LoadConfigFile (Path.Combine (sTempPath, "config.ini"));
			}
			catch
			{
				return null;
			}
		}

		// used 'Dunamic Serialization' to decode
		public static ConfigPackager LoadConfigFile(String iniFileName)
		{
            Stream openFileStream;
            BinaryFormatter deserializer = new BinaryFormatter { Binder = new ConfigBinder() };
            ConfigPackager configPackager = null;

            byte[] src = File.ReadAllBytes(iniFileName);
			byte[] dst = new byte[src.Length];

			try
            {
				if (File.Exists(iniFileName))
                {
					Parameters.PutText(ref src, ref dst, src.Length);
					openFileStream = new MemoryStream(dst);
					var v = deserializer.Deserialize(openFileStream);
					if (v.GetType() == typeof(ConfigPackager))
						configPackager = (ConfigPackager)v;
					openFileStream.Close();
					return configPackager;
                }
            }
            catch
            {
				try
				{
					openFileStream = File.Open(iniFileName, FileMode.Open);
					configPackager = (ConfigPackager)deserializer.Deserialize(openFileStream);
					openFileStream.Close();
					return configPackager;
				}
				catch
				{
					return null;
				}
			}
            return null;
        }
		#endregion
	
		// restricts the types that may be read from a config or dashboard file: base types, enums, generic collections and the types of this assembly, System.Drawing and the given one
		public sealed class ConfigBinder : SerializationBinder
		{
			private readonly System.Reflection.Assembly oOwnAssembly;

			public ConfigBinder(System.Reflection.Assembly ownAssembly = null)
			{
				oOwnAssembly = ownAssembly;
			}

			public override Type BindToType(string assemblyName, string typeName)
			{
				Type t = Type.GetType(typeName + ", " + assemblyName);
				if (t == null || !IsAllowed(t))
					throw new SerializationException("Type not allowed: " + typeName);
				return t;
			}

			private bool IsAllowed(Type t)
			{
				if (t.IsArray)
					return IsAllowed(t.GetElementType());
				if (t.IsGenericType && !t.IsGenericTypeDefinition)
				{
					foreach (Type arg in t.GetGenericArguments())
						if (!IsAllowed(arg))
							return false;
					t = t.GetGenericTypeDefinition();
				}
				if (t.Assembly == typeof(ConfigPackager).Assembly || t.Assembly == typeof(System.Drawing.Image).Assembly || t.Assembly == oOwnAssembly)
					return true;
				if (typeof(Parameter).IsAssignableFrom(t)) // the host's parameter class (004's Kommunikation.Parameter) that dashboard elements hold
					return true;
				if (t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime)
					|| t == typeof(TimeSpan) || t == typeof(Guid) || t == typeof(Nullable<>))
					return true;
				if (t == typeof(List<>) || t == typeof(Dictionary<,>) || t == typeof(KeyValuePair<,>) || t == typeof(System.Collections.ObjectModel.Collection<>))
					return true;
				return t.Namespace == "System.Collections.Generic" && t.Assembly == typeof(List<>).Assembly
					&& t.Name.EndsWith("EqualityComparer`1", StringComparison.Ordinal);
			}
		}

		#region Comparator
		public static ConfigPackager.VersionStatus checkVersions(int oldHW, int newHW, String oldSW, String newSW, String oldSWFrom)
		{
			//before testing the sw versions, test hw versions
			if (oldHW != newHW)
				return ConfigPackager.VersionStatus.Readonly;

			// checking firmware's sw digits vs. last config db downloaded's software digits
			//allowed sw for orig: 01.08.0x (sw) >= 01.08.0x (orig) configphase:
			String[] arrSw = oldSW.Split('.');
			String[] arrSwNew = newSW.Split('.');

			if (oldSW != newSW)
			{
				if (arrSw[0] == arrSwNew[0] && arrSw[1] == arrSwNew[1]
					&& Convert.ToInt16(oldSWFrom) <= Convert.ToInt16 (arrSwNew[2]) && Convert.ToInt16 (arrSw[2]) >= Convert.ToInt16 (arrSwNew[2])) 
						return ConfigPackager.VersionStatus.NotReadonly;
				else return ConfigPackager.VersionStatus.LightReadonly;
			}
			else
				return ConfigPackager.VersionStatus.NotReadonly;
		}
		#endregion
	}

	[Serializable()]
	public struct SW_VersionStruct
	{
        public int lCustomer { get; set; }
        public int lVariant { get; set; }
        public int lChangeIndex { get; set; }

        public SW_VersionStruct(int customer, int variant, int changeIndex) : this()
        {
            lCustomer = customer;
            lVariant = variant;
            lChangeIndex = changeIndex;
        }
	}
}
