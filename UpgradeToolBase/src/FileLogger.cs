/*
 * Appends ASCII text to a log file, mostly records of upgraded or replaced files, each stamped
 * with the current date and time. Open must come first: it makes sure the settings directory
 * exists, opens the file for appending (or creates it), sets isOpen and writes a dated header.
 * Every Write and WriteLine overload returns without doing anything while isOpen is false. Close
 * flushes and closes the stream and clears isOpen, so later writes are ignored until Open is
 * called again.
 */
using System;
using System.IO;
using System.Text;

namespace UpgradeToolBase
{
	/// <summary>
	/// This class implements <c>ILogger</c> interface for logging in file.
	/// </summary>
	public sealed class FileLogger : ILogger
	{
		/// <summary>
		/// Valid only while isOpen is true, meaning between a successful Open and Close.
		/// </summary>
		private FileStream loggerFile;
		private string filename;
		private bool isOpen;

        /// <summary>
        /// Gets the FileName
        /// </summary>
		internal string Filename
		{
			get
			{
				return this.filename;
			}
		}

		public FileLogger()
		{
			this.filename = "ProjectUpgradeLog.txt";
		}

		public FileLogger(string filename)
		{
			this.filename = filename;
		}

		/// <summary>
		/// Any failure is swallowed and isOpen stays false, so a later Write or Close does nothing.
		/// </summary>
		public void Open()
		{
			try
			{
                string SettingsPath = Utility.getSettingsPath();

                if (!System.IO.Directory.Exists(SettingsPath))
                {
                    System.IO.Directory.CreateDirectory(SettingsPath);
                }

                if (System.IO.File.Exists(filename))
                {
                    // An existing log keeps its content, and new text goes at the end.
                    loggerFile = new FileStream(filename, FileMode.Append, FileAccess.Write);
                }
                else
                {
                    loggerFile = new FileStream(filename, FileMode.OpenOrCreate, FileAccess.Write);
                }
				// This has to be set before the header is written, because Write returns at once
				// while isOpen is false and the header would be lost.
				this.isOpen = true;
                this.Write("\r\n----------- " + SR.GetString("Logger_DateTime") + " : " + System.DateTime.Now + "-----------\r\n");
			}
			catch(Exception)
			{
			}
		}

		public void Close()
		{
			if(this.isOpen == true)
			{
				this.loggerFile.Flush();
				this.loggerFile.Close();
				this.isOpen = false;
			}
		}

		public void Write(string str)
		{
			if(this.isOpen == false)
				return;
			// ASCII encoding turns any non-ASCII character, such as an accented letter in a path,
			// into '?'.
			ASCIIEncoding encoding = new ASCIIEncoding();
			byte[] buffer = encoding.GetBytes(str);

			loggerFile.Write(buffer, 0, buffer.Length);
		}

		public void Write(string oldValue, string newValue, bool isAssembly)
		{
			if(this.isOpen == false)
				return;
			ASCIIEncoding encoding = new ASCIIEncoding();
			byte[] buffer;

			// A file record is two lines: the upgraded-file label with newValue, then the backup
			// label with oldValue, each followed by a tab and the timestamp. The second line has
			// no line break, so WriteLine adds it.
			if (!isAssembly)
			{
				buffer = encoding.GetBytes(SR.GetString("Logger_UpgradedFile") + newValue);
				loggerFile.Write(buffer, 0, buffer.Length);
				buffer = encoding.GetBytes("\t");
				loggerFile.Write(buffer, 0, buffer.Length);
				
				string txt = System.DateTime.Now.ToShortDateString() + " " + System.DateTime.Now.ToShortTimeString();
				buffer = encoding.GetBytes(txt);
				loggerFile.Write(buffer, 0, buffer.Length);
				buffer=encoding.GetBytes("\r\n");
				loggerFile.Write(buffer, 0, buffer.Length);

				buffer = encoding.GetBytes(SR.GetString("Logger_BackupFile") + oldValue);
				loggerFile.Write(buffer, 0, buffer.Length);
				buffer = encoding.GetBytes("\t");
				loggerFile.Write(buffer, 0, buffer.Length);
				
				txt = System.DateTime.Now.ToShortDateString() + " " + System.DateTime.Now.ToShortTimeString();
				buffer = encoding.GetBytes(txt);
				loggerFile.Write(buffer, 0, buffer.Length);
				return;
			}
			// Write("a.dll", "b.dll", true) writes "a.dll is replaced by b.dll", a tab, then the
			// short date and time, with no line break.
			buffer = encoding.GetBytes(oldValue);
			loggerFile.Write(buffer, 0, buffer.Length);
			buffer = encoding.GetBytes(" is replaced by ");
			loggerFile.Write(buffer, 0, buffer.Length);
			buffer = encoding.GetBytes(newValue);
			loggerFile.Write(buffer, 0, buffer.Length);
			buffer = encoding.GetBytes("\t");
			loggerFile.Write(buffer, 0, buffer.Length);
				
			string text = System.DateTime.Now.ToShortDateString() + " " + System.DateTime.Now.ToShortTimeString();
			buffer = encoding.GetBytes(text);
			loggerFile.Write(buffer, 0, buffer.Length);
		}

		public void WriteLine(string str)
		{
			this.Write(str + "\r\n");
		}

		public void WriteLine(string oldValue, string newValue, bool isAssembly)
		{
			this.Write(oldValue, newValue, isAssembly);
			// Ends the record that the three-argument Write leaves unterminated.
			this.Write("\r\n");
		}
	}
}
