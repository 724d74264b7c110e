using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using UpgradeToolBase;
using Directory = System.IO.Directory;
using File = System.IO.File;
using Xunit;

namespace UpgradeToolBaseTests
{
	// One upgrade of the sample folder, as the command line runs it, shared by the job tests.
	public sealed class UpgradeRun : IDisposable
	{
		internal readonly Sample Sample = new Sample();
		internal readonly Dictionary<string, string> Before = new Dictionary<string, string>();
		internal readonly List<string> Errors = new List<string>();
		internal readonly int Result;

		public UpgradeRun()
		{
			foreach (string file in new string[] { "Web/Web.csproj", "Web/Default.aspx", "Web/web.config", "Web/Properties/licenses.licx", "Win/Win.vbproj" })
				Before[file] = Sample.Read(file);
			CommandLine commandLine = new CommandLine(true, Sample.LogDir);
			commandLine.UpgradeError += delegate(object sender, CommandLine.UpgradeErrorEventArgs e) { Errors.Add(e.Error); };
			Result = commandLine.processCommandLine(Sample.Args());
		}

		public void Dispose()
		{
			Sample.Dispose();
		}
	}

	// The library keeps its logger, report and assembly list in statics: no two runs at once.
	[CollectionDefinition("upgrade", DisableParallelization = true)]
	public class UpgradeCollection
	{
	}

	[Collection("upgrade")]
	public class UpgradeJobTests : IClassFixture<UpgradeRun>
	{
		static readonly string Suite = Sample.Suite;
		readonly UpgradeRun run;

		public UpgradeJobTests(UpgradeRun run)
		{
			this.run = run;
		}

		[Fact]
		public void UpgradesProjectReferencesAndVersions()
		{
			Assert.Equal(0, run.Result);
			string web = run.Sample.Read("Web/Web.csproj");
			Assert.Contains("Include=\"" + Suite + ".WebUI.Grid.v9.1, Version=9.1.20091.1,", web);
			Assert.Contains("<HintPath>" + Path.Combine(run.Sample.WebDir, Suite + ".WebUI.Grid.v9.1.dll") + "</HintPath>", web);
			Assert.Contains("<Reference Include=\"System\" />", web);
			string win = run.Sample.Read("Win/Win.vbproj");
			Assert.Contains("AssemblyName=\"" + Suite + ".Win.Grid.v9.1\"", win);
			Assert.Contains("HintPath=\"" + Path.Combine(run.Sample.WinDir, Suite + ".Win.Grid.v9.1.dll") + "\"", win);
			// The chart has no assembly in the new version: reported, left as it was.
			Assert.Equal(new string[] { Suite + ".WebUI.Chart.v8.1 : No such assembly exists in the new version" }, run.Errors.ToArray());
			Assert.Contains(Suite + ".WebUI.Chart.v8.1, Version=8.1", web);
		}

		[Fact]
		public void RewritesRegisterDirectives()
		{
			string page = run.Sample.Read("Web/Default.aspx");
			Assert.Contains("<%@ Register TagPrefix=\"grid\" Namespace=\"" + Suite + ".WebUI.Grid\" Assembly=\"" + Suite
				+ ".WebUI.Grid.v9.1, Version=9.1.20091.1, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb\" %>", page);
			Assert.DoesNotContain("v8.1", page);
		}

		[Fact]
		public void UpdatesWebConfigAssembliesAndControls()
		{
			string config = run.Sample.Read("Web/web.config");
			// Exactly one entry: the page's directive asks for the same assembly again.
			Assert.Single(Regex.Matches(config, "<add assembly="));
			Assert.Contains("<add assembly=\"" + Suite + ".WebUI.Grid.v9.1, Version=9.1.20091.1, Culture=neutral,", config);
			Assert.Contains("assembly=\"" + Suite + ".WebUI.Shared.v9.1\"", config);
			Assert.DoesNotContain("v8.1", config);
		}

		[Fact]
		public void StripsSuiteLinesFromLicx()
		{
			Assert.Equal("Other.Control, Other, Version=1.0.0.0\r\n", run.Sample.Read("Web/Properties/licenses.licx"));
		}

		[Fact]
		public void BacksUpEachChangedFileWithItsOldContent()
		{
			foreach (KeyValuePair<string, string> file in run.Before)
			{
				string backup = Path.Combine(Path.GetDirectoryName(file.Key), "backup", Path.GetFileName(file.Key) + ".bkp");
				Assert.Equal(file.Value, run.Sample.Read(backup));
			}
		}

		[Fact]
		public void WritesTheLog()
		{
			string log = File.ReadAllText(Path.Combine(run.Sample.LogDir, "ProjectUpgradeLog.txt"));
			Assert.Contains("Upgraded file: " + Path.Combine(run.Sample.Projects, "Web/Default.aspx"), log);
			Assert.Contains(Suite + ".Win.Grid.v8.1 is replaced by " + Suite + ".Win.Grid.v9.1", log);
		}
	}

	[Collection("upgrade")]
	public class UpgradeRunTests
	{
		[Fact]
		public void WritesTheQAReportWhenReportsAreNotSuppressed()
		{
			string cwd = Environment.CurrentDirectory;
			using (Sample sample = new Sample())
			{
				CommandLine commandLine = new CommandLine(true, sample.LogDir);
				Utility.GetReportObject().ShouldSuppressReports = false;
				Environment.CurrentDirectory = sample.Root;
				try
				{
					Assert.Equal(0, commandLine.processCommandLine(sample.Args()));
				}
				finally
				{
					Environment.CurrentDirectory = cwd;
					Utility.GetReportObject().ShouldSuppressReports = true;
				}
				string[] reports = Directory.GetFiles(sample.Root, "QA-Report_*.xml");
				Assert.NotEmpty(reports);
				string report = File.ReadAllText(reports[reports.Length - 1]);
				Assert.Contains("<Name>Web</Name>", report);
				Assert.Contains("Register directive upgraded", report);
			}
		}

