Public Class frmDemo3

    ''' <summary>
    ''' Parallel arrays: the same index gives a part's number, name and unit, and loops assume
    ''' bounds 0 to 9.
    ''' </summary>
    Dim marrPartNo(9) As String     'There are 10 parts.
    Dim marrPartName(9) As String   'There are 10 parts.
    Dim marrUnit(9) As String    'Unit of part.

    'Since ComboBoxes are assigned to cells and scroll with the grid, 
    'only one ComboBox needs to be populated.

    'This function will populate the marrPartNo, marrPartName and marrUnit 
    'arrays with the part no., part name and unit correspondingly.
    Private Sub InitProducts()
        marrPartNo(0) = "2AA019520" : marrPartName(0) = "Resistor" : marrUnit(0) = "PCS"
        marrPartNo(1) = "2AB020220" : marrPartName(1) = "Capacitor" : marrUnit(1) = "PCS"
        marrPartNo(2) = "2AC030300" : marrPartName(2) = "Crystal Oscillator" : marrUnit(2) = "PCS"
        marrPartNo(3) = "2AC030310" : marrPartName(3) = "Crystal Oscillator" : marrUnit(3) = "PCS"
        marrPartNo(4) = "2AC030320" : marrPartName(4) = "Crystal Oscillator" : marrUnit(4) = "PCS"
        marrPartNo(5) = "2AE025140" : marrPartName(5) = "LCD Lens" : marrUnit(5) = "PCS"
        marrPartNo(6) = "2AF012160" : marrPartName(6) = "PCB" : marrUnit(6) = "PCS"
        marrPartNo(7) = "2DA223256" : marrPartName(7) = "Rubber Keypad" : marrUnit(7) = "PCS"
        marrPartNo(8) = "2DA223190" : marrPartName(8) = "Button Switch" : marrUnit(8) = "PCS"
        marrPartNo(9) = "2EC448250" : marrPartName(9) = "IC" : marrUnit(9) = "PCS"
    End Sub
    'This is the AboutBox in the Help menu. When user clicks on this menu,
    'the AboutBox function is called to display about FlexCell Grid information.
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        AxGrid1.AboutBox()
    End Sub
    'When user clicks exit button, close the program.
    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitProducts()
        With AxGrid1
            Dim i As Integer
            .NewFile()
            ' Paired with AutoRedraw = True and CtlRefresh at the end, so the grid repaints once
            ' after setup.
            .AutoRedraw = False
            .Cols = 11
            ' Two title/header rows plus 30 item rows; the literal 32 in the ranges and event
            ' handlers must change with this.
            .Rows = 32
            .AllowUserResizing = False
            .DisplayFocusRect = False

            'Assign title.
            .Cell(1, 1).Text = "Purchase Order"

            'Assign row description.
            .Cell(2, 1).Text = "Item"
            .Cell(2, 2).Text = "Part No."
            .Cell(2, 4).Text = "Part Name"
            .Cell(2, 5).Text = "Unit"
            .Cell(2, 6).Text = "Qty."
            .Cell(2, 8).Text = "Unit Price"
            .Cell(2, 10).Text = "Posting"
            For i = 1 To 30
                .Cell(i + 2, 1).Text = i
            Next
            .RowHeight(1) = 20
            'Set column width.
            .Column(1).Width = 65
            ' Columns 2, 6, 8 and 10 are hidden but still hold the header text, which shows
            ' through their merges with columns 3, 7, 9 and 11.
            .Column(2).Width = 0  'Set Column Width as 0 to hide the column.
            .Column(4).Width = 140
            .Column(5).Width = 70
            .Column(6).Width = 0  'Set Column Width as 0 to hide the column.
            .Column(7).Width = 70
            .Column(8).Width = 0  'Set Column Width as 0 to hide the column.
            .Column(9).Width = 70
            .Column(10).Width = 0  'Set Column Width as 0 to hide the column.
            .Column(11).Width = 70

            'Set column type so what kind of data can be inputed into the column.
            .Column(3).CellType = FlexCell.TypeConstants.cellComboBox       'Display this column with combo boxes.
            ' Matches the nine-character part numbers.
            .Column(3).MaxLength = 9  'Set maximum length of input value.
            'Set Searchmethod to SearchFromList so values should be from the combobox list in the 3rd column.
            .Column(3).SearchMethod = FlexCell.SearchConstants.cellBinarySearch
            'Set the mask so what kind of data can be inputed into the column.
            .Column(7).Mask = FlexCell.MaskConstants.cellValue    'Only numeric values can be input into this column.
            .Column(9).Mask = FlexCell.MaskConstants.cellValue    'Only numeric values can be input into this column.
            .Column(9).DecimalLength = 2  'Set max number of the decimal digits as 2.
            .Column(11).CellType = FlexCell.TypeConstants.cellCheckBox      'Display this column with check boxes.

            'Merge cells so the above cells could be seen as a single cell.
            .Range(1, 1, 1, 11).Merge()
            .Range(2, 2, 2, 3).Merge()
            .Range(2, 6, 2, 7).Merge()
            .Range(2, 8, 2, 9).Merge()
            .Range(2, 10, 2, 11).Merge()

            'Set the HAlignment as center.
            .Range(1, 1, 2, 11).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
            .Range(3, 1, 32, 1).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
            .Range(3, 5, 32, 5).Alignment = FlexCell.AlignmentConstants.cellCenterCenter
            'Set the HAlignment as right.
            .Range(3, 6, 32, 9).Alignment = FlexCell.AlignmentConstants.cellRightCenter

            'Lock cell so the cell could not be changed.
            .Range(1, 1, 2, 11).Locked = True
            .Range(3, 1, 32, 1).Locked = True
            ' Part name and unit are filled in by CellChange, so users cannot edit them.
            .Range(3, 4, 32, 5).Locked = True

            'Set the back color of the header row.
            .Range(2, 1, 2, 11).BackColor = &HE0E0E0

        End With

        'Set the font size in the title cell as 12, so it would be bigger than other cells.
        AxGrid1.Cell(1, 1).Font.Size = 12
        'Locate the combobox and fill all the values in the combobox.
        With AxGrid1.ComboBox(3)
            Dim i As Integer
            For i = 0 To 9
                .AddItem(marrPartNo(i) + ": " + marrPartName(i))
            Next
            .ListRows = 8
            .ListWidth = 200
        End With

        With AxGrid1
            .AutoRedraw = True
            .CtlRefresh()
        End With
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next

        AxGrid1.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
    End Sub

    Private Sub AxGrid1_CellChange(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_CellChangeEvent) Handles AxGrid1.CellChange
        Dim fflag As Boolean
        If e.row >= 3 And e.row <= 32 And e.col = 3 Then
            Dim i As Integer
            For i = 0 To 9
                If marrPartNo(i) = AxGrid1.Cell(e.row, e.col).Text Then
                    fflag = True
                    Exit For
                End If
            Next
            If fflag Then
                ' After a match, i is the matched index; without a match the loop leaves i at 10,
                ' past the arrays, so the flag guard is required.
                AxGrid1.Cell(e.row, 4).Text = marrPartName(i)
                AxGrid1.Cell(e.row, 5).Text = marrUnit(i)
            Else
                ' Clearing the name here is what lets LeaveCell reject the entry, because it
                ' treats an empty name as an unknown part.
                AxGrid1.Cell(e.row, 4).Text = ""
                AxGrid1.Cell(e.row, 5).Text = ""
            End If
        End If
    End Sub

    Private Sub AxGrid1_LeaveCell(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_LeaveCellEvent) Handles AxGrid1.LeaveCell
        If e.row >= 3 And e.row <= 32 And e.col = 3 Then
            With AxGrid1
                ' An empty part number is accepted; this check only works while every part name is
                ' non-empty.
                If .Cell(e.row, 3).Text <> "" And .Cell(e.row, 4).Text = "" Then
                    MsgBox("The part no. you input does not exist, please input again.", MsgBoxStyle.Exclamation)
                    ' Cancelling keeps the focus in the part number cell until a known number or
                    ' nothing is entered.
                    e.cancel = True
                End If
            End With
        End If
    End Sub

    Private Sub AxGrid1_MaskError(ByVal sender As Object, ByVal e As AxFlexCell.__Grid_MaskErrorEvent) Handles AxGrid1.MaskError
        ' Only the masked quantity and unit price columns raise this warning.
        If e.col = 7 Or e.col = 9 Then
            MsgBox("Only numerical character can be input into this column.", MsgBoxStyle.Exclamation)
        End If
    End Sub
End Class
