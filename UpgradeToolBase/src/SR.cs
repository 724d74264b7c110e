/*
 * Provides the assembly's resource string lookup, shared static helpers and per-version
 * configuration. SR lazily creates one loader that holds a ResourceManager for each name in its
 * resource list, and its static GetString, GetUncustomizedString and GetObject overloads query
 * those managers in order. The two attributes use SR to localize component categories and
 * descriptions. Utility keeps process-wide instances (logger, registry browser, QA report, flags)
 * and offers file checks, backups and settings-path discovery. Version holds one product version's
 * directories and registry names, and derives assembly version strings and version-id tests from
 * the dotted version string given to SetVersionInfo.
 */
using System;
using System.Resources;
using System.Reflection;
using System.Globalization;
using System.IO;
using System.Collections;
using System.ComponentModel;
using System.Security.Permissions;
using System.Security;

namespace UpgradeToolBase {
    // Provides helper methods for System.Resources.ResourceManager

	// this class should not be public since it's just a helper
    internal sealed class SR {

		/// <summary>
		/// One manager per non-empty entry of the semicolon-separated resource name list, searched
		/// in array order.
		/// </summary>
		private ResourceManager[] resources = null;

		static SR loader = null;

		//Our private localized accesssors
		private SR() {
			// Splitting on ';' lets several resource bases be listed in one string. Here there is
			// a single entry, so the array has one element.
			string resourceName = "UpgradeToolBase2.strings";
			string[] mangledAssemblyNames = resourceName.Split(new char[]{';'});

			// figure out how many assemblies there are so we can allocate the array.
			// We need to do this because of string.empty and null strings that might be passed in.
			//
			int nAssemblies = 0;
			// Counts the non-empty names first so the array is sized exactly. Empty segments, such
			// as those from "a;;b", are skipped in both loops.
			foreach (string s in mangledAssemblyNames) {
				if (s != null && s.Length != 0)
					++nAssemblies;
			}

			resources = new ResourceManager[nAssemblies];
			{
				Assembly assembly = GetType().Assembly;

				int i = 0;
				foreach (string s in mangledAssemblyNames) {
					if (s != null && s.Length != 0)
						resources[i++] = new ResourceManager(s, assembly);
				}
			}
		}


		private static SR GetLoader() {
			// Double-checked creation: the check is repeated under the lock so two threads racing
			// past the first check still build only one loader.
			if (loader == null) {
				// just lock on the System.Object.
				// in the future we may be able to relax that requirement since it's an internal class.
				Type tLock = typeof(SR);
				System.Threading.Monitor.Enter(tLock);
				try {
					if (loader == null)
						loader = new SR();
				} finally {
					System.Threading.Monitor.Exit(tLock);
				}
			}
			return loader;
		}


		public static string GetString(string name) {
			return GetString(null, name, (object[]) null);
		}

		public static string GetString(string name, params object[] args) {
			return GetString(null, name, args);
		}

		public static string GetString(CultureInfo culture, string name) {
			return GetString(culture, name, (object[]) null);
		}

		public static string GetString(CultureInfo culture, string name, params object[] args) {
			return GetStringHelper(true, culture, name, args);
		}


		//SR:
		// static helper to search in SR's resources.
		private static string GetStringHelper(bool allowCustomizedStrings, CultureInfo culture, string name, params object[] args) {
			//Get the localized string.
			string resourceString = null;

			// resourceString is always null here, so the loader is always queried.
			if (resourceString == null) {
				SR sys = GetLoader();
				if (sys == null)
					return string.Empty;
				resourceString = sys.GetString(name, culture);
			}

			// A missing resource becomes an empty string, so callers never receive null.
			if((resourceString == null) || (resourceString.Length == 0))
				resourceString = string.Empty;

			// Formatting is only tried when arguments are given and the string is longer than two
			// characters. If String.Format throws, for example on "{1}" with one argument, the
			// exception is swallowed and the raw string is returned.
			if(args != null && args.Length > 0 && resourceString.Length>2) {
				try {
					return String.Format(CultureInfo.CurrentCulture,resourceString, args);					
				}catch{
				}
			}

			return resourceString;
		}

