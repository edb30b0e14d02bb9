/*
 * Shows a FlexCell grid ActiveX control in a fixed-size window and demonstrates six editable cell
 * types, one per column. The load handler sets the column count, colours, headers, cell types,
 * formats and widths, then fits the grid to the window, as the resize handler does on every later
 * resize. The File menu's Add Data fills the grid with sample rows, and Exit closes the form. A
 * click on a grid button cell opens a file dialog and writes the chosen path into that cell. Help
 * shows the control's own about box.
 */
namespace CSDemo
{
	using System;
	using System.Drawing;
	using FlexCell;

	/// <summary>
	/// Summary description for frmDemo1.
	/// </summary>
	public class frmDemo1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem mnuFile;
		private System.Windows.Forms.MenuItem mnuQuit;
		private System.Windows.Forms.MenuItem mnuHelp;
		private System.Windows.Forms.MenuItem mnuAbout;
		/// <summary>
		/// Every handler acts on this control; InitializeComponent restores its initial state from
		/// the form's resources.
		/// </summary>
		private AxFlexCell.AxGrid axGrid1;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private System.Windows.Forms.MenuItem mnuAddItem;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		public frmDemo1()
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
			// Child components are disposed only on an explicit dispose, but the base form is
			// disposed in both cases.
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo1));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.mnuFile = new System.Windows.Forms.MenuItem();
			this.mnuAddItem = new System.Windows.Forms.MenuItem();
			this.mnuQuit = new System.Windows.Forms.MenuItem();
			this.mnuHelp = new System.Windows.Forms.MenuItem();
			this.mnuAbout = new System.Windows.Forms.MenuItem();
			this.axGrid1 = new AxFlexCell.AxGrid();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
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
																					this.mnuAddItem,
																					this.mnuQuit});
			this.mnuFile.Text = "&File";
			// 
			// mnuAddItem
			// 
			this.mnuAddItem.Index = 0;
			this.mnuAddItem.Text = "&Add Data";
			this.mnuAddItem.Click += new System.EventHandler(this.mnuAddItem_Click);
			// 
			// mnuQuit
			// 
			this.mnuQuit.Index = 1;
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
			this.axGrid1.ButtonClick += new AxFlexCell.__Grid_ButtonClickEventHandler(this.axGrid1_ButtonClick);
			// 
			// frmDemo1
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
			this.Name = "frmDemo1";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo1";
			this.Resize += new System.EventHandler(this.frmDemo1_Resize);
			this.Load += new System.EventHandler(this.frmDemo1_Load);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		private void frmDemo1_Load(object sender, System.EventArgs e)
		{
			// Column 0 is a further column beside these six; its width is set to 0 below, which
			// hides it.
			axGrid1.Cols = 6;
			axGrid1.DisplayFocusRect = false;
			axGrid1.AllowUserResizing = false;
			axGrid1.Appearance = FlexCell.AppearanceConstants.Flat;
			axGrid1.ScrollBarStyle = AppearanceConstants.Flat;
			axGrid1.FixedRowColStyle = AppearanceConstants.Flat;
			axGrid1.BackColorFixed = Color.FromArgb(90, 158, 214);
			axGrid1.BackColorFixedSel = Color.FromArgb(110, 180, 230);
			axGrid1.BackColorBkg = Color.FromArgb(90, 158, 214);
			axGrid1.BackColorScrollBar = Color.FromArgb(231, 235, 247);
			axGrid1.BackColor1 = Color.FromArgb(231, 235, 247);
			axGrid1.BackColor2 = Color.FromArgb(239, 243, 255);
			axGrid1.GridColor = Color.FromArgb(148, 190, 231);

			axGrid1.Cell(0,1).Text = "TextBox";
			axGrid1.Cell(0,2).Text = "ComboBox";
			axGrid1.Cell(0,3).Text = "CheckBox";
			axGrid1.Cell(0,4).Text = "Calendar";
			axGrid1.Cell(0,5).Text = "Button";
			axGrid1.Cell(0,6).Text = "HyperLink";

			axGrid1.Column(1).CellType = TypeConstants.cellTextBox;
			axGrid1.Column(2).CellType = TypeConstants.cellComboBox;
			axGrid1.Column(3).CellType = TypeConstants.cellCheckBox;
			axGrid1.Column(4).CellType = TypeConstants.cellCalendar;
			axGrid1.Column(5).CellType = TypeConstants.cellButton;
			axGrid1.Column(6).CellType = TypeConstants.cellHyperLink;


			axGrid1.Column(1).FormatString = ">";
			axGrid1.Column(4).FormatString = @"ddd mm-dd-yyyy";
			axGrid1.Column(6).FormatString = "<";

			axGrid1.Column(2).SearchMethod = SearchConstants.cellLinearSearch;

			// Covers only the rows that exist at load time, from row 1 to Rows. The colour is
			// converted to an OLE colour value because the ActiveX property takes an unsigned
			// integer.
			axGrid1.Range(1, 6, axGrid1.Rows, 6).ForeColor = Convert.ToUInt32(ColorTranslator.ToOle(Color.Blue));

			axGrid1.Column(0).Width = 0;
			axGrid1.Column(1).Width = 100;
			axGrid1.Column(2).Width = 100;
			axGrid1.Column(3).Width = 70;
			axGrid1.Column(4).Width = 100;
			axGrid1.Column(5).Width = 100;
			axGrid1.Column(6).Width = 140;

			// These options feed the drop-down of column 2, which was typed as a ComboBox above.
			axGrid1.ComboBox(2).AddItem("male");
			axGrid1.ComboBox(2).AddItem("female");
			// Mono raises no Resize when the form first shows, so the grid is fitted here too.
			frmDemo1_Resize(this, EventArgs.Empty);
		}

		private void frmDemo1_Resize(object sender, System.EventArgs e)
		{
			// Sizes the grid to the whole client area, so it always fills the window.
			axGrid1.SetBounds(0,0,this.ClientRectangle.Width,this.ClientRectangle.Height);
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			Close();
		}

		private void mnuAbout_Click(object sender, System.EventArgs e)
		{
			axGrid1.AboutBox();
		}

		private void axGrid1_ButtonClick(object sender, AxFlexCell.__Grid_ButtonClickEvent e)
		{
			// On cancel the cell keeps its text; e.row and e.col locate the clicked button cell.
			if (openFileDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
			{
				axGrid1.Cell(e.row, e.col).Text = openFileDialog1.FileName;
			}
		}

		private void mnuAddItem_Click(object sender, System.EventArgs e)
		{
			// Resets the row count first, so repeated clicks reload the rows instead of appending
			// to them.
			axGrid1.Rows = 0;
			// Redraw stays off during the bulk add and is turned back on after it, followed by one
			// refresh.
			axGrid1.AutoRedraw = false;

			// The loop runs for i from 1 to 1999, adding 1999 rows; each tab-separated field fills
			// one of the columns 1 to 6 in order.
			for (int i=1; i < 2000; i++)
				axGrid1.AddItem("Row " + i + "\tmale\t1\t2003-08-24\treadme.txt\thttp://www.sample-host.example", false);

			axGrid1.AutoRedraw = true;
			axGrid1.CtlRefresh();

			System.Windows.Forms.MessageBox.Show("OK.", "FlexCell Grid C# Demo", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
		}
	}
}
