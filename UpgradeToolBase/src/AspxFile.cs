/*
 * Upgrades ASP.NET page-type files in place. Upgrade reads one file and updates and saves the
 * web.config in that file's folder. It then rewrites or moves each Register directive whose
 * assembly the registry browser knows, and writes the file back with backup and read-only
 * handling. UpgradeCLR2 and TraverseDirectory walk a folder tree and point this same instance at
 * each matching file in turn, so the WebConfig object and its filename carry over from file to
 * file. Results go to the QA report, and bSuccess feeds Utility.bSuccess.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;
using System.IO;
using System.Diagnostics;
using System.Xml;
using System.Windows.Forms;

namespace UpgradeToolBase
{
	public class AspxFile
	{
		private ReportGenerator.QAReport _report = Utility.GetReportObject();
		private int		_ProjID;
		private string	_FileName;
		private string	_fileContent;
		/// <summary>
		/// The same WebConfig object serves every file this instance upgrades unless wc is
		/// replaced, so its filename tells Upgrade whether the current web.config has already been
		/// backed up.
		/// </summary>
		public WebConfig _wc = new WebConfig();
		private RegBrowser _rb = Utility.GetRegBrowser();

		private bool	_AddToConfig;
		private bool	_AddAsmToConfig;
		private bool	_AddWebUIShared;
		private FileLogger _logger = Utility.GetLogger();
		public int ProjID
		{
			get
			{
				return _ProjID;
			}
			set
			{
				_ProjID = value;
			}
		}

		public string FileName
		{
			get
			{
				return _FileName;
			}
			set
			{
				_FileName = value;
			}
		}

		public string fileContent
		{
			get 
			{
				return _fileContent;
			}
			set
			{
				_fileContent = value;
			}
		}

		public bool AddToConfig
		{
			get
			{
				return _AddToConfig;
			}
			set
			{
				_AddToConfig = value;
			}
		}

		public bool AddAsmToConfig
		{
			get
			{
				return _AddAsmToConfig;
			}
			set
			{
				_AddAsmToConfig = value;
			}
		}

		public bool AddWebUIShared
		{
			get
			{
				return _AddWebUIShared;
			}
			set
			{
				_AddWebUIShared = value;
			}
		}

		public ReportGenerator.QAReport report
		{
			get
			{
				return _report;
			}
			set
			{
				_report = value;
			}
		}

		public Encoding _fileEncoding;

		public System.Text.Encoding fileEncoding
		{			
			get
			{
				return _fileEncoding;
			}
			set
			{
				_fileEncoding = value;
			}
		}

		public WebConfig wc
		{
			get
			{
				return _wc;
			}
			set
			{
				_wc = value;
			}
		}

		public RegBrowser rb
		{
			get
			{
				return _rb;
			}
		}

		public FileLogger logger
		{
			set
			{
				_logger = value;
			}
		}
		/// <summary>
		/// Only Save sets this false, when a read-only file is left unwritten; Upgrade and
		/// UpgradeCLR2 copy a true value to Utility.bSuccess but never a false one.
		/// </summary>
		public bool bSuccess = true;

		public AspxFile()
		{
            this._logger = Utility.GetLogger();
            this._rb = Utility.GetRegBrowser();
		}

		/// <summary>
		/// The three flags are stored on the instance because UpdateRegisterDirective reads them
		/// later. A missing file is reported and nothing else happens. The page is loaded before
		/// web.config is touched because the directives are taken from fileContent.
		/// </summary>
		public void Upgrade(bool backup, bool AddToConfig, bool AddAsmToConfig, bool AddWebUIShared)
		{
			report = Utility.GetReportObject();
			this.AddToConfig = AddToConfig;
			this.AddAsmToConfig = AddAsmToConfig;
			this.AddWebUIShared = AddWebUIShared;
			if(!System.IO.File.Exists(FileName))
			{
				report.AddReportData(ProjID, FileName, SR.GetString("FileDoesNotExist"), false, ReportDataType.Aspx);
				return;
			}
			Load();

			//update web.config to support controls
			wc.report = report;
			wc.AddRegTag = AddToConfig;
			wc.ProjID = _ProjID;
			FileInfo F = new FileInfo(FileName);
			DirectoryInfo folder=new DirectoryInfo(F.DirectoryName);
			FileInfo[] files=folder.GetFiles();
			foreach(FileInfo f in files)
			{
				if(f.Name.ToLower() == "web.config")
				{
					string webdotconfigpath = f.FullName;
					// The web.config is backed up before this instance first loads and saves it,
					// so the backup keeps the old text even when several pages share it.
					if(wc.filename != webdotconfigpath)
						Utility.Backup(f.FullName, backup, _logger);
					wc.LoadWebConfig(f.FullName);
					wc.UpdateConfig();
					wc.AddRegTag = AddToConfig;
					if (_rb.UpgradeVersion.Is20053)
					{
						if(AddWebUIShared)
						{
							wc.AddAssembly("Infragistics.WebUI.Shared.v5.3");
						}
					}
					wc.SaveWebConfig(f.FullName);
				}
			}
			// Only files Utility.IsFileUpgradable accepts are scanned and saved; other files still
			// had their folder's web.config updated above.
			Regex reg2 = new Regex(Utility.RegisterTagPattern, RegexOptions.IgnoreCase);
			if(Utility.IsFileUpgradable(F))
			{
				MatchCollection mc2 = reg2.Matches(fileContent);
				foreach (Match mt in mc2)
				{
					string s = mt.Value.ToString();
					// IsChartConsolidation deletes chart core and render directives from
					// fileContent and returns true, so those are skipped here and every other
					// directive is parsed.
					if (!IsChartConsolidation(s))
					{

					
					Regex reg_as = new Regex("Assembly=\"([^,\\s]+)", _rb.UpgradeVersion.FXVariantRegexOptions);
					Match m_as = reg_as.Match(s);
					Regex reg_ns = new Regex("Namespace=\"([^\"]+)\"", _rb.UpgradeVersion.FXVariantRegexOptions);
					Match m_ns = reg_ns.Match(s);
					Regex reg_tp = new Regex("TagPrefix=\"([^\"]+)\"", _rb.UpgradeVersion.FXVariantRegexOptions);
					Match m_tp = reg_tp.Match(s);
				
					// Example: a match on Assembly="Foo.Bar.v1, Version=... stops before the
					// comma; the '=' is at index 8, so i is 10 (past the '=' and the quote) and
					// oldname is Foo.Bar.v1.
					int i = m_as.Value.ToString().IndexOf("=")+2;
					int l = m_as.Value.ToString().Length;
					string oldname = m_as.Value.ToString().Substring(i, l-i);

					string assemblyname = m_as.Value.ToString().Substring(i, m_as.Value.ToString().Length-i-1);
					// The lookup key is the lowercased name; an unknown assembly is only reported,
					// and its directive stays as written.
					XmlNode node = _rb.FindAssemblyNode(oldname.ToLower());
					if(node == null)
					{
						report.AddReportData(ProjID, FileName, oldname+" : "+SR.GetString("NoSuchAssemblyExists"), false, ReportDataType.Aspx);
					}
					else
					{
						// wc.filename is passed so that moved registrations can be saved to the
						// web.config loaded above.
						UpdateRegisterDirective(node, m_tp, m_ns, s,  oldname, wc.filename);
					}
					}
				}
				Save(backup);
			}
			if(bSuccess)
				Utility.bSuccess = true;
		}
		public void UpgradeCLR2(bool backup, bool AddToConfig, bool AddAsmToConfig, bool WebUIShared)
		{
			report = Utility.GetReportObject();
			report.AddReportData(_ProjID, FileName, null, true, ReportDataType.Project);
			DirectoryInfo folder=new DirectoryInfo(FileName);
			FileInfo[] files=folder.GetFiles();
			AddWebUIShared=WebUIShared;
			if(!ExclusionList.isInList(this.FileName))
				TraverseDirectory(this.FileName, backup, AddToConfig, AddAsmToConfig, WebUIShared);
			if(bSuccess)
				Utility.bSuccess = true;
		}

		/// <summary>
		/// Reads the whole file as UTF-8 and keeps that encoding in fileEncoding, which Save uses
		/// to write the file back.
		/// </summary>
		private void Load()
		{
			fileEncoding = Encoding.UTF8;
			if(fileEncoding == null)
			{
				try
					{
						fileEncoding = 
							Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage);
					}
					catch(System.NotSupportedException)
					{
						fileEncoding = Encoding.UTF8;
					}
					catch(Exception)
					{
						// Any other exception
						fileEncoding = Encoding.ASCII;
					}
			}
			StreamReader sr = new StreamReader(FileName, fileEncoding);
			this.fileContent = sr.ReadToEnd();
			sr.Close();
		}

		/// <summary>
		/// Writes fileContent only when the file is writable or the read-only question resolves to
		/// yes. Utility.OverwriteReadOnly is shared across files: while it is Ignore the user is
		/// asked for each file, and the Yes and Cancel answers switch it to YesToAll or NoToAll so
		/// later files are not asked.
		/// </summary>
		private void Save(bool backup)
		{
			try
			{
				bool doSave = false;

				if(Utility.IsFileReadOnly(FileName))
				{
					FileAttributes attributes = System.IO.File.GetAttributes(FileName);
					if(Utility.OverwriteReadOnly == OverwriteReadOnly.Ignore)
					{
						ReadOnly rf = new ReadOnly(FileName);
						DialogResult result = rf.ShowDialog();
						switch(result)
						{
							case DialogResult.OK:
								doSave = true;
								System.IO.File.SetAttributes(FileName, (FileAttributes)(attributes - FileAttributes.ReadOnly));
								break;
							case DialogResult.Yes:
								doSave = true;
								System.IO.File.SetAttributes(FileName, (FileAttributes)(attributes - FileAttributes.ReadOnly));
								Utility.OverwriteReadOnly = OverwriteReadOnly.YesToAll;
								break;
							case DialogResult.No:
								doSave = false;
								break;
							case DialogResult.Cancel:
							case DialogResult.None:
								doSave = false;
								Utility.OverwriteReadOnly = OverwriteReadOnly.NoToAll;
								break;
						}
					}
					else
					{
						System.IO.File.SetAttributes(FileName, (FileAttributes)(attributes - FileAttributes.ReadOnly));
					}
				}
				else
				{
					doSave = true;
				}
				
				// YesToAll also forces the write for files whose answer was remembered rather than
				// asked. The backup is taken just before the file is overwritten.
				if(doSave || Utility.OverwriteReadOnly == OverwriteReadOnly.YesToAll)
				{
					Utility.Backup(FileName, backup, _logger);

					StreamWriter sw = new StreamWriter(FileName, false, fileEncoding);
					sw.Write(fileContent);
					sw.Flush();
					sw.Close();
					bSuccess = true;
				}
				else
				{
					report.UpdateData(ProjID, FileName, SR.GetString("FileIsReadOnly"), false);
					bSuccess = false;
				}
			}
			catch(Exception e)
			{
				// A failure is recorded against this file and shown in a blocking message box;
				// bSuccess keeps its earlier value.
				report.UpdateData(ProjID, FileName, e.Message, false);
				MessageBox.Show(e.Message + ": " + FileName, SR.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Stop);
			}
		}

		/// <summary>
		/// Returns true and deletes directive s from fileContent when s names the chart core or
		/// render assembly and either the version id is 20051 or higher or WebChartConsolidation2
		/// is set. VersionId must parse as an int.
		/// </summary>
		private bool IsChartConsolidation(string s)
		{
			bool retVal = false;
			if (int.Parse(_rb.UpgradeVersion.VersionId ) >= 20051)
			{
	
				if (s.ToLower().IndexOf("infragistics.ultrachart.core") > -1 || s.ToLower().IndexOf("infragistics.ultrachart.render") > -1)
				{
					fileContent = Regex.Replace(fileContent, s, "", RegexOptions.IgnoreCase);
					retVal = true;
				}
			}
			if (_rb.UpgradeVersion.WebChartConsolidation2)
			{
				if (s.ToLower().IndexOf("infragistics.ultrachart.core") > -1 || s.ToLower().IndexOf("infragistics.ultrachart.render") > -1)
				{
					fileContent = Regex.Replace(fileContent, s, "", RegexOptions.IgnoreCase);
					retVal = true;
				}
			}
			return retVal;
		}

		/// <summary>
		/// The node's third child holds the path of the assembly file whose version info is read.
		/// The new directive copies the matched tag prefix and namespace attributes and names the
		/// assembly as InternalName minus its last four characters (Foo.dll gives Foo), with
		/// ProductVersion as the version.
		/// </summary>
		private void UpdateRegisterDirective(XmlNode node, Match mt, Match mn, string s, string oldName, string WebConfigName)
		{
			FileVersionInfo v = FileVersionInfo.GetVersionInfo(node.ChildNodes[2].InnerText);
			string replacement = "<%@ Register " + mt.Value.ToString()
				+ " " + mn.Value.ToString()+" Assembly=\"" 
				+ v.InternalName.Substring(0, v.InternalName.Length-4)
				+ ", Version=" + v.ProductVersion 
				+ ", Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb\" %>";
			// Without AddToConfig the directive is rewritten in place; with it, and a loaded
			// web.config, the registration moves into web.config and the directive is deleted from
			// the page.
			if(!AddToConfig)
			{
				fileContent = Regex.Replace(fileContent, s, replacement, RegexOptions.IgnoreCase);
			}
			else if (AddToConfig)
				if(wc.WebConfigXml != null)
				{
					// Substring(11) drops the eleven characters of TagPrefix=" or Namespace=", and
					// the last character cut is the closing quote, so TagPrefix="abc" gives abc.
					wc.AddRegisterDirective(v.InternalName.Substring(0, v.InternalName.Length-4),
						mt.Value.Substring(11).Substring(0, mt.Value.Substring(11).Length - 1),
						mn.Value.Substring(11).Substring(0, mn.Value.Substring(11).Length-1)
						);

					fileContent = Regex.Replace(fileContent, s, "", RegexOptions.IgnoreCase);
					// An empty web.config name leaves the change in memory only.
					if(!WebConfigName.Equals(""))
						wc.SaveWebConfig(WebConfigName);
				}
					// This check runs whether or not AddToConfig is set: the assembly is added
					// when AddAsmToConfig is on, web.config is loaded and the assembly is not yet
					// listed there.
					if(!wc.AssemblyInConfig(v.InternalName.Substring(0, v.InternalName.Length-4)) && wc.WebConfigXml != null && AddAsmToConfig)
					{	
						wc.AddAssembly(v.InternalName.Substring(0, v.InternalName.Length-4));
						if(!WebConfigName.Equals(""))
							wc.SaveWebConfig(WebConfigName);
					}
			// Every directive that reaches this point is reported as upgraded, whichever branch
			// ran.
			report.AddReportData(ProjID, FileName,
				oldName+" : "+SR.GetString("RegisterDirectiveUpgradedASPX"), 
				true, ReportDataType.Aspx);
		}
		
		/// <summary>
		/// The tag prefix text is inserted as given, while namespace and assembly are quoted here;
		/// the result ends with CRLF.
		/// </summary>
		private string BuildRegisterTag(string tagprefix, string nmspace, string assemblyname, string version)
		{
			return "<%@ Register " + tagprefix + " Namespace=\""+ nmspace
				+ "\" Assembly=\"" + assemblyname
				+ ", Version=" + version
				+ ", Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb\" %>\r\n";
		}

		/// <summary>
		/// Each byte is written as lowercase hex without zero padding, so bytes 0x0A and 0x07 give
		/// "a7".
		/// </summary>
		private string GetPublicKeyToken(byte[] publicKeyToken)
		{
			StringBuilder builder = new StringBuilder();
			for(int i=0; i<publicKeyToken.Length; i++)
			{
				builder.Append(string.Format("{0:x}", publicKeyToken[i]));
			}
			return builder.ToString();
		}

		/// <summary>
		/// Files in a folder named backup (any case) are skipped, but its subfolders are still
		/// visited. Each .aspx, .ascx, .master, .skin and web.config file is upgraded by this same
		/// instance after its attributes are reset to Normal, which clears a read-only flag before
		/// Save checks it.
		/// </summary>
		public void TraverseDirectory(string path, bool backup, bool AddToConfig, bool AddAsmToConfig, bool WebUIShared)
		{
			DirectoryInfo dir=new DirectoryInfo(path);
			FileInfo[] file=dir.GetFiles();
			
			if(dir.Name.ToLower()!="backup")
			{
				foreach(FileInfo f in file)
				{
					#region Changes
					if(f.Extension.ToLower()==".aspx" || f.Extension.ToLower()==".ascx" || f.Name.ToLower()=="web.config" || f.Extension.ToLower()==".master" || f.Extension.ToLower()==".skin")
					{
						_FileName = f.FullName;
						f.Attributes=FileAttributes.Normal;
						this.Upgrade(backup, AddToConfig, AddAsmToConfig, WebUIShared);
					}
					// each .licx file should be cleared
					if(f.Extension.ToLower() == ".licx")
							ClearLicx(f.FullName);
					#endregion
				}
			}
			string[] dirlist=System.IO.Directory.GetDirectories(path);
			foreach(string d in dirlist)
			{
				TraverseDirectory(d, backup, AddToConfig, AddAsmToConfig, WebUIShared);
			}
		}

		/// <summary>
		/// Reads with the system default code page and rewrites the whole file with CRLF after
		/// every kept line; if every line matches, the file ends up empty.
		/// </summary>
		public void ClearLicx(string filename)
		{
			StreamReader sr = new StreamReader(filename, System.Text.Encoding.Default);
			string content = sr.ReadLine();
			StringBuilder strbuilder =  new StringBuilder();
			while(content!=null)
			{
				// Only lines without an Infragistics reference are kept and written back.
				if(content.ToLower().IndexOf("infragistics")==-1)
				{
					strbuilder.Append(content+"\r\n");
				}
				content = sr.ReadLine();
			}
			sr.Close();
			StreamWriter sw = new StreamWriter(filename, false, System.Text.Encoding.Default);
			sw.Write(strbuilder.ToString());
			sw.Close();
		}
	}	
}
