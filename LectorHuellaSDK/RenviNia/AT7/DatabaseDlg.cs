/*
 * A dialog over a Database object that lists stored users, deletes one or all of them, loads a
 * template file, and switches storage between a disk folder and a flash device. Each action calls
 * into the database and then refresh_List rebuilds the list from GetNameList. That rebuild also
 * resets which delete buttons are usable. The path box and radio buttons are filled from the
 * database's fields on Load.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace RenviNia.AT7
{
	/// <summary>
	/// Summary description for DatabaseDlg.
	/// </summary>
	public class DatabaseDlg : Form
	{
		#region Fields

		private System.Windows.Forms.Button done;
		private System.Windows.Forms.ListBox userList;
		private System.Windows.Forms.Button delete;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.TextBox databasepath;
		private System.Windows.Forms.GroupBox groupBox2;
		private System.Windows.Forms.Button deleteall;
		private System.Windows.Forms.OpenFileDialog loadFileDialog1;
		private System.Windows.Forms.Button loadtemplate;
		private System.Windows.Forms.FolderBrowserDialog browserDialog1;
		private System.Windows.Forms.Button browseto;
		private System.Windows.Forms.RadioButton useFileSystem;
		private System.Windows.Forms.RadioButton useSecureFlash;
		private Database dBase;


		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		#endregion
		
		#region Constructors and Initialization 
        //Added -- The user should be able to choose the installation path of their database
        public DatabaseDlg(Database dBase) 
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			// Both delete buttons start disabled; refresh_List and a list selection enable them
			// later.
			delete.Enabled = false;
			deleteall.Enabled = false;
			this.dBase = dBase;
			browserDialog1.SelectedPath = dBase.m_storagePath;
		}
        //Added -- This method will choose the path of the database and the sync storage between the database
        //and where the user has chosen to put the it if a change was made by the user
        private void browseto_Click(object sender, System.EventArgs e)
		{
			browserDialog1.RootFolder = Environment.SpecialFolder.MyComputer;
            browserDialog1.SelectedPath = dBase.m_storagePath;
			if(DialogResult.OK == browserDialog1.ShowDialog())
			{
				databasepath.Text = browserDialog1.SelectedPath;
				Cursor = Cursors.WaitCursor;
                // The path box is updated before the sync, and the wait cursor is shown while
                // SyncStorage runs on the chosen folder.
                dBase.SyncStorage(browserDialog1.SelectedPath);
				Cursor = Cursors.Default;
				refresh_List();
			}
		}

		private void DatabaseDlg_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{

		}

		private void DatabaseDlg_Load(object sender, System.EventArgs e)
		{
			databasepath.Text = dBase.m_storagePath; 
			if (dBase.m_NoFlashAvailable)
			{
				useSecureFlash.Enabled = false;
				useFileSystem.Checked = true;
			}
			else if (!dBase.m_usingFlash)
				useFileSystem.Checked = true;
			else
				useSecureFlash.Checked = true;
			refresh_List();
			// Attached only after the initial Checked state is set above, so opening the dialog
			// does not run a storage switch that would empty the list and resync.
			useSecureFlash.CheckedChanged += new EventHandler(useSecureFlash_CheckedChanged);
			useFileSystem.CheckedChanged += new EventHandler(useFileSystem_CheckedChanged);
		}
        // Added -- Selects the user in the List box in the and delete the record.
        private void delete_Click(object sender, System.EventArgs e)
        {
            // Items are read as name_fN; for "ana_f3" LastIndexOf gives 3, so the name is "ana"
            // and the finger 3. Splitting at the last "_f" keeps names that themselves contain
            // "_f" whole.
            string name_finger  = userList.SelectedItem.ToString();
            
            int l = name_finger.LastIndexOf("_f");
            string name = name_finger.Substring(0, l);
            string fing = name_finger.Substring(l+2, name_finger.Length-l-2);
            
            dBase.DelUser(name, Convert.ToInt32(fing));

            refresh_List();
        }
		private void deleteall_Click(object sender, System.EventArgs e)
		{
			dBase.DelAllUsers(true);
			refresh_List();
		}
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		private void done_Click(object sender, System.EventArgs e)
		{
			// Setting DialogResult before Close makes ShowDialog report OK to the caller.
			DialogResult = DialogResult.OK;
			Close();
		}
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.done = new System.Windows.Forms.Button();
			this.userList = new System.Windows.Forms.ListBox();
			this.delete = new System.Windows.Forms.Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.useSecureFlash = new System.Windows.Forms.RadioButton();
			this.useFileSystem = new System.Windows.Forms.RadioButton();
			this.databasepath = new System.Windows.Forms.TextBox();
			this.browseto = new System.Windows.Forms.Button();
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.loadtemplate = new System.Windows.Forms.Button();
			this.deleteall = new System.Windows.Forms.Button();
			this.loadFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.browserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
			this.groupBox1.SuspendLayout();
			this.groupBox2.SuspendLayout();
			this.SuspendLayout();
			// 
			// done
			// 
			this.done.Location = new System.Drawing.Point(115, 335);
			this.done.Name = "done";
			this.done.Size = new System.Drawing.Size(75, 23);
			this.done.TabIndex = 0;
			this.done.Text = "OK";
			this.done.Click += new System.EventHandler(this.done_Click);
			// 
			// userList
			// 
			this.userList.Location = new System.Drawing.Point(20, 155);
			this.userList.Name = "userList";
			this.userList.Size = new System.Drawing.Size(168, 160);
			this.userList.TabIndex = 1;
			this.userList.SelectedIndexChanged += new System.EventHandler(this.userList_SelectedIndexChanged);
			// 
			// delete
			// 
			this.delete.Location = new System.Drawing.Point(190, 90);
			this.delete.Name = "delete";
			this.delete.Size = new System.Drawing.Size(90, 23);
			this.delete.TabIndex = 2;
			this.delete.Text = "Borrar";
			this.delete.Click += new System.EventHandler(this.delete_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.useSecureFlash);
			this.groupBox1.Controls.Add(this.useFileSystem);
			this.groupBox1.Controls.Add(this.databasepath);
			this.groupBox1.Controls.Add(this.browseto);
			this.groupBox1.Location = new System.Drawing.Point(10, 10);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(290, 117);
			this.groupBox1.TabIndex = 3;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Ubicación Base de Datos";
			this.useSecureFlash.Location = new System.Drawing.Point(15, 80);
			this.useSecureFlash.Name = "useSecureFlash";
			this.useSecureFlash.Size = new System.Drawing.Size(248, 31);
			this.useSecureFlash.TabIndex = 7;
			this.useSecureFlash.Text = "Usar dispositivo de almacenamiento PBA (si está disponible)";
			// 
			// useFileSystem
			// 
			this.useFileSystem.Location = new System.Drawing.Point(15, 20);
			this.useFileSystem.Name = "useFileSystem";
			this.useFileSystem.Size = new System.Drawing.Size(140, 24);
			this.useFileSystem.TabIndex = 6;
			this.useFileSystem.Text = "Utilizar carpeta en disco";
			// 
			// databasepath
			// 
			this.databasepath.Location = new System.Drawing.Point(25, 45);
			this.databasepath.Name = "databasepath";
			this.databasepath.ReadOnly = true;
			this.databasepath.Size = new System.Drawing.Size(216, 20);
			this.databasepath.TabIndex = 0;
			// 
			// browseto
			// 
			this.browseto.Location = new System.Drawing.Point(250, 45);
			this.browseto.Name = "browseto";
			this.browseto.Size = new System.Drawing.Size(24, 23);
			this.browseto.TabIndex = 5;
			this.browseto.Text = "...";
			this.browseto.Click += new System.EventHandler(this.browseto_Click);
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.loadtemplate);
			this.groupBox2.Controls.Add(this.deleteall);
			this.groupBox2.Controls.Add(this.delete);
			this.groupBox2.Location = new System.Drawing.Point(10, 133);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(290, 190);
			this.groupBox2.TabIndex = 4;
			this.groupBox2.TabStop = false;
			this.groupBox2.Text = "Lista de usuarios en BD";
			// 
			// loadtemplate
			// 
			this.loadtemplate.Location = new System.Drawing.Point(190, 30);
			this.loadtemplate.Name = "loadtemplate";
			this.loadtemplate.Size = new System.Drawing.Size(90, 23);
			this.loadtemplate.TabIndex = 6;
			this.loadtemplate.Text = "Cargar huella";
			this.loadtemplate.Click += new System.EventHandler(this.loadtemplate_Click);
			// 
			// deleteall
			// 
			this.deleteall.Location = new System.Drawing.Point(190, 120);
			this.deleteall.Name = "deleteall";
			this.deleteall.Size = new System.Drawing.Size(90, 23);
			this.deleteall.TabIndex = 5;
			this.deleteall.Text = "Borrar todo";
			this.deleteall.Click += new System.EventHandler(this.deleteall_Click);
			// 
			// loadFileDialog1
			// 
			this.loadFileDialog1.FileName = "template.m4t";
			this.loadFileDialog1.Filter = "Data files|*.m4t";
			this.loadFileDialog1.Title = "Location of Secure Templates";
			// 
			// browserDialog1
			// 
			this.browserDialog1.Description = "Location of Secure Templates";
			// 
			// DatabaseDlg
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(148)))), ((int)(((byte)(153)))));
			this.ClientSize = new System.Drawing.Size(309, 366);
			this.Controls.Add(this.userList);
			this.Controls.Add(this.done);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.groupBox2);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
            this.Name = "DatabaseDlg";
            this.Opacity = 0.95;
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Base de datos de huellas";
			this.Load += new System.EventHandler(this.DatabaseDlg_Load);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.DatabaseDlg_Closing);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.groupBox2.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion //Windows Form Designer generated code
		#endregion
		
		#region Routines
		private void loadtemplate_Click(object sender, System.EventArgs e)
		{
			// The picker starts in the current storage folder and accepts only existing files
			// before the choice goes to LoadTemplate.
			loadFileDialog1.CheckFileExists = true;
			loadFileDialog1.InitialDirectory = dBase.m_storagePath;
			if(DialogResult.OK == loadFileDialog1.ShowDialog())
			{
				dBase.LoadTemplate(loadFileDialog1.FileName);
				refresh_List();
			}
		}
        // Added -- This method holds all the users in the data base in the List Box.
        private void refresh_List()
		{
			userList.Items.Clear();
			string[] nameList = dBase.GetNameList(true);
			for (int i=0;i<nameList.Length;i++)
			{
				userList.Items.Add(nameList[i]);
			}
			// Delete-all is usable only when there are entries; single delete waits for a new
			// selection, since clearing the items removed it.
			deleteall.Enabled = nameList.Length > 0;
			delete.Enabled = false;
		}
        // Button for Database folder in File System
		private void useFileSystem_CheckedChanged(object sender, System.EventArgs e)
		{
			// CheckedChanged fires both when a radio button is checked and when it is unchecked,
			// so work only runs for the one that became checked.
			if (useFileSystem.Checked)
			{
				userList.Items.Clear();
				// The list is emptied and DelAllUsers(false) is called before SyncStorage reads
				// the folder shown in the path box.
				dBase.DelAllUsers(false);
				dBase.m_usingFlash = false;
				Cursor = Cursors.WaitCursor;
				dBase.SyncStorage(databasepath.Text);
				Cursor = Cursors.Default;
				refresh_List();
			}
		}

		private void userList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			delete.Enabled = userList.SelectedIndex >= 0;
		}

		private void useSecureFlash_CheckedChanged(object sender, System.EventArgs e)
		{
			if (useSecureFlash.Checked)
			{
				userList.Items.Clear();
				dBase.DelAllUsers(false);
				dBase.m_usingFlash = true;
				Cursor = Cursors.WaitCursor;
				// Flash mode syncs with an empty path. If the database then reports no flash, the
				// option is disabled and useFileSystem is checked. That runs its handler, which
				// resyncs from the disk folder.
				dBase.SyncStorage("");
				Cursor = Cursors.Default;
				if (dBase.m_NoFlashAvailable)
				{
					useSecureFlash.Enabled = false;
					useFileSystem.Checked = true;
				}
				else
					refresh_List();
			}
		}
		#endregion
	}
}
