/*
 * Declares the COM interop surface of the grid library for .NET code. Grid joins the method
 * interface _Grid with the event interface __Grid_Event, so one reference can both call the grid
 * and subscribe to its events. Cell, Chart, Column, ComboBox and Range objects are obtained
 * through _Grid methods. The page-break, image and selection interfaces follow the same _X and X
 * pairing. Members are dispatched by their DispId values, and properties carry COM types such as
 * short and OLE_COLOR.
 */
namespace FlexCell
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    // The interface ids of the _X interfaces below are this library's own: each names the members
    // its coclass declares, and X is the coclass interface over it.

    [Guid("DEAB5845-DF88-4321-BBF7-BBE380AC0EC3"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Grid
    {
        /// <summary>
        /// Returning MarshalAs Interface tells the marshaller to wrap the returned COM pointer in a
        /// runtime callable wrapper of the declared type.
        /// </summary>
        [DispId(0x60030084), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Cell Cell([In] int Row, [In] int Col);
        [DispId(0x60030085), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Chart Chart([In] int Row, [In] int Col);
        /// <summary>
        /// Column takes only a column index, so settings such as CellType apply to the whole
        /// column. Demo1Tests reads them back for columns 1 to 6.
        /// </summary>
        [DispId(0x60030086), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Column Column([In] int Col);
        /// <summary>
        /// The list belongs to a column, so every cell in that column offers the same items.
        /// </summary>
        [DispId(0x60030087), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ComboBox ComboBox([In] int Col);
        /// <summary>
        /// The first row and column and the last row and column name a block of cells that the
        /// _Range members act on together.
        /// </summary>
        [DispId(0x60030088), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Range Range([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        [DispId(0x60030089), MethodImpl(MethodImplOptions.InternalCall)]
        void AboutBox();
        [DispId(0x6003008a), MethodImpl(MethodImplOptions.InternalCall)]
        void AddChart([In] int Row, [In] int Col);
        /// <summary>
        /// Text is marshalled as a BSTR. DrawCell is optional, and C# callers that leave it out
        /// pass true.
        /// </summary>
        [DispId(0x6003008b), MethodImpl(MethodImplOptions.InternalCall)]
        void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Text, [In] bool DrawCell = true);
        /// <summary>
        /// PageNo is marshalled as a VARIANT (UnmanagedType.Struct) and marked Optional, so a C#
        /// caller may omit it and Type.Missing is passed in its place.
        /// </summary>
        [DispId(0x6003008c), MethodImpl(MethodImplOptions.InternalCall)]
        void DirectPrint([In, Optional, MarshalAs(UnmanagedType.Struct)] object PageNo);
        [DispId(0x6003008d), MethodImpl(MethodImplOptions.InternalCall)]
        bool ExportToHTML([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// ExportFixedRow and ExportFixedCol are Optional bools without a default value attribute,
        /// so leaving them out passes false.
        /// </summary>
        [DispId(0x6003008e), MethodImpl(MethodImplOptions.InternalCall)]
        bool ExportToExcel([In, MarshalAs(UnmanagedType.BStr)] string Filename, [In, Optional] bool ExportFixedRow, [In, Optional] bool ExportFixedCol);
        [DispId(0x6003008f), MethodImpl(MethodImplOptions.InternalCall)]
        bool NewFile();
        [DispId(0x60030090), MethodImpl(MethodImplOptions.InternalCall)]
        bool OpenFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// Count columns are inserted starting at StartCol; InsertRow below does the same for rows.
        /// </summary>
        [DispId(0x60030091), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertCol([In] int StartCol, [In] int Count);
        [DispId(0x60030092), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertRow([In] int StartRow, [In] int Count);
        [DispId(0x60030093), MethodImpl(MethodImplOptions.InternalCall)]
        bool PrintDialog();
        /// <summary>
        /// Zoom is an optional VARIANT, handled like PageNo in DirectPrint.
        /// </summary>
        [DispId(0x60030094), MethodImpl(MethodImplOptions.InternalCall)]
        void PrintPreview([In, Optional, MarshalAs(UnmanagedType.Struct)] object Zoom);
        [DispId(0x60030095), MethodImpl(MethodImplOptions.InternalCall)]
        void Refresh();
        [DispId(0x60030096), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveChart([In] int Row, [In] int Col);
        [DispId(0x60030097), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveItem([In] int Index);
        [DispId(0x60030098), MethodImpl(MethodImplOptions.InternalCall)]
        bool SaveChartAsBitmap([In] int Row, [In] int Col, [In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x60030099), MethodImpl(MethodImplOptions.InternalCall)]
        bool SaveFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x6003009a), MethodImpl(MethodImplOptions.InternalCall)]
        bool SetRegisterInformation([In, MarshalAs(UnmanagedType.BStr)] string RegisteredOwner, [In, MarshalAs(UnmanagedType.BStr)] string SerialNumber);
    }

    /// <summary>
    /// Grid shares _Grid's GUID, so a grid object cast to Grid reaches the same COM interface.
    /// Because it also inherits __Grid_Event, += on its events goes through __Grid_EventProvider.
    /// </summary>
    [Guid("DEAB5845-DF88-4321-BBF7-BBE380AC0EC3"), CoClass(typeof(GridClass)), ComImport]
    public interface Grid : _Grid, __Grid_Event
    {
    }

    [Guid("F8880465-0769-44B0-BBEA-2963506C7C84"), CoClass(typeof(CellClass)), ComImport]
    public interface Cell : _Cell
    {
    }

    [Guid("4E44E623-551E-46CD-8634-D3CEE9CA7BEF"), CoClass(typeof(ChartClass)), ComImport]
    public interface Chart : _Chart
    {
    }

    [Guid("E8E24A5A-3EDA-4D2E-9C0C-CB8AB918ABEF"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Column
    {
        /// <summary>
        /// CellType is the value Demo1Tests reads back, from cellTextBox through cellHyperLink, for
        /// its six columns.
        /// </summary>
        TypeConstants CellType { get; set; }
        string FormatString { get; set; }
        SearchConstants SearchMethod { get; set; }
        /// <summary>
        /// Width, MaxLength and DecimalLength are shorts, so values above 32767 cannot be passed.
        /// </summary>
        short Width { get; set; }
        short MaxLength { get; set; }
        MaskConstants Mask { get; set; }
        short DecimalLength { get; set; }
    }

    /// <summary>
    /// Column has no CoClass attribute, so it cannot be created with new and is only obtained from
    /// _Grid.Column.
    /// </summary>
    [Guid("E8E24A5A-3EDA-4D2E-9C0C-CB8AB918ABEF"), ComImport]
    public interface Column : _Column
    {
    }

    [Guid("BE6F6AB8-D0D7-4571-A814-F5A9E420C6CB"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _ComboBox
    {
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Item);
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveItem([In] short ListIndex);
        [DispId(0x6003000a), MethodImpl(MethodImplOptions.InternalCall)]
        void Clear();
        /// <summary>
        /// FindItem returns an item's zero-based position, such as 0 or 1 in the tests. Length and
        /// MatchCase default to 0 and false.
        /// </summary>
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        int FindItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [In] int Length = 0, [In] bool MatchCase = false);
        /// <summary>
        /// This is an indexed property exposed as a get_ method, since C# has no named indexed
        /// properties. ListIndex is a short, which caps it at 32767.
        /// </summary>
        [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_ListItem([In] short ListIndex);
        short ListRows { get; set; }
        short ListWidth { get; set; }
    }

    [Guid("BE6F6AB8-D0D7-4571-A814-F5A9E420C6CB"), CoClass(typeof(ComboBoxClass)), ComImport]
    public interface ComboBox : _ComboBox
    {
    }

    /// <summary>
    /// Horizontal breaks are added at rows and vertical ones at columns. Count and Item let a
    /// caller walk either list by index.
    /// </summary>
    [Guid("5C457856-CF97-457F-9225-C3D742543E9C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _HPageBreaks
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void Add([In] int Row);
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In] int Index);
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        void Clear();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        int Count();
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PageBreak Item([In] int Index);
    }

    [Guid("5C457856-CF97-457F-9225-C3D742543E9C"), CoClass(typeof(HPageBreaksClass)), ComImport]
    public interface HPageBreaks : _HPageBreaks
    {
    }

    [Guid("01B86CD4-9E26-4E1D-9746-9D268FF70D30"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _VPageBreaks
    {
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void Add([In] int Col);
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In] int Index);
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        void Clear();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        int Count();
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PageBreak Item([In] int Index);
    }

    [Guid("01B86CD4-9E26-4E1D-9746-9D268FF70D30"), CoClass(typeof(VPageBreaksClass)), ComImport]
    public interface VPageBreaks : _VPageBreaks
    {
    }

    /// <summary>
    /// PageBreak declares no members, so a PageBreak returned by Item can only be held or passed on
    /// from C#.
    /// </summary>
    [Guid("18E7D686-FA3A-4958-B4B1-0CBCADCD1A66"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface PageBreak
    {
    }

    [Guid("924348ED-F0CE-4E56-8BB1-ED8744BA4CB4"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Image
    {
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string Filename);
    }

    [Guid("924348ED-F0CE-4E56-8BB1-ED8744BA4CB4"), CoClass(typeof(ImageClass)), ComImport]
    public interface Image : _Image
    {
    }

    [Guid("B44097C5-2F4A-42A1-9415-4A827495C87E"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Images
    {
        /// <summary>
        /// Add takes the key as a string, while Remove and Item take it as a VARIANT object.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void Add([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In, MarshalAs(UnmanagedType.BStr)] string Key);
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        int Count();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Image Item([In, MarshalAs(UnmanagedType.Struct)] object Key);
    }

    [Guid("B44097C5-2F4A-42A1-9415-4A827495C87E"), CoClass(typeof(ImagesClass)), ComImport]
    public interface Images : _Images
    {
    }

    [Guid("0EDAFC9F-E080-4C19-8AD6-26A540EE1D78"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Range
    {
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
        void Selected();
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearAll();
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearText();
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearFormat();
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        void Merge();
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteByRow();
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteByCol();
        /// <summary>
        /// OLE_COLOR values are unsigned ints rather than System.Drawing.Color;
        /// ColorTranslator.ToOle and FromOle convert between the two.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        uint ForeColor { get; set; }
        [ComAliasName("stdole.OLE_COLOR")]
        uint BackColor { get; set; }
        AlignmentConstants Alignment { get; set; }
        bool Locked { get; set; }
    }

    [Guid("0EDAFC9F-E080-4C19-8AD6-26A540EE1D78"), CoClass(typeof(RangeClass)), ComImport]
    public interface Range : _Range
    {
    }

    /// <summary>
    /// _Selection acts on the current selection rather than a fixed block. Members named like those
    /// in _Range carry different DispIds, so the two interfaces cannot stand in for each other.
    /// </summary>
    [Guid("84EFDBA5-10DD-4B96-A87E-8E3CB38F8911"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Selection
    {
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearAll();
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearText();
        [DispId(0x60030014), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearFormat();
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteByRow();
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        void DeleteByCol();
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall)]
        void Merge();
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall)]
        void CopyData();
        [DispId(0x60030019), MethodImpl(MethodImplOptions.InternalCall)]
        void CutData();
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall)]
        void PasteData();
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertRows();
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall)]
        void InsertCols();
    }

    [Guid("84EFDBA5-10DD-4B96-A87E-8E3CB38F8911"), CoClass(typeof(SelectionClass)), ComImport]
    public interface Selection : _Selection
    {
    }
}
