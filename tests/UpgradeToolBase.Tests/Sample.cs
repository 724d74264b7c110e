using System;
using System.IO;
using System.Reflection;
using System.Reflection.Emit;
using System.Text.RegularExpressions;
using UpgradeToolBase;
using Directory = System.IO.Directory;
using File = System.IO.File;
using Version = System.Version;

namespace UpgradeToolBaseTests
{
	// A temporary folder holding the new version's assemblies and two old projects that use the
	// previous one: a VS2005 web project (page, web.config, .licx) and a VS2003 Windows project.
	internal sealed class Sample : IDisposable
	{
		// The suite's name as the library itself matches it (its register-tag pattern).
		public static readonly string Suite = Capitalize(Regex.Match(Utility.RegisterTagPattern, "namespace=\"(\\w+)").Groups[1].Value) + "2";
		const string Token = "PublicKeyToken=7dd5c3163f2cd0cb";
		// The rest of an old reference's full name, after its simple name.
		public const string OldVersion = ", Version=8.1.20081.1, Culture=neutral, " + Token;

		public readonly string Root, WinDir, WebDir, Projects, LogDir;

		public Sample()
		{
			Root = Path.Combine(Path.GetTempPath(), "upgrade-" + Guid.NewGuid().ToString("N"));
			WinDir = Path.Combine(Root, "new/win");
			WebDir = Path.Combine(Root, "new/web");
			Projects = Path.Combine(Root, "projects");
			LogDir = Path.Combine(Root, "log");
			Directory.CreateDirectory(LogDir);
			MakeAssembly(WinDir, Suite + ".Win.Grid.v9.1");
			MakeAssembly(WebDir, Suite + ".WebUI.Shared.v9.1");
			MakeAssembly(WebDir, Suite + ".WebUI.Grid.v9.1");

			Write("Web/Web.csproj", "<Project xmlns=\"http://schemas.microsoft.com/developer/msbuild/2003\">\n<ItemGroup>\n"
				+ "<Reference Include=\"System\" />\n"
				+ "<Reference Include=\"" + Suite + ".WebUI.Grid.v8.1" + OldVersion + "\"><HintPath>old\\grid.dll</HintPath></Reference>\n"
				+ "<Reference Include=\"" + Suite + ".WebUI.Chart.v8.1" + OldVersion + "\" />\n"
				+ "<Content Include=\"Default.aspx\" />\n<Content Include=\"web.config\" />\n"
				+ "<EmbeddedResource Include=\"Properties\\licenses.licx\" />\n</ItemGroup>\n</Project>\n");
			Write("Web/Default.aspx", "<%@ Page Language=\"C#\" %>\n<%@ Register TagPrefix=\"grid\" Namespace=\"" + Suite
				+ ".WebUI.Grid\" Assembly=\"" + Suite + ".WebUI.Grid.v8.1" + OldVersion + "\" %>\n<html></html>\n");
			Write("Web/web.config", "<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<configuration><system.web>"
				+ "<compilation><assemblies><add assembly=\"" + Suite + ".WebUI.Grid.v8.1" + OldVersion + "\" /></assemblies></compilation>"
				+ "<pages><controls><add tagPrefix=\"shared\" namespace=\"" + Suite + ".WebUI.Shared\" assembly=\"" + Suite + ".WebUI.Shared.v8.1\" /></controls></pages>"
				+ "</system.web></configuration>\n");
			Write("Web/Properties/licenses.licx", Suite + ".Win.Grid.GridControl, " + Suite + ".Win.Grid.v8.1" + OldVersion + "\r\nOther.Control, Other, Version=1.0.0.0\r\n");
			Write("Win/Win.vbproj", "<VisualStudioProject><VisualBasic><Build><References>\n<Reference Name=\"System\" AssemblyName=\"System\" />\n"
				+ "<Reference Name=\"" + Suite + ".Win.Grid.v8.1\" AssemblyName=\"" + Suite + ".Win.Grid.v8.1\" HintPath=\"old\\grid.dll\" />\n"
				+ "</References></Build></VisualBasic></VisualStudioProject>\n");
		}

		public string Read(string relativePath)
		{
			return File.ReadAllText(Path.Combine(Projects, relativePath));
		}

		public void Write(string relativePath, string text)
		{
			string path = Path.Combine(Projects, relativePath);
			Directory.CreateDirectory(Path.GetDirectoryName(path));
			File.WriteAllText(path, text);
		}

		// The arguments as the tool's command line gives them, through the parser.
		public CommandLineArguments Args(params string[] args)
		{
			CommandLineArguments arguments = new CommandLineArguments();
			if (!Utilities.Parser.ParseArguments(args, arguments, Console.Error))
				throw new ArgumentException(string.Join(" ", args));
			return arguments;
		}

		public CommandLineArguments Args()
		{
			return Args("-backup", "-windir:" + WinDir, "-webdir:" + WebDir, "-directory:" + Projects, "-addasmtoconfig");
		}

		public void Dispose()
		{
			Directory.Delete(Root, true);
		}

		static string Capitalize(string s)
		{
			return char.ToUpper(s[0]) + s.Substring(1);
		}

		// An assembly at version 9.1.20091.1 whose version resource names it "<name>.dll", as the
		// library reads it. Mono writes the saved file's name without its extension as InternalName,
		// so the file is saved as "<name>.dll.dll" and renamed.
		static void MakeAssembly(string dir, string name)
		{
			Directory.CreateDirectory(dir);
			string file = name + ".dll.dll";
			AssemblyName assemblyName = new AssemblyName(name);
			assemblyName.Version = new Version(9, 1, 20091, 1);
			AssemblyBuilder builder = AppDomain.CurrentDomain.DefineDynamicAssembly(assemblyName, AssemblyBuilderAccess.Save, dir);
			builder.SetCustomAttribute(new CustomAttributeBuilder(typeof(AssemblyInformationalVersionAttribute).GetConstructor(new Type[] { typeof(string) }), new object[] { "9.1.20091.1" }));
			builder.DefineDynamicModule(file, file);
			builder.DefineVersionInfoResource();
			builder.Save(file);
			File.Move(Path.Combine(dir, file), Path.Combine(dir, name + ".dll"));
		}
	}
}
