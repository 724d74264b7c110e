/*
 * Holds one settable name, which starts empty by default rather than null.
 */
namespace UpgradeToolBase
{
	public class File
	{
		string name;
		public string Name
		{
			get
			{
				return name;
			}
			set
			{
				name = value;
			}
		}

		public File()
		{
			name = "";
		}

		/// <summary>
		/// Stores the argument unchecked, so the name can be null here.
		/// </summary>
		public File(string name)
		{
			this.name = name;
		}
	}
}
