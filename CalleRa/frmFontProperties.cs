using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Text;

namespace CalleRa
{
	/// <summary>
	/// Dialog for choosing a font name, style and size.
	/// </summary>
	public class frmFontProperties : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Label LblFont;
		private System.Windows.Forms.TextBox txtFontName;
		private System.Windows.Forms.ListBox LstFontList;
		private System.Windows.Forms.Label LbLFontStyle;
		private System.Windows.Forms.TextBox txtFontStyle;
		private System.Windows.Forms.ListBox LstFontStyles;
		private System.Windows.Forms.Label LblFontSize;
		private System.Windows.Forms.TextBox txtFontSize;
		private System.Windows.Forms.Button BtnFontOK;
		private System.Windows.Forms.Button BtnFontCancel;
		private System.Windows.Forms.GroupBox groupBox1;
		public System.Windows.Forms.Label LblSample;
		private System.Windows.Forms.ListBox LstFontSizeList;
		//to set the font chosen by the user 
		public System.Drawing.Font fSetFont = null;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;


		//------------------------------------------------------------------------------------------------//
		// Constructors for the Font Class
		//------------------------------------------------------------------------------------------------//
		public frmFontProperties()
		{
			//Required for Windows Form Designer support
			InitializeComponent();
			//Populate the Font List
			ShowFontList();
			//Populate the Font Styles
			ShowFontStyles();
			//Populate the Font Sizes
			ShowFontSizes();
			//Set the Fonts and their Properties
			txtFontName.Text = LstFontList.SelectedItem.ToString();
			// This relies on each list holding at least one item, since SelectedItem is null on an
			// empty list. These assignments do not refresh the sample; only the list handlers call
			// ChangeSampleLabel.
			txtFontStyle.Text = LstFontStyles.SelectedItem.ToString();
			txtFontSize.Text = LstFontSizeList.SelectedItem.ToString();
		}

