/*
 * Finds installed releases of a component suite by walking several registry trees under
 * HKEY_CLASSES_ROOT, and turns each release key into a Version that holds its install folders,
 * display name, XML namespace and assembly-folder keys. A caller picks one of these Versions, or
 * builds one from command-line values or override folders, and assigns it to UpgradeVersion.
 * CreateXml or CreateXmlWithOverrride then builds an in-memory XmlDocument with an entry for each
 * DLL matching the search pattern in that release's folders. FindAssemblyNode queries that
 * document to map an old assembly reference onto an assembly of the chosen release, and builds the
 * document first if none exists yet. The document and UpgradeVersion are shared state of the
 * instance, so UpgradeVersion must be set before the list is built or searched.
 */
using System;
using System.Globalization;
using System.Xml;
using System.Collections;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

namespace UpgradeToolBase
{
	/// <summary>
	/// This class is used to locate NetAdvantage for .NET in the registry
	/// an also to obtain the list of Infragistics DLLs 
	/// </summary>
	public class RegBrowser
	{
		/// <summary>
		/// The assembly list built by CreateXml or CreateXmlWithOverrride. It is null until one of
		/// them runs and is replaced each time either runs again. AddAssemblyNode appends to it and
		/// FindAssemblyNode reads it.
		/// </summary>
		private XmlDocument assemblyList;
		private Version _version;
		/// <summary>
		/// The release whose folders are scanned and whose Namespace names the root element. Every
		/// method of the instance except Document reads it.
		/// </summary>
		public Version UpgradeVersion
		{
			get
			{
				return _version;
			}
			set
			{
				_version = value;
			}
		}

        /// <summary>
        /// Internal, so only code in this assembly can create a browser. The static factory methods
        /// need no instance.
        /// </summary>
        internal RegBrowser() 
        {
        }

