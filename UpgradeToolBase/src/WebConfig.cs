/*
 * Loads a web.config file into an XmlDocument and adds or rewrites entries under
 * system.web/compilation/assemblies and system.web/pages/controls. Each change is logged to the QA
 * report, and the document is then written back. Every operation first asks HasNameSpace whether
 * the root configuration element is in the namespace bound to prefix n, then uses either qualified
 * or unqualified XPath and element creation. Assembly names are resolved through the RegBrowser to
 * a file whose FileVersionInfo supplies the written name and version. LoadWebConfig must run
 * first; UpdateConfig sets the shared node fields that FixAssembly and AddAssembly reuse.
 */
using System;
using System.Xml;
using System.Diagnostics;
using System.Windows.Forms;
using System.IO;
using System.Text;
using ReportGenerator;

namespace UpgradeToolBase
{
	/// <summary>
	/// Encapsulates the Web.Config file making it easy to add assemblies to it
	/// </summary>
	public class WebConfig
	{
		/// <summary>
		/// Binds prefix n to the configuration namespace; it is created in LoadWebConfig and needed
		/// by HasNameSpace and every qualified XPath query.
		/// </summary>
		XmlNamespaceManager nsmgr = null;
		/// <summary>
		/// Scratch list reused by UpdateConfig and AddRegisterDirective for each XPath result set.
		/// </summary>
		XmlNodeList nodeList = null;
		/// <summary>
		/// The assemblies element, set by UpdateConfig or AddAssembly; FixAssembly appends
		/// rewritten entries to it, so it must be set before FixAssembly runs.
		/// </summary>
		XmlNode asm = null;
		XmlNode systemWeb = null;
		/// <summary>
		/// The compilation element; AddAssembly appends a new assemblies element to it, relying on
		/// UpdateConfig having set it.
		/// </summary>
		XmlNode compile = null;
		XmlNode configuration = null;
		XmlNode pages = null;
		XmlNode controls = null;
 		XmlNode ParentNode = null;
		/// <summary>
		/// Used both to read the file in LoadWebConfig and to write it in SaveWebConfig, so the
		/// saved file keeps the encoding it was read with.
		/// </summary>
		private Encoding fileEncoding = null;
		private bool SharedDllExists = false;

		
		/// <summary>
		/// Culture and token are appended after the version in every assembly attribute that
		/// AddAssembly and FixAssembly write.
		/// </summary>
		private string Culture = "Culture=neutral";
		private string PubKeyTok = "PublicKeyToken=7dd5c3163f2cd0cb";

		private string _filename = string.Empty;
		
		public string filename
		{
			get { return _filename; }
			set { _filename = value; }
		}


		private XmlDocument _WebConfig = null;


		public XmlDocument WebConfigXml
		{
			get { return _WebConfig; }
			set { _WebConfig = value; }
		}
		public QAReport _report;

		/// <summary>
		/// When false, a missing controls element is not created, so register entries have no
		/// parent to go under.
		/// </summary>
		private bool _AddRegTag = true;
		private int _ProjID;
		/// <summary>
		/// Resolves an assembly name to a node whose third child holds the assembly's file path;
		/// obtained once per instance.
		/// </summary>
		private RegBrowser _rb = Utility.GetRegBrowser();


		public WebConfig()
		{
		}
		public WebConfig(QAReport Report)
		{
			this.report = Report;
		}
		/// <summary>
		/// Loads the file at once, so this instance is ready for UpdateConfig; the other
		/// constructors need LoadWebConfig called before use.
		/// </summary>
		public WebConfig(string FileName,QAReport Report)
		{
			this.report = Report;
			_filename = FileName;
			LoadWebConfig(FileName);		

		}

