// Stand-in: a small replacement for the command-line parser the project was written against,
// holding only what CommandLineArguments uses. Written from its callers.
using System;

namespace Utilities
{
	/// <summary>
	/// How often a switch may or must be given.
	/// </summary>
	[Flags]
	public enum CommandLineArgumentType
	{
		AtMostOnce = 0,
		Required = 1,
		Multiple = 2,
		Unique = 4,
		MultipleUnique = Multiple | Unique
	}
}