        /// <summary>
        /// Read the list of all NetAdvantage for .NET versions available
        /// in the registry
        /// </summary>
        public static Version[] GetVersions()
        {
            // Collects Versions from four places in a fixed order: the per-release keys under the
            // first root, then the full-CLR tree, then the two localized trees. The returned array
            // keeps that order, and nothing removes entries for the same release found in more
            // than one tree.
            ArrayList versionList = new ArrayList();

            // Check for CLR 1.0 and 1.1 Integration Add-In
            RegistryKey rootKey = Registry.ClassesRoot.OpenSubKey("Infragistics.NET.Advantage");
            // A missing root key only skips this source, because OpenSubKey returns null when the
            // key does not exist.
            if (rootKey != null)
            {
                foreach (string sKey in rootKey.GetSubKeyNames())
                {
                    // Keeps only subkeys whose name starts with "version" in any case, that sort
                    // at or above "Version4.2" by string comparison, and that have an InstallDir
                    // subkey. For example, "Version3.2" sorts below and is skipped.
                    if (!sKey.ToLower().StartsWith("version") || sKey.CompareTo("Version4.2") < 0 || rootKey.OpenSubKey(sKey + "\\InstallDir") == null)
                    {
                        continue;
                    }

                    RegistryKey key = rootKey.OpenSubKey(sKey);
                    // Subkeys under InstallDir mean one install per CLR. When there are none, the
                    // release has a single install folder, held as the default value of
                    // InstallDir.
                    string[] clrNames = key.OpenSubKey("InstallDir").GetSubKeyNames();
                    if (clrNames.Length > 0)
                    {
                        // VS.NET 2005
                        foreach (string name in clrNames)
                        {
                            // Worked example for key "Version5.1": Substring(7) is "5.1", so
                            // VersionId is "20051" and AssemblyNameVersion is "v5.1". The
                            // character at index 9 is the volume digit, so a clr2.0 subkey gives
                            // the DisplayName "2005 Volume 1 (CLR2.0)". Key names shorter than ten
                            // characters make Substring throw.
                            Version iVersion = new Version(rootKey.Name + "\\" + sKey);
                            iVersion.KeyName = sKey;
                            string clrVersion = name;
                            // Only a subkey named "clr1.0" is relabelled for display. Any other
                            // CLR subkey name is shown as it stands.
                            if (clrVersion.ToLower() == "clr1.0")
                            {
                                clrVersion = "CLR1.x";
                            }
                            RegistryKey keyInstallDir = key.OpenSubKey("InstallDir").OpenSubKey(name);
                            // GetValue(null) reads the key's default value. The bin folder paths
                            // below are joined to it directly, so the value is expected to end
                            // with a backslash.
                            iVersion.InstallDir = (string)keyInstallDir.GetValue(null);
                            iVersion.VersionId = "200" + sKey.Substring(7).Replace(".", "");
                            iVersion.DisplayName = "200" + sKey.Substring(7, 1) + " Volume " + sKey.Substring(9, 1) + " (" + clrVersion + ")";
                            iVersion.Namespace = "Infragistics200" + sKey.Substring(7, 1) + "Volume" + sKey.Substring(9, 1);
                            iVersion.AssemblyNameVersion = "v" + sKey.Substring(7);
                            iVersion.WinHklm = "hklm\\Infragistics.WinAssemblies." + iVersion.VersionId;
                            iVersion.WebHklm = "hklm\\Infragistics.WebAssemblies." + iVersion.VersionId;
                            iVersion.WebDesignHklm = "hklm\\Infragistics.WebAssemblies.Design." + iVersion.VersionId;
                            // Only the clr2.0 install gets the ".CLR20" suffix on its three
                            // assembly-folder keys. Other CLR names keep the plain keys.
                            if (name.ToLower() == "clr2.0")
                            {
                                iVersion.WinHklm += ".CLR20";
                                iVersion.WebHklm += ".CLR20";
                                iVersion.WebDesignHklm += ".CLR20";
                            }
                            iVersion.WinDir = iVersion.InstallDir + "windows forms\\bin";
                            iVersion.WebDir = iVersion.InstallDir + "asp.net\\bin";
                            iVersion.DesignDir = iVersion.InstallDir + "asp.net\\bin\\design";
                            versionList.Add(iVersion);
                        }
                    }
                    else
                    {
                        // VS.NET 2003
                        Version iVersion = new Version(rootKey.Name + "\\" + sKey);
                        iVersion.KeyName = sKey;
                        iVersion.InstallDir = (string)key.OpenSubKey("InstallDir").GetValue(null);
                        iVersion.VersionId = "200" + sKey.Substring(7).Replace(".", "");
                        // Single-install releases get a DisplayName without the CLR in brackets,
                        // such as "2005 Volume 1", and never get the ".CLR20" suffix. CLRVersion
                        // is not set on this path or on the path above.
                        iVersion.DisplayName = "200" + sKey.Substring(7, 1) + " Volume " + sKey.Substring(9, 1);
                        iVersion.Namespace = "Infragistics200" + sKey.Substring(7, 1) + "Volume" + sKey.Substring(9, 1);
                        iVersion.AssemblyNameVersion = "v" + sKey.Substring(7);
                        iVersion.WinHklm = "hklm\\Infragistics.WinAssemblies." + iVersion.VersionId;
                        iVersion.WebHklm = "hklm\\Infragistics.WebAssemblies." + iVersion.VersionId;
                        iVersion.WebDesignHklm = "hklm\\Infragistics.WebAssemblies.Design." + iVersion.VersionId;
                        iVersion.WinDir = iVersion.InstallDir + "windows forms\\bin";
                        iVersion.WebDir = iVersion.InstallDir + "asp.net\\bin";
                        iVersion.DesignDir = iVersion.InstallDir + "asp.net\\bin\\design";
                        versionList.Add(iVersion);
                    }
                }
            }

            // Check Versions (including Pre-2004)
            // Full CLR
            rootKey = Registry.ClassesRoot.OpenSubKey(@"Infragistics\NetAdvantage\Net\Full");
            if (rootKey != null)
            {
                // These are the merged ASP.NET and Windows Forms entries of the full-CLR tree;
                // GetVersions(RegistryKey) does the merging.
                foreach (Version iVersion in GetVersions(rootKey))
                {
                    versionList.Add(iVersion);
                }
            }

            // JA
            rootKey = Registry.ClassesRoot.OpenSubKey(@"Infragistics\JA\NetAdvantage\.Net\Full");
            if (rootKey != null)
            {
                foreach (Version iVersion in GetLocalizedVersions(rootKey))
                {
                    // The localized trees use the same CLR-then-release layout. The suffix keeps
                    // their display names apart from full-CLR entries with the same release and
                    // CLR.
                    iVersion.DisplayName += " JA";
                    versionList.Add(iVersion);
                }
            }

            // JP
            rootKey = Registry.ClassesRoot.OpenSubKey(@"Infragistics\NetAdvantageJP\Net\Full");
            if (rootKey != null)
            {
                foreach (Version iVersion in GetLocalizedVersions(rootKey))
                {
                    iVersion.DisplayName += " JP";
                    versionList.Add(iVersion);
                }
            }

            // CopyTo fills the typed array in the order collected. With no matching keys the
            // result is an empty array, not null.
            Version[] versions = new Version[versionList.Count];
            versionList.CopyTo(versions);
            return versions;
        }

        /// <summary>
        /// Collects the versions stored per CLR version below a localized root key.
        /// </summary>
        private static ArrayList GetLocalizedVersions(RegistryKey rootKey)
        {
            // Expects the subkeys of rootKey to be CLR names, and their subkeys to be release
            // keys. A release is listed only when it has an InstallDir subkey.
            ArrayList clrVersions = new ArrayList();
            foreach (string sCLRVersion in rootKey.GetSubKeyNames())
            {
                string sCLRVersionResolved = ResolveCLRName(sCLRVersion);

                RegistryKey clrKey = rootKey.OpenSubKey(sCLRVersion);
                // all the versions
                foreach (string sVersion in clrKey.GetSubKeyNames())
                {
                    RegistryKey installDirKey = clrKey.OpenSubKey(sVersion + "\\InstallDir");
                    if (installDirKey != null)
                    {
                        string sInstallDir = (string)installDirKey.GetValue(null);
                        // clrKey.Name is the full registry path of the CLR key, so the release
                        // key's full path is what reaches the Version constructor.
                        clrVersions.Add(CreateVersion(clrKey.Name, sVersion, sInstallDir, sCLRVersionResolved));
                    }
                }
            }
            return clrVersions;
        }