		// Look in our Tables of resources.
		private string GetString(string name, CultureInfo culture) {
			string ret;
			// The first manager that returns a non-null value wins. If none has the name, the
			// result is null.
			foreach (ResourceManager rm in resources) {
				ret = rm.GetString(name, culture);
				if (ret != null)
					return ret;
			}

			return null;
		}

		// as above but look in the uncustomizable resource store and don't allow override (ignore CLR host's instructions).
		public static string GetUncustomizedString(string name) {
			return GetUncustomizedString(null, name, (object[]) null);
		}

		public static string GetUncustomizedString(string name, params object[] args) {
			return GetUncustomizedString(null, name, args);
		}

		public static string GetUncustomizedString(CultureInfo culture, string name) {
			return GetUncustomizedString(culture, name, (object[]) null);
		}

		public static string GetUncustomizedString(CultureInfo culture, string name, params object[] args) {
			return GetStringHelper(false, culture, name, args);
		}




		public static object GetObject(string name) {
			return GetObject(null, name);
		}

		public static object GetObject(CultureInfo culture, string name) {
			SR sys = GetLoader();
			if (sys == null)
				return null;
			// Objects are returned as stored, with no argument formatting.
			return sys.GetObject(name, culture); // dont' do any Formating on retrieved object.
		}

		// Look in our Tables of resources.
		private object GetObject(string name, CultureInfo culture) {
			object ret;
			foreach (ResourceManager rm in resources) {
				ret = rm.GetObject(name, culture);
				if (ret != null)
					return ret;
			}
			return null;
		}

	}

	[
		AttributeUsage(AttributeTargets.All, AllowMultiple = false, Inherited = true),
	]
	internal sealed class LocalizedCategoryAttribute : CategoryAttribute {
		/*
		 * Constructor
		 */
		public LocalizedCategoryAttribute(string category) : base(category) {
		}

		/*
		 * Retrieves the localized category
		 */
		protected override string GetLocalizedString(string value) {
			// A key with no resource yields an empty string from GetStringHelper.
			return SR.GetUncustomizedString(null, value);
		}
	}

	[
		AttributeUsage(AttributeTargets.All, AllowMultiple = false, Inherited = true),
	]
	internal sealed class LocalizedDescriptionAttribute : DescriptionAttribute {
		bool loaded = false;

		public LocalizedDescriptionAttribute(string description) : base(description) {
		}

		public override string Description {
			get {
				// Looks up the resource once and caches it in DescriptionValue. If no resource
				// matches, the description becomes an empty string from then on.
				if (!loaded) {
					loaded = true;
					DescriptionValue = (SR.GetUncustomizedString(null, base.Description));
				}
				return base.Description;
			}
		}
	}

	public class Utility
	{
		/// <summary>
		/// These statics live for the whole process and are created on first request by the Get
		/// methods below.
		/// </summary>
		private static FileLogger _logger=null;
		private static RegBrowser _regBrowser=null;
		private static UpgradeToolBase.OverwriteReadOnly overwriteReadOnly = UpgradeToolBase.OverwriteReadOnly.NotSet;
		private static ReportGenerator.QAReport report=null;
		private static bool success=false;
		static string registerTagPattern =	"<%\\@\\s+register\\s+[\\w\\s=\"\\.,]*namespace=\"infragistics[\\w\\s=\"\\.]*\"[\\w\\s=\"\\.,]*%>";
        
		public Utility()
		{
		}

		public static FileLogger GetLogger()
		{
			if(_logger==null)
				_logger=new FileLogger();

			return _logger;
		}

		public static FileLogger GetLogger(string filename)
		{
			// Asking for the current file name returns the same logger. A different name closes
			// the old logger before a new one replaces it.
			if(_logger!=null)
			{
				if(_logger.Filename==filename)
					return _logger;
				else
					_logger.Close();
			}
			_logger=new FileLogger(filename);
			return _logger;
		}
	
		public static RegBrowser GetRegBrowser()
		{
			if(_regBrowser==null)
				_regBrowser=new RegBrowser();

			return _regBrowser;
		}

		public static UpgradeToolBase.OverwriteReadOnly OverwriteReadOnly 
		{
			get
			{
				return overwriteReadOnly;
			}
			set
			{
				overwriteReadOnly = value;
			}
		}

