' Grid settings shared by the market-watch grid (part 022) and the forms that set it up (part 001).
' The code names them Constant.GridConstants, a namespace of its own beside Constants.
Namespace Constant

    Public Class GridConstants

        ' Keys under which the grid's colour and font settings are stored and read back (the names of the user settings' DEFAULT_COLORS).
        Public Const BGColor As String = "GridBGColor"
        Public Const FGColor As String = "GridFGColor"
        Public Const UpFontColor As String = "CellUpFontColor"
        Public Const DownFontColor As String = "CellDownFontColor"
        Public Const NoChangeFontColor As String = "CellNoChangeFontColor"
        Public Const UpFillBGColor As String = "CellUpFillBGColor"
        Public Const UpFillFGColor As String = "CellUpFillFGColor"
        Public Const DownFillBGColor As String = "CellDownFillBGColor"
        Public Const DownFillFGColor As String = "CellDownFillFGColor"
        Public Const NochangeFillBGColor As String = "CellNochangeFillBGColor"
        Public Const NochangeFillFGColor As String = "CellNochangeFillFGColor"
        Public Const RowSelectBGColor As String = "RowSelectBGColor"
        Public Const CellSelectBGColor As String = "CellSelectBGColor"
        Public Const ScripAlertBGColor As String = "ScripAlertBGColor"
        Public Const GridFont As String = "GridFont"
        Public Const MWTickStyle As String = "MWTickStyle"

        Public Enum DataType
            Initialized = 0
            TypeString = 1
            TypeNumeric = 2
            tFLOAT = 3
            tDECIMAL = 4
            TypeDate = 5
            tDATE = 6
            typeDateTime = 7
            tSTRING = 8
            TYPE_STRING_UNICODE = 9
            TYPE_DOUBLE = 10
            BidPrice = 11
            AskPrice = 12
        End Enum

        Public Enum CellState
            NONE = 0
            NoChange = NONE
            CellNochange = 2
            CellUp = 3
            CellDown = 4
            CELL_NO_CHANGE = CellNochange
            CELL_UP = CellUp
            CELL_DOWN = CellDown
        End Enum

        Public Enum FillStyleBorder
            styleNoBorder = 0
            fsBorder = 1
            fsFont = 2
            Borders = 3
            gcCorner = 4
            Everything = 5
        End Enum

        Public Enum SortType
            MANUAL = 0
            AUTO = 1
            SortAll = 2
        End Enum

        Public Enum SortDirection
            None = 0
            Ascending = 1
            Descending = 2
        End Enum

        Public Enum TextAlignment
            Left = 0
            Center = 1
            Right = 2
        End Enum

    End Class

End Namespace
