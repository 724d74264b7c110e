/*
 * Walks a folder tree depth-first and appends every .csproj and .vbproj path to ProjFiles. A
 * folder named backup can instead raise a Yes/No/Cancel prompt in which only Yes adds its
 * projects; its subfolders are walked either way. ProjFileList is created with ID, FileName,
 * DisplayName, FilePath and Upgraded columns and no rows.
 */
using System;
using System.Collections;
using System.IO;
using System.Data;
using System.Windows.Forms;

namespace UpgradeToolBase
{
	/// <summary>
	/// Summary description for DirBrowser.
	/// </summary>
	public class DirBrowser
	{
		private ArrayList	_ProjFiles	= new ArrayList();
		private bool		_SupressDialog;
		private DataTable	_ProjFileList;
		private int			_FileCount;
		private string		_Framework;
		public bool SupressDialog
		{
			get
			{
				return _SupressDialog;
			}
			set
			{
				_SupressDialog = value;
			}
		}

		public ArrayList ProjFiles 
		{
			get
			{
				return _ProjFiles;
			}
			set
			{
				_ProjFiles = value;
			}
		}

		public DataTable ProjFileList 
		{
			get
			{
				return _ProjFileList;
			}
			set
			{
				_ProjFileList = value;
			}
		}

		public int FileCount 
		{
			get
			{
				return _FileCount;
			}
			set
			{
				_FileCount = value;
			}
		}

		public string FrameWork
		{
			get
			{
				return _Framework;
			}
			set
			{
				_Framework = value;
			}
		}

		public DirBrowser()
		{
			CreateSource();
		}

		private void CreateSource()
		{
			ProjFileList = new DataTable();
			ProjFileList.Columns.Add("ID", typeof(int));
			ProjFileList.Columns.Add("FileName");
			ProjFileList.Columns.Add("DisplayName");
			ProjFileList.Columns.Add("FilePath");
			ProjFileList.Columns.Add("Upgraded", typeof(bool));
			
		}
		
		/// <summary>
		/// Answers other than Yes add nothing; the caller still walks the folder's subfolders
		/// afterwards.
		/// </summary>
		public void ShowDialog(FileInfo[] df)
		{
			DialogResult result = 
				MessageBox.Show(SR.GetString("UpgradeBackupFolder"),
				SR.GetString("Error"),
				MessageBoxButtons.YesNoCancel,
				MessageBoxIcon.Asterisk); // a message box to pop up to ask if converting backup directory is desired

			switch(result)
			{
				case DialogResult.Yes:
					foreach(FileInfo f in df)
					{
						if (f.Extension.ToLower() == ".csproj" || f.Extension.ToLower()== ".vbproj")
						{
							AddProject(f.FullName);	
						}
					}						
					break;
				
			}
		}

		/// <summary>
		/// Paths are appended as given, with no duplicate check.
		/// </summary>
		public void AddProject(string filename)
		{
			_ProjFiles.Add(filename);
		}

		public void TraverseDirectory(string path)
		{
			DirectoryInfo dir=new DirectoryInfo(path);
			FileInfo[] file=dir.GetFiles();
			
			// The prompt appears only when SupressDialog is false. Otherwise a backup folder's
			// projects are added with no prompt at all.
			if(dir.Name.ToLower()=="backup" && !SupressDialog)
				ShowDialog(file);
			else
			{
				foreach(FileInfo f in file)
				{
					if (f.Extension.ToLower() == ".csproj" || f.Extension.ToLower()== ".vbproj")
					{
						AddProject(f.FullName);						
					}
				}
			}

			string[] dirlist=System.IO.Directory.GetDirectories(path);
			foreach(string d in dirlist)
			{
				TraverseDirectory(d);
			}
		}
	}
}