		public static ReportGenerator.QAReport GetReportObject()
		{
			if(report==null)
				report = new ReportGenerator.QAReport();

			return report;
		}

		public static bool bSuccess
		{
			get
			{
				return success;
			}
			set
			{
				success = value;
			}
		}

		private static string LoadFileContent(string filePath)
		{  
			if (filePath == null || !System.IO.File.Exists(filePath))
			{
				return null;
			}

			System.Text.Encoding enc = null;
			try
			{
				// Reads with the current culture's ANSI code page. If that encoding is not
				// supported it falls back to UTF-8, and for any other failure to ASCII. A missing
				// file or a null path returns null.
				enc = System.Text.Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage);
			}
			catch (System.NotSupportedException)
			{
				enc = System.Text.Encoding.UTF8;
			}
			catch (Exception)
			{
				enc = System.Text.Encoding.ASCII;
			}
			System.IO.StreamReader sr = new System.IO.StreamReader(filePath, enc);
			string body = sr.ReadToEnd();
			sr.Close();
			
             return body;
		}
		 
		/// <summary>
		/// returns the register tag pattern
		/// </summary>
		public static string RegisterTagPattern
		{
			// Matches a case-insensitive page register directive whose namespace attribute starts
			// with the fixed prefix in the pattern, allowing only word characters, whitespace,
			// quotes, '=', '.' and ',' inside the tag.
			get{ return registerTagPattern; }
		}
		/// <summary>
		/// return true if the file is an ASP.net file containing an Infragistics register tag else it will return false
		/// </summary>
		/// <param name="file"></param>
		/// <returns></returns>
		public static bool IsFileUpgradable(System.IO.FileInfo file)
		{
			if (file == null)
				return false;

			string ext = file.Extension.ToLower();
			// ToLower makes the extension check case-insensitive, so ".ASPX" qualifies. The file
			// is read only for these four extensions.
			if( ext == ".aspx" || ext == ".ascx" || ext == ".master" || ext == ".skin")
			{
				string designRegPattern = Utility.RegisterTagPattern;
				
				System.Text.RegularExpressions.Regex designPattern = new System.Text.RegularExpressions.Regex(designRegPattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
				string fileContent = LoadFileContent(file.FullName);
				
				if (fileContent != null )
				{
					if (designPattern.IsMatch(fileContent))
						return true;
				}		
			}
			return false;
		}
		/// <summary>
		///   returns true if the file is an ASP.net file containing an Infragistics register tag
		/// </summary>
		/// <param name="filePath"></param>
		/// <returns></returns>
	    public static bool IsFileUpgradable(string filePath)
		{
			// A missing file, or a null path (File.Exists returns false for it), gives false
			// before any FileInfo is made.
			if(!System.IO.File.Exists(filePath))
				return false;

			if (filePath == null || filePath == String.Empty)
				return false;
			
			System.IO.FileInfo file = new System.IO.FileInfo(filePath);
		
			return IsFileUpgradable(file);
		}

		public static bool IsFileReadOnly(string filePath)
		{
			System.IO.FileAttributes fileAttribute= System.IO.File.GetAttributes(filePath);
			// FileAttributes.ReadOnly is bit value 1, so an odd attribute value means the
			// read-only flag is set.
			if (((int)fileAttribute % 2==1))
				return true ;
			else 
				return false;
		}

		public static string getSettingsPath()
		{
            // The user's documents folder is the result whenever no version-specific folder can be
            // derived.
            string settingsPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\";

			string assemblyName = Assembly.GetExecutingAssembly().FullName;
			string[] assemblyNameInformations = assemblyName.Split(new char[]{','});
			string assemblyVersion = assemblyNameInformations[1].Trim().StartsWith("Version") ? (assemblyNameInformations[1].Trim().Split(new char[]{'='})[1].Trim()).Remove((  (assemblyNameInformations[1].Trim().Split(new char[]{'='})[1].Trim()).IndexOf('.') + 2   ),  ((assemblyNameInformations[1].Trim().Split(new char[]{'='})[1].Trim()).Length - 3)) : "";
			// When the simple assembly name starts with "Upgrade", only its last character is
			// kept, so a name ending in "2" gives "2".
			string AssemblyVersionId = assemblyNameInformations[0].Trim().StartsWith ("Upgrade") ? assemblyNameInformations[0].Trim().Remove(0, assemblyNameInformations[0].Trim().Length - 1)   : "";   
			
			try
			{
				// The parsed value is discarded. The parse only checks that the id is numeric, and
				// any non-numeric or empty id becomes "1".
				int i = int.Parse (AssemblyVersionId);			
			}
			catch
			{
				AssemblyVersionId = "1";			
			}
			
			// In effect this requires a non-empty version string. The id is never empty by this
			// point.
			if (assemblyVersion != "" || assemblyVersion.Length > 3)
			{
				if (AssemblyVersionId != "" || AssemblyVersionId.Length > 1)
				{
				   // A registry hit with a non-empty default value sets the folder name. If the
				   // key is missing, a folder name is built from the major and minor digits and
				   // the id, and for "7.2" with id "2" it uses "7", "2" and "CLR 2.0".
				   Microsoft.Win32.RegistryKey winNetVersion = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Infragistics\\NetAdvantage\\Net\\Full\\CLR" + AssemblyVersionId + "x" + "\\Version" + assemblyVersion.ToString() + "\\ProductFolderName" );
				   
				 
				   if ( winNetVersion != null)
				   {
						string value = winNetVersion.GetValue("").ToString();
						
						if(value != "")
						    settingsPath = settingsPath + value + "\\Project Upgrade Utility";
				   }
				   else 
				   
					settingsPath = settingsPath + "Infragistics\\NetAdvantage for .NET 200" + assemblyVersion.Split(new char[]{'.'})[0].Trim() + " Vol. " + assemblyVersion.Split(new char[]{'.'})[1].Trim() + " CLR " + AssemblyVersionId + ".0" +  "\\Project Upgrade Utility";
				}

			}
			return settingsPath;
		}

		public static void Backup(string filename, bool backup, ILogger logger)
		{
			string newFilename="";
			if(backup)
			{
				// The backup goes into a "backup" folder beside the file, with ".bkp" appended, so
				// "dir\\a.aspx" is copied to "dir\\backup\\a.aspx.bkp".
				FileInfo fi = new FileInfo(filename);
				string fileName = fi.Name;
                string path = fi.DirectoryName;
				string backupDir = path + "\\backup";
				string backupFileName = fileName + ".bkp";
				newFilename = backupDir + "\\" + backupFileName;
				DirectoryInfo di = new DirectoryInfo(backupDir);
				if(!di.Exists)
				{
					di = new DirectoryInfo(path);
					di.CreateSubdirectory("backup");
				}
				try
				{
					// An existing backup is overwritten, and the attributes are then reset to
					// Normal so a read-only source does not give a read-only backup.
					System.IO.File.Copy(filename, newFilename, true); //overwrite contents if file exist
					System.IO.File.SetAttributes(newFilename, FileAttributes.Normal);
				}
				catch(Exception e)
				{
					// Copy failures are only shown in a message box. The method goes on and still
					// logs the mapping.
					System.Windows.Forms.MessageBox.Show(e.Message, SR.GetString("Error"),System.Windows.Forms.MessageBoxButtons.OK , System.Windows.Forms.MessageBoxIcon.Stop);					
				}
			}
			else
				newFilename = filename;
 
			// Records the backup name against the original. Without a backup, both arguments are
			// the same file name.
			logger.WriteLine(newFilename, filename, false);
		}




	}

