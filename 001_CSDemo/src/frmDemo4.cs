/*
 * Lets the user edit a list of table fields in a FlexCell grid, one row per field, with name,
 * type, length, Null flag and description. Load shapes the five columns, fills the type drop-down
 * with 25 names and seeds nine rows from tab-separated strings before growing the sheet to 30
 * rows. While the user edits, LeaveCell on column 1 rejects a name already used in another row and
 * gives a new name default type values. LeaveCell on column 2 rejects a type missing from the
 * list, and CellChange on column 2 writes that type's default length from GetDefaultLength.
 * EditRow appends a row whenever the last row is edited.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	/// <summary>
	/// Summary description for frmDemo4.
	/// </summary>
	public class frmDemo4 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private System.Windows.Forms.MenuItem mnuHelp;
		private System.Windows.Forms.MenuItem mnuAbout;
		private AxFlexCell.AxGrid axGrid1;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public frmDemo4()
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo4));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.mnuHelp = new System.Windows.Forms.MenuItem();
			this.mnuAbout = new System.Windows.Forms.MenuItem();
			this.axGrid1 = new AxFlexCell.AxGrid();
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mnuFile,
																					  this.mnuHelp});
			// 
			// mnuFile
			// 
			this.mnuFile.Index = 0;
			this.mnuFile.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuQuit});
			this.mnuFile.Text = "&File";
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 0;
			this.mnuQuit.Text = "E&xit";
			this.mnuQuit.Click += new System.EventHandler(this.mnuQuit_Click);
			// 
			// mnuHelp
			// 
			this.mnuHelp.Index = 1;
			this.mnuHelp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					this.mnuAbout});
			this.mnuHelp.Text = "&Help";
			// 
			// mnuAbout
			// 
			this.mnuAbout.Index = 0;
			this.mnuAbout.Text = "&About FlexCell Grid Control...";
			this.mnuAbout.Click += new System.EventHandler(this.mnuAbout_Click);
			// 
			// axGrid1
			// 
			this.axGrid1.Enabled = true;
			this.axGrid1.Name = "axGrid1";
			this.axGrid1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axGrid1.OcxState")));
			this.axGrid1.Size = new System.Drawing.Size(361, 249);
			this.axGrid1.TabIndex = 0;
			this.axGrid1.MaskError += new AxFlexCell.__Grid_MaskErrorEventHandler(this.axGrid1_MaskError);
			this.axGrid1.EditRow += new AxFlexCell.__Grid_EditRowEventHandler(this.axGrid1_EditRow);
			this.axGrid1.CellChange += new AxFlexCell.__Grid_CellChangeEventHandler(this.axGrid1_CellChange);
			this.axGrid1.LeaveCell += new AxFlexCell.__Grid_LeaveCellEventHandler(this.axGrid1_LeaveCell);
			// 
			// frmDemo4
			// 
			this.AutoScale = false;
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(632, 453);
			this.Controls.AddRange(new System.Windows.Forms.Control[] {
																		  this.axGrid1});
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(640, 480);
			this.Menu = this.mainMenu1;
			this.MinimumSize = new System.Drawing.Size(640, 480);
			this.Name = "frmDemo4";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo4";
			this.Resize += new System.EventHandler(this.frmDemo4_Resize);
			this.Load += new System.EventHandler(this.frmDemo4_Load);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// Maps a lower-case type name from the drop-down to its default length, returned as a
		/// string; CellChange lower-cases the cell text before calling. A name outside the list, or
		/// "sql_variant", gives "", which blanks the length cell.
		/// </summary>
		private string GetDefaultLength(string strType) 
		{
			switch (strType)
			{
				case "bigint":
					return "8";
				case "binary":
					return "50";
				case "bit":
					return "1";
				case "char":
					return "10";
				case "datetime":
					return "8";
				case "decimal":
					return "9";
				case "float":
					return "8";
				case "image":
					return "16";
				case "int":
					return "4";
				case "money":
					return "8";
				case "nchar":
					return "10";
				case "ntext":
					return "16";
				case "numeric":
					return "9";
				case "nvarchar":
					return "50";
				case "real":
					return "4";
				case "smalldatetime":
					return "4";
				case "smallint":
					return "2";
				case "smallmoney":
					return "4";
				case "sql_variant":
					return "";
				case "text":
					return "16";
				case "timestamp":
					return "8";
				case "tinyint":
					return "1";
				case "uniqueidentifier":
					return "50";
				case "varbinary":
					return "50";
				case "varchar":
					return "50";
				default:
					return "";
			}
		}
		private void mnuAbout_Click(object sender, System.EventArgs e)
		{
			axGrid1.AboutBox();
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void frmDemo4_Load(object sender, System.EventArgs e)
		{
			axGrid1.DisplayFocusRect = false;
			// Five data columns, plus column 0, which is used below as a narrow row-header column
			// 20 wide.
			axGrid1.Cols = 5;
			
			// Row 0 is the header row, and the data rows start at 1.
			axGrid1.Cell(0, 1).Text = "Field";
			axGrid1.Cell(0, 2).Text = "Type";
			axGrid1.Cell(0, 3).Text = "Length";
			axGrid1.Cell(0, 4).Text = "Null";
			axGrid1.Cell(0, 5).Text = "Description";

			axGrid1.Column(1).CellType = FlexCell.TypeConstants.cellTextBox;
			axGrid1.Column(2).CellType = FlexCell.TypeConstants.cellComboBox;
			axGrid1.Column(3).CellType = FlexCell.TypeConstants.cellTextBox;
			axGrid1.Column(4).CellType = FlexCell.TypeConstants.cellCheckBox;
			axGrid1.Column(5).CellType = FlexCell.TypeConstants.cellTextBox;

			axGrid1.Column(1).Mask = FlexCell.MaskConstants.cellAlphaNumeric;
			axGrid1.Column(2).Mask = FlexCell.MaskConstants.cellAlphaNumeric;
			// The length column accepts only whole numbers of up to three digits: a value mask,
			// DecimalLength 0 and MaxLength 3.
			axGrid1.Column(3).Mask = FlexCell.MaskConstants.cellValue;
			axGrid1.Column(3).DecimalLength = 0;

			axGrid1.Column(1).MaxLength = 16;
			axGrid1.Column(2).MaxLength = 16;
			axGrid1.Column(3).MaxLength = 3;

			axGrid1.Column(0).Width = 20;
			axGrid1.Column(1).Width = 140;
			axGrid1.Column(2).Width = 120;
			axGrid1.Column(3).Width = 80;
			axGrid1.Column(4).Width = 80;
			axGrid1.Column(5).Width = 170;

			// Clearing first makes the list hold exactly these 25 names, the same set
			// GetDefaultLength knows.
			axGrid1.ComboBox(2).Clear();
			axGrid1.ComboBox(2).AddItem("bigint");
			axGrid1.ComboBox(2).AddItem("binary");
			axGrid1.ComboBox(2).AddItem("bit");
			axGrid1.ComboBox(2).AddItem("char");
			axGrid1.ComboBox(2).AddItem("datetime");
			axGrid1.ComboBox(2).AddItem("decimal");
			axGrid1.ComboBox(2).AddItem("float");
			axGrid1.ComboBox(2).AddItem("image");
			axGrid1.ComboBox(2).AddItem("int");
			axGrid1.ComboBox(2).AddItem("money");
			axGrid1.ComboBox(2).AddItem("nchar");
			axGrid1.ComboBox(2).AddItem("ntext");
			axGrid1.ComboBox(2).AddItem("numeric");
			axGrid1.ComboBox(2).AddItem("nvarchar");
			axGrid1.ComboBox(2).AddItem("real");
			axGrid1.ComboBox(2).AddItem("smalldatetime");
			axGrid1.ComboBox(2).AddItem("smallint");
			axGrid1.ComboBox(2).AddItem("smallmoney");
			axGrid1.ComboBox(2).AddItem("sql_variant");
			axGrid1.ComboBox(2).AddItem("text");
			axGrid1.ComboBox(2).AddItem("timestamp");
			axGrid1.ComboBox(2).AddItem("tinyint");
			axGrid1.ComboBox(2).AddItem("uniqueidentifier");
			axGrid1.ComboBox(2).AddItem("varbinary");
			axGrid1.ComboBox(2).AddItem("varchar");

			// Setting Rows to 0 first makes the AddItem calls fill rows 1 to 9 under the header.
			// Each string is split at tabs into columns 1 to 5, and its "0" or "1" sets the Null
			// check box.
			axGrid1.Rows = 0;
			axGrid1.AddItem("SupplierCode\tchar\t5\t0\tSupplier Code", false);
			axGrid1.AddItem("SupplierName\tvarchar\t50\t0\tSupplier Name", false);
			axGrid1.AddItem("Tel\tvarchar\t20\t1\tTel", false);
			axGrid1.AddItem("Fax\tvarchar\t20\t1\tFax", false);
			axGrid1.AddItem("Email\tvarchar\t30\t1\tEmail", false);
			axGrid1.AddItem("Quota\tmoney\t8\t1\tQuota", false);
			axGrid1.AddItem("LogUser\tvarchar\t16\t0\tOperator ID", false);
			axGrid1.AddItem("LogType\tchar\t1\t0\tModification Flag", false);
			axGrid1.AddItem("LogDateTime\tdatetime\t8\t0\tModification Date", false);
			// Extends the sheet to 30 rows; rows 10 onward start blank, and EditRow adds more past
			// the last one.
			axGrid1.Rows = 30;
			// Mono raises no Resize when the form first shows, so the grid is fitted here too.
			frmDemo4_Resize(this, EventArgs.Empty);
		}

		/// <summary>
		/// Stretches the grid over the whole client area; Load also calls this once.
		/// </summary>
		private void frmDemo4_Resize(object sender, System.EventArgs e)
		{
			axGrid1.SetBounds(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height);
		}

		private void axGrid1_MaskError(object sender, AxFlexCell.__Grid_MaskErrorEvent e)
		{
			// Only mask failures in column 1 and column 3 show a message.
			switch (e.col)
			{
				case 1:
					MessageBox.Show("Field name is limited to character and number only", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					break;
				case 3:
					MessageBox.Show("Length is limited to number only", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Warning);
					break;		
			}		
		}

		private void axGrid1_LeaveCell(object sender, AxFlexCell.__Grid_LeaveCellEvent e)
		{
			if (e.col == 1)
			{
				// Names are trimmed and upper-cased before comparing, so "tel " on row 12 clashes
				// with "Tel" on row 3. An empty name skips the duplicate check.
				string strToUpper = axGrid1.Cell(e.row, 1).Text.Trim().ToUpper();
				if (strToUpper.Length > 0)
				{
					// The two loops cover the rows above and below the current one and skip the
					// row itself; the second runs through axGrid1.Rows inclusive.
					for (int i=1; i<e.row; i++)
					{
						if (axGrid1.Cell(i, 1).Text.Trim().ToUpper() == strToUpper)
						{
							MessageBox.Show("Field '" + axGrid1.Cell(e.row, 1).Text + "'  exists already.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
							e.cancel = true;
							return;
						}
					}
					for (int i=e.row+1; i<=axGrid1.Rows; i++)
					{
						if (axGrid1.Cell(i, 1).Text.Trim().ToUpper() == strToUpper)
						{
							MessageBox.Show("Field '" + axGrid1.Cell(e.row, 1).Text + "'  exists already.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
							e.cancel = true;
							return;
						}	
					}					
				}

				// A new name with no type gets the defaults char, length 10 and Null checked; "10"
				// agrees with GetDefaultLength("char").
				if (axGrid1.Cell(e.row, 1).Text.Trim().Length > 0 && axGrid1.Cell(e.row, 2).Text.ToUpper().Length == 0)
				{
					axGrid1.Cell(e.row, 2).Text = "char";
					axGrid1.Cell(e.row, 3).Text = "10";
					axGrid1.Cell(e.row, 4).Text = "1";
				}
			}
			else if (e.col == 2)
			{
				// A row with neither a name nor a type is exempt, so the user can leave a blank
				// row. Otherwise the trimmed type text must be found in the column 2 list, where
				// FindItem returns -1 when it is not found.
				if (axGrid1.Cell(e.row, 1).Text.Length > 0 || axGrid1.Cell(e.row, 2).Text.Length > 0)
				{
					if (axGrid1.ComboBox(2).FindItem(axGrid1.Cell(e.row, 2).Text.Trim(), 0, false) == -1)
					{
						MessageBox.Show("Input item must match with an item in the list.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
						e.cancel = true;	
					}						
				}															
			}
		}

		private void axGrid1_EditRow(object sender, AxFlexCell.__Grid_EditRowEvent e)
		{
			// If the edited row is the last row in the grid,
			// a new row will be added.
			if (e.row == axGrid1.Rows)
			{
				axGrid1.AddItem("", true);
			}
		}

		private void axGrid1_CellChange(object sender, AxFlexCell.__Grid_CellChangeEvent e)
		{
			if (e.col == 2)
			{
				// Any type change overwrites the length with that type's default; for example,
				// picking "smallint" sets "2" even if another length was typed.
				axGrid1.Cell(e.row, 3).Text = GetDefaultLength(axGrid1.Cell(e.row, 2).Text.ToLower());
				// Null is set to checked only when the cell is empty, so an unchecked "0" the user
				// chose stays.
				if (axGrid1.Cell(e.row, 4).Text.Length == 0)
				{
					axGrid1.Cell(e.row, 4).Text = "1";
				}
			}
		}
	}
}
