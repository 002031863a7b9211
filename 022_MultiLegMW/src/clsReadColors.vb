' Turns one saved settings line into the colour, font and tick-style fields below. The constructor
' splits the line with RecordHelper, pairs the names record with the values record by position and
' hands each pair to Apply. Apply settles the font and tick style first, since they are not
' colours, then reads every other value as a signed ARGB integer and sets the field its name
' selects. Any field no pair reaches keeps the value it is initialised with here.
Imports RecordSplitter

''' <summary>
''' Reads the grid colours the user settings screen saves: one line "0||~0|~names~values", the names
''' being the GridConstants keys (and "GridLines"), the colours ARGB numbers and the font
''' "name,size,bold,italic". A key not in the line keeps its default. Border colours follow the
''' fill colours, which the line holds.
''' </summary>
Public Class clsReadColors
    ''' <summary>
    ''' Record indexes in the split line; the constructor needs at least four records so that index
    ''' 3 exists.
    ''' </summary>
    Private Const ROW_NAMES As Integer = 2
    Private Const ROW_VALUES As Integer = 3

    Public RowSelectBGColor As Color = Color.DarkBlue
    Public CellSelectColor As Color = Color.Navy
    Public GridBGColor As Color = Color.Black
    Public GridFGColor As Color = Color.White
    Public GridLinesColor As Color = Color.DimGray
    Public ScripAlertBGColor As Color = Color.Yellow
    Public CellUpFillBGColor As Color = Color.Blue
    Public CellUpFillFGColor As Color = Color.White
    Public CellUpBorderBGColor As Color = Color.Blue
    Public CellUpBorderFGColor As Color = Color.White
    Public CellUpFontColor As Color = Color.Blue
    Public CellDownFillBGColor As Color = Color.Red
    Public CellDownFillFGColor As Color = Color.White
    Public CellDownBorderBGColor As Color = Color.Red
    Public CellDownBorderFGColor As Color = Color.White
    Public CellDownFontColor As Color = Color.Red
    Public CellNochangeFillBGColor As Color = Color.Black
    Public CellNochangeFillFGColor As Color = Color.White
    Public CellNochangeBorderBGColor As Color = Color.Black
    Public CellNochangeBorderFGColor As Color = Color.White
    Public CellNoChangeFontColor As Color = Color.White
    Public GridFont As Font = New Font("Arial", 9)
    Public MWTickStyle As Integer = 2

    Public Sub New(ByVal pstrLine As String)
        Dim lobjRecords As New RecordHelper(pstrLine)
        ' With three records or fewer there is no values record, so the constructor throws instead
        ' of returning an all-default instance; callers must expect FormatException.
        If lobjRecords.numberOfRecords <= ROW_VALUES Then Throw New FormatException("Colour line has no values")
        Dim larrNames() As String = lobjRecords.getRecord(ROW_NAMES)
        Dim larrValues() As String = lobjRecords.getRecord(ROW_VALUES)
        ' Pairs go by position up to the shorter array, so with five names and four values only
        ' the first four pairs are applied and the fifth name is ignored.
        For lintIndex As Integer = 0 To Math.Min(larrNames.Length, larrValues.Length) - 1
            Apply(larrNames(lintIndex).Trim, larrValues(lintIndex).Trim)
        Next
    End Sub

    Private Sub Apply(ByVal pstrName As String, ByVal pstrValue As String)
        ' An empty name or value skips the pair, leaving that field at its default.
        If pstrName = "" OrElse pstrValue = "" Then Return
        Select Case pstrName
            Case Constant.GridConstants.GridFont
                ' The font value is "name,size,bold,italic"; "Arial,10,1,0" gives Arial 10 pt
                ' bold. The bold and italic parts may be left off, and style then stays Regular.
                Dim larrFont() As String = pstrValue.Split(","c)
                Dim lobjStyle As FontStyle = FontStyle.Regular
                If larrFont.Length > 2 AndAlso CInt(larrFont(2)) <> 0 Then lobjStyle = lobjStyle Or FontStyle.Bold
                If larrFont.Length > 3 AndAlso CInt(larrFont(3)) <> 0 Then lobjStyle = lobjStyle Or FontStyle.Italic
                GridFont = New Font(larrFont(0), CSng(Val(larrFont(1))), lobjStyle)
                Return
            Case Constant.GridConstants.MWTickStyle
                ' Val reads the leading number, so "3" and "3x" both give 3 and a value with no
                ' leading digits gives 0.
                MWTickStyle = CInt(Val(pstrValue))
                Return
        End Select
        ' A colour value that is not numeric is skipped, so a bad entry keeps the default rather
        ' than throwing.
        If Not IsNumeric(pstrValue) Then Return
        ' Colours are stored as signed 32-bit ARGB numbers, so an opaque colour is negative:
        ' -16777216 gives opaque black.
        Dim lobjColor As Color = Color.FromArgb(CInt(pstrValue))
        Select Case pstrName
            Case Constant.GridConstants.BGColor : GridBGColor = lobjColor
            Case Constant.GridConstants.FGColor : GridFGColor = lobjColor
            ' Grid-line colour is matched on the literal key "GridLines" rather than a
            ' GridConstants member.
            Case "GridLines" : GridLinesColor = lobjColor
            Case Constant.GridConstants.RowSelectBGColor : RowSelectBGColor = lobjColor
            Case Constant.GridConstants.CellSelectBGColor : CellSelectColor = lobjColor
            Case Constant.GridConstants.ScripAlertBGColor : ScripAlertBGColor = lobjColor
            Case Constant.GridConstants.UpFontColor : CellUpFontColor = lobjColor
            Case Constant.GridConstants.DownFontColor : CellDownFontColor = lobjColor
            Case Constant.GridConstants.NoChangeFontColor : CellNoChangeFontColor = lobjColor
            ' The fill keys also set the matching border colour, since the line has no border
            ' keys; after any pair the border colour equals the fill colour.
            Case Constant.GridConstants.UpFillBGColor : CellUpFillBGColor = lobjColor : CellUpBorderBGColor = lobjColor
            Case Constant.GridConstants.UpFillFGColor : CellUpFillFGColor = lobjColor : CellUpBorderFGColor = lobjColor
            Case Constant.GridConstants.DownFillBGColor : CellDownFillBGColor = lobjColor : CellDownBorderBGColor = lobjColor
            Case Constant.GridConstants.DownFillFGColor : CellDownFillFGColor = lobjColor : CellDownBorderFGColor = lobjColor
            Case Constant.GridConstants.NochangeFillBGColor : CellNochangeFillBGColor = lobjColor : CellNochangeBorderBGColor = lobjColor
            Case Constant.GridConstants.NochangeFillFGColor : CellNochangeFillFGColor = lobjColor : CellNochangeBorderFGColor = lobjColor
        End Select
    End Sub
End Class