	/// <summary>
	/// Contains one version configuration data
	/// </summary>
	public class Version
	{			
		private string _path;
		public string Path
		{
			get{ return _path;}
			set{ _path = value;}
		}
		private string _keyName;
		public string KeyName
		{
			get{ return _keyName;}
			set{ _keyName = value;}
		}
		private string _displayName;
		public string DisplayName
		{
			get{ return _displayName;}
			set{ _displayName = value;}
		}
		private string _installDir;
		public string InstallDir
		{
			get{ return _installDir;}
			set{ _installDir = value;}
		}
		private string _versionId;
		public string VersionId
		{
			get{ return _versionId; }
			set{ _versionId = value; }
		}
		private string _winHklm;
		public string WinHklm
		{
			get{ return _winHklm; }
			set{ _winHklm = value; }
		}
		private string _webHklm;
		public string WebHklm
		{
			get{ return _webHklm; }
			set{ _webHklm = value; }
		}
		private string _webDesignHklm;
		public string WebDesignHklm
		{
			get{ return _webDesignHklm; }
			set{ _webDesignHklm = value; }
		}
		private string _namespace;
		public string Namespace
		{
			get{ return _namespace; }
			set{ _namespace = value; }
		}
		private string _assemblyNameVersion;
		public string AssemblyNameVersion
		{
			get{ return _assemblyNameVersion; }
			set{ _assemblyNameVersion = value; }
		}
		private string _winDir;
		public string WinDir
		{
			get{ return _winDir; }
			set{ _winDir = value; }
		}
		private string _webDir;
		public string WebDir
		{
			get{ return _webDir; }
			set{ _webDir = value; }
		}
		private string _designDir;
		public string DesignDir
		{
			get{ return _designDir; }
			set{ _designDir = value; }
		}		
		private string _FullVersion;
		public string FullVersion
		{
			get{ return _FullVersion; }
			set{ _FullVersion = value; }
		}
		/// <summary>
		/// Filled only by SetVersionInfo. Of these, only _Major and _Minor are read, to build
		/// AssemblyNameVersion.
		/// </summary>
		private int  _Major;
		private int  _Minor;
		private int  _Volume;
		private int  _Build;

