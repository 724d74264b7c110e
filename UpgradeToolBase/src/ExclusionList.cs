/*
 * Keeps one static exclusion list shared by all callers. isInList matches a path exactly, or by
 * prefix when the entry ends in *, using the entry minus its last two characters, so C:\web\*
 * matches anything starting with C:\web.
 */
using System;

namespace UpgradeToolBase
{
	/// <summary>
	/// Collection of Directory or Projects that are to be excluded.
	/// </summary>
	public class ExclusionList
	{
		private static Directories directories=new Directories();
		public ExclusionList()
		{
		}
	
		public static Directories Directories
		{
			get{return directories;}
		}

		public static void Add(Directory directory)
		{
			directories.Add(directory);
		}

		public static bool isInList(string directory)
		{
			foreach(Directory d in directories)
			{
				if(d.Path.EndsWith("*"))
				{
					string prefix=d.Path.Substring(0, d.Path.Length-2);
					if(directory.StartsWith(prefix))
						return true;
				}
				else
				{
					if(d.Path==directory)
						return true;
				}
			}
			return false;
		}
	}
}
