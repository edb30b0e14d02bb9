' Part of the stand-in for the ActiveX grid control (see AxGrid.vb): the grid's cells, columns,
' combo lists, ranges and fonts, as the interop library's interfaces.
Namespace AxFlexCell

    Friend Class GridCell
        Implements FlexCell.Cell

        Private ReadOnly owner As AxGrid
        Private content As String = ""
        Friend TextFont As GridFont
        Friend Alignment As FlexCell.AlignmentConstants
        Friend ForeColor, BackColor As Color
        Friend Locked As Boolean

        Friend Sub New(owner As AxGrid)
            Me.owner = owner
        End Sub

        Public Property Text As String Implements FlexCell._Cell.Text
            Get
                Return content
            End Get
            Set(value As String)
                content = If(value, "")
                owner.Changed()
            End Set
        End Property

        Public ReadOnly Property Font As stdole.StdFont Implements FlexCell._Cell.Font
            Get
                If TextFont Is Nothing Then TextFont = New GridFont(owner)
                Return TextFont
            End Get
        End Property

        Public Sub SetFocus() Implements FlexCell._Cell.SetFocus
            Throw New NotSupportedException()
        End Sub

        Public Sub EnsureVisible() Implements FlexCell._Cell.EnsureVisible
            Throw New NotSupportedException()
        End Sub

        Public Sub SetImage(ImageKey As String) Implements FlexCell._Cell.SetImage
            Throw New NotSupportedException()
        End Sub
    End Class

    ''' <summary>A cell's font: the grid's own font, of the size set here.</summary>
    Friend Class GridFont
        Implements stdole.StdFont

        Private ReadOnly owner As AxGrid
        Private points As Decimal

        Friend Sub New(owner As AxGrid)
            Me.owner = owner
            points = CDec(owner.Font.SizeInPoints)
        End Sub

        Public Property Size As Decimal Implements stdole.Font.Size
            Get
                Return points
            End Get
            Set(value As Decimal)
                points = value
                owner.Changed()
            End Set
        End Property

        Public Property Name As String Implements stdole.Font.Name
        ''' <summary>
        ''' Bold and Weight are stored separately in this stub, so setting one leaves the other
        ''' unchanged, unlike OLE's StdFont, where Bold and Weight track each other.
        ''' </summary>
        Public Property Bold As Boolean Implements stdole.Font.Bold
        Public Property Italic As Boolean Implements stdole.Font.Italic
        Public Property Underline As Boolean Implements stdole.Font.Underline
        Public Property Strikethrough As Boolean Implements stdole.Font.Strikethrough
        Public Property Weight As Short Implements stdole.Font.Weight
        Public Property Charset As Short Implements stdole.Font.Charset
        ''' <summary>
        ''' This event is never raised in this stub, not even when Size or another property is set,
        ''' unlike OLE's StdFont, which raises FontChanged with the name of the property that
        ''' changed.
        ''' </summary>
        Public Event FontChanged As stdole.FontEvents_FontChangedEventHandler Implements stdole.FontEvents_Event.FontChanged
    End Class

    Friend Class GridColumn
        Implements FlexCell.Column

        Private ReadOnly owner As AxGrid
        Private pixels As Short

        Friend Sub New(owner As AxGrid, width As Short)
            Me.owner = owner
            pixels = width
        End Sub

        Public Property Width As Short Implements FlexCell._Column.Width
            Get
                Return pixels
            End Get
            Set(value As Short)
                pixels = value
                owner.Changed()
            End Set
        End Property

        Public Property CellType As FlexCell.TypeConstants Implements FlexCell._Column.CellType
        Public Property FormatString As String = "" Implements FlexCell._Column.FormatString
        Public Property SearchMethod As FlexCell.SearchConstants Implements FlexCell._Column.SearchMethod
        Public Property MaxLength As Short Implements FlexCell._Column.MaxLength
        Public Property Mask As FlexCell.MaskConstants Implements FlexCell._Column.Mask
        ''' <summary>Decimals the value mask allows; 0 leaves digits only.</summary>
        Public Property DecimalLength As Short = 2 Implements FlexCell._Column.DecimalLength
    End Class

    Friend Class GridComboBox
        Implements FlexCell.ComboBox

        Friend ReadOnly Items As New List(Of String)

        Public Sub AddItem(Item As String) Implements FlexCell._ComboBox.AddItem
            Items.Add(Item)
        End Sub

        Public Sub Clear() Implements FlexCell._ComboBox.Clear
            Items.Clear()
        End Sub

        ''' <summary>The index of the first item equal to Item (its first Length characters when
        ''' Length is over 0), ignoring case unless MatchCase; -1 when there is none.</summary>
        Public Function FindItem(Item As String, Optional Length As Integer = 0, Optional MatchCase As Boolean = False) As Integer Implements FlexCell._ComboBox.FindItem
            Dim comparison = If(MatchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Return Items.FindIndex(Function(listed) String.Equals(If(Length > 0, Left(listed, Length), listed), Item, comparison))
        End Function

        Public Property ListRows As Short = 8 Implements FlexCell._ComboBox.ListRows
        Public Property ListWidth As Short Implements FlexCell._ComboBox.ListWidth

        Public Sub RemoveItem(ListIndex As Short) Implements FlexCell._ComboBox.RemoveItem
            Throw New NotSupportedException()
        End Sub

        Public Function get_ListItem(ListIndex As Short) As String Implements FlexCell._ComboBox.get_ListItem
            Throw New NotSupportedException()
        End Function
    End Class

    ''' <summary>A block of cells; what is set on it is set on each of its cells.</summary>
    Friend Class GridRange
        Implements FlexCell.Range

        Private ReadOnly owner As AxGrid
        Private ReadOnly area As Rectangle

        Friend Sub New(owner As AxGrid, area As Rectangle)
            Me.owner = owner
            Me.area = area
        End Sub

        Private Sub SetEach(change As Action(Of GridCell))
            For row = area.Top To area.Bottom - 1
                For col = area.Left To area.Right - 1
                    change(owner.CellAt(row, col))
                Next
            Next
            owner.Changed()
        End Sub

        Public Sub Merge() Implements FlexCell._Range.Merge
            owner.Merges.Add(area)
            owner.Changed()
        End Sub

        Public Property ForeColor As UInteger Implements FlexCell._Range.ForeColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As UInteger)
                SetEach(Sub(cell) cell.ForeColor = ColorTranslator.FromOle(CInt(value)))
            End Set
        End Property

        Public Property BackColor As UInteger Implements FlexCell._Range.BackColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As UInteger)
                SetEach(Sub(cell) cell.BackColor = ColorTranslator.FromOle(CInt(value)))
            End Set
        End Property

        Public Property Alignment As FlexCell.AlignmentConstants Implements FlexCell._Range.Alignment
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As FlexCell.AlignmentConstants)
                SetEach(Sub(cell) cell.Alignment = value)
            End Set
        End Property

        Public Property Locked As Boolean Implements FlexCell._Range.Locked
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Boolean)
                SetEach(Sub(cell) cell.Locked = value)
            End Set
        End Property

        Public Sub Selected() Implements FlexCell._Range.Selected
            Throw New NotSupportedException()
        End Sub

        Public Sub ClearAll() Implements FlexCell._Range.ClearAll
            Throw New NotSupportedException()
        End Sub

        Public Sub ClearText() Implements FlexCell._Range.ClearText
            Throw New NotSupportedException()
        End Sub

        Public Sub ClearFormat() Implements FlexCell._Range.ClearFormat
            Throw New NotSupportedException()
        End Sub

        Public Sub DeleteByRow() Implements FlexCell._Range.DeleteByRow
            Throw New NotSupportedException()
        End Sub

        Public Sub DeleteByCol() Implements FlexCell._Range.DeleteByCol
            Throw New NotSupportedException()
        End Sub
    End Class
End Namespace