		/// <summary>
		/// Preselects the lists from an existing font. A style or size with no exact entry in its
		/// list falls back to the first entry, so a font of 10.5 points opens at 8 and a combined
		/// style such as "Bold, Italic" opens at Regular.
		/// </summary>
		public frmFontProperties(System.Drawing.Font fCurrentFont)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			//Populate the Font List based on the value sent in by the User
			ShowFontList(fCurrentFont.Name);
			//Populate the Font Styles based on the value sent in by the User
			ShowFontStyles(fCurrentFont.Style.ToString());
			//Populate the Font Sizes based on the value sent in by the User
			ShowFontSizes(fCurrentFont.Size.ToString());
			//Set the Fonts and their Properties
			txtFontName.Text = LstFontList.SelectedItem.ToString();
			txtFontStyle.Text = LstFontStyles.SelectedItem.ToString();
			txtFontSize.Text = LstFontSizeList.SelectedItem.ToString();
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
			this.LblFont = new System.Windows.Forms.Label();
			this.txtFontName = new System.Windows.Forms.TextBox();
			this.LstFontList = new System.Windows.Forms.ListBox();
			this.LbLFontStyle = new System.Windows.Forms.Label();
			this.txtFontStyle = new System.Windows.Forms.TextBox();
			this.LstFontStyles = new System.Windows.Forms.ListBox();
			this.LblFontSize = new System.Windows.Forms.Label();
			this.txtFontSize = new System.Windows.Forms.TextBox();
			this.LstFontSizeList = new System.Windows.Forms.ListBox();
			this.BtnFontOK = new System.Windows.Forms.Button();
			this.BtnFontCancel = new System.Windows.Forms.Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.LblSample = new System.Windows.Forms.Label();
			this.groupBox1.SuspendLayout();
			this.SuspendLayout();
			// 
			// LblFont
			// 
			this.LblFont.Location = new System.Drawing.Point(16, 16);
			this.LblFont.Name = "LblFont";
			this.LblFont.Size = new System.Drawing.Size(100, 16);
			this.LblFont.TabIndex = 0;
			this.LblFont.Text = "Font:";
			// 
			// txtFontName
			// 
			this.txtFontName.Location = new System.Drawing.Point(16, 32);
			this.txtFontName.Name = "txtFontName";
			this.txtFontName.Size = new System.Drawing.Size(120, 20);
			this.txtFontName.TabIndex = 1;
			this.txtFontName.Text = "";
			// 
			// LstFontList
			// 
			this.LstFontList.Location = new System.Drawing.Point(16, 56);
			this.LstFontList.Name = "LstFontList";
			this.LstFontList.Size = new System.Drawing.Size(120, 95);
			this.LstFontList.TabIndex = 2;
			this.LstFontList.SelectedIndexChanged += new System.EventHandler(this.LstFontList_SelectedIndexChanged);
			// 
			// LbLFontStyle
			// 
			this.LbLFontStyle.Location = new System.Drawing.Point(144, 16);
			this.LbLFontStyle.Name = "LbLFontStyle";
			this.LbLFontStyle.Size = new System.Drawing.Size(100, 16);
			this.LbLFontStyle.TabIndex = 3;
			this.LbLFontStyle.Text = "Font Style:";
			// 
			// txtFontStyle
			// 
			this.txtFontStyle.Location = new System.Drawing.Point(144, 32);
			this.txtFontStyle.Name = "txtFontStyle";
			this.txtFontStyle.Size = new System.Drawing.Size(120, 20);
			this.txtFontStyle.TabIndex = 4;
			this.txtFontStyle.Text = "";
			// 
			// LstFontStyles
			// 
			this.LstFontStyles.Location = new System.Drawing.Point(144, 56);
			this.LstFontStyles.Name = "LstFontStyles";
			this.LstFontStyles.Size = new System.Drawing.Size(120, 95);
			this.LstFontStyles.TabIndex = 5;
			this.LstFontStyles.SelectedIndexChanged += new System.EventHandler(this.LstFontStyles_SelectedIndexChanged);
			// 
			// LblFontSize
			// 
			this.LblFontSize.Location = new System.Drawing.Point(272, 16);
			this.LblFontSize.Name = "LblFontSize";
			this.LblFontSize.Size = new System.Drawing.Size(72, 16);
			this.LblFontSize.TabIndex = 6;
			this.LblFontSize.Text = "Size:";
			// 
			// txtFontSize
			// 
			this.txtFontSize.Location = new System.Drawing.Point(272, 32);
			this.txtFontSize.Name = "txtFontSize";
			this.txtFontSize.Size = new System.Drawing.Size(56, 20);
			this.txtFontSize.TabIndex = 7;
			this.txtFontSize.Text = "";
			// 
			// LstFontSizeList
			// 
			this.LstFontSizeList.Location = new System.Drawing.Point(272, 56);
			this.LstFontSizeList.Name = "LstFontSizeList";
			this.LstFontSizeList.Size = new System.Drawing.Size(56, 95);
			this.LstFontSizeList.TabIndex = 8;
			this.LstFontSizeList.SelectedIndexChanged += new System.EventHandler(this.LstFontSizeList_SelectedIndexChanged);
			// 
			// BtnFontOK
			// 
			this.BtnFontOK.Location = new System.Drawing.Point(336, 32);
			this.BtnFontOK.Name = "BtnFontOK";
			this.BtnFontOK.TabIndex = 9;
			this.BtnFontOK.Text = "OK";
			this.BtnFontOK.Click += new System.EventHandler(this.BtnFontOK_Click);
			// 
			// BtnFontCancel
			// 
			this.BtnFontCancel.Location = new System.Drawing.Point(336, 56);
			this.BtnFontCancel.Name = "BtnFontCancel";
			this.BtnFontCancel.TabIndex = 10;
			this.BtnFontCancel.Text = "Cancel";
			this.BtnFontCancel.Click += new System.EventHandler(this.BtnFontCancel_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
																					this.LblSample});
			this.groupBox1.Location = new System.Drawing.Point(144, 168);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(184, 72);
			this.groupBox1.TabIndex = 11;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Sample";
			// 
			// LblSample
			// 
			this.LblSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.LblSample.Cursor = System.Windows.Forms.Cursors.No;
			this.LblSample.Location = new System.Drawing.Point(16, 24);
			this.LblSample.Name = "LblSample";
			this.LblSample.Size = new System.Drawing.Size(154, 34);
			this.LblSample.TabIndex = 0;
			this.LblSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// frmFontProperties
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(424, 261);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.groupBox1,
																		  this.BtnFontCancel,
																		  this.BtnFontOK,
																		  this.LstFontSizeList,
																		  this.txtFontSize,
																		  this.LblFontSize,
																		  this.LstFontStyles,
																		  this.txtFontStyle,
																		  this.LbLFontStyle,
																		  this.LstFontList,
																		  this.txtFontName,
																		  this.LblFont});
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmFontProperties";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Set Font Properties";
			this.Load += new System.EventHandler(this.SetFontProperties_Load);
			this.groupBox1.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Function to Load the Fonts in the Font List
		/// </summary>
		private void ShowFontList(string strFont)
		{
			//Display the Available Fonts in the Font List based on the Font String Sent in by the User
			InstalledFontCollection insFont = new InstalledFontCollection();
			//Get the available Fonts
			FontFamily[] fontfamilies = insFont.Families;
			//Temporary ArrayList object to add the Fonts	
			ArrayList ar = new System.Collections.ArrayList();
			int index =0;
			int selIndex = 0;
			//Add the Fonts to the ArrayList
			foreach(FontFamily ff in fontfamilies)
			{
				// The same GetName(1) text is both matched and listed, so the index found points
				// at the entry the user sees. There is no break, so with duplicate names the last
				// one is selected, and with no match the first font is.
				if(ff.GetName(1).Equals(strFont))
					selIndex = index;
				
				ar.Add(ff.GetName(1));
				index++;
			}
			
			//Set the Font List to the String Array
			if(strFont.Equals(string.Empty))
				this.LstFontList.DataSource = ar;
			else
			{
				// The list is bound before SelectedIndex is set, because binding resets the
				// selection and an index set on the still empty list would be out of range.
				this.LstFontList.DataSource = ar;
				//Highlight the Index of the Selected Item
				this.LstFontList.SelectedIndex = selIndex;
			}
		}

		private void ShowFontList()
		{
			//Display the Available Fonts in the Font List
			//Create a new instance of the InstalledFontCollection class to access the fonts installed on the computer
			InstalledFontCollection insFont = new InstalledFontCollection();
			//Get the available Fonts
			FontFamily[] fontfamilies = insFont.Families;
			
			//Temporary ArrayList object to add the Fonts	
			ArrayList ar = new System.Collections.ArrayList();
			//Add the Fonts to the ArrayList
			foreach(FontFamily ff in fontfamilies)
			ar.Add(ff.GetName(1));
			
			//Set the Font List to the String Array
			this.LstFontList.DataSource = ar;
		}

		/// <summary>
		/// Function to Load the Fonts Styles in the Styles List
		/// </summary>
		private void ShowFontStyles()
		{
			//Display the Available Font Styles in the Styles List
			//Temporary ArrayList object to add the Font Styles	
			ArrayList ar = new System.Collections.ArrayList();

			//Add the Font Styles to the ArrayList
			ar.Add("Regular");
			// The text of these entries equals the FontStyle member names, which lets the
			// constructor match fCurrentFont.Style.ToString(). ChangeSampleLabel and BtnFontOK map
			// any entry other than the first four to Strikeout, so a new style here needs a branch
			// in both.
			ar.Add("Italic");
			ar.Add("Bold");
			ar.Add("Underline");
			ar.Add("Strikeout");

			//Set the Style List to the String Array
			LstFontStyles.DataSource = ar;
		}

		private void ShowFontStyles(string strFontStyle)
		{
			//Display the Available Font Styles in the Styles List in respect to the value sent in by the User
			int selIndex = 0;
			//Temporary ArrayList object to add the Font Styles	
			ArrayList ar = new System.Collections.ArrayList();

			//Add the Font Styles to the ArrayList
			ar.Add("Regular");
			ar.Add("Italic");
			ar.Add("Bold");
			ar.Add("Underline");
			ar.Add("Strikeout");

			//Set the Style List to the String Array
			LstFontStyles.DataSource = ar;

			// A loop that ends without a match leaves selIndex at 0, which selects Regular.
			for(int i=0;i<ar.Count;i++)
			{
				if(ar[i].ToString().Equals(strFontStyle))
				{
					selIndex = i;
					break;
				}
			}

			//Highlight the Item at the selected Index
			LstFontStyles.SelectedIndex = selIndex;
		}

		/// <summary>
		/// Function to Load the Font Sizes in the Sizes Lists
		/// </summary>
		private void ShowFontSizes()
		{
			//Display the Available Font Sizes in the Sizes List			
			ArrayList ar = new System.Collections.ArrayList();

			//Add the Font Sizes to the ArrayList
			ar.Add("8");
			// Sizes must stay whole numbers, since ChangeSampleLabel and BtnFontOK parse them with
			// Convert.ToInt32.
			ar.Add("9");
			ar.Add("10");
			ar.Add("11");
			ar.Add("12");
			ar.Add("14");
			ar.Add("16");
			ar.Add("18");
			ar.Add("20");
			ar.Add("22");
			ar.Add("24");
			ar.Add("26");
			ar.Add("28");
			ar.Add("36");
			ar.Add("48");
			ar.Add("72");

			//Set the Size List to the String Array
			LstFontSizeList.DataSource = ar;
		}

		private void ShowFontSizes(string strFontSize)
		{
			//Display the Available Font Sizes in the Sizes List in respect to the value sent in by the User			
			int selIndex = 0;
			ArrayList ar = new System.Collections.ArrayList();

			//Add the Font Sizes to the ArrayList
			ar.Add("8");
			ar.Add("9");
			ar.Add("10");
			ar.Add("11");
			ar.Add("12");
			ar.Add("14");
			ar.Add("16");
			ar.Add("18");
			ar.Add("20");
			ar.Add("22");
			ar.Add("24");
			ar.Add("26");
			ar.Add("28");
			ar.Add("36");
			ar.Add("48");
			ar.Add("72");

			//Set the Size List to the String Array
			LstFontSizeList.DataSource = ar;
			
			for(int i=0;i<ar.Count;i++)
			{
				// This is an exact string comparison: Size.ToString() of 12 gives "12" and
				// matches, while 10.5 gives "10.5" and leaves index 0.
				if(ar[i].ToString().Equals(strFontSize))
				{
					selIndex = i;
					break;
				}
			}

			//Highlight the Item at the selected Index
			LstFontSizeList.SelectedIndex = selIndex;
		}
		//------------------------------------------------------------------------------------------------//
		/// <summary>
		/// Function to update the Font Name in the Label
		/// </summary>
		private void LstFontList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			txtFontName.Text = LstFontList.SelectedItem.ToString();
			//change the Font of the Sample Label based on user selection
			ChangeSampleLabel();
		}

		/// <summary>
		/// Function to update the Font Style in the Label
		/// </summary>
		private void LstFontStyles_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// With a bound list of strings and no ValueMember, SelectedValue is the item itself,
			// so this gives the same text as SelectedItem in the other handlers.
			txtFontStyle.Text = LstFontStyles.SelectedValue.ToString();			
			//change the Font of the Sample Label based on user selection
			ChangeSampleLabel();
		}

		/// <summary>
		/// Function to update the Font Size in the Label
		/// </summary>
		private void LstFontSizeList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			txtFontSize.Text = LstFontSizeList.SelectedItem.ToString();
			//change the Font of the Sample Label based on user selection
			ChangeSampleLabel();
		}
		
		/// <summary>
		/// Function to change the Sample Font based on User Selection of Font and its properties
		/// </summary>
		private void ChangeSampleLabel()
		{
			Font fCopy = null;
			// Binding the lists can raise the handlers before all three text boxes are filled, so
			// the font is only rebuilt once none of them is empty. Convert.ToInt32 throws on a
			// non-integer size, and the Font constructor throws for a size of zero or less or a
			// style the family does not support. The catch reports this and leaves the previous
			// font on the label.
			try
			{
                // Change the font styles
                if (!txtFontName.Text.Equals(string.Empty) && !txtFontSize.Text.Equals(string.Empty) && !txtFontStyle.Text.Equals(string.Empty))
                {
                    if (txtFontStyle.Text.Equals("Regular"))
                        fCopy = new System.Drawing.Font(txtFontName.Text, Convert.ToInt32(txtFontSize.Text), System.Drawing.FontStyle.Regular);
                    else if (txtFontStyle.Text.Equals("Italic"))
                        fCopy = new System.Drawing.Font(txtFontName.Text, Convert.ToInt32(txtFontSize.Text), System.Drawing.FontStyle.Italic);
                    else if (txtFontStyle.Text.Equals("Bold"))
                        fCopy = new System.Drawing.Font(txtFontName.Text, Convert.ToInt32(txtFontSize.Text), System.Drawing.FontStyle.Bold);
                    else if (txtFontStyle.Text.Equals("Underline"))
                        fCopy = new System.Drawing.Font(txtFontName.Text, Convert.ToInt32(txtFontSize.Text), System.Drawing.FontStyle.Underline);
                    else
                        fCopy = new System.Drawing.Font(txtFontName.Text, Convert.ToInt32(txtFontSize.Text), System.Drawing.FontStyle.Strikeout);
                    LblSample.Font = fCopy;
                }
                // The text is reset on every call, even when the font was not rebuilt, which
                // clears an earlier error message.
                LblSample.Text = "Sample";
            }
			catch
			{
				LblSample.Text = " Invalid Font Properties";
			}
		}

		/// <summary>
		/// Function to close form when OK button is clicked
		/// </summary>
		private void BtnFontOK_Click(object sender, System.EventArgs e)
		{
			//Copy the chosen Font and close the Form; a style the family lacks keeps the form open
			try
			{
			if(this.LstFontStyles.SelectedItem.ToString().Equals("Regular"))
				fSetFont = new System.Drawing.Font(this.LstFontList.SelectedItem.ToString(),Convert.ToInt32(this.LstFontSizeList.SelectedItem),System.Drawing.FontStyle.Regular);
			else if(this.LstFontStyles.SelectedItem.ToString().Equals("Italic"))
				fSetFont = new System.Drawing.Font(this.LstFontList.SelectedItem.ToString(),Convert.ToInt32(this.LstFontSizeList.SelectedItem),System.Drawing.FontStyle.Italic);
			else if(this.LstFontStyles.SelectedItem.ToString().Equals("Bold"))
				fSetFont = new System.Drawing.Font(this.LstFontList.SelectedItem.ToString(),Convert.ToInt32(this.LstFontSizeList.SelectedItem),System.Drawing.FontStyle.Bold);
			else if(this.LstFontStyles.SelectedItem.ToString().Equals("Underline"))
				fSetFont = new System.Drawing.Font(this.LstFontList.SelectedItem.ToString(),Convert.ToInt32(this.LstFontSizeList.SelectedItem),System.Drawing.FontStyle.Underline);
			else
				fSetFont = new System.Drawing.Font(this.LstFontList.SelectedItem.ToString(),Convert.ToInt32(this.LstFontSizeList.SelectedItem),System.Drawing.FontStyle.Strikeout);
			}
			catch
			{
				LblSample.Text = " Invalid Font Properties";
				return;
			}
			// fSetFont is built from the list selections, not from the text boxes. Neither button
			// sets DialogResult. After Cancel, fSetFont keeps its previous value, which is null on
			// a newly created dialog.
			this.Close();
		}

		/// <summary>
		/// Function to close form when CANCEL button is clicked
		/// </summary>
		private void BtnFontCancel_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void SetFontProperties_Load(object sender, System.EventArgs e)
		{

		}
		//------------------------------------------------------------------------------------------------//	
	}
}
