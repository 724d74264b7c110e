/*
 * Overwrite choices; Ignore and None are aliases of NotSet, value zero.
 */
namespace UpgradeToolBase
{
	public enum OverwriteReadOnly
	{
		NotSet,
		YesToAll,
		NoToAll,
		Ignore = NotSet,
		None = NotSet
	}
}
