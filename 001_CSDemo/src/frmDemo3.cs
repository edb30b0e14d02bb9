/*
 * Builds a purchase-order entry sheet in a FlexCell grid and looks up part details as the user
 * types. On Load it fills three parallel part arrays, then lays out 32 rows by 11 columns: a
 * merged title in row 1, captions in row 2 and thirty numbered item rows. It also fills a
 * drop-down on column 3 from the arrays. When a column 3 cell changes, CellChange searches the
 * part numbers and writes the name and unit into columns 4 and 5, or blanks them. LeaveCell then
 * reads that blank name as an unknown part and keeps the cursor in the cell.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

namespace CSDemo
{
	/// <summary>
	/// Summary description for frmDemo3.
	/// </summary>
	public class frmDemo3 : System.Windows.Forms.Form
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

		/// <summary>
		/// The three arrays run in parallel, so one index describes one part by number, name and
		/// unit. The loops in Load and CellChange scan only indexes 0 to 9, so adding a part means
		/// changing the sizes here and the loop bounds there.
		/// </summary>
		private string[] marrPartNo = new string[10];
		private string[] marrPartName = new string[10];
		private string[] marrUnit = new string[10];				
		public frmDemo3()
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
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmDemo3));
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
			this.axGrid1.CellChange += new AxFlexCell.__Grid_CellChangeEventHandler(this.axGrid1_CellChange);
			this.axGrid1.LeaveCell += new AxFlexCell.__Grid_LeaveCellEventHandler(this.axGrid1_LeaveCell);
			// 
			// frmDemo3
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
			this.Name = "frmDemo3";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Demo3";
			this.Resize += new System.EventHandler(this.frmDemo3_Resize);
			this.Load += new System.EventHandler(this.frmDemo3_Load);
			((System.ComponentModel.ISupportInitialize)(this.axGrid1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion
		/// <summary>
		/// Fills all ten slots of the parallel arrays. Load calls this first because the drop-down
		/// list is built from these arrays. Each part number has nine characters, which matches the
		/// MaxLength set on column 3.
		/// </summary>
		private void InitProducts() 
		{				
			marrPartNo[0] = "2AA019520"; 
			marrPartName[0] = "Resistor"; 
			marrUnit[0] = "PCS";
				
			marrPartNo[1] = "2AB020220";
			marrPartName[1] = "Capacitor";
			marrUnit[1] = "PCS";

			marrPartNo[2] = "2AC030300";
			marrPartName[2] = "Crystal Oscillator";
			marrUnit[2] = "PCS";

			marrPartNo[3] = "2AC030310";
			marrPartName[3] = "Crystal Oscillator";
			marrUnit[3] = "PCS";

			marrPartNo[4] = "2AC030320";
			marrPartName[4] = "Crystal Oscillator";
			marrUnit[4] = "PCS";

			marrPartNo[5] = "2AE025140"; 
			marrPartName[5] = "LCD Lens"; 
			marrUnit[5] = "PCS";

			marrPartNo[6] = "2AF012160"; 
			marrPartName[6] = "PCB"; 
			marrUnit[6] = "PCS";

			marrPartNo[7] = "2DA223256"; 
			marrPartName[7] = "Rubber Keypad"; 
			marrUnit[7] = "PCS";

			marrPartNo[8] = "2DA223190"; 
			marrPartName[8] = "Button Switch"; 
			marrUnit[8] = "PCS";

			marrPartNo[9] = "2EC448250"; 
			marrPartName[9] = "IC"; 
			marrUnit[9] = "PCS";
		}

		private void mnuQuit_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		private void mnuAbout_Click(object sender, System.EventArgs e)
		{
			axGrid1.AboutBox();
		}

		private void frmDemo3_Load(object sender, System.EventArgs e)
		{
			InitProducts();

			axGrid1.NewFile();

			// Wether to repaint the Grid after AddItem or not
			axGrid1.AutoRedraw = false;

			// The number of Columns/Rows in the grid
			axGrid1.Cols = 11;
			axGrid1.Rows = 32;

			// Wether the user can resize the columns at runtime
			axGrid1.AllowUserResizing = false;		

			// Wether to display the rectangle indicates the keyboard focus
			axGrid1.DisplayFocusRect = false;		

			// Specify the selection mode of the grid at runtime
			axGrid1.SelectionMode = FlexCell.SelectionModeContrants.cellSelectionFree;

			// Set grid caption
			axGrid1.Cell(1, 1).Text = "Purchase Order";
			// Some captions sit in a column that is later given zero width (2, 6, 8 or 10). They
			// show only because the merges below join each one with its visible neighbour; for
			// example, "Part No." in column 2 spans columns 2 and 3.
			axGrid1.Cell(2, 1).Text = "Item";
			axGrid1.Cell(2, 2).Text = "Part No.";
			axGrid1.Cell(2, 4).Text = "Part Name";
			axGrid1.Cell(2, 5).Text = "Unit";
			axGrid1.Cell(2, 6).Text = "Qty.";
			axGrid1.Cell(2, 8).Text = "Unit Price";
			axGrid1.Cell(2, 10).Text = "Posting";	

			for (short i=1; i<=30; i++)
			{
				// Numbers the item rows: i = 1 writes "1" into row 3, and i = 30 writes "30" into
				// row 32, the last row set by Rows.
				axGrid1.Cell(i+2, 1).Text = i.ToString();
			}			

			// Set Column Width			
			axGrid1.set_RowHeight(1, 20);		
			// Columns 2, 6, 8 and 10 get width 0, so each serves only as the left half of a merged
			// caption. Data goes into columns 3, 7, 9 and 11.
			axGrid1.Column(1).Width = 65;
			axGrid1.Column(2).Width = 0;
			axGrid1.Column(4).Width = 140;
			axGrid1.Column(5).Width = 70;
			axGrid1.Column(6).Width = 0;
			axGrid1.Column(7).Width = 70;
			axGrid1.Column(8).Width = 0;
			axGrid1.Column(9).Width = 70;
			axGrid1.Column(10).Width = 0;
			axGrid1.Column(11).Width = 70;

			// Set Column 3 as ComboBox
			axGrid1.Column(3).CellType = FlexCell.TypeConstants.cellComboBox;
			axGrid1.Column(3).MaxLength = 9;
			axGrid1.Column(3).SearchMethod = FlexCell.SearchConstants.cellBinarySearch;

			// Set Column 7 and 9 as Money data
			axGrid1.Column(7).Mask = FlexCell.MaskConstants.cellValue;
			axGrid1.Column(9).Mask = FlexCell.MaskConstants.cellValue;
			axGrid1.Column(9).DecimalLength = 2;

			// Set Column 11 as CheckBox
			axGrid1.Column(11).CellType = FlexCell.TypeConstants.cellCheckBox;
	

			// Merge Column header cells
			axGrid1.Range(1, 1, 1, 11).Merge();
			axGrid1.Range(2, 2, 2, 3).Merge();
			axGrid1.Range(2, 6, 2, 7).Merge();
			axGrid1.Range(2, 8, 2, 9).Merge();
			axGrid1.Range(2, 10, 2, 11).Merge();

			// Set the Alignment of cells
			axGrid1.Range(1, 1, 2, 11).Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
			// These alignments cover item rows 3 to 32: row numbers and units are centred, and the
			// quantity and price columns 6 to 9 are right-aligned.
			axGrid1.Range(3, 1, 32, 1).Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Range(3, 5, 32, 5).Alignment = FlexCell.AlignmentConstants.cellCenterCenter;
			axGrid1.Range(3, 6, 32, 9).Alignment = FlexCell.AlignmentConstants.cellRightCenter;

			// Set some cells as Read-Only
			axGrid1.Range(1, 1, 2, 11).Locked = true;
			// The row numbers, names and units are locked, so columns 4 and 5 change only when
			// CellChange fills them from the arrays.
			axGrid1.Range(3, 1, 32, 1).Locked = true;
			axGrid1.Range(3, 4, 32, 5).Locked = true;

			axGrid1.Range(2, 1, 2, 11).BackColor = 0xE0E0E0;
			axGrid1.Cell(1, 1).Font.Size = 12;
			
			// Fill the drop-down list box
			for (short i=0; i<=9; i++)
			{
				// Each list entry shows the part number, a colon and the name; for example, index
				// 1 ends in ": Capacitor".
				axGrid1.ComboBox(3).AddItem(marrPartNo[i] + ": " + marrPartName[i]);
			}
			axGrid1.ComboBox(3).ListRows = 8;
			axGrid1.ComboBox(3).ListWidth = 200;

			// Redrawing stays off from the start of Load until here, so the grid repaints once
			// through CtlRefresh instead of after each layout change.
			axGrid1.AutoRedraw = true;
			axGrid1.CtlRefresh();
			// Mono raises no Resize when the form first shows, so the grid is fitted here too.
			frmDemo3_Resize(this, EventArgs.Empty);
		}

		private void frmDemo3_Resize(object sender, System.EventArgs e)
		{
			// Stretches the grid over the whole client area; Load also calls this once.
			axGrid1.SetBounds(0, 0, this.ClientRectangle.Width, this.ClientRectangle.Height);
		}

		private void axGrid1_CellChange(object sender, AxFlexCell.__Grid_CellChangeEvent e)
		{
			// i is declared outside the loop so that, after break, it still holds the matching
			// index used below. For example, text equal to marrPartNo[2] stops the loop at i = 2
			// and fills in "Crystal Oscillator" and "PCS".
			short i=0;
			bool blnFind=false;

			// Only column 3 of item rows 3 to 32 is looked up, and the comparison with each part
			// number is exact and case-sensitive.
			if (e.row>=3 && e.row<=32 && e.col==3)
			{
				for (i=0; i<=9; i++)
				{
					if (marrPartNo[i] == axGrid1.Cell(e.row, e.col).Text)
					{
						blnFind=true;
						break;
					}
				}

				if (blnFind)
				{									
					axGrid1.Cell(e.row, 4).Text = marrPartName[i];
					axGrid1.Cell(e.row, 5).Text = marrUnit[i];	
				}
				else
				{
					// With no match, the name and unit are blanked, and LeaveCell treats that
					// empty name as the sign of an unknown part number.
					axGrid1.Cell(e.row, 4).Text = "";
					axGrid1.Cell(e.row, 5).Text = "";
				}
			}
		}

		private void axGrid1_LeaveCell(object sender, AxFlexCell.__Grid_LeaveCellEvent e)
		{
			if (e.row>=3 && e.row<=32 && e.col == 3)
			{	
				// Relies on CellChange having run first: a filled column 3 with an empty column 4
				// means no array entry matched. An empty column 3 can be left freely.
				if ((axGrid1.Cell(e.row, 3).Text.Length > 0) && (axGrid1.Cell(e.row, 4).Text.Length == 0))
				{
					MessageBox.Show("The part no. you input does not exist, please input again.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
					// Setting cancel keeps the cursor in the cell until the user enters a known
					// number or clears it.
					e.cancel = true;
				}
			}
		}

		private void axGrid1_MaskError(object sender, AxFlexCell.__Grid_MaskErrorEvent e)
		{
			// Only the two numeric-mask columns, 7 and 9, show a message; mask errors in other
			// columns pass without one.
			if (e.col == 7 || e.col == 9)
			{
				MessageBox.Show("Only numerical character can be input into this column.", "FlexCell Grid Control C# Demo", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
	}
}
