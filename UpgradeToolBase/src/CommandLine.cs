/*
 * Runs an upgrade from parsed command-line arguments with reports suppressed. processCommandLine
 * checks the Win and Web install directories, the project directory and each project file, and
 * returns 1 on a fatal problem or 0 otherwise. It then sets an override version on the registry
 * browser and gathers project files through DirBrowser for ConvertProjects; if none are found, it
 * upgrades the directory as a web folder. Missing install directories are raised through
 * RequestInvalidDirectoryAction, project errors are relayed through UpgradeError, and the static
 * projectID numbers report entries.
 */
using System;
using System.Collections;
using System.Data;
using System.Xml;
using System.IO;
using System.Diagnostics;
using System.ComponentModel;
using System.Windows.Forms;

using Utilities;
using UpgradeToolBase;


namespace UpgradeToolBase
{
	/// <summary>
	/// Summary description for CommandLine.
	/// </summary>
	public class CommandLine
	{
		// EVENTS - BEGIN
		public class UpgradeErrorEventArgs: System.EventArgs
		{
			private string error;

			public UpgradeErrorEventArgs(string error)
			{
				this.error = error;
			}

			public string Error
			{
				get { return error; }
			}
		}
		public delegate void UpgradeErrorHandler(object sender, UpgradeErrorEventArgs e);

		/// <summary>
		/// Raised for a missing install directory; dirType can only be set within this assembly,
		/// and a handler sets Cancel to stop the run.
		/// </summary>
		public class InvalidNADirectoryEventArgs: System.ComponentModel.CancelEventArgs
		{
			internal NADirectoryType dirType;
			public InvalidNADirectoryEventArgs() : base()
			{
			}

			public NADirectoryType DirectoryType
			{
				get { return dirType; }
			}
		}
		public delegate void RequestInvalidDirectoryActionHandler(object sender, InvalidNADirectoryEventArgs e);
		// EVENTS - END

		#region Member Variables

		private FileLogger _logger	= null;

		private RegBrowser _rb			= Utility.GetRegBrowser();
		private DirBrowser _db			= new DirBrowser();

		private ReportGenerator.QAReport _report = Utility.GetReportObject();

		private	Version	_v				= new Version();

		/// <summary>
		/// When false, ConvertProjects closes the log and rethrows a project failure instead of
		/// printing it.
		/// </summary>
		private bool shouldCatchExceptions = true;
		private string logFileDirectory = string.Empty;
		private readonly string logFileName = "ProjectUpgradeLog.txt";

		#endregion //Member Variables

		#region Constructors

		public CommandLine() : this(true, string.Empty)
		{
		}
		/// <summary>
		/// The log directory is kept, and the log written there as ProjectUpgradeLog.txt, only if
		/// the directory exists. Otherwise logFileDirectory stays empty and the log goes to the
		/// settings folder as log.txt.
		/// </summary>
		public CommandLine(bool shouldCatchExceptions, string logFileDirectory)
		{
			// Suppress all the reports...
			_report.ShouldSuppressReports = true;

			// Example: directory C:\logs gives C:\logs\ProjectUpgradeLog.txt.
			string proposedLogFilePathName = logFileDirectory == string.Empty ? logFileName : string.Format("{0}\\{1}", logFileDirectory, logFileName);

 			_logger = Utility.GetLogger(System.IO.Directory.Exists(logFileDirectory) ? proposedLogFilePathName : Utility.getSettingsPath() + "\\log.txt");
			this.shouldCatchExceptions = shouldCatchExceptions;
			if(System.IO.Directory.Exists(logFileDirectory))
			{
				this.logFileDirectory = logFileDirectory;
			}
		}

		#endregion //Constructors
	
		#region Methods

		public event RequestInvalidDirectoryActionHandler RequestInvalidDirectoryAction;
		public event UpgradeErrorHandler UpgradeError;
	
