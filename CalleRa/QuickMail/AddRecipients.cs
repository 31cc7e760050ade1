/*
 * A modal picker dialog that lets the user choose names from a list and append their addresses to
 * the To, Cc and Bcc text boxes. Each of the three arrow buttons builds a ';'-joined address
 * string from the list selection and adds it to its own box. The OK button copies the three boxes
 * into public string fields and closes the form, and Cancel just closes it. Multi-row selection
 * reads a MailId column from each bound row, while a single row is read through the list's
 * SelectedValue.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb;
using System.Web.Mail;

namespace QuickMail
{
	/// <summary>
	/// Message Recipients.
	/// </summary>
	public class AddRecipients : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label LblShowNames;
		private System.Windows.Forms.Label LblSelectFromList;
		private System.Windows.Forms.Button btnTo;
		private System.Windows.Forms.Button btnCc;
		private System.Windows.Forms.Button btnBcc;
		private System.Windows.Forms.Label LblMessageRecipients;
		private System.Windows.Forms.Button btnMessageRecipientsOK;
		private System.Windows.Forms.Button btnMessageRecipientsCancel;
		/// <summary>
		/// Set to MultiExtended, so the number of selected rows decides which path the arrow
		/// buttons take.
		/// </summary>
		private System.Windows.Forms.ListBox LstUserNames;		
		/// <summary>
		/// Unlike the Cc and Bcc boxes, this box is protected, so a derived form can read or set
		/// it.
		/// </summary>
		protected System.Windows.Forms.TextBox txtAddRecipientsTo;
		private System.Windows.Forms.TextBox txtAddRecipientsCc;
		private System.Windows.Forms.TextBox txtAddRecipientsBcc;
		private System.Windows.Forms.ComboBox cmbAddRecipientsGroups;		
		/// <summary>
		/// The caller reads these after the dialog closes. They are only written on OK.
		/// </summary>
		public string strAddrecipientsTo = string.Empty;
		public string strAddrecipientsCc = string.Empty;
		public string strAddrecipientsBcc = string.Empty;
		/// <summary>
		/// InitializeComponent never assigns this field, so it stays null and the null check in
		/// Dispose skips it.
		/// </summary>
		private System.ComponentModel.Container components = null;
		/// <summary>
		/// Message Recipients.
		/// </summary>
		public AddRecipients()
		{
			// This must run before anything else because it creates every control and wires all
			// the event handlers.
			InitializeComponent();
		}
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// The flag is true only on an explicit Dispose, not from the finalizer, so managed
			// components are released only then.
			if(disposing)
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			// The base call still runs when disposing is false, so the form's own resources are
			// released on both paths.
			base.Dispose(disposing);
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.LblShowNames = new System.Windows.Forms.Label();
			this.cmbAddRecipientsGroups = new System.Windows.Forms.ComboBox();
			this.LblSelectFromList = new System.Windows.Forms.Label();
			this.btnTo = new System.Windows.Forms.Button();
			this.btnCc = new System.Windows.Forms.Button();
			this.btnBcc = new System.Windows.Forms.Button();
			this.txtAddRecipientsTo = new System.Windows.Forms.TextBox();
			this.txtAddRecipientsCc = new System.Windows.Forms.TextBox();
			this.txtAddRecipientsBcc = new System.Windows.Forms.TextBox();
			this.LblMessageRecipients = new System.Windows.Forms.Label();
			this.btnMessageRecipientsOK = new System.Windows.Forms.Button();
			this.btnMessageRecipientsCancel = new System.Windows.Forms.Button();
			this.LstUserNames = new System.Windows.Forms.ListBox();
			this.SuspendLayout();
			// 
			// LblShowNames
			// 
			this.LblShowNames.Location = new System.Drawing.Point(40, 16);
			this.LblShowNames.Name = "LblShowNames";
			this.LblShowNames.Size = new System.Drawing.Size(136, 23);
			this.LblShowNames.TabIndex = 0;
			this.LblShowNames.Text = "Show Names from the :";
			// 
			// cmbAddRecipientsGroups
			// 
			this.cmbAddRecipientsGroups.Location = new System.Drawing.Point(184, 16);
			this.cmbAddRecipientsGroups.Name = "cmbAddRecipientsGroups";
			this.cmbAddRecipientsGroups.Size = new System.Drawing.Size(121, 21);
			this.cmbAddRecipientsGroups.TabIndex = 1;			
			this.cmbAddRecipientsGroups.SelectedIndexChanged += new System.EventHandler(this.cmbAddRecipientsGroups_SelectedIndexChanged);
			// 
			// LblSelectFromList
			// 
			this.LblSelectFromList.Location = new System.Drawing.Point(16, 48);
			this.LblSelectFromList.Name = "LblSelectFromList";
			this.LblSelectFromList.TabIndex = 3;
			this.LblSelectFromList.Text = "Select from List";
			// 
			// btnTo
			// 
			this.btnTo.Location = new System.Drawing.Point(184, 80);
			this.btnTo.Name = "btnTo";
			this.btnTo.Size = new System.Drawing.Size(56, 23);
			this.btnTo.TabIndex = 4;
			this.btnTo.Text = "To ->";
			this.btnTo.Click += new System.EventHandler(this.btnTo_Click);
			// 
			// btnCc
			// 
			this.btnCc.Location = new System.Drawing.Point(184, 136);
			this.btnCc.Name = "btnCc";
			this.btnCc.Size = new System.Drawing.Size(56, 23);
			this.btnCc.TabIndex = 5;
			this.btnCc.Text = "Cc ->";
			this.btnCc.Click += new System.EventHandler(this.btnCc_Click);
			// 
			// btnBcc
			// 
			this.btnBcc.Location = new System.Drawing.Point(184, 192);
			this.btnBcc.Name = "btnBcc";
			this.btnBcc.Size = new System.Drawing.Size(56, 23);
			this.btnBcc.TabIndex = 6;
			this.btnBcc.Text = "Bcc ->";
			this.btnBcc.Click += new System.EventHandler(this.btnBcc_Click);
			// 
			// txtAddRecipientsTo
			// 
			this.txtAddRecipientsTo.Location = new System.Drawing.Point(256, 72);
			this.txtAddRecipientsTo.Multiline = true;
			this.txtAddRecipientsTo.Name = "txtAddRecipientsTo";
			this.txtAddRecipientsTo.Size = new System.Drawing.Size(152, 48);
			this.txtAddRecipientsTo.TabIndex = 7;
			this.txtAddRecipientsTo.Text = "";
			// 
			// txtAddRecipientsCc
			// 
			this.txtAddRecipientsCc.Location = new System.Drawing.Point(256, 128);
			this.txtAddRecipientsCc.Multiline = true;
			this.txtAddRecipientsCc.Name = "txtAddRecipientsCc";
			this.txtAddRecipientsCc.Size = new System.Drawing.Size(152, 48);
			this.txtAddRecipientsCc.TabIndex = 8;
			this.txtAddRecipientsCc.Text = "";
			// 
			// txtAddRecipientsBcc
			// 
			this.txtAddRecipientsBcc.Location = new System.Drawing.Point(256, 184);
			this.txtAddRecipientsBcc.Multiline = true;
			this.txtAddRecipientsBcc.Name = "txtAddRecipientsBcc";
			this.txtAddRecipientsBcc.Size = new System.Drawing.Size(152, 48);
			this.txtAddRecipientsBcc.TabIndex = 9;
			this.txtAddRecipientsBcc.Text = "";
			// 
			// LblMessageRecipients
			// 
			this.LblMessageRecipients.Location = new System.Drawing.Point(256, 48);
			this.LblMessageRecipients.Name = "LblMessageRecipients";
			this.LblMessageRecipients.Size = new System.Drawing.Size(128, 23);
			this.LblMessageRecipients.TabIndex = 10;
			this.LblMessageRecipients.Text = "Message Recipients";
			// 
			// btnMessageRecipientsOK
			// 
			this.btnMessageRecipientsOK.Location = new System.Drawing.Point(136, 240);
			this.btnMessageRecipientsOK.Name = "btnMessageRecipientsOK";
			this.btnMessageRecipientsOK.TabIndex = 11;
			this.btnMessageRecipientsOK.Text = "OK";
			this.btnMessageRecipientsOK.Click += new System.EventHandler(this.btnMessageRecipientsOK_Click);
			// 
			// btnMessageRecipientsCancel
			// 
			this.btnMessageRecipientsCancel.Location = new System.Drawing.Point(216, 240);
			this.btnMessageRecipientsCancel.Name = "btnMessageRecipientsCancel";
			this.btnMessageRecipientsCancel.TabIndex = 12;
			this.btnMessageRecipientsCancel.Text = "Cancel";
			this.btnMessageRecipientsCancel.Click += new System.EventHandler(this.btnMessageRecipientsCancel_Click);
			// 
			// LstUserNames
			// 
			this.LstUserNames.Location = new System.Drawing.Point(16, 72);
			this.LstUserNames.Name = "LstUserNames";
			this.LstUserNames.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
			this.LstUserNames.Size = new System.Drawing.Size(152, 160);
			this.LstUserNames.TabIndex = 15;
			// 
			// AddRecipients
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(424, 285);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.LstUserNames,
																		  this.btnMessageRecipientsCancel,
																		  this.btnMessageRecipientsOK,
																		  this.LblMessageRecipients,
																		  this.txtAddRecipientsBcc,
																		  this.txtAddRecipientsCc,
																		  this.txtAddRecipientsTo,
																		  this.btnBcc,
																		  this.btnCc,
																		  this.btnTo,
																		  this.LblSelectFromList,
																		  this.cmbAddRecipientsGroups,
																		  this.LblShowNames});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "AddRecipients";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Add Recipients";			
			this.ResumeLayout(false);		
		}		
		#region cmbAddRecipientsGroups_SelectedIndexChanged
		/// <summary>
		/// The handler fires on each change of the selection, whether it comes from the user or
		/// from code.
		/// </summary>
		private void cmbAddRecipientsGroups_SelectedIndexChanged(object sender, System.EventArgs e)
		{			
			string strGID = string.Empty;
			// -1 means no group is chosen, so SelectedValue is read only after a pick.
			if(cmbAddRecipientsGroups.SelectedIndex > -1)
			{
				// SelectedValue comes from whatever value binding the combo box has, and ToString
				// is called on it directly.
				strGID = cmbAddRecipientsGroups.SelectedValue.ToString();
				if(strGID.Equals("All"))
				{
					
				}
			}
			
		}
		#endregion
	
		#region btnTo_Click
		/// <summary>
		/// Appends the chosen addresses to the To box. Several selected rows are joined with ';'.
		/// For example, rows with MailId "a@x" and "b@x" give "a@x;b@x".
		/// </summary>
		private void btnTo_Click(object sender, System.EventArgs e)
		{
			string strEmailAddress = string.Empty;
			// With nothing selected, strEmailAddress stays empty and the append below leaves the
			// box as it was. For example, a box holding "a@x" stays "a@x".
			if(LstUserNames.SelectedIndex> -1)
			{
				// Exactly one selected row skips the loop and takes the else branch.
				if(LstUserNames.SelectedItems.Count > 1)
				{
					int[] indices = new int[LstUserNames.SelectedIndices.Count];
					// The indices come in list order, so the addresses follow the list, not the
					// order they were clicked.
					LstUserNames.SelectedIndices.CopyTo(indices, 0);
					for(int i=0;i<indices.Length; i++)												
					{
						// Each item must be a DataRowView whose row has a MailId column, or the
						// cast or the lookup throws.
						DataRowView drv = (DataRowView)LstUserNames.Items[indices[i]];
						// Only the last index skips the trailing ';', so three rows give
						// "a@x;b@x;c@x" with two separators.
						if(i == indices.Length-1)
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString();
						else
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString() + ";" ;
					}
				}
				else
				{
					// A single selection takes SelectedValue instead, so the list's ValueMember
					// must give the address.
					strEmailAddress = LstUserNames.SelectedValue.ToString();
				}
			}
			// A ';' goes in only when the box already has text and a name is selected. Adding "c@x"
			// to "a@x;b@x" gives "a@x;b@x;c@x".
			if(txtAddRecipientsTo.Text.Equals(string.Empty) || strEmailAddress.Equals(string.Empty))
				txtAddRecipientsTo.Text = txtAddRecipientsTo.Text + strEmailAddress;
			else
				txtAddRecipientsTo.Text = txtAddRecipientsTo.Text + ";" + strEmailAddress;
		}
		#endregion

		#region btnMessageRecipientsOK_Click
		/// <summary>
		/// The box text is appended to the public fields, not assigned, so anything a caller set
		/// there first stays in front. Cancel leaves the fields untouched.
		/// </summary>
		private void btnMessageRecipientsOK_Click(object sender, System.EventArgs e)
		{
			// No separator is added between the field and the box text. A preset "z@x;" followed
			// by box text "a@x" gives "z@x;a@x".
			strAddrecipientsTo = strAddrecipientsTo + txtAddRecipientsTo.Text;
			strAddrecipientsCc = strAddrecipientsCc + txtAddRecipientsCc.Text ;
			strAddrecipientsBcc = strAddrecipientsBcc + txtAddRecipientsBcc.Text;			
			// Neither button sets DialogResult here, so the fields show whether OK ran.
			this.Close();
		}
		#endregion

		#region btnCc_Click
		/// <summary>
		/// Same as btnTo_Click, for the Cc box.
		/// </summary>
		private void btnCc_Click(object sender, System.EventArgs e)
		{
			string strEmailAddress = string.Empty;
			if(LstUserNames.SelectedIndex> -1)
			{
				if(LstUserNames.SelectedItems.Count > 1)
				{
					int[] indices = new int[LstUserNames.SelectedIndices.Count];
					LstUserNames.SelectedIndices.CopyTo(indices, 0);
					for(int i=0;i<indices.Length; i++)												
					{
						DataRowView drv = (DataRowView)LstUserNames.Items[indices[i]];
						if(i == indices.Length-1)
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString();
						else
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString() + ";" ;
					}
				}
				else
				{
					strEmailAddress = LstUserNames.SelectedValue.ToString();
				}
			}
			// For example, an empty Cc box and a single selected row "d@x" give "d@x" with no
			// leading ';'.
			if(txtAddRecipientsCc.Text.Equals(string.Empty) || strEmailAddress.Equals(string.Empty))
				txtAddRecipientsCc.Text = txtAddRecipientsCc.Text + strEmailAddress;
			else
				txtAddRecipientsCc.Text = txtAddRecipientsCc.Text + ";" + strEmailAddress;
		}
		#endregion

		#region btnBcc_Click
		/// <summary>
		/// Same as btnTo_Click, for the Bcc box.
		/// </summary>
		private void btnBcc_Click(object sender, System.EventArgs e)
		{
			string strEmailAddress = string.Empty;
			if(LstUserNames.SelectedIndex> -1)
			{
				if(LstUserNames.SelectedItems.Count > 1)
				{
					int[] indices = new int[LstUserNames.SelectedIndices.Count];
					LstUserNames.SelectedIndices.CopyTo(indices, 0);
					for(int i=0;i<indices.Length; i++)												
					{
						DataRowView drv = (DataRowView)LstUserNames.Items[indices[i]];
						if(i == indices.Length-1)
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString();
						else
							strEmailAddress = strEmailAddress + drv.Row["MailId"].ToString() + ";" ;
					}
				}
				else
				{
					strEmailAddress = LstUserNames.SelectedValue.ToString();
				}
			}
			// Pressing Bcc twice with the same row selected adds the address twice, for example
			// "e@x;e@x", because no check for duplicates is made.
			if(txtAddRecipientsBcc.Text.Equals(string.Empty) || strEmailAddress.Equals(string.Empty))
				txtAddRecipientsBcc.Text = txtAddRecipientsBcc.Text + strEmailAddress;
			else
				txtAddRecipientsBcc.Text = txtAddRecipientsBcc.Text + ";" + strEmailAddress;
		}
		#endregion
        	
		#region btnMessageRecipientsCancel_Click
		private void btnMessageRecipientsCancel_Click(object sender, System.EventArgs e)
		{
			// Whatever was typed into or added to the three boxes goes away with the form.
			this.Close();
		}
		#endregion		
	}
}