        /// <summary>
        /// Normalize the CLR version key name retrieved from Registration
        /// </summary>
        /// <param name="clrRegVal"></param>
        /// <returns></returns>
        private static string ResolveCLRName(string clrRegVal)
        {
            // Remove clr1x
            string retStr = "CLR1.x";
            // Matching ignores case. Any name other than "clr2x" or "clr3x", including an unknown
            // one, falls back to "CLR1.x".
            if (clrRegVal.ToLower() == "clr2x")
            {
                retStr = "CLR2.0";
            }
            else if (clrRegVal.ToLower() == "clr3x")
            {
                retStr = "CLR3.5";
            }

            return retStr;
        }

        /// <summary>
        /// Retrieves an ArrayList of UpgradeToolBase.Version objects
        /// based on the sub keys under the specified RegistryKey.
        /// </summary>
        private static ArrayList GetVersions(RegistryKey versionKey)
        {
            // Reads the ASP.NET branch first, creating one Version per CLR and release. It then
            // reads the Winforms branch, which folds into an existing entry when one has the same
            // display name.
            ArrayList versionList = new ArrayList();
            // ASP.NET
            RegistryKey subKey = versionKey.OpenSubKey("ASP.NET");
            if (subKey != null)
            {
                string[] clrVersions = subKey.GetSubKeyNames();
                foreach (string clrVersion in clrVersions)
                {
                    string versionResolved = ResolveCLRName(clrVersion);

                    RegistryKey clrKey = subKey.OpenSubKey(clrVersion);
                    foreach (string version in clrKey.GetSubKeyNames())
                    {
                        RegistryKey installDirKey = clrKey.OpenSubKey(version + "\\InstallDir");
                        if (installDirKey != null)
                        {
                            string installDir = (string)installDirKey.GetValue(null);
                            versionList.Add(CreateVersion(clrKey.Name, version, installDir, versionResolved));
                        }
                    }
                }
            }
            // WinForms
            subKey = versionKey.OpenSubKey("Winforms");
            if (subKey != null)
            {
                string[] clrVersions = subKey.GetSubKeyNames();
                foreach (string clrVersion in clrVersions)
                {
                    RegistryKey thisKey = subKey.OpenSubKey(clrVersion);
                    string[] versions = thisKey.GetSubKeyNames();

                    string versionResolved = ResolveCLRName(clrVersion);

                    foreach (string version in versions)
                    {
                        RegistryKey installDirKey = thisKey.OpenSubKey(version + "\\InstallDir");
                        if (installDirKey != null)
                        {
                            string installDir = (string)installDirKey.GetValue(null);

                            bool bExistingCLRVersion = false;
                            // Builds the DisplayName that CreateVersion would give, so a match
                            // means the ASP.NET branch already listed this release and CLR. For
                            // example, release "Version8.1" under "clr2x" gives "2008 Volume 1
                            // (CLR2.0)".
                            string existingKeyName = "200" + version.Substring(7, 1) + " Volume " + version.Substring(9, 1) + " (" + versionResolved + ")";
                            foreach (Version v in versionList)
                            {
                                if (v.DisplayName == existingKeyName)
                                {
                                    // A merged entry keeps its ASP.NET paths and only takes the
                                    // Windows Forms folder of this install.
                                    v.WinDir = installDir + "windows forms\\bin";
                                    bExistingCLRVersion = true;
                                    break;
                                }
                            }
                            if (!bExistingCLRVersion)
                            {
                                // A Winforms-only install gets a full new entry. Its Web and
                                // Design folders also point under this install folder.
                                versionList.Add(CreateVersion(thisKey.Name, version, installDir, versionResolved));
                            }
                        }
                    }
                }
            }

            return versionList;
        }

