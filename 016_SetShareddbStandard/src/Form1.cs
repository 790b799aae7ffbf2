/*
 * Lets the user pick one of the standards_<name>.db files in the working directory and make it the
 * active standard. On load, the list shows each such file by its middle part in upper case, and
 * the form closes if no file matches. Apply maps the choice back to lower case, copies the
 * matching .db and .sh over standards.db and standards.sh, then deletes standards.pf. Any I/O or
 * access error is shown in a message box.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;

namespace SetShareddbStandard
{
	/// <summary>
	/// Summary description for Form1.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label AvailableStandardsLabel;
		private System.Windows.Forms.Button SetStandard;
		private System.Windows.Forms.Button Dismiss;
		private System.Windows.Forms.ListBox TargetStandardList;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.AvailableStandardsLabel = new System.Windows.Forms.Label();
			this.SetStandard = new System.Windows.Forms.Button();
			this.Dismiss = new System.Windows.Forms.Button();
			this.TargetStandardList = new System.Windows.Forms.ListBox();
			this.SuspendLayout();
			// 
			// AvailableStandardsLabel
			// 
			this.AvailableStandardsLabel.Location = new System.Drawing.Point(8, 8);
			this.AvailableStandardsLabel.Name = "AvailableStandardsLabel";
			this.AvailableStandardsLabel.Size = new System.Drawing.Size(176, 24);
			this.AvailableStandardsLabel.TabIndex = 1;
			this.AvailableStandardsLabel.Text = "Available standards :";
			// 
			// SetStandard
			// 
			this.SetStandard.Location = new System.Drawing.Point(8, 200);
			this.SetStandard.Name = "SetStandard";
			this.SetStandard.Size = new System.Drawing.Size(72, 23);
			this.SetStandard.TabIndex = 2;
			this.SetStandard.Text = "Apply";
			this.SetStandard.Click += new System.EventHandler(this.SetStandard_Click);
			// 
			// Dismiss
			// 
			this.Dismiss.Location = new System.Drawing.Point(104, 200);
			this.Dismiss.Name = "Dismiss";
			this.Dismiss.Size = new System.Drawing.Size(72, 23);
			this.Dismiss.TabIndex = 3;
			this.Dismiss.Text = "Dismiss";
			this.Dismiss.Click += new System.EventHandler(this.Dismiss_Click);
			// 
			// TargetStandardList
			// 
			this.TargetStandardList.Location = new System.Drawing.Point(8, 32);
			this.TargetStandardList.Name = "TargetStandardList";
			this.TargetStandardList.Size = new System.Drawing.Size(168, 160);
			this.TargetStandardList.TabIndex = 4;
			// 
			// Form1
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(184, 230);
			this.Controls.Add(this.TargetStandardList);
			this.Controls.Add(this.Dismiss);
			this.Controls.Add(this.SetStandard);
			this.Controls.Add(this.AvailableStandardsLabel);
			this.Name = "Form1";
			this.Text = "Shareddb standard";
			this.Load += new System.EventHandler(this.Form1_Load);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new Form1());
		}

		private void Form1_Load(object sender, System.EventArgs e)
		{
			DirectoryInfo d = new DirectoryInfo(Directory.GetCurrentDirectory());
			FileInfo[] dbfiles = d.GetFiles("standards_*.db");

			foreach(FileInfo fi in dbfiles) {
				// For "standards_iso.db": fb is 9, fo is 12, and Substring(10, 2) gives "iso";
				// "standards_.db" yields an empty name and is skipped.
				int fo = fi.Name.LastIndexOf(".");
				int fb = fi.Name.IndexOf("_");
				string name = fi.Name.Substring(fb + 1, fo - fb - 1);
				if (name.Length > 0) {
					TargetStandardList.Items.Add(name.ToUpper());
				}
			}

			// This tests the number of matching files, not the number of listed names, so a folder
			// holding only "standards_.db" stays open with an empty list.
			if (dbfiles.Length == 0) {
				MessageBox.Show("No standard files found in the current directory, closing.", "Shareddb files not found");
				this.Close();
			}

		}

		private void Dismiss_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void SetStandard_Click(object sender, System.EventArgs e)
		{
			if (TargetStandardList.SelectedItem == null)
			{
				MessageBox.Show("No standard have been selected, unable to set it.", "No standard selected");
				return;
			}
			// Lower-casing reverses the ToUpper applied when listing, giving names such as
			// "standards_iso.db".
			string std = TargetStandardList.SelectedItem.ToString().ToLower();

			string prefix = "standards_";

			string targetdb = prefix + std + ".db";
			string targetsh = prefix + std + ".sh";
			
			string db = "standards.db";
			string sh = "standards.sh";
			string pf = "standards.pf";
			try
			{
				FileInfo fsrcdb = new FileInfo(targetdb);
				FileInfo fsrcsh = new FileInfo(targetsh);
				FileInfo fsrcpf = new FileInfo(pf);

				// The .sh is opened for reading before the .db is copied, so a missing or locked
				// .sh fails before the .db is replaced.
				using (fsrcsh.OpenRead())
					fsrcdb.CopyTo(db, true);
				fsrcsh.CopyTo(sh, true);
				// FileInfo.Delete does not throw when the file is absent.
				fsrcpf.Delete();
			}
			catch (IOException e2)
			{
				// Returning here skips the success message; an error raised after the .db copy
				// leaves that copy in place.
				MessageBox.Show("Could not overwrite the existing standard. Reason :\n" + e2.Message, "An error occured");
				return;
			}
			catch (UnauthorizedAccessException e3)
			{
				MessageBox.Show("Could not overwrite the existing standard. Reason :\n" + e3.Message, "An error occured");
				return;
			}

			MessageBox.Show("Standard successfully set", "Success");

		}
	}
}
