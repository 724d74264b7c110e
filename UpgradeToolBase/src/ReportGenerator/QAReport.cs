/*
 * Collects upgrade results in an in-memory DataSet and writes them to a report file.
 * CreateEmptyData builds a ProjectMaster table and a ProjectDetails table joined by a relation on
 * ProjectId. AddReportData fills those tables and UpdateData edits detail rows, and then Write
 * saves the data as XML or delimited text according to Type. When ShouldSuppressReports is true,
 * every public method returns at once without touching the data or any file.
 */
using System;
using System.IO;
using System.Data;

namespace ReportGenerator
{
	public class QAReport
	{
		/// <summary>
		/// Starts false, so both constructors always build the empty tables. Setting it to true
		/// later turns every public method into a no-op.
		/// </summary>
		private bool shouldSuppressReports = false;
		public bool ShouldSuppressReports
		{
			get { return shouldSuppressReports; }
			set { shouldSuppressReports = value; }
		}
		public QAReport()
		{
			// The ID setter turns 0 into 1, so a report made with this constructor writes to
			// "QA-Report_1.xml".
			ID = 0;
			Name = "QA-Report";
			Type = UpgradeToolBase.ReportType.XML;
			CreateEmptyData();
		}

		public QAReport(string Name, int Id, UpgradeToolBase.ReportType type)
		{
			this.Name = Name;
			ID = Id;
			Type = type;
			CreateEmptyData();
		}

		private UpgradeToolBase.ReportType _Type;
		public UpgradeToolBase.ReportType Type
		{
			get { return _Type; }
			set { _Type = value; }
		}
		private string _Name;
		public string Name
		{
			get	{ return _Name; }
			// A null or empty name falls back to the default, so the report file name never starts
			// with "_".
			set	{ _Name =((value == null) || (value.Equals(""))) ? ("QA-Report") : value; }
		}

		private int _ID;
		public int ID
		{
			get	{ return _ID; }
			// Any value of 0 or below is stored as 1. For example, -5 gives file suffix "_1".
			set	{ _ID = (value > 0) ? value : 1; }
		}

		private DataSet _ReportData;

		private string _ReportFile;

		public void CreateEmptyData()
		{
			if (shouldSuppressReports) return;

			// Replaces any earlier DataSet, so calling this again discards all rows added so far.
			_ReportData = new DataSet(Name);
			//create master table
			DataTable dtMasterTable = new DataTable("ProjectMaster");
			DataColumn dc = new DataColumn("ProjectId", System.Type.GetType("System.Int32"));
			DataColumn dc1 = new DataColumn("Name", System.Type.GetType("System.String"));
			DataColumn dc2 = new DataColumn("Path", System.Type.GetType("System.String"));
			dtMasterTable.Columns.Add(dc);
			dtMasterTable.Columns.Add(dc1);
			dtMasterTable.Columns.Add(dc2);
			//create detail table
			DataTable dtDetailTable = new DataTable("ProjectDetails");
			DataColumn dc3 = new DataColumn("ProjectId", System.Type.GetType("System.Int32"));
			DataColumn dc4 = new DataColumn("File", System.Type.GetType("System.String"));
			DataColumn dc5 = new DataColumn("ReportString", System.Type.GetType("System.String"));
			DataColumn dc6 = new DataColumn("Pass", System.Type.GetType("System.Boolean"));
			dtDetailTable.Columns.Add(dc3);
			dtDetailTable.Columns.Add(dc4);
			dtDetailTable.Columns.Add(dc5);
			dtDetailTable.Columns.Add(dc6);

		    _ReportData.Tables.Add(dtMasterTable);
		    _ReportData.Tables.Add(dtDetailTable);

			//create relation
			DataRelation dr = new DataRelation("MasterDetails", dtMasterTable.Columns[0],																dtDetailTable.Columns[0]);
			// The relation also creates constraints, so ProjectMaster.ProjectId must be unique and
			// a detail row needs a master row with the same id added first.
			_ReportData.Relations.Add(dr);
		}

		private void WriteXMLReport()
		{
			if (shouldSuppressReports) return;

			// The path is relative, so the file goes to the current working directory, and an
			// existing file with that name is overwritten.
			_ReportFile = Name + "_" + ID + ".xml";
			StreamWriter sw = new StreamWriter(_ReportFile);
			_ReportData.WriteXml(sw, XmlWriteMode.WriteSchema);
			sw.Close();
		}