		public int processCommandLine(CommandLineArguments args)
		{
			string		dir				= args.Directory;
			bool		backup			= args.Backup;
			bool		regtag			= args.RegisterTag;
			bool		asmb			= args.Assemblies;
			bool		webUIShared		= args.webuishared;
			bool		dontupdatehintpath	= args.dontupdatehintpath;
			// Validate the parameters
			// 1) Win/Web directories
			if(args.WinDllDirectory == null || !System.IO.Directory.Exists(args.WinDllDirectory))
			{
				// With no handler attached, the missing directory is only printed and the run
				// continues.
				if(this.RequestInvalidDirectoryAction != null)
				{
					InvalidNADirectoryEventArgs e = new InvalidNADirectoryEventArgs();
					e.dirType = NADirectoryType.Win;
					this.RequestInvalidDirectoryAction(this, e);
					string message = String.Format(SR.GetString("WinInstallDirectoryDoesntExist"), args.WinDllDirectory);
					// When Cancel is true the run aborts, and
					// when Cancel is false the upgrade proceeds.
					if(e.Cancel)
					{
						System.Console.WriteLine(message + "; " + SR.GetString("ReceivedCancellationRequest"));
						return 1; //error
					}
					else
					{
						System.Console.WriteLine(message + "; " + SR.GetString("ProceedingWithUpgrade"));

					}
				}
				else
				{
					System.Console.WriteLine(String.Format(SR.GetString("WinInstallDirectoryDoesntExist"), args.WinDllDirectory));
				}
			}

			if(args.WebDllDirectory == null || !System.IO.Directory.Exists(args.WebDllDirectory))
			{
				if(this.RequestInvalidDirectoryAction != null)
				{
					InvalidNADirectoryEventArgs e = new InvalidNADirectoryEventArgs();
					e.dirType = NADirectoryType.Web;
					this.RequestInvalidDirectoryAction(this, e);
					string message = String.Format(SR.GetString("WebInstallDirectoryDoesntExist"), args.WebDllDirectory);
					if(e.Cancel)
					{
						System.Console.WriteLine(message + "; " + SR.GetString("ReceivedCancellationRequest"));
						return 1; //error
					}
					else
					{
						System.Console.WriteLine(message + "; " + SR.GetString("ProceedingWithUpgrade"));

					}
				}
				else
				{
					System.Console.WriteLine(String.Format(SR.GetString("WebInstallDirectoryDoesntExist"), args.WebDllDirectory));
				}
			}

			// 2) Dir parameter
			if(args.Directory != null && args.Directory != "" && !System.IO.Directory.Exists(args.Directory))
			{
				System.Console.WriteLine(String.Format(SR.GetString("ProjectDirectoryDoesntExist"), args.Directory));
				return 1; //error
			}

			// 3) Proj parameter
			foreach(string fn in args.ProjList)
			{
				// Only the text after the last '>' is the path, so Web>C:\a\b.csproj gives
				// C:\a\b.csproj; with no '>', LastIndexOf returns -1 and the whole entry is used.
				// A missing file stops the run, and entries before it have already been queued.
				string proj = fn.Substring(fn.LastIndexOf(">") +1, fn.Length - fn.LastIndexOf(">") - 1);
				FileInfo pi = new FileInfo(proj);
				if(!pi.Exists)
				{
					System.Console.WriteLine(String.Format(SR.GetString("ProjectFileDoesntExist"), fn));
					return 1;
				}
				// There is no duplicate check, so a project given here and also found under the
				// directory is queued twice.
				_db.ProjFiles.Add(proj);

			}

			// The override version must be on the registry browser before CreateXmlWithOverrride
			// and the assembly lookup; if the shared assembly is found, its file version is
			// written into _v.
			_v = RegBrowser.CreateOverrideVersion(args.WinDllDirectory, args.WebDllDirectory);
			_rb.UpgradeVersion = _v;
			_rb.CreateXmlWithOverrride();
			XmlNode node = 	_rb.FindAssemblyNode("infragistics.webui.shared.v0.0");
			if(node != null)
			{
				FileVersionInfo v = FileVersionInfo.GetVersionInfo(node.ChildNodes[2].InnerText);
				_v.SetVersionInfo(v.FileVersion);
			}
			
			if (dir != null && !dir.Equals("") && !ExclusionList.isInList(dir))
				_db.TraverseDirectory(dir);	

			// Project files take priority; the directory is upgraded as a plain web folder only
			// when no project was queued.
			if(_db.ProjFiles.Count > 0)
			{
				ConvertProjects(_db.ProjFiles, backup, regtag, asmb, webUIShared, dontupdatehintpath);									
			}
			else
			{
				try
				{
					_logger.Open();
					AspxFile af = new AspxFile();				
					// The static counter is post-incremented so the next run gets a new ID.
					af.ProjID = projectID++;
					af.FileName = args.Directory;
					af.UpgradeCLR2(backup, regtag, asmb, webUIShared);										
				}
				finally
				{
					_logger.Close();
				}
			}
			return 0;
		}
		private static int projectID = 0;
		
		/// <summary>
		/// Report and project IDs run from projectID upward, and i - projectID indexes the list:
		/// with projectID 2 and three entries, items 0, 1 and 2 get IDs 2, 3 and 4.
		/// </summary>
		private void ConvertProjects(ArrayList Proj, bool backup, bool regtag, bool asmb, bool webUIShared, bool dontupdatehintpath)
		{
			ProjectFile p = null;
			
			_logger.Open();
			
			_report.CreateEmptyData();

			for(int i = projectID; i < Proj.Count + projectID; i++)
			{
				// Try-Catch within this loop to prevent from reporting
				// various exceptions that are thrown inside
				try
				{
					_report.ID = i;
					_report.Type = ReportType.XML;

					p = new ProjectFile();				
					p.ID = i;
					p.FileName = Proj[i-projectID].ToString();

					// Propagate an UpgradeError Event up to the consuming app!!!
					p.UpgradeError += new UpgradeErrorHandler(proj_UpgradeError);

					// An entry that is a directory rather than a project file is upgraded as a web
					// folder.
					if(System.IO.Directory.Exists(Proj[i-projectID].ToString()))
					{
						//v2 upgrade here!!!
						AspxFile af = new AspxFile();				
						af.ProjID = i;
						af.FileName = p.FileName;
						af.UpgradeCLR2(backup, regtag, asmb, webUIShared);						
					}
					else
					{
						p.Upgrade(backup, regtag, asmb, webUIShared,dontupdatehintpath);
					}
					p = null;
				}
				catch(Exception e)
				{
					
					// Caught failures are printed, and the loop moves on to the next project.
					if(this.shouldCatchExceptions)
					{
						System.Console.WriteLine(e.Message + ": " + p.FileName, SR.GetString("Error"));
					}
					else
					{
						_logger.Close();
						
						throw e;
					}
				}
			}			
			projectID++;
			_logger.Close();
		}

		/// <summary>
		/// Passes on the original sender, so consumers see which ProjectFile failed.
		/// </summary>
		private void proj_UpgradeError(object sender, UpgradeErrorEventArgs e)
		{
			if(UpgradeError != null)
			{
				UpgradeError(sender, e);
			}
		}
		#endregion //Methods	
	}
}
