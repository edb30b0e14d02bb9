/*
 * Checks frmDemo3, a purchase-order sheet whose column 3 takes a part number from a combo list of
 * "number: name" items. A known number, typed or picked, fills the part name and unit; a number
 * that is not in the list clears them, and leaving its cell is refused with a message. The Qty.
 * and Unit Price cells accept only numeric keys. Each test shows a fresh form through User.Show
 * and disposes it at the end of its using block.
 */
using System.Windows.Forms;
using AxFlexCell;
using CSDemo;
using Xunit;

public class Demo3Tests
{
    /// <summary>
    /// This is the exact message text; tests compare it with what Answer returns when a move out of
    /// the cell is refused.
    /// </summary>
    const string Unknown = "The part no. you input does not exist, please input again.";

    [Fact]
    public void OpensThePurchaseOrderWithItsCaptionsItemsAndPartList()
    {
        AxGrid grid;
        using (User.Show<frmDemo3>(out grid))
        {
            Assert.Equal("Purchase Order", grid.Text(1, 1));
            // Row 1 holds the title and row 2 the headings, but only the columns listed here are
            // read. Columns 3, 7 and 9 are not checked for captions.
            Assert.Equal(new[] { "Item", "Part No.", "Part Name", "Unit", "Qty.", "Unit Price", "Posting" },
                new[] { grid.Text(2, 1), grid.Text(2, 2), grid.Text(2, 4), grid.Text(2, 5), grid.Text(2, 6), grid.Text(2, 8), grid.Text(2, 10) });
            // Item numbers 1 to 30 sit in rows 3 to 32, so the grid has 32 rows.
            Assert.Equal(32, grid.Rows);
            Assert.Equal("1", grid.Text(3, 1));
            Assert.Equal("30", grid.Text(32, 1));
            Assert.Equal(0, grid.ComboBox(3).FindItem("2AA019520: Resistor", 0, false));
            Assert.Equal(9, grid.ComboBox(3).FindItem("2EC448250: IC", 0, false));
        }
    }

    [Fact]
    public void AKnownPartNumberTypedOrPickedFillsNameAndUnitAnUnknownOneClearsThem()
    {
        AxGrid grid;
        using (User.Show<frmDemo3>(out grid))
        {
            grid.SelectCell(3, 3);
            grid.Type("2AC030310");
            grid.PressKey(Keys.Enter);
            Assert.Equal("Crystal Oscillator", grid.Text(3, 4));
            Assert.Equal("PCS", grid.Text(3, 5));

            // The Enter above moved the current cell down to row 4. This edit picks list index 1
            // there, and the cell receives only the number "2AB020220", without the ": name" part
            // of the list item.
            grid.StartEdit();
            ((ComboBox)grid.Editor()).SelectedIndex = 1;
            grid.PressKey(Keys.Enter);
            Assert.Equal("2AB020220", grid.Text(4, 3));
            Assert.Equal("Capacitor", grid.Text(4, 4));

            grid.SelectCell(3, 3);
            // This is the known number with its last digit dropped. The lookup no longer matches,
            // so name and unit go back to empty.
            grid.Type("2AC03031");
            grid.CommitEdit();
            Assert.Equal("", grid.Text(3, 4));
            Assert.Equal("", grid.Text(3, 5));
        }
    }

    [Fact]
    public void LeavingAnUnknownPartNumberShowsTheErrorAndKeepsTheCellAnEmptyOneMayBeLeft()
    {
        AxGrid grid;
        using (User.Show<frmDemo3>(out grid))
        {
            grid.SelectCell(5, 3);
            grid.Type("123");
            bool moved = true;
            // moved captures SelectCell's result inside the action. False means the grid refused
            // the move and stayed on row 5, keeping "123".
            Assert.Equal(Unknown, User.Answer(() => moved = grid.SelectCell(6, 3)));
            Assert.False(moved);
            Assert.Equal("123", grid.Text(5, 3));

            grid.StartEdit();
            // With the editor emptied, the move succeeds and no dialog opens, so Answer returns
            // null.
            grid.Editor().Text = "";
            Assert.Null(User.Answer(() => moved = grid.SelectCell(6, 3)));
            Assert.True(moved);
        }
    }

    [Fact]
    public void ANonNumericKeyInQtyOrUnitPriceIsRefusedWithTheMessage()
    {
        AxGrid grid;
        using (User.Show<frmDemo3>(out grid))
        {
            const string numbersOnly = "Only numerical character can be input into this column.";
            grid.SelectCell(3, 7);
            // The refused key shows the message and never reaches the cell. Column 7 ends as "1"
            // and column 9 as "2.50", so the decimal point counts as a numeric key.
            Assert.Equal(numbersOnly, User.Answer(() => grid.Type("1a")));
            grid.SelectCell(3, 9);
            Assert.Equal(numbersOnly, User.Answer(() => grid.Type("2.50x")));
            grid.CommitEdit();
            Assert.Equal("1", grid.Text(3, 7));
            Assert.Equal("2.50", grid.Text(3, 9));
        }
    }
}