		private void WriteTextReport(UpgradeToolBase.ReportType t)
		{
			if (shouldSuppressReports) return;

			// Write only passes the comma or tab types, so this fallback is not used by Write.
			char delim = (char)(64); //invalid char
			if(t == UpgradeToolBase.ReportType.CommDelimitedText)
				delim = ',';
			else if(t == UpgradeToolBase.ReportType.TabDelimitedText)
				delim = '\t';

			_ReportFile = Name + "_" + ID + ".txt";
			StreamWriter sw = new StreamWriter(_ReportFile);

			// Only the first table (ProjectMaster) is written. Detail rows appear only in the XML
			// output.
			DataTable dt = _ReportData.Tables[0];
			foreach(DataRow dr in dt.Rows)
			{ // for each new row write to file
				object[] itemObjs = dr.ItemArray;
				foreach(Object itemObj in itemObjs)
				{
					// A delimiter follows every value, the last one included. A row (3, "App",
					// "dir") becomes "3,App,dir," in comma mode.
					sw.Write((itemObj.ToString() + delim.ToString()));
				}
				sw.WriteLine();
			}
			sw.Close();
		}

		public void Write(DataTable dt)
		{
			if (shouldSuppressReports) return;

			// The caller's table is written together with the two built-in tables.
			_ReportData.Tables.Add(dt);
			switch(Type)
			{
				case UpgradeToolBase.ReportType.XML:
					WriteXMLReport();
					break;
				case UpgradeToolBase.ReportType.CommDelimitedText:
				case UpgradeToolBase.ReportType.TabDelimitedText:
					WriteTextReport(Type);
					break;
			}
			// Removes every table, including ProjectMaster and ProjectDetails, so CreateEmptyData
			// must run again before more data is added.
			_ReportData.Tables.Clear();
		}

		public void Write()
		{
			if (shouldSuppressReports) return;

			switch(Type)
			{
				case UpgradeToolBase.ReportType.XML:
					WriteXMLReport();
					break;
				case UpgradeToolBase.ReportType.CommDelimitedText:
				case UpgradeToolBase.ReportType.TabDelimitedText:
					WriteTextReport(Type);
					break;
			}
		}

		public void AddReportData(int id, string file, string rString, bool pass, UpgradeToolBase.ReportDataType t)
		{
			if (shouldSuppressReports) return;

			// Only the file name and directory are used; the file itself is not opened.
			FileInfo fi = new FileInfo(file);
			string ext = fi.Extension;
			switch(t)
			{
				case UpgradeToolBase.ReportDataType.Project:
					//add to master data
					DataTable masterTable = _ReportData.Tables["ProjectMaster"];
					DataRow dr = masterTable.NewRow();
					dr[0] = id;
					// Removes the extension. For "App.csproj", ext is ".csproj" and the stored
					// name is "App". A name with no extension gives an empty string, because
					// IndexOf("") is 0.
					dr[1] = fi.Name.Substring(0, fi.Name.IndexOf(ext));
					dr[2] = fi.DirectoryName;
					masterTable.Rows.Add(dr);
					break;
				case UpgradeToolBase.ReportDataType.Assembly:
				// Assembly and Aspx entries both go to the detail table. Any other data type is
				// ignored.
				case UpgradeToolBase.ReportDataType.Aspx:
					//add to details
					DataTable detailTable = _ReportData.Tables["ProjectDetails"];
					DataRow detailRow = detailTable.NewRow();
					detailRow[0] = id;
					detailRow[1] = fi.Name;
					detailRow[2] = rString;
					detailRow[3] = pass;
					detailTable.Rows.Add(detailRow);
					break;
			}
		}

		public void UpdateData(int id, string file, string message, bool pass)
		{
			if (shouldSuppressReports) return;

			DataTable detailTable = _ReportData.Tables["ProjectDetails"];
			//locate the row
			FileInfo fi = new FileInfo(file);
			// Matches on project id and bare file name only, not the directory. Single quotes are
			// doubled so the filter expression stays valid.
			string selectCondition = "ProjectId = " + id + " and File = '" + fi.Name.Replace("'", "''") + "'";
			DataRow[] drs = detailTable.Select(selectCondition);
			// Every matching row is updated. If there is no match, nothing changes.
			foreach(DataRow dr in drs)
			{
				dr["ReportString"] =  message;
				dr["Pass"] = pass;
			}
		}

		public DataTable GetReport()
		{
			if (shouldSuppressReports) return null;

			// Returns the master table only, because it was added first.
			return _ReportData.Tables[0];
		}

		public string GetXMLReport()
		{
			if (shouldSuppressReports) return string.Empty;
			return _ReportData.GetXml();
		}
	}
}
