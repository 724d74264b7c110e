/*
 * Two directory kinds, Win and Web, for classifying a location.
 */
namespace UpgradeToolBase
{
	public enum NADirectoryType
	{
		Win,
		Web
	}
}
