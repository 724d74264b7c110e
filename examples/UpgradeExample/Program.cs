using System;
using UpgradeToolBase;

namespace UpgradeExample
{
	/// <summary>
	/// Upgrades a folder of projects as the tool's command line does, e.g.
	/// UpgradeExample.exe -backup -windir:NEWWIN -webdir:NEWWEB -directory:PROJECTS -addasmtoconfig
	/// Errors raised by UpgradeError are printed; the exit code is that of processCommandLine.
	/// </summary>
	internal static class Program
	{
		[STAThread]
		private static int Main(string[] args)
		{
			CommandLineArguments arguments = new CommandLineArguments();
			if (!Utilities.Parser.ParseArguments(args, arguments, Console.Error))
			{
				return 1;
			}

			CommandLine commandLine = new CommandLine(true, string.Empty);
			commandLine.UpgradeError += delegate(object sender, CommandLine.UpgradeErrorEventArgs e)
			{
				Console.Error.WriteLine(e.Error);
			};
			return commandLine.processCommandLine(arguments);
		}
	}
}
