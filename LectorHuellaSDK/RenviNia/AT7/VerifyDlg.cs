/*
 * A modal picker that shows a given list of names and leaves the chosen one in userNameString. OK
 * means an item was picked, and Cancel clears the name.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace RenviNia.AT7
{
	/// <summary>
	/// Summary description for VerifyDlg.
	/// </summary>
	public class VerifyDlg : Form
	{
		#region Fields

		private System.Windows.Forms.Button okbutton;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.ListBox userList;
		/// <summary>
		/// Read by the caller after ShowDialog; it also changes on every selection, not only on OK.
		/// </summary>
		public string userNameString;
		private string[] nameList;
		private System.Windows.Forms.Button cancelbutton;
		private Container components = null;
		#endregion
		
		#region Constructors and Initialization 
		public VerifyDlg(string[] nameListArray)
		{
			// The array is only stored here and is copied into the list box when the form loads.
			nameList = nameListArray;
			InitializeComponent();
		}
        // Added -- Will cancelled the action that the user has chosen. 
        private void cancelbutton_Click(object sender, System.EventArgs e)
        {
            userNameString = "";
            DialogResult = DialogResult.Cancel;
            Close();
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
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.okbutton = new System.Windows.Forms.Button();
			this.label1 = new System.Windows.Forms.Label();
			this.userList = new System.Windows.Forms.ListBox();
			this.cancelbutton = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// okbutton
			// 
			this.okbutton.Location = new System.Drawing.Point(56, 160);
			this.okbutton.Name = "okbutton";
			this.okbutton.Size = new System.Drawing.Size(75, 23);
			this.okbutton.TabIndex = 1;
			this.okbutton.Text = "OK";
			this.okbutton.Click += new System.EventHandler(this.okbutton_Click);
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(32, 16);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(216, 23);
			this.label1.TabIndex = 1;
			this.label1.Text = "Escoge la plantilla con la cual se va a verificar:";
			// 
			// userList
			// 
			this.userList.Location = new System.Drawing.Point(56, 40);
			this.userList.Name = "userList";
			this.userList.Size = new System.Drawing.Size(176, 108);
			this.userList.TabIndex = 2;
			this.userList.SelectedIndexChanged += new System.EventHandler(this.userList_SelectedIndexChanged);
			// 
			// cancelbutton
			// 
			this.cancelbutton.Location = new System.Drawing.Point(160, 160);
			this.cancelbutton.Name = "cancelbutton";
			this.cancelbutton.Size = new System.Drawing.Size(75, 23);
			this.cancelbutton.TabIndex = 3;
			this.cancelbutton.Text = "Cancelar";
			this.cancelbutton.Click += new System.EventHandler(this.cancelbutton_Click);
			// 
			// VerifyDlg
			// 
			this.AcceptButton = this.okbutton;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(148)))), ((int)(((byte)(153)))));
			this.ClientSize = new System.Drawing.Size(290, 195);
			this.Controls.Add(this.cancelbutton);
			this.Controls.Add(this.userList);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.okbutton);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "VerifyDlg";
            this.Opacity = 0.95;
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Verificación de huella de usuario";
			this.Load += new System.EventHandler(this.VerifyDlg_Load);
			this.ResumeLayout(false);

		}
		#endregion //Windows Form Designer generated code
		#endregion 

		#region Routines

		private void okbutton_Click(object sender, System.EventArgs e)
		{
			userNameString = userList.SelectedItem.ToString();
			DialogResult = DialogResult.OK;
			Close();
		}

		private void userList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// SelectedItem is null when nothing is selected, and then the last name and the OK
			// button state are left unchanged.
			if (userList.SelectedItem != null)
			{
				userNameString = userList.SelectedItem.ToString();
				okbutton.Enabled = userNameString != "";
			}
		}
       // Added -- Will show the users in the data base in the list box.
        private void VerifyDlg_Load(object sender, System.EventArgs e)
		{
			// OK stays disabled until an item is selected; as the AcceptButton it is also what
			// Enter triggers.
			okbutton.Enabled = false;
			userList.Items.Clear();
			for (int i=0;i<nameList.Length;i++)
			{
				userList.Items.Add(nameList[i]);
			}
		}
		#endregion
	}
}
