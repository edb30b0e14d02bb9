/*
 * Checks frmDemo4, a table-design sheet with Field, Type, Length, Null and Description columns,
 * nine sample fields and empty rows up to row 30. Choosing a type fills that type's length and
 * sets Null. A field name that already exists in another row, or a type that is not in the list,
 * is refused with a message when the cell is left. A named row with no type gets char of length
 * 10. Each column filters keys its own way, and editing the last row appends an empty one.
 */
using System.Windows.Forms;
using AxFlexCell;
using CSDemo;
using Xunit;

public class Demo4Tests
{
    [Fact]
    public void OpensWithFiveColumnsTheTypeListAndNineSampleRowsPaddedTo30()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            Assert.Equal(5, grid.Cols);
            Assert.Equal(new[] { "Field", "Type", "Length", "Null", "Description" },
                new[] { grid.Text(0, 1), grid.Text(0, 2), grid.Text(0, 3), grid.Text(0, 4), grid.Text(0, 5) });
            // "bigint" is item 0 and "varchar" item 24, so the type list holds at least 25
            // entries.
            Assert.Equal(0, grid.ComboBox(2).FindItem("bigint", 0, false));
            Assert.Equal(24, grid.ComboBox(2).FindItem("varchar", 0, false));
            // Rows 1 to 9 hold sample fields. Row 10 is the first empty row, and empty rows
            // continue up to row 30.
            Assert.Equal("LogDateTime", grid.Text(9, 1));
            Assert.Equal("", grid.Text(10, 1));
            Assert.Equal(30, grid.Rows);
        }
    }

    [Fact]
    public void ChoosingATypeFillsItsDefaultLengthAndTicksNullOnlyWhenBlank()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            grid.SelectCell(10, 2);
            // "INT" is typed in upper case and still leads to length 4, so the type lookup does
            // not depend on case. On the empty row 10, Null becomes "1".
            grid.Type("INT");
            grid.CommitEdit();
            Assert.Equal("4", grid.Text(10, 3));
            Assert.Equal("1", grid.Text(10, 4));

            grid.SelectCell(1, 2);
            grid.StartEdit();
            ((ComboBox)grid.Editor()).SelectedIndex = 9;
            grid.CommitEdit();
            Assert.Equal("money", grid.Text(1, 2));
            Assert.Equal("8", grid.Text(1, 3));
            Assert.Equal("0", grid.Text(1, 4));
        }
    }

    [Fact]
    public void LeavingAFieldNameThatExistsAboveOrBelowShowsTheErrorANamedRowGetsCharType()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            bool moved = true;
            grid.SelectCell(10, 1);
            grid.Type("TEL");
            // The expected text has two spaces before "exists". The move is refused, so the name
            // stays open for editing in row 10.
            Assert.Equal("Field 'TEL'  exists already.", User.Answer(() => moved = grid.SelectCell(10, 2)));
            Assert.False(moved);

            grid.StartEdit();
            grid.Editor().Text = "Code";
            grid.CommitEdit();
            // After the name is changed to "Code" and row 10 is left, the row holds char, 10 and 1
            // in Type, Length and Null.
            grid.SelectCell(11, 1);
            Assert.Equal(new[] { "char", "10", "1" }, new[] { grid.Text(10, 2), grid.Text(10, 3), grid.Text(10, 4) });

            grid.SelectCell(5, 1);
            grid.StartEdit();
            // The check ignores case and looks below the row as well as above it: "code" typed in
            // row 5 clashes with "Code" in row 10.
            grid.Editor().Text = "code";
            Assert.Equal("Field 'code'  exists already.", User.Answer(() => moved = grid.SelectCell(6, 1)));
            Assert.False(moved);
        }
    }

    [Fact]
    public void LeavingATypeNotInTheListShowsTheErrorABlankRowMayBeLeft()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            bool moved = true;
            grid.SelectCell(12, 2);
            // "integer" is not an item in the type list, so leaving the cell is refused with the
            // list-match message.
            grid.Type("integer");
            Assert.Equal("Input item must match with an item in the list.", User.Answer(() => moved = grid.SelectCell(12, 3)));
            Assert.False(moved);

            grid.StartEdit();
            grid.Editor().Text = "";
            // A blank type may be left: no dialog opens, and the move succeeds.
            Assert.Null(User.Answer(() => moved = grid.SelectCell(12, 3)));
            Assert.True(moved);
        }
    }

    [Fact]
    public void EditingTheLastRowAppendsAnEmptyRow()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            // Row 30 is the last row. Typing there and pressing Enter leaves 31 rows, and the new
            // row is empty.
            grid.SelectCell(30, 5);
            grid.Type("note");
            grid.PressKey(Keys.Enter);
            Assert.Equal(31, grid.Rows);
            Assert.Equal("", grid.Text(31, 5));
        }
    }

    [Fact]
    public void AWrongKeyInFieldOrLengthShowsItsWarningTypeRefusesItSilently()
    {
        AxGrid grid;
        using (User.Show<frmDemo4>(out grid))
        {
            grid.SelectCell(10, 2);
            // In the Type column, "_" is refused without any dialog, so Answer returns null.
            Assert.Null(User.Answer(() => grid.Type("_")));
            grid.SelectCell(10, 3);
            // In the Length column, "1" is kept and "." is refused with the warning.
            Assert.Equal("Length is limited to number only", User.Answer(() => grid.Type("1.")));
            grid.SelectCell(10, 1);
            // In the Field column, "a" is kept and "_" is refused with the warning.
            Assert.Equal("Field name is limited to character and number only", User.Answer(() => grid.Type("a_")));
            grid.CommitEdit();
            // The Type cell of row 10 stays empty because its only key was refused.
            Assert.Equal(new[] { "a", "1", "" }, new[] { grid.Text(10, 1), grid.Text(10, 3), grid.Text(10, 2) });
        }
    }
}