        /// <summary>
        /// Creates a Version object based on the passed in arguments.
        /// </summary>
        private static Version CreateVersion(string parentName, string keyName, string installDir, string clrVersion)
        {
            Version iVersion = new Version();
            iVersion = new Version(parentName + "\\" + keyName);
            // Derives the same fields as the first loop of GetVersions(), but always puts the CLR
            // in the display name. keyName must have the form "VersionN.M" so the fixed offsets
            // pick the year and volume digits.
            iVersion.KeyName = keyName;
            iVersion.InstallDir = installDir;
            iVersion.VersionId = "200" + keyName.Substring(7).Replace(".", "");
            iVersion.DisplayName = "200" + keyName.Substring(7, 1) + " Volume " + keyName.Substring(9, 1) + " (" + clrVersion + ")";
            iVersion.Namespace = "Infragistics200" + keyName.Substring(7, 1) + "Volume" + keyName.Substring(9, 1);
            iVersion.AssemblyNameVersion = "v" + keyName.Substring(7);
            iVersion.WinHklm = "hklm\\Infragistics.WinAssemblies." + iVersion.VersionId;
            iVersion.WebHklm = "hklm\\Infragistics.WebAssemblies." + iVersion.VersionId;
            iVersion.WebDesignHklm = "hklm\\Infragistics.WebAssemblies.Design." + iVersion.VersionId;
            iVersion.WinDir = iVersion.InstallDir + "windows forms\\bin";
            iVersion.WebDir = iVersion.InstallDir + "asp.net\\bin";
            iVersion.DesignDir = iVersion.InstallDir + "asp.net\\bin\\design";
            // ResolveCLRName returns "CLR1.x", "CLR2.0" or "CLR3.5", which parse to 1.0, 2.0 and
            // 3.5. double.Parse uses the invariant culture, so the value is read the same on
            // every machine.
            iVersion.CLRVersion = double.Parse(clrVersion.ToLower().Replace("clr", "").Replace("x", "0"), CultureInfo.InvariantCulture);
            // The comparison is in lower case. ResolveCLRName gives "CLR2.0" for "clr2x" keys, so
            // only those installs get the ".CLR20" suffix.
            if (clrVersion.ToLower() == "clr2.0")
            {
                iVersion.WinHklm += ".CLR20";
                iVersion.WebHklm += ".CLR20";
                iVersion.WebDesignHklm += ".CLR20";
            }
            return iVersion;
        }

        /// <summary>
        /// Create an UpgradeToolBase.Version object based on command-line
        /// arguments. Used in the Automated version of the NetAdvantage for OS
        /// Tool.
        /// </summary>
        /// <param name="installDir"></param>
        /// <param name="versionId"></param>
        /// <param name="assemblyNameVersion"></param>
        /// <returns></returns>
        public static Version CreateCommandLineVersion(string installDir,
                string versionId, string assemblyNameVersion)
        {
            // The untrimmed install folder path is what reaches the constructor.
            Version iVersion = new Version(installDir);

            // Trims the folder and makes sure it ends with a backslash, so the bin folders
            // appended below form valid paths. For example, " C:\Lib " becomes "C:\Lib\" and
            // WinDir becomes "C:\Lib\windows forms\bin".
            iVersion.InstallDir = installDir.Trim().EndsWith("\\")? installDir.Trim() : installDir.Trim() + "\\";
            iVersion.VersionId = versionId.Trim();
            iVersion.AssemblyNameVersion = "v" + assemblyNameVersion.Trim();
            // versionId is expected in the five-digit VersionId form, such as "20081". Its
            // characters at index 3 and 4 ("8" and "1") are the year digit and the volume digit.
            iVersion.Namespace = "Infragistics200" + versionId.Substring(3, 1) + "Volume" + versionId.Substring(4, 1);
            iVersion.WinHklm = "hklm\\Infragistics.WinAssemblies." + iVersion.VersionId;
            iVersion.WebHklm = "hklm\\Infragistics.WebAssemblies." + iVersion.VersionId;
            iVersion.WebDesignHklm = "hklm\\Infragistics.WebAssemblies.Design." + iVersion.VersionId;
            iVersion.WinDir = iVersion.InstallDir + "windows forms\\bin";
            iVersion.WebDir = iVersion.InstallDir + "asp.net\\bin";
            iVersion.DesignDir = iVersion.InstallDir + "asp.net\\bin\\design";
            
            return iVersion;
        }


        public static Version CreateOverrideVersion(string WinAsmDir, string WebAsmDir)
        {
            // Builds a Version from explicit folders only. Because the assembly-folder keys are
            // empty, each assembly added for it gets an empty AssemblyFolderKey, and the fixed
            // namespace names the root element.
            Version iVersion = new Version();

            iVersion.WinDir = WinAsmDir;
            iVersion.WebDir = WebAsmDir;
            iVersion.Namespace = "InfragisticsNetAdvantage";
            iVersion.WinHklm = "";
            iVersion.WebHklm = "";
            iVersion.WebDesignHklm = "";

            return iVersion;
        }

        private string GetLatestNAInstallFolder()
        {
            // Both helpers read fields of UpgradeVersion, so it must be assigned before they run.
            return UpgradeVersion.InstallDir;
        }

        private string GetLatestVersion()
        {
            return UpgradeVersion.VersionId;
        }

