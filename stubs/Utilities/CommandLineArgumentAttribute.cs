// Stand-in: a small replacement for the command-line parser the project was written against,
// holding only what CommandLineArguments uses. Written from its callers.
using System;

namespace Utilities
{
	/// <summary>
	/// Marks a public field as the switch -LongName or -ShortName.
	/// </summary>
	[AttributeUsage(AttributeTargets.Field)]
	public class CommandLineArgumentAttribute : Attribute
	{
		private CommandLineArgumentType type;
		private string longName;
		private string shortName;

		public CommandLineArgumentAttribute(CommandLineArgumentType type)
		{
			this.type = type;
		}

		public CommandLineArgumentType Type
		{
			get { return type; }
		}

		public string LongName
		{
			get { return longName; }
			set { longName = value; }
		}

		public string ShortName
		{
			get { return shortName; }
			set { shortName = value; }
		}
	}
}