		/// <summary>
		/// Ensures the section skeleton exists, then rewrites every matching entry. Missing levels
		/// are created top-down from the first absent one: system.web, then compilation, then
		/// assemblies, and likewise pages with controls (controls only when AddRegTag is set).
		/// Afterwards each assemblies/add and controls/add entry whose attribute starts with the
		/// prefix in the XPath is replaced through FixAssembly or FixRegisterDirective.
		/// </summary>
		public void UpdateConfig()
		{
			if (HasNameSpace())
			{
				configuration = WebConfigXml.SelectSingleNode("/n:configuration",nsmgr);
				systemWeb = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web",nsmgr);
				compile = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:compilation",nsmgr);
				asm = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:compilation/n:assemblies",nsmgr);
				pages = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:pages",nsmgr);
				controls = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:pages/n:controls",nsmgr);

				// configuration is non-null here because HasNameSpace has just found it; the three
				// levels are built so that FixAssembly has an assemblies parent.
				if (systemWeb == null)
				{
					systemWeb = WebConfigXml.CreateElement("system.web","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					configuration.AppendChild(systemWeb);
					compile = WebConfigXml.CreateElement("compilation","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					systemWeb.AppendChild(compile);
					asm = WebConfigXml.CreateElement("assemblies","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					compile.AppendChild(asm);
				}
				else if(compile == null)
				{
					compile = WebConfigXml.CreateElement("compilation","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					WebConfigXml.SelectSingleNode("/n:configuration/n:system.web",nsmgr).AppendChild(compile);
					asm = WebConfigXml.CreateElement("assemblies","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					compile.AppendChild(asm);
				}
				else if(asm == null)
				{
					asm = WebConfigXml.CreateElement("assemblies","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					compile.AppendChild(asm);
				}
				if(pages == null)
				{
					pages = WebConfigXml.CreateElement("pages","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					systemWeb.AppendChild(pages);
					if (_AddRegTag)
					{
						controls = WebConfigXml.CreateElement("controls","http://schemas.microsoft.com/.NetConfiguration/v2.0");
						pages.AppendChild(controls);
					}

				}
				else if (controls==null)
				{
					if(_AddRegTag)
					{
						controls = WebConfigXml.CreateElement("controls","http://schemas.microsoft.com/.NetConfiguration/v2.0");
						pages.AppendChild(controls);
					}
				}

				// Both capitalizations of the first letter are listed because XPath 1.0 string
				// tests are case-sensitive.
				nodeList = WebConfigXml.SelectNodes(@"/n:configuration/n:system.web/n:compilation/n:assemblies/n:add[starts-with(@assembly,""Infragistics"") or starts-with(@assembly,""infragistics"")]",nsmgr);
				for (int i=0; i < nodeList.Count;i++)
				{
					FixAssembly(nodeList[i]);
				}
				nodeList = WebConfigXml.SelectNodes(@"/n:configuration/n:system.web/n:pages/n:controls/n:add[starts-with(@namespace,""Infragistics"") or starts-with(@namespace,""infragistics"")]",nsmgr);
				for (int i=0; i < nodeList.Count;i++)
				{
					FixRegisterDirective(nodeList[i]);
				}
			}
			else
			{
				// Unqualified documents are searched with descendant queries, so the first element
				// with each name anywhere in the file is taken.
				asm = WebConfigXml.SelectSingleNode("//assemblies");
				systemWeb = WebConfigXml.SelectSingleNode("//system.web");
				compile = WebConfigXml.SelectSingleNode("//compilation");
				configuration = WebConfigXml.SelectSingleNode("//configuration");
				pages = WebConfigXml.SelectSingleNode("//pages");
				controls = WebConfigXml.SelectSingleNode("//controls");
	
				if (systemWeb == null)
				{
					systemWeb = WebConfigXml.CreateElement("system.web");
					configuration.AppendChild(systemWeb);
					compile = WebConfigXml.CreateElement("compilation");
					systemWeb.AppendChild(compile);
					asm = WebConfigXml.CreateElement("assemblies");
					compile.AppendChild(asm);
				}
				else if(compile == null)
				{
					compile = WebConfigXml.CreateElement("compilation");
					systemWeb.AppendChild(compile);
					asm = WebConfigXml.CreateElement("assemblies");
					compile.AppendChild(asm);
				}
				// In this branch a missing pages element is not created; only a missing controls
				// element under an existing pages element is added.
				if(pages!=null)
				{
					if (controls ==null)
					{
						if (_AddRegTag)
						{
							controls = WebConfigXml.CreateElement("controls");
							pages.AppendChild(controls);
						}
					}
				}

				nodeList = WebConfigXml.SelectNodes(@"//assemblies/add[starts-with(@assembly,""Infragistics"") or starts-with(@assembly,""infragistics"")]");
				for (int i=0; i < nodeList.Count;i++)
				{
					FixAssembly(nodeList[i]);
				}
				nodeList = WebConfigXml.SelectNodes(@"//controls/add[starts-with(@namespace,""Infragistics"") or starts-with(@namespace,""infragistics"")]",nsmgr);
				for (int i=0; i < nodeList.Count;i++)
				{
					FixRegisterDirective(nodeList[i]);
				}
			}
		}
		public RegBrowser rb
		{
			get{ return _rb;}
		}
		public QAReport report
		{
			get { return _report; }
			set { _report = value; }
		}
		public bool AddRegTag
		{
			get { return _AddRegTag; }
			set { _AddRegTag = value; }
		}
		public int ProjID
		{
			get { return _ProjID; }
			set { _ProjID = value; }
		}

		/// <summary>
		/// Adds one assemblies/add entry unless AssemblyInConfig already matches the name. The file
		/// at the resolved path supplies InternalName and ProductVersion. The attribute is
		/// InternalName minus its last four characters, then the version, culture and token. For
		/// example, InternalName 'A.B.dll' with product version 1.2 gives 'A.B, Version=1.2,
		/// Culture=neutral, ' followed by the token. A name the RegBrowser cannot resolve only adds
		/// a failure line to the report.
		/// </summary>
		public void AddAssembly(string InfraAsm)
		{
			if (AssemblyInConfig(InfraAsm))
			{
				return;
			}

			XmlNode AsmPathNode = _rb.FindAssemblyNode(InfraAsm.ToLower());
			if (AsmPathNode != null)
			{
				FileVersionInfo version = FileVersionInfo.GetVersionInfo(AsmPathNode.ChildNodes[2].InnerText);

				XmlElement node = null;
				if (HasNameSpace())
				{
					asm = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:compilation/n:assemblies",nsmgr);
					node = WebConfigXml.CreateElement("add","http://schemas.microsoft.com/.NetConfiguration/v2.0");
				}
				else
				{
					asm = WebConfigXml.SelectSingleNode("//assemblies");
					node = WebConfigXml.CreateElement("add");
				}
				
				// A missing assemblies element is created without a namespace and placed under
				// compile, the field set by UpdateConfig.
				if (asm == null)
				{
					asm = WebConfigXml.CreateElement("assemblies");
					compile.AppendChild(asm);
				}

				if (asm != null)
				{
					node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4) + ", Version=" + version.ProductVersion + ", " + Culture + ", " + PubKeyTok);

					// Only add the WebUI.Shared assembly once
					bool IsSharedAssembly = (node.Attributes["assembly"].Value.IndexOf("WebUI.Shared") != -1 );
					// A WebUI.Shared entry is appended only while SharedDllExists is false. Adding
					// a shared entry sets that flag, so later shared entries are skipped by this
					// instance.
					if ((IsSharedAssembly && !SharedDllExists && version.InternalName.IndexOf("WebUI.Shared") != -1) || !IsSharedAssembly)
					{
						asm.AppendChild(node);
						report.AddReportData(this._ProjID,this._filename,version.InternalName + ": Added to web.config ",true,ReportDataType.Assembly);
						if (IsSharedAssembly) SharedDllExists = true;
					}
				}
			}
			else
			{
				report.AddReportData(this._ProjID,this._filename,"Infragistics2 Assembly's not found",false,ReportDataType.Assembly);
			}
		}


		
		/// <summary>
		/// Adds a controls/add registration (tagPrefix, namespace, assembly) unless
		/// IsDirectiveInConfig reports the namespace as present. After the assembly file is
		/// resolved, missing pages and controls elements are created, controls only with AddRegTag.
		/// Existing matching entries are then scanned: one whose assembly and tagPrefix both equal
		/// the arguments, ignoring case, suppresses the add. The stored assembly is InternalName
		/// without its last four characters and, unlike assemblies entries, has no version.
		/// </summary>
		public void AddRegisterDirective(string AssemblyName, string TagPrefix, string NameSpace)
		{			
			if (!IsDirectiveInConfig(NameSpace))
			{
				XmlElement node = null;
				XmlNode AsmPathNode = _rb.FindAssemblyNode(AssemblyName.ToLower());
				if (AsmPathNode == null)
				{
					report.AddReportData(this._ProjID,this._filename,AssemblyName + " " +SR.GetString("WebConfig_NoIGAssembliesFound"),false,ReportDataType.Aspx);
					return;
				}

				// An uninstalled assembly is reported and nothing is added.
				FileVersionInfo version = FileVersionInfo.GetVersionInfo(AsmPathNode.ChildNodes[2].InnerText);

				if (HasNameSpace())
				{
					systemWeb = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web", nsmgr);
					pages = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:pages", nsmgr);
					controls = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:pages/n:controls", nsmgr);
					if (pages == null)
					{
						pages = WebConfigXml.CreateElement("pages", "http://schemas.microsoft.com/.NetConfiguration/v2.0");
						systemWeb.AppendChild(pages);

						if (_AddRegTag)
						{
							controls = WebConfigXml.CreateElement("controls", "http://schemas.microsoft.com/.NetConfiguration/v2.0");
							pages.AppendChild(controls);
						}
					}
					else if (controls == null)
					{
						if (_AddRegTag)
						{
							controls = WebConfigXml.CreateElement("controls", "http://schemas.microsoft.com/.NetConfiguration/v2.0");
							pages.AppendChild(controls);
						}
					}			

					bool found = false;
					nodeList = WebConfigXml.SelectNodes(@"/n:configuration/n:system.web/n:pages/n:controls/n:add[starts-with(@namespace,""Infragistics"") or starts-with(@namespace,""infragistics"")]", nsmgr);
					foreach(XmlNode node1 in nodeList)  
					{
						// The stored assembly text is compared as a whole, so an entry that
						// includes version details does not equal a bare AssemblyName.
						string assembly = node1.Attributes["assembly"].Value.ToLower();
						string prefix = node1.Attributes["tagPrefix"].Value.ToLower();
						if (assembly == AssemblyName.ToLower() && prefix == TagPrefix.ToLower())
						{
							found = true;
						}
					}

					if (!found)
					{
						node = WebConfigXml.CreateElement("add","http://schemas.microsoft.com/.NetConfiguration/v2.0");
						node.SetAttribute("tagPrefix",TagPrefix);
						node.SetAttribute("namespace",NameSpace);
						node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4));
						controls.AppendChild(node);
						report.AddReportData(this._ProjID,this._filename, version.InternalName + SR.GetString("WebConfig_RegisterTagUpdated"),true,ReportDataType.Aspx);
					}
				}
				else
				{
					// Unqualified documents follow the same steps with plain element names and
					// descendant queries.
					systemWeb = WebConfigXml.SelectSingleNode("//system.web");
					pages = WebConfigXml.SelectSingleNode("//pages");
					controls = WebConfigXml.SelectSingleNode("//controls");
					if (pages == null)
					{
						pages = WebConfigXml.CreateElement("pages");
						systemWeb.AppendChild(pages);

						if (_AddRegTag)
						{
							controls = WebConfigXml.CreateElement("controls");
							pages.AppendChild(controls);
						}
					}
					else if (controls == null)
					{
						if (_AddRegTag)
						{
							controls = WebConfigXml.CreateElement("controls");
							pages.AppendChild(controls);
						}
					}			

					bool found = false;
					nodeList = WebConfigXml.SelectNodes(@"//controls/add[starts-with(@namespace,""Infragistics"") or starts-with(@namespace,""infragistics"")]", nsmgr);

					foreach(XmlNode node1 in nodeList)  
					{
						string assembly = node1.Attributes["assembly"].Value.ToLower();
						string prefix = node1.Attributes["tagPrefix"].Value.ToLower();
						if (assembly == AssemblyName.ToLower() && prefix == TagPrefix.ToLower())
						{
							found = true;
						}
					}

					if (!found)
					{
						node = WebConfigXml.CreateElement("add");
						node.SetAttribute("tagPrefix",TagPrefix);
						node.SetAttribute("namespace",NameSpace);
						node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4));
						controls.AppendChild(node);
						report.AddReportData(this._ProjID,this._filename, version.InternalName + SR.GetString("WebConfig_RegisterTagUpdated"),true,ReportDataType.Aspx);
					}
				}
			}
		}

		/// <summary>
		/// Replaces one controls/add entry with a new one that keeps its tagPrefix and namespace
		/// but takes the assembly from the resolved file's InternalName minus four characters. The
		/// new entry goes at the end of the controls element found by the query, not at the old
		/// position. If no controls element is found, the old entry stays untouched and nothing is
		/// reported.
		/// </summary>
		public void FixRegisterDirective(XmlNode n)
		{
			string ass_tok = n.Attributes["assembly"].InnerText;
			XmlNode AsmPathNode = _rb.FindAssemblyNode(ass_tok.ToLower());
			if (AsmPathNode == null)
			{
				report.AddReportData(this._ProjID,this._filename,ass_tok + " " +SR.GetString("WebConfig_NoIGAssembliesFound"),false,ReportDataType.Aspx);
				return;
			}
			FileVersionInfo version = FileVersionInfo.GetVersionInfo(AsmPathNode.ChildNodes[2].InnerText);

			XmlElement node = null;
			if (HasNameSpace())
			{
				controls = WebConfigXml.SelectSingleNode("/n:configuration/n:system.web/n:pages/n:controls",nsmgr);
				if (controls != null)
				{
					node = WebConfigXml.CreateElement("add","http://schemas.microsoft.com/.NetConfiguration/v2.0");
					node.SetAttribute("tagPrefix",n.Attributes["tagPrefix"].Value);
					node.SetAttribute("namespace",n.Attributes["namespace"].Value);
					node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4));
					// The node n comes from the caller's XPath result and is detached before its
					// replacement is appended.
					n.ParentNode.RemoveChild(n);
					controls.AppendChild(node);
					report.AddReportData(this._ProjID,this._filename, version.InternalName +SR.GetString("WebConfig_RegisterTagUpdated"),true,ReportDataType.Aspx);
				}
			}
			else
			{
				controls = WebConfigXml.SelectSingleNode("//controls");
				if (controls != null)
				{
					node = WebConfigXml.CreateElement("add");
					node.SetAttribute("tagPrefix",n.Attributes["tagPrefix"].Value);
					node.SetAttribute("namespace",n.Attributes["namespace"].Value);
					node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4));
					n.ParentNode.RemoveChild(n);
					controls.AppendChild(node);
					report.AddReportData(this._ProjID,this._filename, version.InternalName +SR.GetString("WebConfig_RegisterTagUpdated"),true,ReportDataType.Aspx);
				}
			}
		}



		/// <summary>
		/// Returns true when any comma-separated piece of a matching assemblies/add attribute
		/// equals one of two lowercase forms of the given name: the name as given, and the name
		/// converted to the other prefix form. Pieces after the first in entries written by
		/// AddAssembly begin with a space, so in practice only the leading name piece can match.
		/// </summary>
		public bool AssemblyInConfig(string InfraAsmName)
		{
			if (WebConfigXml == null)
			{
				return false;
			}

			XmlNodeList nodeList = null;
			if (HasNameSpace())
			{
				nodeList = WebConfigXml.SelectNodes(@"/n:configuration/n:system.web/n:compilation/n:assemblies/n:add[starts-with(@assembly,""Infragistics"") or starts-with(@assembly,""infragistics"")]", nsmgr);
			}
			else
			{
				nodeList = WebConfigXml.SelectNodes(@"//assemblies/add[starts-with(@assembly,""Infragistics"") or starts-with(@assembly,""infragistics"")]");
			}
			for (int i = 0; i < nodeList.Count; i++)
			{
				string s = nodeList[i].Attributes["assembly"].Value.ToLower();                
				
				String[] strings = s.Split(',');
				for(int j=0;j<strings.Length;j++)
				{
					String assemblyname = InfraAsmName.ToLower();
					string assembly_in_config = InfraAsmName.ToLower();
					
					// Example: a lowercase name made of the 13-character prefix tested here, then
					// '.abc', then '.v7' gives '.abc.v7' from Substring(13). Cutting at '.v'
					// leaves '.abc', which is appended to the 12-character prefix.
					if (InfraAsmName.ToLower().IndexOf("infragistics2") > -1)
					{
						// An "infragistics2" name is expected to contain ".v"; without it, IndexOf
						// returns -1 and Substring throws.
						// Thirteen characters is the length of "infragistics2"; the name is
						// assumed to be at least that long.
						string suffix = assemblyname.Substring(13);
						assemblyname = "infragistics" + suffix.Substring(0,suffix.IndexOf(".v"));
					}
					else 
					{
						// Other names are mapped the opposite way: Substring(13) drops a
						// 12-character prefix and its dot, so prefix + '.abc' gives 'abc', which
						// is then appended to the 13-character prefix and a dot.
						assembly_in_config = "infragistics2." + assemblyname.Substring(13);
					}
					// Each branch leaves one of the two variables equal to the lowercased
					// argument, so the name is tested in both its own form and its converted form.
					if (strings[j].ToLower() == assemblyname || strings[j].ToLower() == assembly_in_config)
					{
						return true;
					}
				}
			}
			return false;
		}

		/// <summary>
		/// Scans every add element in the document, in any section, and skips those without a
		/// tagPrefix attribute. The result is decided by the first add that has one: true only if
		/// its namespace attribute equals the argument, ignoring case, and later registrations are
		/// not examined. If no add qualifies, the result is false.
		/// </summary>
		public bool IsDirectiveInConfig(string NameSpace)
		{
			if (WebConfigXml == null)
			{
				return false;
			}
			
			XmlNodeList nodeList = null;
			if (HasNameSpace())
			{
				nodeList = WebConfigXml.SelectNodes(@"//n:add", nsmgr);
			}
			else
			{
				nodeList = WebConfigXml.SelectNodes(@"//add");
			}

			foreach(XmlNode node in nodeList)  
			{
				if (node.Attributes["tagPrefix"] != null)
				{
					return (node.Attributes["namespace"].Value.ToLower() == NameSpace.ToLower());
				}
			}
			return false;
		}

		/// <summary>
		/// Rewrites one assemblies/add entry. Its current assembly text is resolved through the
		/// RegBrowser, the node is removed, and a fresh entry with the resolved name,
		/// ProductVersion, culture and token is appended to asm. UpdateConfig sets asm before
		/// calling this. An unresolved name leaves the node in place and logs a failure.
		/// </summary>
		public void FixAssembly(XmlNode n)
		{
			string ass_tok = n.Attributes["assembly"].InnerText;
			XmlNode AsmPathNode = _rb.FindAssemblyNode(ass_tok.ToLower());
			if (AsmPathNode == null)
			{
				report.AddReportData(this._ProjID,this._filename,ass_tok + " " +SR.GetString("WebConfig_NoIGAssembliesFound"),false,ReportDataType.Assembly);
				return;
			}

			FileVersionInfo version = FileVersionInfo.GetVersionInfo(AsmPathNode.ChildNodes[2].InnerText);
			n.ParentNode.RemoveChild(n) ;

			XmlElement node = null;
			if (HasNameSpace())
			{
				node = WebConfigXml.CreateElement("add","http://schemas.microsoft.com/.NetConfiguration/v2.0");
			}
			else
			{
				node = WebConfigXml.CreateElement("add");
			}

			node.SetAttribute("assembly",version.InternalName.Substring(0,version.InternalName.Length-4) + ", Version=" + version.ProductVersion + ", " + Culture + ", " + PubKeyTok);
			asm.AppendChild(node);

	
			report.AddReportData(this._ProjID,this._filename,version.InternalName + SR.GetString("WebConfig_Updated"),true,ReportDataType.Assembly);
		}

		/// <summary>
		/// True when the root configuration element is in the namespace bound to n. This needs
		/// nsmgr, so LoadWebConfig must have run. A root without that namespace gives false and
		/// sends callers to the unqualified queries.
		/// </summary>
		public bool HasNameSpace()
		{
			if (WebConfigXml.SelectSingleNode("/n:configuration",nsmgr)==null)
			{
				return false;
			}
			else
			{
				return true;
			}
		}

		/// <summary>
		/// Reads the whole file as text, parses it and binds prefix n for later queries, replacing
		/// any document loaded before.
		/// </summary>
		public void LoadWebConfig(string FileName)
		{	
			_filename = FileName;
			
			fileEncoding = Encoding.UTF8;
			if (fileEncoding == null)
			{
				try
				{
					fileEncoding = Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage);
				}
				catch (NotSupportedException)
				{
					fileEncoding = Encoding.UTF8;
				}
				catch (Exception)
				{
					fileEncoding = Encoding.ASCII;
				}
			}      
			
			
			StreamReader sr = new StreamReader(FileName,fileEncoding);
			string sXml = sr.ReadToEnd();
			sr.Close();
			WebConfigXml = new XmlDocument();
			WebConfigXml.LoadXml(sXml);
			// Built from the new document's name table, so each load gets its own manager.
			nsmgr =new XmlNamespaceManager(WebConfigXml.NameTable);
			nsmgr.AddNamespace("n","http://schemas.microsoft.com/.NetConfiguration/v2.0");
			ParentNode = WebConfigXml.SelectSingleNode("/n:configuration", nsmgr);
		}

		/// <summary>
		/// Sets the file attributes to Normal first, which clears read-only so the writer can
		/// overwrite the file. The document is then written indented in the encoding chosen at
		/// load. The attribute change runs even when no document is loaded, and the file must
		/// already exist for it.
		/// </summary>
		public void SaveWebConfig(string FileName)
		{
			FileInfo file = new FileInfo(FileName);
			file.Attributes = FileAttributes.Normal;
			if(WebConfigXml != null)
			{
				XmlTextWriter writer = new XmlTextWriter(FileName,fileEncoding);
				writer.Formatting = Formatting.Indented;
				WebConfigXml.WriteTo(writer);
				writer.Flush();
				writer.Close();
			}
		}


    }

	/// <summary>
	/// XmlTextWriter that quotes attributes with single quotes; when attribute text contains a
	/// double quote, it writes that quote and any &amp;, &lt; or &gt; raw instead of escaping them.
	/// </summary>
	public class UUXmlTextWriter : XmlTextWriter
	{
		private bool insideAttribute;  // used to keep track if a WriteString occurs inside an attribute
		/// <summary>
		/// Kept in ascending code-point order (34, 38, 60, 62), which the Array.BinarySearch in
		/// WriteStringWithReplace requires.
		/// </summary>
		private static readonly char[] REPLACE_CHARS = new char[] { '\"','&','<','>' };

		public UUXmlTextWriter(string path, Encoding e) : base(path,e)
		{
			// With single-quoted attributes, a literal double quote inside a value does not end
			// it.
			this.Formatting = Formatting.Indented;
			this.QuoteChar = '\'';
		}

		public UUXmlTextWriter(Stream stream, Encoding e) : base(stream,e)
		{
			this.Formatting = Formatting.Indented;
			this.QuoteChar = '\'';
		}

		public override void WriteStartAttribute(string prefix, string localName, string ns)
		{
			// Marks the next WriteString call as attribute text.
			this.insideAttribute = true;
			base.WriteStartAttribute(prefix, localName, ns);
		}

		public override void WriteString(string text)
		{
			if (this.insideAttribute == true && text.IndexOf("\"") > -1)
				WriteStringWithReplace(text);
			else
				base.WriteString(text);
			// The flag is cleared after every call, so only the first string written after
			// WriteStartAttribute can get the raw treatment.
			this.insideAttribute = false;
		}

		private void WriteStringWithReplace(string text)
		{
			// Each piece between special characters is written escaped, then the character that
			// followed it is written raw.
			string[] arr = text.Split(REPLACE_CHARS);
			if (arr.Length > 1)
			{
				int count = 0;
				int pos = -1;
				for (int i = 0; i < arr.Length; i++)
				{
					base.WriteString(arr[i]);
					// pos tracks the separator after each piece: for a"b it is 1 after 'a' (the
					// quote), then 3 after 'b', which equals the length, so nothing is written
					// after the last piece.
					pos += arr[i].Length + 1;
					if (pos != text.Length)
					{
						count = Array.BinarySearch(REPLACE_CHARS, text[pos]);
						if (count > -1)
							base.WriteRaw(REPLACE_CHARS[count].ToString());
						else
							base.WriteRaw(text[pos].ToString());
					}
				}
			}
			else
				base.WriteString(text);
		}
	}
}
