using System.Collections;

namespace UpgradeToolBase
{
	/// <summary>
	/// The projects of a solution, kept like Directories and Files.
	/// </summary>
	public class Projects : CollectionBase
	{
		public Projects()
		{
		}
	}
}