        /// <summary>
        /// Search for  Infragistics dlls files in a given directory
        /// </summary>
        /// <param name="targetDirectory">Directory to be browsed</param>
        /// <param name="searchPattern">Pattern to be looking for</param>
        public void FindInDirectory(string targetDirectory, string searchPattern, bool pre20042)
        {
            // A missing folder is reported in a message box and nothing is added for it.
            if (!System.IO.Directory.Exists(targetDirectory))
            {
                MessageBox.Show(null, "Directory does not exist: \n" + targetDirectory, "Error", MessageBoxButtons.OK);
                return;
            }

            // Any exception while listing or adding files is caught and reported with the
            // release's DisplayName through a resource string. Entries added before the failure
            // stay in the list.
            try
            {
                string latestVersion = GetLatestVersion();

                // When pre20042 is set, only the files directly in targetDirectory are listed, all
                // under the Windows Forms key. In the other branch targetDirectory only has to
                // exist, and the folders scanned come from UpgradeVersion.
                if (pre20042)
                {
                    // Old code for locating assemblies
                    string[] fileEntries = System.IO.Directory.GetFiles(targetDirectory, searchPattern);
                    foreach (string sAssembly in fileEntries)
                    {
                        AddAssemblyNode(sAssembly, UpgradeVersion.WinHklm, latestVersion);
                    }
                }
                else
                {
                    // Setup up node for Common folder of Design assemblies
                    DirectoryInfo subDir = null;
                    if (System.IO.Directory.Exists(UpgradeVersion.WinDir))
                    {
                        DirectoryInfo fileSubDir = new DirectoryInfo(UpgradeVersion.WinDir);
                        // Walks two levels up from WinDir, from "windows forms\bin" back to the
                        // install folder. It takes that folder's "Common" subfolder only when the
                        // search finds exactly one.
                        if (fileSubDir.Parent != null && fileSubDir.Parent.Parent != null)
                        {
                            DirectoryInfo[] specialDir = fileSubDir.Parent.Parent.GetDirectories("Common");
                            if (specialDir.Length == 1)
                            {
                                subDir = specialDir[0];
                            }
                        }

                        string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.WinDir, searchPattern);
                        foreach (string sAssembly in arrAssembly)
                        {
                            AddAssemblyNode(sAssembly, UpgradeVersion.WinHklm, latestVersion);
                        }
                    }

                    if (System.IO.Directory.Exists(UpgradeVersion.WebDir))
                    {
                        DirectoryInfo fileSubDir = new DirectoryInfo(UpgradeVersion.WebDir);
                        // The same lookup, starting from WebDir. When both lookups find a folder,
                        // this later result is the one kept.
                        if (fileSubDir.Parent != null && fileSubDir.Parent.Parent != null)
                        {
                            DirectoryInfo[] specialDir = fileSubDir.Parent.Parent.GetDirectories("Common");
                            if (specialDir.Length == 1)
                            {
                                subDir = specialDir[0];
                            }
                        }

                        string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.WebDir, searchPattern);
                        foreach (string sAssembly in arrAssembly)
                        {
                            AddAssemblyNode(sAssembly, UpgradeVersion.WebHklm, latestVersion);
                        }
                    }

                    // Set up node for special Design assembly directory
                    if (System.IO.Directory.Exists(UpgradeVersion.DesignDir))
                    {
                        // Files in the design folder go under the web design key. This folder is
                        // scanned even when WinDir and WebDir are absent.
                        string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.DesignDir, searchPattern);
                        foreach (string sAssembly in arrAssembly)
                        {
                            AddAssemblyNode(sAssembly, UpgradeVersion.WebDesignHklm, latestVersion);
                        }
                    }

