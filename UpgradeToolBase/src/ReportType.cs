/*
 * Output formats for a report: XML, or comma- or tab-delimited text.
 */
namespace UpgradeToolBase
{
	public enum ReportType
	{
		XML,
		CommDelimitedText,
		TabDelimitedText
	}
}
