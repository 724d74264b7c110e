/*
 * Category attached to each report entry: project, assembly or ASPX page.
 */
namespace UpgradeToolBase
{
	public enum ReportDataType
	{
		Project,
		Assembly,
		Aspx
	}
}
