' A stand-in for the ActiveX grid control. The real control is a COM control, and there is no COM
' here (Mono's AxHost cannot create it), so this plain WinForms control takes its place: it holds
' the cells, paints them, lets a user select and edit them and raises the events the demo forms
' handle. It has only the members that the forms call.

Namespace AxFlexCell

    Public Class __Grid_ButtonClickEvent
        Public row, col As Integer
    End Class

    Public Class __Grid_CellChangeEvent
        Public row, col As Integer
    End Class

    Public Class __Grid_MaskErrorEvent
        Public row, col As Integer
    End Class

    Public Class __Grid_LeaveCellEvent
        Public row, col, newRow, newCol As Integer
        Public cancel As Boolean
    End Class

    Public Class __Grid_EditRowEvent
        Public row As Integer
    End Class

    Public Delegate Sub __Grid_ButtonClickEventHandler(sender As Object, e As __Grid_ButtonClickEvent)
    Public Delegate Sub __Grid_CellChangeEventHandler(sender As Object, e As __Grid_CellChangeEvent)
    Public Delegate Sub __Grid_MaskErrorEventHandler(sender As Object, e As __Grid_MaskErrorEvent)
    Public Delegate Sub __Grid_LeaveCellEventHandler(sender As Object, e As __Grid_LeaveCellEvent)
    Public Delegate Sub __Grid_EditRowEventHandler(sender As Object, e As __Grid_EditRowEvent)

    ''' <summary>
    ''' Row 0 and column 0 are the fixed ones; Rows and Cols are the last row and column index.
    ''' Setting cells, rows or formats from code raises no event; only a user's action does.
    ''' </summary>
    Public Class AxGrid
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly cells As New List(Of List(Of GridCell))
        Private ReadOnly columnList As New List(Of GridColumn)
        Private ReadOnly heights As New List(Of Short)
        Private ReadOnly combos As New Dictionary(Of Integer, GridComboBox)
        Friend ReadOnly Merges As New List(Of Rectangle)
        Private WithEvents vBar As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private WithEvents hBar As New HScrollBar With {.Dock = DockStyle.Bottom, .Visible = False}
        Private redraw As Boolean = True
        Private curRow, curCol As Integer
        Private topRow As Integer = 1, leftCol As Integer = 1
        Private editor As Control

        Public Event ButtonClick As __Grid_ButtonClickEventHandler
        Public Event CellChange As __Grid_CellChangeEventHandler
        Public Event LeaveCell As __Grid_LeaveCellEventHandler
        Public Event MaskError As __Grid_MaskErrorEventHandler
        Public Event EditRow As __Grid_EditRowEventHandler

        ''' <summary>
        ''' The stub only keeps the OcxState value and never applies it to the grid. On an
        ''' AxHost-based control, setting OcxState loads that persisted state into the ActiveX
        ''' control.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property Appearance As FlexCell.AppearanceConstants
        Public Property ScrollBarStyle As FlexCell.AppearanceConstants
        Public Property FixedRowColStyle As FlexCell.AppearanceConstants
        Public Property SelectionMode As FlexCell.SelectionModeContrants
        Public Property DisplayFocusRect As Boolean = True
        Public Property AllowUserResizing As Boolean = True
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property BackColorFixedSel As Color = SystemColors.ControlDark
        Public Property BackColorBkg As Color = SystemColors.AppWorkspace
        Public Property BackColorScrollBar As Color = SystemColors.ScrollBar
        Public Property BackColor1 As Color = Color.White
        Public Property BackColor2 As Color = Color.White
        Public Property GridColor As Color = Color.Silver

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            Controls.Add(vBar)
            Controls.Add(hBar)
            NewFile()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' EndInit has an empty body in this stub. AxHost's EndInit goes on to create the ActiveX
        ''' control when the host already has a parent.
        ''' </summary>
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Back to a new grid: a few empty rows and columns, no lists, merges or formats.</summary>
        Public Function NewFile() As Boolean
            Dim wasOn = redraw
            redraw = False
            cells.Clear()
            heights.Clear()
            columnList.Clear()
            combos.Clear()
            Merges.Clear()
            Cols = 5
            Rows = 10
            curRow = 1
            curCol = 1
            redraw = wasOn
            Changed()
            Return True
        End Function

        Public Sub AboutBox()
            MessageBox.Show("This grid is a stand-in for the ActiveX grid control, which needs COM.", "About the grid", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>False holds painting until it is True again and CtlRefresh runs.</summary>
        Public Property AutoRedraw As Boolean
            Get
                Return redraw
            End Get
            Set(value As Boolean)
                redraw = value
            End Set
        End Property

        Public Sub CtlRefresh()
            Changed()
        End Sub

        Friend Sub Changed()
            If Not redraw Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Private Shared Sub SetCount(Of T)(list As List(Of T), count As Integer, make As Func(Of T))
            If list.Count > count Then list.RemoveRange(count, list.Count - count)
            While list.Count < count
                list.Add(make())
            End While
        End Sub

        Public Property Rows As Integer
            Get
                Return cells.Count - 1
            End Get
            Set(value As Integer)
                CloseEditor()
                SetCount(cells, value + 1, Function() New List(Of GridCell))
                SetCount(heights, value + 1, Function() 20S)
                Cols = Cols ' gives the new rows their cells
                Merges.RemoveAll(Function(area) area.Bottom > value + 1)
                curRow = Math.Min(curRow, Math.Max(value, 1))
                Changed()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return columnList.Count - 1
            End Get
            Set(value As Integer)
                SetCount(columnList, value + 1, Function() New GridColumn(Me, If(columnList.Count = 0, 20S, 70S)))
                For Each cellRow In cells
                    SetCount(cellRow, value + 1, Function() New GridCell(Me))
                Next
                Merges.RemoveAll(Function(area) area.Right > value + 1)
                curCol = Math.Min(curCol, Math.Max(value, 1))
                Changed()
            End Set
        End Property

        Public Property RowHeight(Row As Integer) As Short
            Get
                Return heights(Row)
            End Get
            Set(value As Short)
                heights(Row) = value
                Changed()
            End Set
        End Property

        Public Function Cell(Row As Integer, Col As Integer) As FlexCell.Cell
            Return CellAt(Row, Col)
        End Function

        Friend Function CellAt(row As Integer, col As Integer) As GridCell
            Return cells(row)(col)
        End Function

        Public Function Column(Col As Integer) As FlexCell.Column
            Return columnList(Col)
        End Function

        Public Function ComboBox(Col As Integer) As FlexCell.ComboBox
            Return Combo(Col)
        End Function

        Private Function Combo(col As Integer) As GridComboBox
            If Not combos.ContainsKey(col) Then combos(col) = New GridComboBox()
            Return combos(col)
        End Function

        Public Function Range(FirstRow As Integer, FirstCol As Integer, LastRow As Integer, LastCol As Integer) As FlexCell.Range
            Return New GridRange(Me, Rectangle.FromLTRB(FirstCol, FirstRow, LastCol + 1, LastRow + 1))
        End Function

        ''' <summary>Appends a row whose tab-separated pieces fill columns 1, 2, ...</summary>
        Public Sub AddItem(Text As String, DrawCell As Boolean)
            Dim wasOn = redraw
            redraw = False
            Rows += 1
            Dim pieces = Text.Split(ControlChars.Tab)
            For col = 1 To Math.Min(pieces.Length, Cols)
                cells(Rows)(col).Text = pieces(col - 1)
            Next
            redraw = wasOn
            If DrawCell Then Changed()
        End Sub

        ' ---- geometry: index 0 stays in place, the others scroll from topRow / leftCol on ----

        Private Function RowSize(row As Integer) As Integer
            Return heights(row)
        End Function

        Private Function ColSize(col As Integer) As Integer
            Return columnList(col).Width
        End Function

        Private Shared Function Offset(index As Integer, first As Integer, size As Func(Of Integer, Integer)) As Integer
            If index = 0 Then Return 0
            Dim at = size(0)
            For i = Math.Min(index, first) To Math.Max(index, first) - 1
                at += If(index < first, -size(i), size(i))
            Next
            Return at
        End Function

        ''' <summary>The indexes shown from first on within room, the fixed one last so that it
        ''' paints over what overflows into it; zero-sized ones are hidden.</summary>
        Private Shared Function Shown(first As Integer, last As Integer, size As Func(Of Integer, Integer), room As Integer) As List(Of Integer)
            Dim indexes As New List(Of Integer)
            Dim at = size(0)
            For i = first To last
                If at >= room Then Exit For
                If size(i) > 0 Then indexes.Add(i)
                at += size(i)
            Next
            If size(0) > 0 Then indexes.Add(0)
            Return indexes
        End Function

        ''' <summary>How many of the last items fit in room beside the fixed one.</summary>
        Private Shared Function Fits(last As Integer, size As Func(Of Integer, Integer), room As Integer) As Integer
            room -= size(0)
            Dim count = 0
            For i = last To 1 Step -1
                room -= size(i)
                If room < 0 Then Exit For
                count += 1
            Next
            Return count
        End Function

        Private Shared Function Hit(at As Integer, first As Integer, last As Integer, size As Func(Of Integer, Integer)) As Integer
            Dim edge = size(0)
            If at < edge Then Return 0
            For i = first To last
                edge += size(i)
                If at < edge Then Return i
            Next
            Return -1
        End Function

        ''' <summary>The first index to show so that index is in view.</summary>
        Private Shared Function Reveal(index As Integer, first As Integer, size As Func(Of Integer, Integer), room As Integer) As Integer
            If index < first Then Return index
            While first < index AndAlso Offset(index, first, size) + size(index) > room
                first += 1
            End While
            Return first
        End Function

        Private Function AreaOf(row As Integer, col As Integer) As Rectangle
            For Each area In Merges
                If area.Contains(col, row) Then Return area
            Next
            Return New Rectangle(col, row, 1, 1)
        End Function

        Private Function PixelBounds(area As Rectangle) As Rectangle
            Return Rectangle.FromLTRB(Offset(area.Left, leftCol, AddressOf ColSize), Offset(area.Top, topRow, AddressOf RowSize),
                                      Offset(area.Right - 1, leftCol, AddressOf ColSize) + ColSize(area.Right - 1),
                                      Offset(area.Bottom - 1, topRow, AddressOf RowSize) + RowSize(area.Bottom - 1))
        End Function

        Private ReadOnly Property ViewSize As Size
            Get
                Return New Size(ClientSize.Width - If(vBar.Visible, vBar.Width, 0), ClientSize.Height - If(hBar.Visible, hBar.Height, 0))
            End Get
        End Property

        Private Sub UpdateScrollBars()
            Dim needV = Fits(Rows, AddressOf RowSize, ClientSize.Height) < Rows
            Dim needH = Fits(Cols, AddressOf ColSize, ClientSize.Width - If(needV, vBar.Width, 0)) < Cols
            If needH AndAlso Not needV Then needV = Fits(Rows, AddressOf RowSize, ClientSize.Height - hBar.Height) < Rows
            vBar.Visible = needV
            hBar.Visible = needH
            SetRange(vBar, Rows, Fits(Rows, AddressOf RowSize, ViewSize.Height))
            SetRange(hBar, Cols, Fits(Cols, AddressOf ColSize, ViewSize.Width))
            topRow = If(needV, vBar.Value, 1)
            leftCol = If(needH, hBar.Value, 1)
        End Sub

        Private Shared Sub SetRange(bar As ScrollBar, count As Integer, page As Integer)
            bar.Minimum = 1
            bar.Maximum = Math.Max(count, 1)
            bar.LargeChange = Math.Max(page, 1)
            bar.Value = Math.Max(1, Math.Min(bar.Value, bar.Maximum - bar.LargeChange + 1))
        End Sub

        Private Sub Scrolled(sender As Object, e As EventArgs) Handles vBar.ValueChanged, hBar.ValueChanged
            topRow = If(vBar.Visible, vBar.Value, 1)
            leftCol = If(hBar.Visible, hBar.Value, 1)
            If editor IsNot Nothing Then editor.Bounds = PixelBounds(AreaOf(curRow, curCol))
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If vBar IsNot Nothing Then Changed()
        End Sub

        ' ---- painting ----

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not redraw Then Return
            e.Graphics.Clear(BackColorBkg)
            Dim painted As New HashSet(Of Rectangle)
            For Each row In Shown(topRow, Rows, AddressOf RowSize, ClientSize.Height)
                For Each col In Shown(leftCol, Cols, AddressOf ColSize, ClientSize.Width)
                    Dim area = AreaOf(row, col)
                    If painted.Add(area) Then PaintCell(e.Graphics, area)
                Next
            Next
        End Sub

        Private Sub PaintCell(g As Graphics, area As Rectangle)
            Dim row = area.Top, col = area.Left
            Dim cell = cells(row)(col)
            Dim box = PixelBounds(area)
            Dim fixed = row = 0 OrElse col = 0
            Dim back As Color
            If fixed Then
                back = If(row = curRow OrElse col = curCol, BackColorFixedSel, BackColorFixed)
            ElseIf cell.BackColor.IsEmpty Then
                back = If(row Mod 2 = 1, BackColor1, BackColor2)
            Else
                back = cell.BackColor
            End If
            Using brush As New SolidBrush(back), pen As New Pen(GridColor)
                g.FillRectangle(brush, box)
                g.DrawLine(pen, box.Left, box.Bottom - 1, box.Right - 1, box.Bottom - 1)
                g.DrawLine(pen, box.Right - 1, box.Top, box.Right - 1, box.Bottom - 1)
            End Using
            Dim kind = If(fixed, FlexCell.TypeConstants.cellTextBox, columnList(col).CellType)
            If kind = FlexCell.TypeConstants.cellCheckBox Then
                Dim tick As New Rectangle(box.Left + (box.Width - 13) \ 2, box.Top + (box.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, tick, If(cell.Text = "1", ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            Else
                If kind = FlexCell.TypeConstants.cellButton Then ControlPaint.DrawButton(g, Rectangle.Inflate(box, -1, -1), ButtonState.Normal)
                Dim text = If(fixed, cell.Text, Formatted(cell.Text, columnList(col).FormatString))
                PaintText(g, cell, text, box, fixed OrElse kind = FlexCell.TypeConstants.cellButton)
            End If
            If Not fixed AndAlso area.Contains(curCol, curRow) Then
                Using pen As New Pen(SystemColors.Highlight, 2)
                    g.DrawRectangle(pen, Rectangle.Inflate(box, -1, -1))
                End Using
            End If
        End Sub

        ''' <summary>The alignment is horizontal * 4 + vertical, each General, Left/Top, Center, Right/Bottom.</summary>
        Private Sub PaintText(g As Graphics, cell As GridCell, text As String, box As Rectangle, centred As Boolean)
            Dim horizontal = CInt(cell.Alignment) \ 4, vertical = CInt(cell.Alignment) Mod 4
            Dim textFont = If(cell.TextFont Is Nothing, Font, New Font(Font.FontFamily, CSng(cell.TextFont.Size)))
            Using format As New StringFormat(StringFormatFlags.NoWrap), brush As New SolidBrush(If(cell.ForeColor.IsEmpty, ForeColor, cell.ForeColor))
                format.Trimming = StringTrimming.EllipsisCharacter
                format.Alignment = If(horizontal = 0, If(centred, StringAlignment.Center, StringAlignment.Near), CType(horizontal - 1, StringAlignment))
                format.LineAlignment = If(vertical = 0, StringAlignment.Center, CType(vertical - 1, StringAlignment))
                g.DrawString(text, textFont, brush, Rectangle.Inflate(box, -2, 0), format)
            End Using
            If textFont IsNot Font Then textFont.Dispose()
        End Sub

        ''' <summary>">" shows upper case, "<" lower case; another format is a date picture
        ''' (mm month, nn minutes) for text that is a date.</summary>
        Private Shared Function Formatted(text As String, format As String) As String
            Dim day As Date
            Select Case format
                Case "" : Return text
                Case ">" : Return text.ToUpper()
                Case "<" : Return text.ToLower()
            End Select
            If Not Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, day) Then Return text
            Return day.ToString(format.Replace("m", "M").Replace("n", "m"), CultureInfo.InvariantCulture)
        End Function

        ' ---- a user's actions ----

        ''' <summary>Moves the current cell: an open edit is committed first, then LeaveCell is
        ''' raised; if a handler cancels it, the current cell stays and this returns False.</summary>
        Public Function SelectCell(row As Integer, col As Integer) As Boolean
            CommitEdit()
            If row = curRow AndAlso col = curCol Then Return True
            Dim leaving As New __Grid_LeaveCellEvent With {.row = curRow, .col = curCol, .newRow = row, .newCol = col}
            RaiseEvent LeaveCell(Me, leaving)
            If leaving.cancel Then Return False
            curRow = row
            curCol = col
            If vBar.Visible Then vBar.Value = Math.Min(Reveal(row, topRow, AddressOf RowSize, ViewSize.Height), vBar.Maximum - vBar.LargeChange + 1)
            If hBar.Visible Then hBar.Value = Math.Min(Reveal(col, leftCol, AddressOf ColSize, ViewSize.Width), hBar.Maximum - hBar.LargeChange + 1)
            Invalidate()
            Return True
        End Function

        ''' <summary>Selects the cell; a check box cell is then toggled, a button cell clicked.</summary>
        Public Sub ClickCell(row As Integer, col As Integer)
            If Not SelectCell(row, col) Then Return
            Select Case columnList(col).CellType
                Case FlexCell.TypeConstants.cellCheckBox
                    If Not cells(row)(col).Locked Then Store(row, col, If(cells(row)(col).Text = "1", "0", "1"))
                Case FlexCell.TypeConstants.cellButton
                    RaiseEvent ButtonClick(Me, New __Grid_ButtonClickEvent With {.row = row, .col = col})
            End Select
        End Sub

        Private Sub Store(row As Integer, col As Integer, text As String)
            cells(row)(col).Text = text
            RaiseEvent EditRow(Me, New __Grid_EditRowEvent With {.row = row})
            RaiseEvent CellChange(Me, New __Grid_CellChangeEvent With {.row = row, .col = col})
        End Sub

        Private Function Editable() As Boolean
            Dim kind = columnList(curCol).CellType
            Return curRow <= Rows AndAlso Not cells(curRow)(curCol).Locked AndAlso
                kind <> FlexCell.TypeConstants.cellCheckBox AndAlso kind <> FlexCell.TypeConstants.cellButton
        End Function

        Private Shared Function MaskAllows(column As GridColumn, text As String) As Boolean
            Select Case column.Mask
                Case FlexCell.MaskConstants.cellNumeric
                    Return Regex.IsMatch(text, "^[0-9]*$")
                Case FlexCell.MaskConstants.cellValue
                    Return Regex.IsMatch(text, If(column.DecimalLength > 0, "^[0-9]*(\.[0-9]{0," & column.DecimalLength & "})?$", "^[0-9]*$"))
                Case FlexCell.MaskConstants.cellAlphaNumeric
                    Return Regex.IsMatch(text, "^[A-Za-z0-9]*$")
            End Select
            Return True
        End Function

        ''' <summary>Types a key into the current cell, opening its editor; a key past MaxLength
        ''' is dropped, one that the column's mask refuses is dropped and raises MaskError.</summary>
        Public Sub TypeKey(key As Char)
            If Char.IsControl(key) OrElse Not Editable() Then Return
            Dim box As Object = editor
            Dim start = 0, text = CStr(key)
            If box IsNot Nothing Then
                start = box.SelectionStart
                text = CStr(box.Text).Remove(start, box.SelectionLength).Insert(start, key)
            End If
            Dim column = columnList(curCol)
            If column.MaxLength > 0 AndAlso text.Length > column.MaxLength Then Return
            If Not MaskAllows(column, text) Then
                RaiseEvent MaskError(Me, New __Grid_MaskErrorEvent With {.row = curRow, .col = curCol})
                Return
            End If
            If box Is Nothing Then box = OpenEditor()
            box.Text = text
            box.SelectionStart = start + 1
            box.SelectionLength = 0
        End Sub

        ''' <summary>Opens the editor on the current cell with its text, as a double-click does.</summary>
        Public Sub StartEdit()
            If editor IsNot Nothing OrElse Not Editable() Then Return
            Dim box As Object = OpenEditor()
            box.Text = cells(curRow)(curCol).Text
            box.SelectAll()
        End Sub

        Private Function OpenEditor() As Control
            Dim box = PixelBounds(AreaOf(curRow, curCol))
            If columnList(curCol).CellType = FlexCell.TypeConstants.cellComboBox Then
                Dim items = Combo(curCol)
                Dim list As New System.Windows.Forms.ComboBox With {.MaxDropDownItems = Math.Max(1, CInt(items.ListRows)), .DropDownWidth = Math.Max(CInt(items.ListWidth), box.Width)}
                list.Items.AddRange(items.Items.ToArray())
                editor = list
            Else
                editor = New TextBox
            End If
            editor.Bounds = box
            AddHandler editor.KeyPress, AddressOf EditorKeyPress
            Controls.Add(editor)
            editor.Focus()
            Return editor
        End Function

        Private Sub EditorKeyPress(sender As Object, e As KeyPressEventArgs)
            If Char.IsControl(e.KeyChar) Then Return
            e.Handled = True
            TypeKey(e.KeyChar)
        End Sub

        ''' <summary>Stores the edited text (a picked item cut to MaxLength); if it changed,
        ''' EditRow and CellChange are raised.</summary>
        Public Sub CommitEdit()
            If editor Is Nothing Then Return
            Dim text = editor.Text
            Dim limit = columnList(curCol).MaxLength
            If limit > 0 AndAlso text.Length > limit Then text = text.Substring(0, limit)
            CloseEditor()
            If text <> cells(curRow)(curCol).Text Then Store(curRow, curCol, text)
        End Sub

        Private Sub CloseEditor()
            If editor Is Nothing Then Return
            Dim closing = editor
            editor = Nothing
            Controls.Remove(closing)
            closing.Dispose()
            Focus()
        End Sub

        Private Sub MoveBy(rowStep As Integer, colStep As Integer)
            Dim row = curRow + rowStep, col = curCol + colStep
            While colStep <> 0 AndAlso col >= 1 AndAlso col <= Cols AndAlso ColSize(col) = 0
                col += colStep
            End While
            If row >= 1 AndAlso row <= Rows AndAlso col >= 1 AndAlso col <= Cols Then SelectCell(row, col)
        End Sub

        ''' <summary>Enter commits and moves down, Tab moves right, the arrows move (but not
        ''' within an open editor's text or list), Esc drops the edit.</summary>
        Public Function PressKey(key As Keys) As Boolean
            Select Case key
                Case Keys.Enter
                    CommitEdit()
                    MoveBy(1, 0)
                Case Keys.Tab
                    MoveBy(0, 1)
                Case Keys.Escape
                    If editor Is Nothing Then Return False
                    CloseEditor()
                Case Keys.Up, Keys.Down
                    If TypeOf editor Is System.Windows.Forms.ComboBox Then Return False
                    MoveBy(If(key = Keys.Up, -1, 1), 0)
                Case Keys.Left, Keys.Right
                    If editor IsNot Nothing Then Return False
                    MoveBy(0, If(key = Keys.Left, -1, 1))
                Case Else
                    Return False
            End Select
            Return True
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Return PressKey(keyData) OrElse MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            TypeKey(e.KeyChar)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim row = Hit(e.Y, topRow, Rows, AddressOf RowSize), col = Hit(e.X, leftCol, Cols, AddressOf ColSize)
            If row < 1 OrElse col < 1 Then Return
            Dim area = AreaOf(row, col)
            ClickCell(area.Top, area.Left)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            StartEdit()
        End Sub
    End Class
End Namespace
