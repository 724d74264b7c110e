/*
 * Callback signature for progress events, carrying a ShowProgressArgs payload.
 */
namespace UpgradeToolBase
{
	public delegate void ShowProgressHandler(object sender, ShowProgressArgs e);
}
