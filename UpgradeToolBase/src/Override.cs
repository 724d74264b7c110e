/*
 * Holds upgrade override settings that round-trip through XmlSerializer: target framework and
 * version, Windows and web assembly directories, several config-update flags, and whether paths or
 * a version take effect. Load reads an instance from a file or reader with DTD processing
 * prohibited, and Save writes one back. SetDefault clears every setting and marks the instance as
 * reset. The two Validate methods check the user's input before it is used.
 */
using System;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

namespace UpgradeToolBase
{
	public class OverrideByVersion
	{
		/// <summary>
		/// The empty-string initializers let ValidateVersionInput call Equals and Length on a new
		/// instance without hitting null.
		/// </summary>
		string _Framework = "";
		string _Version = "";

		public OverrideByVersion()
		{
 
		}

		[XmlElement]
		public string Framework
		{
			get	{ return _Framework; }
			set	{ _Framework = value; }
		}

		[XmlElement]
		public string Version
		{
			get	{ return _Version; }
			set	{ _Version = value; }
		}
	}

	public class OverrideAssemblyPaths
	{
		string _WinAssemblyPath ="";
		string _WebAssemblyPath ="";

		public OverrideAssemblyPaths()
		{
 
		}

		[XmlElement]
		public string WinAssemblyPath
		{
			get	{ return _WinAssemblyPath; }
			set	{ _WinAssemblyPath = value; }
		}


		[XmlElement]
		public string WebAssemblyPath
		{
			get	{ return _WebAssemblyPath; }
			set	{ _WebAssemblyPath = value; }
		}
	}

	public class Override
	{
        public enum OverrideType { Path, Version, None}

		OverrideByVersion _OverrideVersion = new OverrideByVersion();
		OverrideAssemblyPaths _AssemblyPaths = new OverrideAssemblyPaths();
		bool _UpdateAssemblyInConfig;
		bool _UpdateRegTagInConfig;
		bool _AddWebUIShared;
		bool _DontUpdateHintPath;
		/// <summary>
		/// Until set, this holds Path, the enum's zero member. SetDefault changes it to None.
		/// </summary>
		OverrideType _OverrideBy;

		bool _IsReset;
		

		public Override()
		{

		}



		[XmlElement]
		public OverrideByVersion OverrideVersion
		{
			get	{ return _OverrideVersion; }
			set	{ _OverrideVersion = value; }
		}

		[XmlElement]
		public OverrideAssemblyPaths AssemblyPaths
		{
			get	{ return _AssemblyPaths; }
			set	{ _AssemblyPaths = value; }
		}

		[XmlElement]
		public bool UpdateAssemblyInConfig
		{
			get	{ return _UpdateAssemblyInConfig; }
			set	{ _UpdateAssemblyInConfig = value; }
		}

		[XmlElement]
		public bool UpdateRegTagInConfig
		{
			get	{ return _UpdateRegTagInConfig; }
			set	{ _UpdateRegTagInConfig = value; }
		}

		[XmlElement]
		public bool AddWebUIShared
		{
			get	{ return _AddWebUIShared; }
			set	{ _AddWebUIShared = value; }
		}

		[XmlElement]
		public bool DontUpdateHintPath
		{
			get	{ return _DontUpdateHintPath; }
			set	{ _DontUpdateHintPath = value; }
		}

		[XmlElement]
		public OverrideType OverrideBy
		{
			get	{ return _OverrideBy; }
			set	{ _OverrideBy = value; }
		}

		/// <summary>
		/// Not serialized, so an instance returned by Load always has this as false.
		/// </summary>
		[XmlIgnore]
		public bool IsReset
		{
			get	{ return _IsReset; }
			set	{ _IsReset = value; }
		}

		public bool ValidateVersionInput()
		{
			// Both fields must be non-empty, and the version must have at least 11 characters. For
			// example, Version "1.2" fails.
			if(OverrideVersion.Framework.Equals("") || OverrideVersion.Version.Equals("") || OverrideVersion.Version.Length < 11)
			{
				return false;
			}
			else
			{
				return true;
			}
		}

		public bool ValidatePathInput()
		{
			bool AreTextBoxesValid = false;
			// Valid when both directories are given, both exist and each holds at least one
			// Infragistics*.dll, or when both are empty. Filling in only one path leaves the
			// result false.
			if(AssemblyPaths.WebAssemblyPath.Length > 0 && AssemblyPaths.WinAssemblyPath.Length > 0)
			{
				DirectoryInfo diWin=new DirectoryInfo(AssemblyPaths.WinAssemblyPath);
				DirectoryInfo diWeb=new DirectoryInfo(AssemblyPaths.WebAssemblyPath);
				// True only when both directories exist.
				if (!(!diWin.Exists || !diWeb.Exists))
				{
					FileInfo[] fiFilesWin=diWin.GetFiles("Infragistics*.dll");
					FileInfo[] fiFilesWeb=diWeb.GetFiles("Infragistics*.dll");
					AreTextBoxesValid = diWin!=null && diWeb !=null && fiFilesWin.Length>0 && fiFilesWeb.Length>0;
				}
			}
			else if(AssemblyPaths.WebAssemblyPath.Equals("") && AssemblyPaths.WinAssemblyPath.Equals(""))
			{
				AreTextBoxesValid = true;
			}

			return AreTextBoxesValid;
		}

		public static Override Load(string filename)
		{
			Override ret = null;

			StreamReader reader = new StreamReader(filename);
			ret = Override.Load(reader);
			reader.Close();

			return ret;
		}

		public static Override Load(TextReader reader)
		{
			XmlSerializer xmlSerializer = new XmlSerializer(typeof(Override));
			Override ret =	null;

			XmlReaderSettings settings = new XmlReaderSettings();
			// A document containing a DTD makes deserialization fail instead of being processed,
			// and with no resolver, external resources are never fetched.
			settings.DtdProcessing = DtdProcessing.Prohibit;
			settings.XmlResolver = null;
			using (XmlReader xmlReader = XmlReader.Create(reader, settings))
			{
				ret = (Override)xmlSerializer.Deserialize(xmlReader);
			}
			
			return ret;
		}

		public void Save(string filename)
		{
			// The StreamWriter replaces any existing file rather than appending to it.
			StreamWriter sw = new StreamWriter(filename);
			this.Save(sw);
			sw.Close();
		}

		public void Save(StreamWriter sw)
		{
			XmlSerializer xmlSerializer = new XmlSerializer(typeof(Override));
			// Writes every public property marked XmlElement. IsReset is left out.
			xmlSerializer.Serialize(sw, this);
		}

		public void SetDefault()
		{
			this._OverrideBy = Override.OverrideType.None;
			_AssemblyPaths.WebAssemblyPath = "";
			_AssemblyPaths.WinAssemblyPath ="";
			_OverrideVersion.Framework = "";
			_OverrideVersion.Version = "";
			this._UpdateAssemblyInConfig = false;
			this._UpdateRegTagInConfig = false;
			this._AddWebUIShared = false;
			this._DontUpdateHintPath = false;
			// Records that defaults were applied. The flag is not saved with the other settings.
			this._IsReset = true;
		}
	}
}
