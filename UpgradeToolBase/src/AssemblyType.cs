/*
 * Two CLR generations that an assembly can be classified as.
 */
namespace UpgradeToolBase
{
	public enum AssemblyType
	{
		CLR1,
		CLR2
	}
}
