using System;
using System.IO;
using System.Xml;
using System.Diagnostics;

namespace UpgradeToolBase
{
	/// <summary>
	/// Upgrades one .csproj or .vbproj: each reference to an assembly of the suite gets the name,
	/// version and hint path of the new version's assembly, and the project's pages, web.config and
	/// .licx files are upgraded through AspxFile and LicxFile. The report is written at the end.
	/// </summary>
	public class ProjectFile
	{
		private int _ID;
		private string _FileName;
		private FileLogger _logger = Utility.GetLogger();
		private RegBrowser _rb = Utility.GetRegBrowser();

		/// <summary>
		/// Raised for each reference that has no assembly in the new version.
		/// </summary>
		public event CommandLine.UpgradeErrorHandler UpgradeError;

		public int ID
		{
			get { return _ID; }
			set { _ID = value; }
		}

		public string FileName
		{
			get { return _FileName; }
			set { _FileName = value; }
		}

		public ProjectFile()
		{
		}

		public void Upgrade(bool backup, bool AddToConfig, bool AddAsmToConfig, bool AddWebUIShared, bool DontUpdateHintPath)
		{
			ReportGenerator.QAReport report = Utility.GetReportObject();
			report.AddReportData(ID, FileName, null, true, ReportDataType.Project);

			XmlDocument doc = new XmlDocument();
			doc.PreserveWhitespace = true;
			doc.Load(FileName);
			bool changed = false;
			foreach (XmlElement reference in doc.GetElementsByTagName("Reference"))
			{
				// VS2005 projects give the full assembly name in Include, VS2002/2003 ones give
				// Name, AssemblyName and HintPath attributes.
				bool msbuild = reference.HasAttribute("Include");
				string oldName = msbuild ? reference.GetAttribute("Include") : reference.GetAttribute("AssemblyName");
				string simpleName = oldName.Split(',')[0].Trim();
				if (!IsSuiteAssembly(simpleName))
					continue;

				XmlNode node = _rb.FindAssemblyNode(simpleName.ToLower());
				if (node == null)
				{
					string error = simpleName + " : " + SR.GetString("NoSuchAssemblyExists");
					report.AddReportData(ID, FileName, error, false, ReportDataType.Assembly);
					if (UpgradeError != null)
						UpgradeError(this, new CommandLine.UpgradeErrorEventArgs(error));
					continue;
				}

				// ChildNodes[2] of the assembly node holds the path of the new DLL.
				string path = node.ChildNodes[2].InnerText;
				FileVersionInfo v = FileVersionInfo.GetVersionInfo(path);
				string newName = v.InternalName.Substring(0, v.InternalName.Length - 4);
				if (msbuild)
				{
					reference.SetAttribute("Include", newName + ", Version=" + v.ProductVersion + ", Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb");
					XmlElement hint = reference["HintPath", reference.NamespaceURI];
					if (hint != null && !DontUpdateHintPath)
						hint.InnerText = path;
				}
				else
				{
					reference.SetAttribute("Name", newName);
					reference.SetAttribute("AssemblyName", newName);
					if (reference.HasAttribute("HintPath") && !DontUpdateHintPath)
						reference.SetAttribute("HintPath", path);
				}
				_logger.WriteLine(oldName, msbuild ? reference.GetAttribute("Include") : newName, true);
				report.AddReportData(ID, FileName, oldName + " is replaced by " + newName, true, ReportDataType.Assembly);
				changed = true;
			}

			if (changed)
			{
				Utility.Backup(FileName, backup, _logger);
				doc.Save(FileName);
			}
			UpgradeFiles(doc, backup, AddToConfig, AddAsmToConfig, AddWebUIShared);
			report.Write();
		}

		/// <summary>
		/// True when the name's first part, without the CLR digits that follow it, is that of an
		/// assembly of the new version: "X2.Win.Grid.v8.1" belongs with "x.win.grid.v9.1".
		/// </summary>
		private bool IsSuiteAssembly(string name)
		{
			char[] digits = "0123456789".ToCharArray();
			string family = name.Split('.')[0].ToLower().TrimEnd(digits);
			foreach (XmlNode searchName in _rb.Document.SelectNodes("//*[local-name()='SearchName']"))
			{
				if (family.Length > 0 && searchName.InnerText.Split('.')[0].TrimEnd(digits) == family)
					return true;
			}
			return false;
		}

		/// <summary>
		/// Upgrades the pages, web.config files and .licx files that the project lists (Include in
		/// VS2005 projects, RelPath in VS2002/2003 ones). One AspxFile serves the whole project.
		/// </summary>
		private void UpgradeFiles(XmlDocument doc, bool backup, bool AddToConfig, bool AddAsmToConfig, bool AddWebUIShared)
		{
			string dir = new FileInfo(FileName).DirectoryName;
			AspxFile af = new AspxFile();
			af.ProjID = ID;
			foreach (XmlElement item in doc.SelectNodes("//*[@Include or @RelPath]"))
			{
				if (item.LocalName == "Reference" || item.LocalName == "ProjectReference")
					continue;
				string relPath = item.HasAttribute("Include") ? item.GetAttribute("Include") : item.GetAttribute("RelPath");
				FileInfo f = new FileInfo(Path.Combine(dir, relPath.Replace('\\', Path.DirectorySeparatorChar)));
				if (!f.Exists)
					continue;
				string ext = f.Extension.ToLower();
				if (ext == ".aspx" || ext == ".ascx" || ext == ".master" || ext == ".skin" || f.Name.ToLower() == "web.config")
				{
					af.FileName = f.FullName;
					af.Upgrade(backup, AddToConfig, AddAsmToConfig, AddWebUIShared);
				}
				else if (ext == ".licx")
				{
					LicxFile lf = new LicxFile();
					lf.ProjID = ID;
					lf.FileName = f.FullName;
					lf.Upgrade(backup);
				}
			}
		}
	}
}
