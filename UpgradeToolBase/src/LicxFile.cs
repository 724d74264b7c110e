using System;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace UpgradeToolBase
{
	/// <summary>
	/// This class is used for updating Licx file. 
	/// You can pass FileName under Licx which you would want to Upgrade and boolean value which tells 
	/// program to take backup or not.
	/// 
	/// After upgradation it will give bSuccess variable which is set to true if File successfully upgrated.
	/// Also you need to set the ProjID as well, That ProjID will be used when we come to report generation.
	/// </summary>
	public class LicxFile
	{
		private int _ProjID;
		private string _FileName;
		private FileLogger _logger;
		public bool bSuccess;

		/// <summary>
		/// Gets/Sets the Project ID used in the report
		/// </summary>
		public int ProjID
		{
			get { return this._ProjID; }
			set { this._ProjID = value; }
		}

		/// <summary>
		/// Gets/Sets the FileName
		/// </summary>
		public String FileName
		{
			get { return this._FileName; }
			set { this._FileName = value; }
		}

		public LicxFile()
		{
			this._logger = Utility.GetLogger();
		}

		/// <summary>
		/// Removes every line naming the suite, after an optional backup. Results go to the shared
		/// report and to bSuccess, and errors are shown in a message box instead of being thrown.
		/// </summary>
		public void Upgrade(bool backup)
		{	
			ReportGenerator.QAReport report = Utility.GetReportObject();

			if(System.IO.File.Exists(this.FileName) == false)
			{
				report.AddReportData(this.ProjID, this.FileName, "File does not exists", false, ReportDataType.Aspx);
				return;
			}
			Encoding enc = null;
			try
			{
				// The same encoding reads and writes the file, so the kept lines round-trip
				// through one code page. It falls back to UTF-8, then ASCII, if the ANSI code page
				// can't be loaded.
				enc = Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage);
			}
			catch(System.NotSupportedException)
			{
				enc = Encoding.UTF8;
			}
			catch(System.Exception)
			{
				enc = Encoding.ASCII;
			}

			try
			{
				//First check whether the file is read only or not
				bool writeFile = false;

				if(Utility.IsFileReadOnly(this.FileName) == true)
				{
					FileAttributes fileattributes = System.IO.File.GetAttributes(FileName);
					// The dialog appears only until the user picks a to-all answer. After that the
					// stored choice decides for every later file.
					if(Utility.OverwriteReadOnly == OverwriteReadOnly.None)
					{
						ReadOnly dlg = new ReadOnly(this.FileName);
						System.Windows.Forms.DialogResult dlgResult = dlg.ShowDialog();
		
						switch(dlgResult)
						{
							case DialogResult.OK :
								writeFile = true;
								// Subtracting the flag clears only the read-only bit, when that
								// bit is set, and keeps the other attributes.
								System.IO.File.SetAttributes(this.FileName, fileattributes - (int)FileAttributes.ReadOnly);
								break;
							case DialogResult.Yes :
								writeFile = true;
								System.IO.File.SetAttributes(this.FileName, fileattributes - (int)FileAttributes.ReadOnly);
								Utility.OverwriteReadOnly = OverwriteReadOnly.YesToAll;
								break;
							case DialogResult.No :
								writeFile = false;
								break;
							case DialogResult.None :
							case DialogResult.Cancel :
								writeFile = false;
								Utility.OverwriteReadOnly = OverwriteReadOnly.NoToAll;
								break;
						}
					}
					else
					{
						System.IO.File.SetAttributes(this.FileName, fileattributes - (int)FileAttributes.ReadOnly);
					}
				}
				else
				{
					writeFile = true;
				}
		
				// When the stored choice skipped the dialog, writeFile is still false, so only
				// YesToAll lets the file be rewritten.
				if(writeFile || Utility.OverwriteReadOnly == OverwriteReadOnly.YesToAll)
				{
					
					Utility.Backup(FileName,backup, this._logger);

					StreamReader reader = new StreamReader(FileName,enc);
					string str = reader.ReadLine();

					StringBuilder strNewContent = new StringBuilder();
			
					while (str != null)
					{
						// The match ignores case. Every kept line is written back ending in CRLF,
						// even a last line that had none.
						if( str.ToLower().IndexOf("infragistics") == -1)
						{
							strNewContent.Append(str+"\r\n");
						}
						str = reader.ReadLine();
					}

					reader.Close();

					StreamWriter writer = new StreamWriter(FileName, false, enc);
					writer.Write(strNewContent.ToString());
					writer.Close();

					report.UpdateData(this.ProjID, this.FileName, "File Updated Successfully",true);
					this.bSuccess = true;
				}
				else
				{
					report.UpdateData(this.ProjID, this.FileName,"File Is Read Only", false);
					this.bSuccess = false;
				}
			}
			catch(Exception ex)
			{
				// bSuccess is not touched on this path and keeps its earlier value.
				report.UpdateData(this.ProjID,  this.FileName, ex.Message,false);
				MessageBox.Show(ex.Message + ": "+ this.FileName,"ERROR!",MessageBoxButtons.OK , MessageBoxIcon.Hand);
			}
		}
	}
}
