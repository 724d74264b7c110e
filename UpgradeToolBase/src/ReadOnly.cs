using System;
using System.Drawing;
using System.Windows.Forms;

namespace UpgradeToolBase
{
	/// <summary>
	/// Asks whether a read-only file may be overwritten. The answers come back as OK (yes), Yes
	/// (yes to all), No (no) and Cancel (no to all), as AspxFile and LicxFile read them.
	/// </summary>
	public class ReadOnly : Form
	{
		public ReadOnly(string fileName)
		{
			this.Text = SR.GetString("Error");
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.StartPosition = FormStartPosition.CenterScreen;
			this.MinimizeBox = false;
			this.MaximizeBox = false;
			this.ClientSize = new Size(440, 110);

			Label label = new Label();
			label.Text = fileName + "\r\n" + SR.GetString("FileIsReadOnly");
			label.SetBounds(12, 12, 416, 50);
			this.Controls.Add(label);

			Button yes = AddButton("&Yes", DialogResult.OK, 12);
			AddButton("Yes to &All", DialogResult.Yes, 118);
			AddButton("&No", DialogResult.No, 224);
			Button noToAll = AddButton("No to A&ll", DialogResult.Cancel, 330);
			this.AcceptButton = yes;
			this.CancelButton = noToAll;
		}

		private Button AddButton(string text, DialogResult result, int left)
		{
			Button button = new Button();
			button.Text = text;
			button.DialogResult = result;
			button.SetBounds(left, 72, 98, 26);
			this.Controls.Add(button);
			return button;
		}
	}
}
