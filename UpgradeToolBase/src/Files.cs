/*
 * A typed list of File items built on CollectionBase; the indexer casts each stored item back to
 * File.
 */
using System.Collections;

namespace UpgradeToolBase
{
	public class Files : CollectionBase
	{
		public Files()
		{
		}

		public File this[int index]  
		{
			get { return ( File ) List[index]; }
			set { List[index] = value; }
		}	  

		public void Add(File file)
		{
			List.Add( file );
		}	

		public void AddRange(File[] file)
		{
			foreach (File i in file)
			{ 
				List.Add( i );
			} 
		}

		public void Remove(File file)
		{
			List.Remove(file);
		}
	}
}
