''' <summary>
''' Drives frmDemo3 through the grid as a user would: ShowForm opens the form and fetches its grid,
''' SelectCell, TypeText, PressKey, StartEdit and CommitEdit act on cells, and Answer clicks OK on
''' any message box the action opens and returns its text. Each test disposes the form through
''' Using, except the about-box test, which closes it from the menu. Items sit on rows 3 to 32; the
''' part number is in column 3, and its name and unit are in columns 4 and 5.
''' </summary>
Public Class Demo3Tests
    ''' <summary>
    ''' Compared exactly against what Answer returns, so any change to the form's wording breaks
    ''' these tests.
    ''' </summary>
    Const Unknown = "The part no. you input does not exist, please input again."

    <Fact>
    Public Sub OpensThePurchaseOrderWithItsCaptionsItemsAndPartList()
        Dim grid As AxGrid = Nothing
        Using ShowForm(grid)
            Assert.Equal("Purchase Order", grid.Cell(1, 1).Text)
            Assert.Equal(New String() {"Item", "Part No.", "Part Name", "Unit", "Qty.", "Unit Price", "Posting"},
                New String() {grid.Cell(2, 1).Text, grid.Cell(2, 2).Text, grid.Cell(2, 4).Text, grid.Cell(2, 5).Text, grid.Cell(2, 6).Text, grid.Cell(2, 8).Text, grid.Cell(2, 10).Text})
            Assert.Equal("1", grid.Cell(3, 1).Text)
            Assert.Equal("30", grid.Cell(32, 1).Text)
            ' FindItem gives the item's index in column 3's list, whose items read "number: name".
            Assert.Equal(0, grid.ComboBox(3).FindItem("2AA019520: Resistor", 0, False))
            Assert.Equal(9, grid.ComboBox(3).FindItem("2EC448250: IC", 0, False))
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheAboutBoxExitsAndItsGridFillsTheClientArea()
        Dim grid As AxGrid = Nothing
        Dim form = ShowForm(grid)
        Assert.Equal(form.ClientRectangle, grid.Bounds)
        ' Answer clicks OK on the about box and returns its message.
        Assert.Contains("stand-in", Answer(Sub() form.Menu.MenuItems(1).MenuItems(0).PerformClick()))
        ' The first menu's first item exits and disposes the form, so no Using is needed here.
        form.Menu.MenuItems(0).MenuItems(0).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub AKnownPartNumberTypedOrPickedFillsNameAndUnitAnUnknownOneClearsThem()
        Dim grid As AxGrid = Nothing
        Using ShowForm(grid)
            grid.SelectCell(3, 3)
            grid.TypeText("2DA223256")
            grid.PressKey(Keys.Enter)
            Assert.Equal("Rubber Keypad", grid.Cell(3, 4).Text)
            Assert.Equal("PCS", grid.Cell(3, 5).Text)

            grid.StartEdit()
            ' The cell is expected to hold only the part number, not the whole "number: name"
            ' item.
            CType(grid.Editor(), ComboBox).SelectedIndex = 5
            grid.PressKey(Keys.Enter)
            Assert.Equal("2AE025140", grid.Cell(4, 3).Text)
            Assert.Equal("LCD Lens", grid.Cell(4, 4).Text)

            grid.SelectCell(3, 3)
            ' Lower case does not match, so lookup is case-sensitive and clears name and unit.
            grid.TypeText("2da223256")
            grid.CommitEdit()
            Assert.Equal("", grid.Cell(3, 4).Text)
            Assert.Equal("", grid.Cell(3, 5).Text)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingAnUnknownPartNumberShowsTheMessageAndKeepsTheCellAnEmptyOneMayBeLeft()
        Dim grid As AxGrid = Nothing
        Using ShowForm(grid)
            ' Starts True so that Assert.False proves the cancelled move set it.
            Dim moved = True
            grid.SelectCell(5, 3)
            grid.TypeText("XYZ")
            Assert.Equal(Unknown, Answer(Sub() moved = grid.SelectCell(5, 4)))
            Assert.False(moved)
            Assert.Equal("XYZ", grid.Cell(5, 3).Text)

            grid.StartEdit()
            ' An empty part number must pass: Assert.Null means no dialog opened.
            grid.Editor().Text = ""
            Assert.Null(Answer(Sub() moved = grid.SelectCell(5, 4)))
            Assert.True(moved)
        End Using
    End Sub

    <Fact>
    Public Sub ANonNumericKeyInQtyOrUnitPriceIsRefusedWithTheMessage()
        Dim grid As AxGrid = Nothing
        Using ShowForm(grid)
            Const numbersOnly = "Only numerical character can be input into this column."
            grid.SelectCell(3, 9)
            ' Answer joins several messages with line feeds, so equality means exactly one key
            ' ("$") was refused.
            Assert.Equal(numbersOnly, Answer(Sub() grid.TypeText("9.99$")))
            ' SelectCell commits the open price editor first, leaving "9.99".
            grid.SelectCell(3, 7)
            Assert.Equal(numbersOnly, Answer(Sub() grid.TypeText("-3")))
            grid.CommitEdit()
            Assert.Equal("9.99", grid.Cell(3, 9).Text)
            Assert.Equal("3", grid.Cell(3, 7).Text)
        End Using
    End Sub
End Class