		private double _clrVersion;
		public double CLRVersion
		{
			get
			{
				return _clrVersion;
			}
			set
			{
				_clrVersion = value;
			}
		}
		public void SetVersionInfo(int major, int minor, int volume, int build)
		{
			this._Major = major;
			this._Minor = minor;
			this._Volume = volume;
			this._Build = build;
		}

		public void SetVersionInfo(string versionAsString)
		{
			if(versionAsString!=null)
			{
				// Each part is parsed on its own, so a bad part leaves its earlier value unchanged
				// while the other parts are still read.
				string[] split = versionAsString.Split(new char[]{'.'});
				try
				{
					if(split.Length>0)
						_Major = int.Parse( split[0] );
				}
				catch
				{
				}
				
				try
				{
					if(split.Length>1)
						_Minor = int.Parse( split[1] );
				}
				catch
				{
				}

				try
				{
					if(split.Length>2)
					{
						_Volume = int.Parse( split[2] );
						// The third part also becomes VersionId. For "7.2.20042.5", VersionId is
						// "20042" and Is20042 becomes true.
						int volumeId = int.Parse( split[2] );
						VersionId = volumeId.ToString();
					}
				}
				catch
				{
				}

				try
				{
					if(split.Length>3)
						_Build = int.Parse( split[3] );
				}
				catch
				{
				}
				// Always set when the input is non-null, even if parsing failed. "7.2.20042.5"
				// gives "v7.2".
				AssemblyNameVersion="v"+_Major+"."+_Minor;
			}
		}

        public bool WebChartConsolidation
        {
            // Version ids are compared as strings, so the ordering tests here and below follow
            // numeric order only for ids with the same number of digits.
            get { return _versionId != null && _versionId.CompareTo("20051") == 0; }
        }

        public bool WebChartConsolidation2
        {
            get { return _versionId != null && _versionId.CompareTo("20052") >= 0; }
        }

		public bool Is20053
		{
			get { return _versionId != null && _versionId.CompareTo("20053") >= 0; }
		}
		public bool IsPre20042
		{
			get
			{
				return
					_versionId != null
					&& _versionId.CompareTo("20042") < 0;
			}
		}
		public bool Is20042
		{
			get
			{
				return
					_versionId != null
					&& _versionId.CompareTo("20042") == 0;
			}
		}
		public bool Is20041
		{
			get
			{
				return
					_versionId != null
					&& _versionId.CompareTo("20041") == 0;
			}
		}
		public bool Is20033
		{
			get
			{
				return
					_versionId != null
					&& _versionId.CompareTo("20033") == 0;
			}
		}

