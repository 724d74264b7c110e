/*
 * Three project format versions that a project can be tagged with.
 */
namespace UpgradeToolBase
{
	public enum ProjectType
	{
		VS2002,
		VS2003,
		VS2005
	}
}
