using System;

namespace UpgradeToolBase
{
	public class ShowProgressArgs : System.EventArgs
	{
		public int TotalProjects;
		public int ProjectsSoFar;
		public bool ProjectUpgraded;

		/// <summary>
		/// The arguments map in order to TotalProjects, ProjectsSoFar and ProjectUpgraded.
		/// </summary>
		public ShowProgressArgs(int totalItems, int itemsSoFar, bool projUpgraded) 
		{
			this.TotalProjects = totalItems;
			this.ProjectsSoFar = itemsSoFar;
			this.ProjectUpgraded = projUpgraded;
		}
	}

	/// <summary>
	/// Both constructors create the collections, so Projects and Directories are never null. Name
	/// is "" by default but may be set to null.
	/// </summary>
	public class Solution
	{
		private string name;
		private Projects projects;
		private Directories directories;

		public Solution()
		{
			projects = new Projects();
			directories = new Directories();
			name = "";
		}

		public Solution(string name)
		{
			projects = new Projects();
			directories = new Directories();
			this.name = name;
		}

		/// <summary>
		/// Property Projects returns a collection of projects belonging to this solution
		/// </summary>
		public Projects Projects
		{
			get
			{
				return projects;
			}
		}

		/// <summary>
		/// Property Directories returns a collection of directories belonging to this solution
		/// </summary>
		public Directories Directories
		{
			get
			{
				return directories;
			}
		}

		/// <summary>
		/// Property Name returns a string with the solution´s name
		/// </summary>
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
	}
}
