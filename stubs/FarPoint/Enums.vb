' Stand-in for FarPoint Spread (not served by any registry): the enumerations the three parts name.
Namespace FarPoint.Win
    Public Enum VisualStyles
        Auto
        [On]
        Off
    End Enum
    Public Enum TextOrientation
        Horizontal
        HorizontalFlipped
        Vertical
        VerticalFarEast
        VerticalRotate90
        VerticalRotate270
        Rotated
        TextHorizontal
        TextVertical
        TextHorizontalFlipped
        TextVerticalFlipped
        TextTopDown
    End Enum
    Public Enum ComplexBorderSideStyle
        None
        ThinLine
        MediumLine
        ThickLine
        DoubleLine
        Dotted
        Dashed
        MediumDashed
        DashDot
        MediumDashDot
        DashDotDot
        MediumDashDotDot
        SlantedDashDot
        HairLine
    End Enum
    <Flags> Public Enum DropDownOptions
        None = 0
        Button = 1
        DoubleClick = 2
        Keyboard = 4
    End Enum
    Public Enum ButtonAlign
        Left
        Right
    End Enum
    Public Enum AutoSearch
        None
        SingleCharacter
        MultipleCharacter
    End Enum
    Public Enum RenderStyle
        Normal
        NoScale
        Stretch
        StretchAndScale
        Tile
    End Enum
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum SplitBoxPolicy
        AsNeeded
        Always
        Never
        [Single]
    End Enum
    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum
    Public Enum ScrollBarTrackPolicy
        Off
        Vertical
        Horizontal
        Both
    End Enum
    Public Enum OperationMode
        Normal
        [ReadOnly]
        RowMode
        SingleSelect
        MultiSelect
        ExtendedSelect
    End Enum
    <Flags> Public Enum ClipboardOptions
        NoHeaders = 0
        OnlyColumnHeaders = 1
        OnlyRowHeaders = 2
        AllHeaders = 3
        ColumnHeaders = 1
    End Enum
    <Flags> Public Enum SelectionBlockOptions
        None = 0
        Cells = 1
        Rows = 2
        Columns = 4
        Sheet = 8
    End Enum
    <Flags> Public Enum NonEmptyItemFlag
        Data = 1
        Style = 2
        Tag = 4
        Parent = 8
        Sparkline = 16
    End Enum
    Public Enum GridLineType
        None
        Flat
        Raised
        Lowered
    End Enum
    Public Enum PrintHeader
        Show
        Hide
    End Enum
    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
        Justify
        Distributed
    End Enum
    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
        Justify
        Distributed
    End Enum
    Public Enum Centering
        None
        Horizontal
        Vertical
        Both
    End Enum
    Public Enum BorderCollapse
        Separate
        Collapse
        Enhanced
    End Enum
    Public Enum SelectionStyles
        None
        Color
        SelectionRenderer
        Both
    End Enum
    Public Enum SearchFoundFlags
        None
        CellText
        CellTag
        CellNote
    End Enum
    Public Enum ScaleMode
        Legacy
        ClassicSpread
        System
        ZoomDpiSupport
    End Enum
    Public Enum HeaderAutoText
        Blank
        Numbers
        Letters
    End Enum
    <Flags> Public Enum TextFileFlags
        None = 0
        ForceCellDelimiter = 1
        IncludeHeaders = 2
        ExportFormattedData = 4
        NoFormulas = 8
    End Enum
    Public Enum PrintType
        All
        CurrentPage
        PageRange
        CellRange
    End Enum
    Public Enum PrintOrientation
        Auto
        Portrait
        Landscape
    End Enum
    Public Enum PdfWriteTo
        File
        Stream
    End Enum
    Public Enum PdfWriteMode
        [New]
        Append
        Create
    End Enum
    Public Enum VerticalPosition
        Nearest
        Top
        Center
        Bottom
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
    Public Enum SelectionUnit
        Cell
        Row
        Column
    End Enum
    Public Enum SelectionPolicy
        [Single]
        Range
        MultiRange
    End Enum
    Public Enum MergePolicy
        None
        Always
        Restricted
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.CellType
    Public Enum LeadingZero
        No
        Yes
        UseRegional
    End Enum
    Public Enum EditorValue
        [String]
        Index
        ItemData
    End Enum
    Public Enum DateTimeFormat
        ShortDate
        LongDate
        TimeOnly
        ShortDateWithTime
        UserDefined
        General
        LongDateWithTime
    End Enum
End Namespace

Namespace FarPoint.Excel
    ''' <summary>
    ''' Spread's own enumeration holds more flags, among them UseOOXMLFormat, which chooses .xlsx
    ''' over the older .xls format; here only the header flags exist, and Save always writes .xlsx.
    ''' </summary>
    <Flags> Public Enum ExcelSaveFlags
        NoFlagsSet = 0
        SaveCustomRowHeaders = 1
        SaveCustomColumnHeaders = 2
        SaveBothCustomRowAndColumnHeaders = 3
    End Enum
End Namespace