                    // Setup node for previous Common dir assemblies
                    if (subDir != null)
                    {
                        // Files in the Common folder are also tagged with the web design key, as
                        // the design folder's files are.
                        FileInfo[] files = subDir.GetFiles(searchPattern);
                        foreach (FileInfo file in files)
                        {
                            AddAssemblyNode(file.FullName, UpgradeVersion.WebDesignHklm, latestVersion);
                        }
                    }
                }
            }
            catch
            {
                // Improper install?
                MessageBox.Show(string.Format(SR.GetString("RegBrowser_NotProperlyInstalled"), UpgradeVersion.DisplayName));
            }
        }

        // Override on local computer
        public void FindInDirectoryOverride(string searchPattern, bool pre20042)
        {
            // Scans WinDir, WebDir and DesignDir the same way but skips the Common-folder lookup.
            // pre20042 is not read, and a missing folder is skipped without a message.
            try
            {
                string latestVersion = GetLatestVersion();

                if (System.IO.Directory.Exists(UpgradeVersion.WinDir))
                {
                    string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.WinDir, searchPattern);
                    foreach (string sAssembly in arrAssembly)
                    {
                        AddAssemblyNode(sAssembly, UpgradeVersion.WinHklm, latestVersion);
                    }
                }

                if (System.IO.Directory.Exists(UpgradeVersion.WebDir))
                {
                    string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.WebDir, searchPattern);
                    foreach (string sAssembly in arrAssembly)
                    {
                        AddAssemblyNode(sAssembly, UpgradeVersion.WebHklm, latestVersion);
                    }
                }

                if (System.IO.Directory.Exists(UpgradeVersion.DesignDir))
                {
                    string[] arrAssembly = System.IO.Directory.GetFiles(UpgradeVersion.DesignDir, searchPattern);
                    foreach (string sAssembly in arrAssembly)
                    {
                        AddAssemblyNode(sAssembly, UpgradeVersion.WebDesignHklm, latestVersion);
                    }
                }
            }
            catch
            {
                MessageBox.Show("NetAdvantage " + UpgradeVersion.DisplayName +  " is not properly installed on your machine...");
            }
        }

        /// <summary>
        /// Append a new assembly to the xml list
        /// </summary>
        /// <param name="assembly">Assembly to add</param>
        /// <param name="hklm">Assembly folder key</param>
        /// <param name="latestVersion">Version Number</param>
        public void AddAssemblyNode(string assembly, string hklm, string latestVersion)
        {
            // doc is the same object as assemblyList, through Document. CreateXml or
            // CreateXmlWithOverrride must have built the root and its Assemblies element first, or
            // rootNode is not found.
            FileInfo fi = new FileInfo(assembly);
            XmlDocument doc = Document;
            // Create a namespace manager and add the namespace.
            XmlNamespaceManager nsmgr = new XmlNamespaceManager(doc.NameTable);
            // ns1 is only a local alias for the XPath query. Elements match by namespace URI, so
            // the unprefixed child elements created below are still in that namespace.
            nsmgr.AddNamespace("ns1", "ns://devcenter.infragistics.com");

            // Now you can use the nsmgr object in your queries.
            XmlNode rootNode = doc.SelectSingleNode("/ns1:" + UpgradeVersion.Namespace + "/ns1:Assemblies", nsmgr);

            // Child order matters: Name must stay the first child, because FindAssemblyNode reads
            // FirstChild to get the full assembly name.
            XmlElement assemblyNode = doc.CreateElement("ns1", "Assembly", "ns://devcenter.infragistics.com");
            rootNode.AppendChild(assemblyNode);

            XmlElement child1 = assemblyList.CreateElement("Name", "ns://devcenter.infragistics.com");
            assemblyNode.AppendChild(child1);

            // For "...\Lib.Win.Grid.v8.1.dll", Name is "Lib.Win.Grid.v8.1" and SearchName is
            // "lib.win.grid.v8.1". SearchName is lower case so FindAssemblyNode's lower-cased
            // names can match it with starts-with. HintPath is the full path and AssemblyFolderKey
            // is the hklm argument. The ".dll" lookup is case-sensitive.
            XmlText text1 = assemblyList.CreateTextNode(fi.Name.Substring(0, fi.Name.IndexOf(".dll")));
            child1.AppendChild(text1);


            XmlElement child2 = assemblyList.CreateElement("SearchName", "ns://devcenter.infragistics.com");
            assemblyNode.AppendChild(child2);

            XmlText text2 = assemblyList.CreateTextNode(fi.Name.Substring(0, fi.Name.IndexOf(".dll")).ToLower());
            child2.AppendChild(text2);

            XmlElement child3 = assemblyList.CreateElement("HintPath", "ns://devcenter.infragistics.com");
            assemblyNode.AppendChild(child3);

            XmlText text3 = assemblyList.CreateTextNode(fi.FullName);
            child3.AppendChild(text3);

            XmlElement child4 = assemblyList.CreateElement("AssemblyFolderKey", "ns://devcenter.infragistics.com");
            assemblyNode.AppendChild(child4);

            XmlText text4 = assemblyList.CreateTextNode(hklm);
            child4.AppendChild(text4);
        }

        /// <summary>
        /// Create a list of assemblies based of a given version
        /// </summary>
        public void CreateXml()
        {
            // Replaces any earlier list, so each call starts empty. The root element is named
            // after UpgradeVersion.Namespace and holds one Assemblies element for AddAssemblyNode
            // to append to.
            assemblyList = new XmlDocument();
            assemblyList.CreateXmlDeclaration("1.0", "utf-8", "no");

            XmlElement root = assemblyList.CreateElement(UpgradeVersion.Namespace, "ns://devcenter.infragistics.com");
            assemblyList.AppendChild(root);

            GetLatestVersion();

            XmlElement assemblyNode = assemblyList.CreateElement("Assemblies", "ns://devcenter.infragistics.com");
            root.AppendChild(assemblyNode);

            // When IsPre20042 is set, each folder in OldVersionDirs is scanned. Otherwise the
            // install folder is only checked for existence, and the Win, Web and Design folders of
            // UpgradeVersion are scanned.
            if (UpgradeVersion.IsPre20042)
            {
                string[] pre20042Dirs = UpgradeVersion.OldVersionDirs;
                foreach (string dir in pre20042Dirs)
                {
                    FindInDirectory(dir, @"Infragistics*.dll", true);
                }
            }
            else
            {
                FindInDirectory(GetLatestNAInstallFolder(), @"Infragistics*.dll", false);
            }
        }

        /// <summary>
        /// Create a list of assemblies based of a given version and using a local override directory for the assemblies instead of the registry determined directories.
        /// </summary>
        public void CreateXmlWithOverrride()
        {
            // Builds the same empty document as CreateXml. Only the folders set on UpgradeVersion
            // are scanned, with no install-folder check.
            assemblyList = new XmlDocument();
            assemblyList.CreateXmlDeclaration("1.0", "utf-8", "no");

            XmlElement root = assemblyList.CreateElement(UpgradeVersion.Namespace, "ns://devcenter.infragistics.com");
            assemblyList.AppendChild(root);

            XmlElement assemblyNode = assemblyList.CreateElement("Assemblies", "ns://devcenter.infragistics.com");
            root.AppendChild(assemblyNode);

            
            FindInDirectoryOverride(@"Infragistics*.dll", false);
        }

        /// <summary>
        /// Check if an assembly have a new name in the current NetAdvantage
        /// version. Returns a node Element
        /// </summary>
        /// <param name="assemblyName">Name to check</param>
        /// <returns>XmlDocument node</returns>
        public XmlNode FindAssemblyNode(string assemblyName)
        {
            // Builds the list on first use from the registry-based folders. A list built earlier,
            // including one from CreateXmlWithOverrride, is reused as it is.
            if (assemblyList == null)
            {
                CreateXml();
            }

            XmlDocument doc = assemblyList;
            // Create a namespace manager and add the namespace.
            XmlNamespaceManager nsmgr = new XmlNamespaceManager(doc.NameTable);
            nsmgr.AddNamespace("ns1", "ns://devcenter.infragistics.com");

            //Now you can use the nsmgr object in your queries.
            XmlNode returnNode;
            XmlNodeList node = null;
            int searchlength = 0;
            int searchlength2 = 0;
            // searchName and searchName2 are two lower-case candidates for the assembly stem. One
            // is the name as given; the other is the same name with its prefix swapped for the one
            // that matches the target CLR.
            string searchName = assemblyName.ToLower();
            string searchName2 = assemblyName.ToLower();
            // For example, "lib.win.grid.v8.1, version=8.1.1" gives assemName "lib.win.grid.v8.1".
            // Its last dotted part is "1", which parses, so lastSegment stays empty.
            string assemName = searchName.Split(new char[] { ',' })[0];
            string[] assemNameParts = assemName.Split(new char[] { '.' });
            string lastSegment = "";
            // When the last dotted segment of the simple name parses as an integer, lastSegment stays
            // empty. Otherwise that segment is kept as an extra text every candidate must contain.
            try
            {
                int.Parse(assemNameParts[assemNameParts.Length - 1]);
            }
            catch
            {
                lastSegment = assemNameParts[assemNameParts.Length - 1];
            }
            // CLR 3.5 targets use the "35" prefix. Every other CLRVersion, including 0, uses the
            // "2" prefix.
            string prefix = "infragistics2.";
            if (UpgradeVersion.CLRVersion == 3.5)
            {
                prefix = "infragistics35.";
            }
            // searchName2 only used if match fails for searchName
            if (assemblyName.ToLower().IndexOf("infragistics2") > -1)
            {
                // Cuts off the old prefix by its length: 14 characters for the "2" form with its
                // dot, 15 for the "35" form and 13 for the unnumbered form. It then puts the
                // target prefix in front. The IndexOf checks look anywhere in the name, not only
                // at its start.
                searchName2 = prefix + searchName.Substring(14);
            }
            else if (assemblyName.ToLower().IndexOf("infragistics35") > -1)
            {
                searchName2 = prefix + searchName.Substring(15);
            }
            else
            {
                searchName2 = prefix + searchName.Substring(13);
            }



            // Cuts both names at their first ".v", dropping the version and all later text. For
            // example, "x.win.grid.v8.1, version=..." becomes "x.win.grid" with searchlength 10.
            // Without ".v", both lengths are the full name lengths. A candidate's stem must have
            // one of these lengths to match below.
            searchlength = searchName.ToLower().IndexOf(".v");
            searchlength2 = searchName2.ToLower().IndexOf(".v");
            if (searchlength > 0)
            {
                searchName = searchName.Substring(0, searchlength);
                searchName2 = searchName2.Substring(0, searchlength2);
            }
            else
            {
                searchlength = searchName.Length;
                searchlength2 = searchName2.Length;
            }

            // List why we need searchName and searchString2
            // Our UT was supporting v8.1 to search for Infragistics2.WebUI.WebResizingExtender.v8.1
            // Infragistics2 was interpretted as being our v2 namespace of which we have already made
            // a searchString2 replacement, which then meant that WebResizingExtender names actually
            // searched as Infragistics4 names and failed, thus requiring the below workaround.
            if (searchName2.IndexOf("webresizingextender") > -1)
            {
                // Only perform replacement for 2007.1 - 2007.3
                int intVersion = int.Parse(UpgradeVersion.VersionId);
                // VersionId must parse as an integer here. For "20072", which is in the range, the
                // second name becomes the "2"-prefix web name, and searchlength2 becomes its full
                // length.
                if (intVersion >= 20071 && intVersion <= 20073)
                {
                    searchName2 = "infragistics2.web";
                    searchlength2 = searchName2.Length;
                }
            }
            else if (searchName == "infragistics2.web")
            {
                // Only perform web replacement for 2008 and above
                int intVersion = int.Parse(UpgradeVersion.VersionId);
                // For 2008 releases and later, an old "infragistics2.web" reference below v8.1 is
                // redirected to the WebResizingExtender assembly. For example,
                // "Infragistics2.Web.v8.1, Version=..." reads "8.1", which is not below 8.1, so no
                // redirect is made. The IndexOf on assemblyName ignores case, so "web.v" may
                // be in any case in the reference.
                if (intVersion >= 20081)
                {
                    string versionKey = "web.v";
                    int versionIndex = assemblyName.IndexOf(versionKey, StringComparison.OrdinalIgnoreCase);
                    if (versionIndex >= 0)
                    {
                        versionIndex += versionKey.Length;
                        int commaIndex = assemblyName.IndexOf(",", versionIndex);
                        if (commaIndex >= 0)
                        {
                            string versionString = assemblyName.Substring(versionIndex, commaIndex - versionIndex);
                            double versionValue = -1.0;
                            // With the invariant culture, "7.3" parses the same on every machine,
                            // and text that does not parse leaves both names unchanged. For
                            // example, "...web.v7.3, version=..." gives 7.3, which is below 8.1,
                            // so both names become the target prefix plus
                            // "webui.webresizingextender".
                            if (Double.TryParse(versionString, NumberStyles.Float, CultureInfo.InvariantCulture, out versionValue))
                            {
                                // webresizingextender has changed namespaces between
                                // 8.0 to 8.2 (perform UT conversion).
                                if (versionValue < 8.1)
                                {
                                    searchName = searchName2 = prefix + "webui.webresizingextender";
                                    searchlength = searchlength2 = searchName2.Length;                               
                                }
                            }
                        }
                    }
                }
            }
            // Support DLL version 2 and 3.5 variants if CLRVersion
            // not known (0) and Version 3.5 DLLs are selected first...
            node = doc.SelectNodes(string.Format("/ns1:" + UpgradeVersion.Namespace + "/ns1:Assemblies/ns1:Assembly[starts-with(ns1:SearchName,'{0}') or starts-with(ns1:SearchName,'{1}')]", searchName, searchName2), nsmgr);
            // For the retry, searchlength2 is reset to the new name's length, which is one
            // character longer. Candidate stems are then compared at the "35" length.
            if (UpgradeVersion.CLRVersion == 0 && node.Count == 0)
            {
                searchName2 = searchName2.Replace("infragistics2", "infragistics35");
                searchlength2 = searchName2.Length;
                node = doc.SelectNodes(string.Format("/ns1:" + UpgradeVersion.Namespace + "/ns1:Assemblies/ns1:Assembly[starts-with(ns1:SearchName,'{0}') or starts-with(ns1:SearchName,'{1}')]", searchName, searchName2), nsmgr);
            }

            returnNode = null;
            // Takes the first candidate in document order whose Name stem before ".v" has one of
            // the two search lengths and equals one of the two names. Entries whose Name has no
            // ".v" are never returned, and if no candidate qualifies the result is null.
            foreach (XmlNode innerNode in node)
            {
                string innerText = innerNode.FirstChild.InnerText;
                int innerSearchlength = innerText.IndexOf(".v");
                if (innerSearchlength != -1)
                {
                    string curAssemblyName = innerText.Substring(0, innerSearchlength).ToLower();
                    if (innerSearchlength == searchlength || innerSearchlength == searchlength2)
                    {
                        // "design" is tested on both the reference and the candidate's Name. A
                        // non-design reference matches only non-design entries, and when
                        // lastSegment is set the entry must also contain it. When only one of the
                        // two texts has "design", neither branch runs and the candidate is
                        // skipped.
                        if (assemblyName.ToLower().IndexOf("design") < 0 && innerText.ToLower().IndexOf("design") < 0)
                        {
                            if (!(curAssemblyName.ToLower() == searchName ||
                                  curAssemblyName.ToLower() == searchName2) || 
                                (lastSegment.Length > 0 ? innerText.ToLower().IndexOf(lastSegment) == -1 : false))
                            {
                                continue;
                            }
                            returnNode = innerNode;
                            break;
                        }
                        else if (assemblyName.ToLower().IndexOf("design") > 0 && innerText.ToLower().IndexOf("design") > 0)
                        {
                            if (curAssemblyName.ToLower() == searchName || 
                                curAssemblyName.ToLower() == searchName2)
                            {
                                returnNode = innerNode;
                                break;
                            }
                        }
                    }
                }
            }


            return returnNode;
        }

        /// <summary>
        /// Get the XmlDocument object of the List Chosen
        /// </summary>
        public XmlDocument Document
        {
            // Returns the current list, or null before CreateXml or CreateXmlWithOverrride has
            // run.
            get { return assemblyList; }
        }
    }
}
