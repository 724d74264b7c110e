/*
 * Stores Solution objects in a strongly typed list built on CollectionBase.
 */
using System.Collections;

namespace UpgradeToolBase
{
	public class Solutions: CollectionBase
	{
		public Solutions()
		{
		}

		public Solution this[int index]
		{
			get
			{
				return (Solution) List[index];
			}
			set
			{
				List[index] = value;
			}
		}

		public void Add(Solution solution)
		{
			List.Add(solution);
		}

		public void AddRange(Solution[] solution)
		{
			// A null array throws, and each element, null included, is added in order.
			foreach(Solution solutionCourant in solution)
			{
				this.List.Add(solutionCourant);
			}
		}

		public void Remove(Solution solution)
		{
			List.Remove(solution);
		}
		
	}
}
