/*
 * A typed list of Directory entries for ExclusionList. A Directory pairs a path with an include
 * flag, and the parameterless constructor gives an empty path and "yes". A path ending in * acts
 * as a prefix in ExclusionList.isInList.
 */
namespace UpgradeToolBase
{
	using System.Collections;

	public class Directories : CollectionBase
	{
		public Directories()
		{
		}

		public Directory this[int index]  
		{
			get { return ( Directory ) List[index]; }
			set { List[index] = value; }
		}	  

		public void Add(Directory directory)
		{
			List.Add( directory );
		}	

		public void AddRange(Directory[] directory)
		{
			foreach (Directory i in directory)
			{ 
				List.Add( i );
			} 
		}

		public void Remove(Directory directory)
		{
			List.Remove(directory);
		}
	}

	public class Directory
	{
		private string path; //path of the module / Project / DLL
		private string include; //"Yes" - Include / "No" - exlude
		public string Path
		{
			get{return path;}
			set{path=value;}
		}

		public string Include
		{
			get {return include;}
			set {include = value;}
		}
		// Construct an Directory instance:
		public Directory()
		{
			path="";
			include="yes"; // default
		}

		public Directory(string include, string path)
		{
			this.path=path;
			this.include=include;
		}
	}
}