		/// <summary>
		/// The fixed versions take precedence for the three listed ids. Any other id uses
		/// AssemblyNameVersion, so "7.2.20042.5" yields "v4.1" here.
		/// </summary>
		public string ChartAssemblyNameVersion
        {
            get
            {
                if (Is20042)
                    return "v4.1";
                if (Is20041)
                    return "v4";
                if (Is20033)
                    return "v3";
                return AssemblyNameVersion;
            }
        }

		public string GridAssemblyNameVersion
		{
			get
			{
				if (Is20042)
					return "v3.1";
				if (Is20041)
					return "v3";
				if (Is20033)
					return "v2";
				return AssemblyNameVersion;
			}
		}
		public string ToolbarAssemblyNameVersion
		{
			get
			{
				if (Is20042)
					return "v2.2";
				if (Is20041)
					return "v2.1";
				if (Is20033)
					return "v2";
				return AssemblyNameVersion;
			}
		}
		
        public bool Framework11
        {
            get
            {
                // Checks the runtime the tool is running on, not the version described by this
                // object.
                return (System.Environment.Version.Major == 1 && System.Environment.Version.Minor == 1);
            }
        }
		
        public bool Framework20
        {
            get
            {
                return (System.Environment.Version.Major == 2 && System.Environment.Version.Minor == 0);
            }
        }
		
        public System.Text.RegularExpressions.RegexOptions FXVariantRegexOptions
        {
            get
            {
                // CultureInvariant is added only on runtime 1.1; other runtimes get
                // case-insensitive matching alone.
                if (Framework11)
                    return (System.Text.RegularExpressions.RegexOptions.IgnoreCase | System.Text.RegularExpressions.RegexOptions.CultureInvariant);
                else
                    return System.Text.RegularExpressions.RegexOptions.IgnoreCase;
            }
        }
		public Version(string path)
		{
			this._path=path;
		}

		public Version()
		{
		}
		public string[] OldVersionDirs
		{
			get
			{
				ArrayList array = new ArrayList(25);
				// Only the two listed version ids produce directories. Any other id, including
				// null, gives an empty array.
				switch(this.VersionId)
				{
					case "20041":					
						array.Add(this.InstallDir + "\\UltraWebChart\\v4.00");							
						array.Add(this.InstallDir + "\\UltraWebGrid\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWebListBar\\v2.1");							
						array.Add(this.InstallDir + "\\UltraWebNavigator\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWebTab\\v2.1");							
						array.Add(this.InstallDir + "\\UltraWebToolbar\\v2.1");							
						array.Add(this.InstallDir + "\\WebDataInput\\v1.00");							
						array.Add(this.InstallDir + "\\WebNavBar\\v3.00");							
						array.Add(this.InstallDir + "\\WebSchedule\\v1.1");							
						// These entries are fixed absolute paths and do not depend on InstallDir.
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Web\\Design\\v1.00");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Web\\Shared\\v2.00");								
						array.Add(this.InstallDir + "\\UltraWinChart\\v4.00");							
						array.Add(this.InstallDir + "\\UltraWinEditors\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinExplorerBar\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinGrid\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinListBar\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinMisc\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinSchedule\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinToolbars\\v3.1");							
						array.Add(this.InstallDir + "\\UltraWinTree\\v3.1");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Win\\v3.1");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Shared\\v3.1");							
						break;
					case "20033":			
                        
						array.Add(this.InstallDir + "\\UltraWebBars\\v2.00");							
						array.Add(this.InstallDir + "\\UltraWebChart\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWebGrid\\v2.1");							
						array.Add(this.InstallDir + "\\UltraWebNavigator\\v3.00");
						array.Add(this.InstallDir + "\\WebSchedule\\v1.00");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Web\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinChart\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinEditors\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinExplorerBar\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinGrid\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinListBar\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinMisc\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinSchedule\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinToolbars\\v3.00");							
						array.Add(this.InstallDir + "\\UltraWinTree\\v3.00");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Win\\v3.00");							
						array.Add("C:\\Program Files\\Common Files\\Infragistics\\Shared\\v3.00");							
						break;

				}		
				// Copies into a fresh string array, so callers get a new array on every access.
				string[] strArray = new string[array.Count];
				array.CopyTo(strArray);
				return strArray;

			}
		}
	}
}
