/*
 * Drives frmDemo1 as a user would, through the User helpers. Each test shows a fresh form, takes
 * the grid from its axGrid1 field, acts on it with selections, typed keys and menu clicks, and
 * then checks cell text and column settings. When an action opens modal dialogs, User.Answer
 * clicks through them and returns their messages, so a test checks a message box by comparing that
 * return value. The last test builds each form directly to check the menus and layout that all
 * three forms share.
 */
using System.Windows.Forms;
using AxFlexCell;
using CSDemo;
using FlexCell;
using Xunit;

public class Demo1Tests
{
    [Fact]
    public void OpensWithSixTypedColumnsAndTheirCaptions()
    {
        AxGrid grid;
        using (User.Show<frmDemo1>(out grid))
        {
            Assert.Equal(6, grid.Cols);
            var captions = new[] { "TextBox", "ComboBox", "CheckBox", "Calendar", "Button", "HyperLink" };
            var types = new[] { TypeConstants.cellTextBox, TypeConstants.cellComboBox, TypeConstants.cellCheckBox, TypeConstants.cellCalendar, TypeConstants.cellButton, TypeConstants.cellHyperLink };
            // Columns are numbered from 1 and row 0 holds the captions, so index col - 1 picks the
            // expected pair: column 3 expects captions[2], "CheckBox", with type cellCheckBox.
            for (int col = 1; col <= 6; col++)
            {
                Assert.Equal(captions[col - 1], grid.Text(0, col));
                Assert.Equal(types[col - 1], grid.Column(col).CellType);
            }
            // FindItem returns the item's zero-based position in column 2's list, so 1 means
            // "female" is the second entry.
            Assert.Equal(1, grid.ComboBox(2).FindItem("female", 0, false));
            Assert.Equal(System.Drawing.Color.FromArgb(90, 158, 214), grid.BackColorFixed);
        }
    }

    [Fact]
    public void AddDataFillsRows1To1999AndASecondClickDoesNotStackThem()
    {
        AxGrid grid;
        using (var form = User.Show<frmDemo1>(out grid))
        {
            var addData = form.Menu.MenuItems[0].MenuItems[0];
            // Text is typed into a cell before the first load, so the menu click runs on a grid
            // that already has content.
            grid.SelectCell(5, 1);
            grid.Type("stale");
            // The row count is checked after both clicks. The second load must still leave 1999
            // rows, not 3998, so loading replaces the rows instead of adding to them.
            for (int click = 0; click < 2; click++)
            {
                Assert.Equal("OK.", User.Answer(() => addData.PerformClick()));
                Assert.Equal(1999, grid.Rows);
            }
            grid.SelectCell(2, 2);
            Assert.Equal("Row 1", grid.Text(1, 1));
            Assert.Equal("Row 1999", grid.Text(1999, 1));
            Assert.Equal("male", grid.Text(1999, 2));
            Assert.Equal("http://www.sample-host.example", grid.Text(1999, 6));
        }
    }

    [Fact]
    public void ButtonCellOpensTheFileDialogOkWritesThePathCancelLeavesIt()
    {
        AxGrid grid;
        using (User.Show<frmDemo1>(out grid))
        {
            // The test assembly's own path is used because that file exists whenever the test
            // runs, so the Open dialog accepts it.
            string path = typeof(Demo1Tests).Assembly.Location;
            // Answer puts the path into the dialog's name box and clicks Open. The dialog has no
            // msgbox_text field, so its caption "Open" is what comes back.
            Assert.Equal("Open", User.Answer(() => grid.ClickCell(2, 5), "Open", path));
            Assert.Equal(path, grid.Text(2, 5));

            // Cancel must leave the path from the previous step in the button cell.
            Assert.Equal("Open", User.Answer(() => grid.ClickCell(2, 5), "Cancel"));
            Assert.Equal(path, grid.Text(2, 5));
        }
    }

    [Theory]
    [InlineData(typeof(frmDemo1))]
    [InlineData(typeof(frmDemo3))]
    [InlineData(typeof(frmDemo4))]
    public void EveryFormShowsTheAboutBoxExitsAndItsGridFillsTheClientArea(System.Type type)
    {
        // This test does not use User.Show, so it needs a public parameterless constructor on each
        // form and reaches the grid as the form's first control.
        var form = (Form)System.Activator.CreateInstance(type);
        form.Show();
        Application.DoEvents();
        var grid = (Control)form.Controls[0];
        // The grid's bounds must equal the client rectangle exactly, for all three forms.
        Assert.Equal(form.ClientRectangle, grid.Bounds);

        // The first item of the second top-level menu opens the about box, and Answer returns its
        // message text.
        string about = User.Answer(() => form.Menu.MenuItems[1].MenuItems[0].PerformClick());
        Assert.Contains("stand-in", about);

        // Exit is taken as the last item of the first menu, whatever that menu's count is, and
        // clicking it must leave the form disposed.
        var file = form.Menu.MenuItems[0];
        file.MenuItems[file.MenuItems.Count - 1].PerformClick();
        Assert.True(form.IsDisposed);
    }
}
