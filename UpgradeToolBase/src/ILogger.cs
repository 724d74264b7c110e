namespace UpgradeToolBase
{
	/// <summary>
	/// Interface for Logger used in logging replaced and unsupported properties, methods and events.
	/// </summary>
	public interface ILogger
	{
		/// <summary>
		/// Replaced and unsupported members are logged through these methods, and isAssembly marks
		/// assembly-level replacements.
		/// </summary>
		void Write(string str);
		void Write(string oldValue, string newValue, bool isAssembly);
		void WriteLine(string str);
		void WriteLine(string oldValue, string newValue, bool isAssembly);
		void Open();
		void Close();
	}
}