		[Fact]
		public void MissingDirectoriesAndProjectFilesReturnOne()
		{
			using (Sample sample = new Sample())
			{
				string missing = Path.Combine(sample.Root, "missing");
				string[] common = { "-backup", "-webdir:" + sample.WebDir, "-directory:" + sample.Projects };

				// An assembly folder that doesn't exist is put to the caller; cancelling stops the run.
				CommandLine commandLine = new CommandLine(true, sample.LogDir);
				List<NADirectoryType> asked = new List<NADirectoryType>();
				commandLine.RequestInvalidDirectoryAction += delegate(object s, CommandLine.InvalidNADirectoryEventArgs e) { asked.Add(e.DirectoryType); e.Cancel = true; };
				Assert.Equal(1, commandLine.processCommandLine(sample.Args("-backup", "-windir:" + missing, "-webdir:" + sample.WebDir, "-directory:" + sample.Projects)));
				Assert.Equal(new NADirectoryType[] { NADirectoryType.Win }, asked.ToArray());

				Assert.Equal(1, new CommandLine(true, sample.LogDir).processCommandLine(sample.Args("-backup", "-windir:" + sample.WinDir, "-webdir:" + sample.WebDir, "-directory:" + missing)));
				Assert.Equal(1, new CommandLine(true, sample.LogDir).processCommandLine(sample.Args("-backup", "-windir:" + sample.WinDir, "-webdir:" + sample.WebDir, "-proj:" + Path.Combine(missing, "A.csproj"))));
				Assert.False(Directory.Exists(Path.Combine(sample.Projects, "Web/backup")));

				// Not cancelling the request lets the upgrade go on without the Windows Forms folder.
				commandLine = new CommandLine(true, sample.LogDir);
				commandLine.RequestInvalidDirectoryAction += delegate(object s, CommandLine.InvalidNADirectoryEventArgs e) { };
				List<string> errors = new List<string>();
				commandLine.UpgradeError += delegate(object s, CommandLine.UpgradeErrorEventArgs e) { errors.Add(e.Error); };
				Assert.Equal(0, commandLine.processCommandLine(sample.Args("-backup", "-windir:" + missing, "-webdir:" + sample.WebDir, "-directory:" + sample.Projects)));
				Assert.Contains(Sample.Suite + ".Win.Grid.v8.1 : No such assembly exists in the new version", errors);
				Assert.Contains(".WebUI.Grid.v9.1, Version=9.1.20091.1,", sample.Read("Web/Web.csproj"));
			}
		}

		[Fact]
		public void ALogFileThatCannotBeOpenedDoesNotStopTheUpgrade()
		{
			using (Sample sample = new Sample())
			{
				Directory.CreateDirectory(Path.Combine(sample.LogDir, "ProjectUpgradeLog.txt"));
				Assert.Equal(0, new CommandLine(true, sample.LogDir).processCommandLine(sample.Args()));
				Assert.Contains(".WebUI.Grid.v9.1, Version=9.1.20091.1,", sample.Read("Web/Web.csproj"));
				Assert.Contains(".Win.Grid.v9.1\"", sample.Read("Win/Win.vbproj"));
			}
		}

		[Fact]
		public void WebConfigGetsEachPageAssemblyAndKeepsRegistrationsWithNoNewAssembly()
		{
			using (Sample sample = new Sample())
			{
				string suite = Sample.Suite;
				// The shared assembly's directive comes after the grid's, whose assembly is added first.
				sample.Write("Web/Default.aspx", "<%@ Page Language=\"C#\" %>\n"
					+ "<%@ Register TagPrefix=\"grid\" Namespace=\"" + suite + ".WebUI.Grid\" Assembly=\"" + suite + ".WebUI.Grid.v8.1" + Sample.OldVersion + "\" %>\n"
					+ "<%@ Register TagPrefix=\"shared\" Namespace=\"" + suite + ".WebUI.Shared\" Assembly=\"" + suite + ".WebUI.Shared.v8.1" + Sample.OldVersion + "\" %>\n<html></html>\n");
				// The chart has no assembly in the new version.
				sample.Write("Web/web.config", "<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<configuration><system.web>"
					+ "<compilation><assemblies></assemblies></compilation>"
					+ "<pages><controls><add tagPrefix=\"chart\" namespace=\"" + suite + ".WebUI.Chart\" assembly=\"" + suite + ".WebUI.Chart.v8.1\" /></controls></pages>"
					+ "</system.web></configuration>\n");
				Assert.Equal(0, new CommandLine(true, sample.LogDir).processCommandLine(sample.Args()));
				string config = sample.Read("Web/web.config");
				Assert.Contains("<add assembly=\"" + suite + ".WebUI.Grid.v9.1, Version=9.1.20091.1,", config);
				Assert.Contains("<add assembly=\"" + suite + ".WebUI.Shared.v9.1, Version=9.1.20091.1,", config);
				Assert.Contains("assembly=\"" + suite + ".WebUI.Chart.v8.1\"", config);
				Assert.DoesNotContain("v8.1", sample.Read("Web/Default.aspx"));
			}
		}
	}
}
