/*
 * Declares managed bindings for a COM grid control and its helper objects: enums whose integer
 * values cross to the control as they are, classes whose extern members the runtime forwards to
 * the registered COM object named by each class GUID, and two dual interfaces. A caller usually
 * starts at GridClass, whose Cell, Chart, Column, ComboBox and Range methods return interface
 * pointers to per-cell, per-column or per-range objects. Grid events arrive through the __Grid
 * source interface. No managed logic runs in any member here; each call goes to the native
 * control, so argument types, dispatch ids and enum values must match what it expects.
 */
namespace FlexCell
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    /// <summary>
    /// Two forms of each of three chart kinds, 2D then 3D. Each 3D member is its 2D partner plus 3,
    /// so cellPie is 2 and cell3DPie is 5.
    /// </summary>
    [GuidAttribute("E56409DE-C138-4C67-95C9-CC2B47515812")]
    public enum ChartTypeConstants
    {
        cellColumnClustered = 0x0,
        cellLine = 0x1,
        cellPie = 0x2,
        cell3DColumnClustered = 0x3,
        cell3DLine = 0x4,
        cell3DPie = 0x5,
    }

    /// <summary>
    /// With ClassInterfaceType.None no managed class interface is generated, and callers reach
    /// the object only through the interfaces it lists.
    /// </summary>
    [ComImport, GuidAttribute("CCC651E3-A4E8-4A06-8BB1-38EBF29B1A9C"), ClassInterface(ClassInterfaceType.None)]
    public class ComboBoxClass : _ComboBox, ComboBox
    {
        /// <summary>
        /// Each DispId is the number a late-bound caller uses to reach the member through
        /// IDispatch, so it must stay as declared. Item is marshalled as a BSTR.
        /// </summary>
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Item);
        /// <summary>
        /// ListIndex is a short, so a list position must fit in -32768 to 32767, and an int index
        /// needs an explicit cast.
        /// </summary>
        [DispId(0x60030009), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveItem([In] short ListIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)]
        public virtual extern void Clear();
        /// <summary>
        /// Length and MatchCase default to 0 and false in the caller's compiled call, so
        /// FindItem("abc") sends Length 0 and MatchCase false.
        /// </summary>
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int FindItem([In, MarshalAs(UnmanagedType.BStr)] string Item, [In] int Length = 0, [In] bool MatchCase = false);
        /// <summary>
        /// A parameterized property read cannot be written as an indexer here, so C# code calls
        /// get_ListItem(i) as a plain method.
        /// </summary>
        [DispId(0x68030003), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ListItem([In] short ListIndex);
        /// <summary>
        /// ListRows and ListWidth are 16-bit values, with the same short range as ListIndex.
        /// </summary>
        public virtual extern short ListRows { get; set; }
        public virtual extern short ListWidth { get; set; }
    }

    /// <summary>
    /// The first four members are the outer edges of a cell or range, the next two are the lines
    /// between its cells, and the last two are diagonals. The values run without gaps from 0 to 7.
    /// </summary>
    [GuidAttribute("DFDF8D21-4292-4D6A-8927-CE78D2C558A5")]
    public enum EdgeConstants
    {
        cellEdgeLeft = 0x0,
        cellEdgeRight = 0x1,
        cellEdgeTop = 0x2,
        cellEdgeBottom = 0x3,
        cellInsideVertical = 0x4,
        cellInsideHorizontal = 0x5,
        cellDiagonalUp = 0x6,
        cellDiagonalDown = 0x7,
    }

    /// <summary>
    /// Unlike the other enums in this namespace, these members carry no cell prefix.
    /// </summary>
    [Guid("2EF0D130-68D8-4238-BF8D-3548E3D1E0CC")]
    public enum FocusrectConstants
    {
        Solid = 0x0,
        Dot = 0x1,
    }

    /// <summary>
    /// The ComSourceInterfaces string names the event source interface and ends with two null
    /// characters, the list terminator. The runtime uses it to hook managed handlers to the
    /// control's outgoing events. FControl marks the coclass as a control.
    /// </summary>
    [Guid("7AD71893-A874-4E8D-BCF4-E8F390869C73"), ComSourceInterfaces("FlexCell.__Grid\0\0"), TypeLibType(TypeLibTypeFlags.FControl), ComImport, ClassInterface(ClassInterfaceType.None)]
    public class GridClass : _Grid, Grid, __Grid_Event
    {
        /// <summary>
        /// Row and Col are ints here. The returned Cell gives access to that cell's text, font,
        /// focus and image.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030084)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Cell Cell([In] int Row, [In] int Col);
        [DispId(0x60030085), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Chart Chart([In] int Row, [In] int Col);
        /// <summary>
        /// Column and ComboBox both take only a column number, so their settings apply to a whole
        /// column rather than a single cell.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030086)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Column Column([In] int Col);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030087)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern ComboBox ComboBox([In] int Col);
        /// <summary>
        /// The four arguments give two opposite corners. The RangeClass members below then act on
        /// every cell inside those corners.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030088)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Range Range([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030089)]
        public virtual extern void AboutBox();
        /// <summary>
        /// AddChart, Chart, RemoveChart and SaveChartAsBitmap all locate a chart by the same Row
        /// and Col pair.
        /// </summary>
        [DispId(0x6003008a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddChart([In] int Row, [In] int Col);
        /// <summary>
        /// DrawCell defaults to true, so AddItem("x") sends true unless the caller passes false.
        /// </summary>
        [DispId(0x6003008b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddItem([In, MarshalAs(UnmanagedType.BStr)] string Text, [In] bool DrawCell = true);
        /// <summary>
        /// PageNo is an optional object marshalled as a VARIANT. When it is left out, C# passes
        /// Type.Missing, which reaches the control as the standard "parameter not found" error
        /// VARIANT rather than as a page number.
        /// </summary>
        [DispId(0x6003008c), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DirectPrint([In, Optional, MarshalAs(UnmanagedType.Struct)] object PageNo);
        [DispId(0x6003008d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ExportToHTML([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// The two flags are Optional with no default value given, so C# fills in false for any
        /// flag that is left out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008e)]
        public virtual extern bool ExportToExcel([In, MarshalAs(UnmanagedType.BStr)] string Filename, [In, Optional] bool ExportFixedRow, [In, Optional] bool ExportFixedCol);
        /// <summary>
        /// NewFile, OpenFile, SaveFile, the two exports and SaveChartAsBitmap report their result
        /// as a bool instead of throwing, so callers must check the returned value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003008f)]
        public virtual extern bool NewFile();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030090)]
        public virtual extern bool OpenFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// InsertCol and InsertRow take a starting index and a count, so InsertRow(5, 2) asks the
        /// control for two rows starting at row 5.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030091)]
        public virtual extern void InsertCol([In] int StartCol, [In] int Count);
        [DispId(0x60030092), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InsertRow([In] int StartRow, [In] int Count);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030093)]
        public virtual extern bool PrintDialog();
        /// <summary>
        /// Zoom works like PageNo on DirectPrint. It is an optional VARIANT, and Type.Missing is
        /// sent when it is left out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030094)]
        public virtual extern void PrintPreview([In, Optional, MarshalAs(UnmanagedType.Struct)] object Zoom);
        [DispId(0x60030095), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Refresh();
        [DispId(0x60030096), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveChart([In] int Row, [In] int Col);
        [DispId(0x60030097), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RemoveItem([In] int Index);
        [DispId(0x60030098), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SaveChartAsBitmap([In] int Row, [In] int Col, [In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x60030099), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SaveFile([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x6003009a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SetRegisterInformation([In, MarshalAs(UnmanagedType.BStr)] string RegisteredOwner, [In, MarshalAs(UnmanagedType.BStr)] string SerialNumber);
        /// <summary>
        /// All eighteen events are extern. Adding or removing a handler subscribes or unsubscribes
        /// through the __Grid source interface, and the delegate type fixes the arguments each
        /// event delivers.
        /// </summary>
        public virtual extern event __Grid_RowColChangeEventHandler RowColChange;
        public virtual extern event __Grid_MouseUpEventHandler MouseUp;
        public virtual extern event __Grid_MouseMoveEventHandler MouseMove;
        public virtual extern event __Grid_MouseDownEventHandler MouseDown;
        public virtual extern event __Grid_MaskErrorEventHandler MaskError;
        public virtual extern event __Grid_LeaveRowEventHandler LeaveRow;
        public virtual extern event __Grid_LeaveCellEventHandler LeaveCell;
        public virtual extern event __Grid_KeyUpEventHandler KeyUp;
        public virtual extern event __Grid_KeyPressEventHandler KeyPress;
        public virtual extern event __Grid_KeyDownEventHandler KeyDown;
        public virtual extern event __Grid_GetCellTextEventHandler GetCellText;
        public virtual extern event __Grid_EnterRowEventHandler EnterRow;
        public virtual extern event __Grid_EditRowEventHandler EditRow;
        public virtual extern event __Grid_DblClickEventHandler DblClick;
        public virtual extern event __Grid_ComboClickEventHandler ComboClick;
        public virtual extern event __Grid_ClickEventHandler Click;
        public virtual extern event __Grid_CellChangeEventHandler CellChange;
        public virtual extern event __Grid_ButtonClickEventHandler ButtonClick;
    }

    /// <summary>
    /// Add takes a Row, but Remove and Item take an Index parameter. Count is a method, so C#
    /// callers write Count().
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("19E69A5B-833C-4E99-8C3A-874477585927")]
    public class HPageBreaksClass : _HPageBreaks, HPageBreaks
    {
        /// <summary>
        /// The row passed here is the row where the horizontal break is placed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        public virtual extern void Add([In] int Row);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public virtual extern void Remove([In] int Index);
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Clear();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PageBreak Item([In] int Index);
    }

    /// <summary>
    /// Three values, 0 to 2, for left, center and right placement of header and footer text.
    /// </summary>
    [GuidAttribute("ECDBEE0A-A2E7-41C5-B6A8-42B3A2691638")]
    public enum HeaderFooterAlignmentConstants
    {
        cellLeft = 0x0,
        cellCenter = 0x1,
        cellRight = 0x2,
    }

    /// <summary>
    /// SaveAs is the only member declared on this class; other image members come from its
    /// interfaces.
    /// </summary>
    [ComImport, GuidAttribute("4B538B7F-2003-4DA9-8481-EE259989628B"), ClassInterface(ClassInterfaceType.None)]
    public class ImageClass : _Image, Image
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public virtual extern void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string Filename);
    }

    /// <summary>
    /// Add registers an image file under a string Key. Remove and Item take the key as an object
    /// marshalled as a VARIANT, so the string given to Add can be passed back. Which other key
    /// types work is decided by the control.
    /// </summary>
    [Guid("4CA42761-5CCC-46DF-8C8B-9C5C2959363B"), ComImport, ClassInterface(ClassInterfaceType.None)]
    public class ImagesClass : _Images, Images
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.BStr)] string FilePath, [In, MarshalAs(UnmanagedType.BStr)] string Key);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Key);
        /// <summary>
        /// Count is a method here, as on the page-break classes.
        /// </summary>
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Count();
        [DispId(0x60030005), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Image Item([In, MarshalAs(UnmanagedType.Struct)] object Key);
    }

    /// <summary>
    /// Line styles run from 0 (no line) to 2 (thick). They are used together with EdgeConstants to
    /// pick which border a style applies to.
    /// </summary>
    [GuidAttribute("F8119024-38BD-42F9-AF65-5F4138A59248")]
    public enum LineStyleConstants
    {
        cellNone = 0x0,
        cellThin = 0x1,
        cellThick = 0x2,
    }

    /// <summary>
    /// Seven input masks, 0 to 6. cellNoMask is 0, so the zero default of an unset field means no
    /// mask.
    /// </summary>
    [GuidAttribute("968E7996-12F1-44F1-8728-52FB7C633059")]
    public enum MaskConstants
    {
        cellNoMask = 0x0,
        cellNumeric = 0x1,
        cellLetter = 0x2,
        cellUpper = 0x3,
        cellLower = 0x4,
        cellValue = 0x5,
        cellAlphaNumeric = 0x6,
    }

    /// <summary>
    /// Values start at 1, so default(OrientationConstants), which is 0, names no member and should
    /// not be sent to the control.
    /// </summary>
    [Guid("C3A1245B-41C5-4B21-A344-0E858C556539")]
    public enum OrientationConstants
    {
        cellPortrait = 0x1,
        cellLandscape = 0x2,
    }

    /// <summary>
    /// Members run from 1 (Letter) to 0x29 (41) with no gap, then cellPaperUser jumps to 0x100
    /// (256). As with orientation, 0 names no member.
    /// </summary>
    [Guid("66F2EFB1-10DF-46F1-B7D2-801CB4AB993B")]
    public enum PaperSizeConstants
    {
        cellPaperLetter = 0x1,
        cellPaperLetterSmall = 0x2,
        cellPaperTabloid = 0x3,
        cellPaperLedger = 0x4,
        cellPaperLegal = 0x5,
        cellPaperStatement = 0x6,
        cellPaperExecutive = 0x7,
        cellPaperA3 = 0x8,
        cellPaperA4 = 0x9,
        cellPaperA4Small = 0xa,
        cellPaperA5 = 0xb,
        cellPaperB4 = 0xc,
        cellPaperB5 = 0xd,
        cellPaperFolio = 0xe,
        cellPaperQuarto = 0xf,
        cellPaper10x14 = 0x10,
        cellPaper11x17 = 0x11,
        cellPaperNote = 0x12,
        cellPaperEnv9 = 0x13,
        cellPaperEnv10 = 0x14,
        cellPaperEnv11 = 0x15,
        cellPaperEnv12 = 0x16,
        cellPaperEnv14 = 0x17,
        cellPaperCSheet = 0x18,
        cellPaperDSheet = 0x19,
        cellPaperESheet = 0x1a,
        cellPaperEnvDL = 0x1b,
        /// <summary>
        /// C3, C4 and C5 are not in ascending order: C3 is 0x1d, C4 is 0x1e and C5 is 0x1c.
        /// Keep each value as it is when reordering or adding members, because the number is what
        /// crosses to the control.
        /// </summary>
        cellPaperEnvC3 = 0x1d,
        cellPaperEnvC4 = 0x1e,
        cellPaperEnvC5 = 0x1c,
        cellPaperEnvC6 = 0x1f,
        cellPaperEnvC65 = 0x20,
        cellPaperEnvB4 = 0x21,
        cellPaperEnvB5 = 0x22,
        cellPaperEnvB6 = 0x23,
        cellPaperEnvItaly = 0x24,
        cellPaperEnvMonarch = 0x25,
        cellPaperEnvPersonal = 0x26,
        cellPaperFanfoldUS = 0x27,
        cellPaperFanfoldStdGerman = 0x28,
        cellPaperFanfoldLglGerman = 0x29,
        cellPaperUser = 0x100,
    }

    /// <summary>
    /// Chooses whether chart series are read down columns (0) or across rows (1) of the data source
    /// set on the chart.
    /// </summary>
    [GuidAttribute("227D48E2-CC66-46D9-B64C-0B857855ED4B")]
    public enum PlotTypeConstants
    {
        cellColumns = 0x0,
        cellRows = 0x1,
    }

    /// <summary>
    /// The DispIds on this class start at the same number as those on SelectionClass but are
    /// assigned to different members. Ids belong to one interface only, so they must not be copied
    /// from one class to the other.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("52C2DBE0-E439-44DE-B4E3-290AA6C48B86")]
    public class RangeClass : _Range, Range
    {
        /// <summary>
        /// Selected is a void method, not a flag. It takes no arguments and acts on the range
        /// itself.
        /// </summary>
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Selected();
        [DispId(0x60030013), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030014)]
        public virtual extern void ClearText();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        public virtual extern void ClearFormat();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030016)]
        public virtual extern void Merge();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030017)]
        public virtual extern void DeleteByRow();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030018)]
        public virtual extern void DeleteByCol();
        /// <summary>
        /// The color is an OLE_COLOR stored as uint. For plain RGB colors the low byte is red and
        /// the third byte is blue, so pure red is 0x000000FF and pure blue is 0x00FF0000.
        /// System.Drawing.ColorTranslator.ToOle produces this form.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint ForeColor { get; set; }
        [ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint BackColor { get; set; }
        public virtual extern AlignmentConstants Alignment { get; set; }
        /// <summary>
        /// Alignment and Locked are read and written through the range object, not cell by cell.
        /// </summary>
        public virtual extern bool Locked { get; set; }
    }

    /// <summary>
    /// Both is 3, which equals Horizontal (1) plus Vertical (2). The enum has no Flags attribute,
    /// so use the named member rather than OR-ing the other two.
    /// </summary>
    [GuidAttribute("D5E9121F-405F-485D-A73D-1A74D3D8E85C")]
    public enum ScrollBarsConstants
    {
        cellScrollBarNone = 0x0,
        cellScrollBarHorizontal = 0x1,
        cellScrollBarVertical = 0x2,
        cellScrollBarBoth = 0x3,
    }

    /// <summary>
    /// Two lookup strategies, 0 and 1. Which grid calls use them is decided by the control.
    /// </summary>
    [Guid("5FE29610-F60E-4743-9E6C-60E99699E596")]
    public enum SearchConstants
    {
        cellLinearSearch = 0x0,
        cellBinarySearch = 0x1,
    }

    /// <summary>
    /// The selection shares the clear, delete and merge operations with RangeClass, and adds
    /// clipboard copy, cut and paste plus row and column insertion.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), ComImport, GuidAttribute("E61CFD20-27FB-4D4B-9322-9C457D0D3301")]
    public class SelectionClass : _Selection, Selection
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030012)]
        public virtual extern void ClearAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        public virtual extern void ClearText();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030014)]
        public virtual extern void ClearFormat();
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteByRow();
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteByCol();
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Merge();
        /// <summary>
        /// CopyData, CutData and PasteData take no arguments, so the cells they act on are whatever
        /// the grid has selected when they are called.
        /// </summary>
        [DispId(0x60030018), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void CopyData();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030019)]
        public virtual extern void CutData();
        [DispId(0x6003001a), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void PasteData();
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InsertRows();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001c)]
        public virtual extern void InsertCols();
    }

    /// <summary>
    /// The type name is used exactly as spelled. The values run from 0 (free selection) to 3 (no
    /// selection).
    /// </summary>
    [GuidAttribute("5DAA28CC-CC9F-46BD-ABD5-894C67061330")]
    public enum SelectionModeContrants
    {
        cellSelectionFree = 0x0,
        cellSelectionByRow = 0x1,
        cellSelectionByColumn = 0x2,
        cellSelectionNone = 0x3,
    }

    /// <summary>
    /// Six editor kinds, 0 to 5. cellTextBox is 0, so an unset value means a text box.
    /// </summary>
    [GuidAttribute("02C421F8-2103-43B7-8E25-FE6FC6C53339")]
    public enum TypeConstants
    {
        cellTextBox = 0x0,
        cellComboBox = 0x1,
        cellCheckBox = 0x2,
        cellCalendar = 0x3,
        cellButton = 0x4,
        cellHyperLink = 0x5,
    }

    /// <summary>
    /// Mirrors HPageBreaksClass, with the same dispatch ids, but Add takes a column for a vertical
    /// break.
    /// </summary>
    [Guid("D6AEE288-CEE0-4604-AC57-30895A971136"), ComImport, ClassInterface(ClassInterfaceType.None)]
    public class VPageBreaksClass : _VPageBreaks, VPageBreaks
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        public virtual extern void Add([In] int Col);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030003)]
        public virtual extern void Remove([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030004)]
        public virtual extern void Clear();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005)]
        public virtual extern int Count();
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PageBreak Item([In] int Index);
    }

    /// <summary>
    /// A hidden, dual, dispatchable, nonextensible interface. Only the members listed here are
    /// visible through this declaration.
    /// </summary>
    [Guid("F8880465-0769-44B0-BBEA-2963506C7C84"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Cell
    {
        /// <summary>
        /// SetFocus and EnsureVisible take no arguments and act on the cell this interface was
        /// obtained for.
        /// </summary>
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)]
        void SetFocus();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        void EnsureVisible();
        /// <summary>
        /// ImageKey is a string, which matches the Key given to ImagesClass.Add.
        /// </summary>
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        void SetImage([In, MarshalAs(UnmanagedType.BStr)] string ImageKey);
        string Text { get; set; }
        /// <summary>
        /// Font has only a getter, so a cell's font is changed through the returned StdFont object
        /// rather than by assigning a new one.
        /// </summary>
        stdole.StdFont Font { get; }
    }

    [Guid("4E44E623-551E-46CD-8634-D3CEE9CA7BEF"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _Chart
    {
        /// <summary>
        /// The four corners follow the same FirstRow, FirstCol, LastRow, LastCol order as
        /// GridClass.Range.
        /// </summary>
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        void SetDataSource([In] int FirstRow, [In] int FirstCol, [In] int LastRow, [In] int LastCol);
        /// <summary>
        /// Color uses the same OLE_COLOR layout as RangeClass.ForeColor. Series is an int whose
        /// valid range is set by the control.
        /// </summary>
        [DispId(0x60030017), MethodImpl(MethodImplOptions.InternalCall)]
        void SetSeriesColor([In] int Series, [In, ComAliasName("stdole.OLE_COLOR")] uint Color);
    }
}
