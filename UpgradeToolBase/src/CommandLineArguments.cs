/*
 * Holds the options filled through CommandLineArgumentAttribute, each with a long and a short
 * name. Backup is required, ProjList may be given several times with unique values, and the rest
 * at most once. Strings left unset stay null, which CommandLine treats as missing.
 */
using System.IO;
using Utilities;

namespace UpgradeToolBase
{
	/// <summary>
	/// Summary description for CommandLineArguments.
	/// </summary>
	public class CommandLineArguments
	{
		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="xml", ShortName="x")]
		public string XmlFile;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="windir", ShortName="w")]
		public string WinDllDirectory;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="webdir", ShortName="n")]
		public string WebDllDirectory;

		[CommandLineArgumentAttribute(CommandLineArgumentType.Required, LongName="backup", ShortName="b")]
		public bool Backup;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="directory", ShortName="d")]
		public string Directory;

		/// <summary>
		/// An entry may carry a prefix ending in '&gt;'; CommandLine uses only the text after the
		/// last one as the project path.
		/// </summary>
		[CommandLineArgumentAttribute(CommandLineArgumentType.MultipleUnique, LongName="proj", ShortName="p")]
		public string[] ProjList;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="addregtagtoconfig", ShortName="r")]
		public bool RegisterTag;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="addasmtoconfig", ShortName="a")]
		public bool Assemblies;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="webuishared", ShortName="s")]
		public bool webuishared;

		[CommandLineArgumentAttribute(CommandLineArgumentType.AtMostOnce, LongName="noupdatehint", ShortName="h")]
		public bool dontupdatehintpath;

		public CommandLineArguments()
		{
		}
	}  
}
