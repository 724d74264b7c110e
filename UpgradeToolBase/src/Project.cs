namespace UpgradeToolBase
{
	/// <summary>
	/// This is the base class for the win and web projects.
	/// </summary>
	public class Project
	{
		private string name;
		private Files files;

        /// <summary>
        /// Initializes a new instance of a <c>Project</c>
        /// </summary>
		public Project()
		{
			this.files = new Files();
			this.name = "";
		}

        /// <summary>
        /// Initializes a new instance of a <c>Project</c>
        /// </summary>
        /// <param name="name">Name of the project. This is the Project name.</param>
		public Project(string name)
		{
			this.files = new Files();
			this.name = name;
		}

		/// <summary>
		/// Gets the files in the project.
		/// </summary>
		public Files Files
		{
			get 
			{
				return this.files;
			}
		}

        /// <summary>
        /// Gets/Sets the name of the project. This is the Project name.
        /// </summary>
		public string Name
		{
			get 
			{
				return this.name;
			}
			set
			{
				this.name = value;
			}
		}
	}
}
