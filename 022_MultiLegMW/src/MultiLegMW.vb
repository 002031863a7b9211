' Draws a scrollable market-watch grid straight onto its own window. Cell values sit in a jagged
' MWData array indexed by row and then column, kept in step with an MWRow array that holds each
' row's keys and an MWColumn array that holds widths, types and legs. Mouse, keyboard, drag and
' scroll handlers change the current cell, the pixel offsets or the order of rows and columns, and
' most of them then call FillData, which sizes the scroll bars and repaints every visible cell
' through one cached Graphics object guarded by a named Mutex. GridFont has to be set before the
' control loads, then the three arrays are assigned and ShowMW is called. Row moves, sorts and
' column moves are reported back through events, and FillData also starts a background copy of the
' grid to a worksheet object unless mblnIsAutoMarketWatch is set or it was asked to readjust.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports Infrastructure
Imports Constants
Imports Utilities
Imports Utilities.StopWatchLogger
Imports System.Threading
#End Region

''' <summary>
''' Only MINIMUM_HEADER_WIDTH, ScripSearchDuration and ShowSymbolColor are shared between instances.
''' Every other field, including the drawing mutex, belongs to one grid, although the mutex's name
''' ties it to the parent form's title.
''' </summary>
Public Class MultiLegMW

#Region "Fields"

    Public Declare Function GetInputState Lib "user32" () As Long

    ''' <summary>
    ''' This value is public and shared, so changing it affects every grid at once. OnColumnResize
    ''' never lets a dragged column end up narrower than this: a drag to 40 pixels, or to exactly
    ''' 60, ends at 60.
    ''' </summary>
    Public Shared MINIMUM_HEADER_WIDTH As Integer = 60
    '-----Temporary
    Private lblScrollPatch As New Label

#Region "Member variables"

    ''' <summary>
    ''' Header labels, one per column and in the same order as mobjMWColumns. RefreshHeader rebuilds
    ''' them, while FillHeader, HandleHScroll and FillData move their Left by the horizontal offset.
    ''' </summary>
    Private mobjButtons() As System.Windows.Forms.Label

    ''' <summary>
    ''' Background picture for the header labels, loaded from ColumnHeader.gif in the startup folder
    ''' when that file exists. When it is Nothing, the labels fall back to mobjColumnBGColor even
    ''' with ColumnHeaderImage on.
    ''' </summary>
    Private mobjButtonImage As Image

    ''' <summary>
    ''' Column index that AutoShort sorts on each timer tick. While it is -1, OnColumnDblClick also
    ''' advances the clicked column's SortDirection. Any other value leaves SortDirection alone, so
    ''' each sort goes the same way as the last.
    ''' </summary>
    Public mintSortableColumn As Short = -1
    ''' <summary>
    ''' When True, RePaintCell enters its multi-leg formatting block even for rows that carry no
    ''' keys.
    ''' </summary>
    Private mlbnUsedForIndices As Boolean = False

    ''' <summary>
    ''' Late-bound worksheet and application objects supplied by the host. ReSetExcel writes only to
    ''' mSheet.
    ''' </summary>
    Public mSheet, mExcel As Object
    ''' <summary>
    ''' When True, FillData does not start the background worksheet export after painting.
    ''' </summary>
    Public mblnIsAutoMarketWatch As Boolean

    ''Multi leg code
    Public mlnMultilegMW As Integer

#End Region

    Private _IsActive As Boolean

#Region "Event Declaration"
    ''' <summary>
    ''' Raised by OnItemClicked once the selection has moved, outside the parent-form lock, carrying
    ''' the requested row and column.
    ''' </summary>
    Public Event GridItemClicked(ByVal Row As Integer, ByVal col As Integer)
    Public Event GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer)
    Public Event GridColumnClicked(ByVal ColumnPosition As Integer)
    Public Event GridColumnDblClick(ByVal ColumnPosition As Integer)
    Public Event GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Short, ByVal NewPosition As Short)
    ''' <summary>
    ''' Carries the keys of the moved row as read at its new index, together with the old and new
    ''' indices.
    ''' </summary>
    Public Event GridRowShifted(ByVal RowKey As String(), ByVal OldPosition As Integer, ByVal NewPosition As Integer)
    ''' <summary>
    ''' Raised with the whole row array after a row move or a double-click sort, so that the host
    ''' can read back the new order.
    ''' </summary>
    Public Event RowsShuffled(ByVal Rows As MWRow())
    Public Event GridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event GridMouseButtonDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    ''' <summary>
    ''' Raised from a header label's MouseUp once a width drag has been applied to the column.
    ''' </summary>
    Public Event GridColumnReSized(ByVal sender As Object, ByVal e As MouseEventArgs)
#End Region


#Region "Colors, Backcolor, Forecolor etc"

    ''' <summary>
    ''' Grid background brush. With AlternateColor on, SetAlternateColor replaces it with one of the
    ''' two alternate brushes before each row is painted, so later readers such as ShowMW,
    ''' HandleVScroll, DeleteRow and the scroll patch get whichever brush was set last.
    ''' </summary>
    Dim mobjGridBGColor As SolidBrush
    Dim mobjGridBGPenColor As Pen
    Dim mobjGridFGColor As SolidBrush
    ''' <summary>
    ''' The foreground border colours are SolidBrush fields even though their names say pen.
    ''' GetCellFGBorderColor returns them.
    ''' </summary>
    Dim mobjGridFGPenColor As SolidBrush
    Dim mobjGridAlertBGColor As SolidBrush
    Dim mobjCellUpBGColor As SolidBrush
    Dim mobjCellUpBGPenColor As Pen
    Dim mobjCellUpFGColor As SolidBrush
    Dim mobjCellUpFGPenColor As SolidBrush
    Dim mobjCellUpFGFontColor As SolidBrush
    Dim mobjCellDownBGColor As SolidBrush
    Dim mobjCellDownBGPenColor As Pen
    Dim mobjCellDownFGColor As SolidBrush
    Dim mobjCellDownFGPenColor As SolidBrush
    Dim mobjCellDownFGFontColor As SolidBrush
    Dim mobjCellNochangeBGColor As SolidBrush
    Dim mobjCellNochangeBGPenColor As Pen
    Dim mobjCellNochangeFGColor As SolidBrush
    Dim mobjCellNochangeFGPenColor As SolidBrush
    Dim mobjCellNoChangeFGFontColor As SolidBrush
    Dim mobjGridRowSelectBGPenColor As Pen
    Dim mobjGridCellSelectBGPenColor As Pen
    ''' <summary>
    ''' Header label background. RefreshHeader and ChangeColumnHeaderColors apply it to the labels,
    ''' and ReSetExcel also uses it for the worksheet header row.
    ''' </summary>
    Dim mobjColumnBGColor As Color = Color.FromArgb(223, 233, 245)
    ''' <summary>
    ''' Header label text colour. Load replaces it with the ImageMenuColorR, ImageMenuColorG and
    ''' ImageMenuColorB settings when all three read as non-negative numbers.
    ''' </summary>
    Dim mobjColumnFGColor As Color = Color.White
    Dim mblnColumnHeaderImage As Boolean = True
    Dim mobjGridLinesPenColor As New Pen(Color.LightGray, 1)

    ''' <summary>
    ''' Set through the AlternateColor property. Load always starts it at False.
    ''' </summary>
    Dim mblnAlternateColors As Boolean
    Dim mobjGridBGAlternateColor1, mobjGridBGAlternateColor2 As SolidBrush

#End Region

#Region "Fonts, Decimals"

    ''' <summary>
    ''' How many trailing characters of a four-decimal currency or debt value RePaintCell draws in
    ''' the larger suffix font.
    ''' </summary>
    Dim mintHighlightedDecimal As Integer = 2
    ''' <summary>
    ''' GridFont sets both fonts. The suffix font is bold and two pixels larger than the grid font.
    ''' </summary>
    Dim mobjFont, mobjSuffixFont As Font

#End Region


#Region "Stop Fill Options"

    ''' <summary>
    ''' Each flag makes one colour lookup fall back to the plain grid brush or pen instead of the
    ''' up, down or unchanged colour. StopAllChangeEffect sets all of them at once.
    ''' </summary>
    Dim mblnStopAllFills, mblnStopBGFill, mblnStopFGFill, mblnStopFGFont, mblnStopFGBorder, mblnStopBGBorder As Boolean

#End Region

    ''' <summary>
    ''' Column definitions in display order. Each StartingPosition equals the sum of the widths
    ''' before it, and FillHeader and RefreshHeader keep that true.
    ''' </summary>
    Dim mobjMWColumns() As MWColumn

#Region "ForScrollBars"
    ''' <summary>
    ''' Cell values indexed by row and then column. Row i here must describe the same entry as
    ''' mobjMWRows(i), and each inner array must hold one entry per column, because sorting,
    ''' deleting and moving rows shift both arrays together.
    ''' </summary>
    Dim mobjCellData()() As MWData
    ''' <summary>
    ''' Row details in display order: leg keys, market and exchange lookups, and PositionOnScreen,
    ''' which is renumbered after every reorder.
    ''' </summary>
    Dim mobjMWRows() As MWRow
    Dim mobjHScroll As HScrollBar
    Dim mobjVScroll As VScrollBar
    ''' <summary>
    ''' Pixels reserved for each scroll bar when FillData decides that bar is needed.
    ''' </summary>
    Dim HEIGHT_OF_HSCROLL As Integer = 20
    Dim WIDTH_OF_VSCROLL As Integer = 20
    ''' <summary>
    ''' Scroll offsets in pixels, measured from the top-left of the full grid content. HandleVScroll
    ''' keeps the vertical offset a whole number of row heights.
    ''' </summary>
    Private mlngYOffset, mlngXOffset As Long
    ''' <summary>
    ''' Set when a scroll request arrives at a limit, so that a repeat at the same limit is dropped
    ''' instead of repainting again.
    ''' </summary>
    Dim mblnStopHScroll, mblnStopVScroll As Boolean


    ''' <summary>
    ''' Pixels added to the font height to form the row height.
    ''' </summary>
    Dim mintRowMargin As Integer = 3
    ''' <summary>
    ''' Height of the header strip. Every row's y position adds it, and it is 0 after
    ''' ShowHeader(False).
    ''' </summary>
    Dim mlngHeaderHeight As Long
    Dim mintHeaderSpacing As Integer = 20
    ''' <summary>
    ''' The selected cell. mintCurRow is changed only by SelectRow, by DeleteRow and by FillData's
    ''' readjust path. mintCurCol is changed by OnItemClicked and by that same readjust path.
    ''' </summary>
    Dim mintCurRow, mintCurCol As Integer
    ''' <summary>
    ''' Row height in pixels, and how many whole rows fit in the visible cell area. PageUp and
    ''' PageDown move by that count.
    ''' </summary>
    Dim mintRowHeight, mintAvailableRows As Integer
    ''' <summary>
    ''' Visible cell area in pixels, after FillData has subtracted the header and any scroll bars.
    ''' </summary>
    Dim mlngAvailableHeight, mlngAvailableWidth As Long
    ''' <summary>
    ''' True while a column-width drag is in progress. It is set from the split cursor on a header
    ''' label and cleared by OnColumnResize or the Escape key.
    ''' </summary>
    Dim mblnResize As Boolean
    Dim mintCellLeftPadding As Integer = 1
    Dim mintCellRightPadding As Integer = 1
    ''' <summary>
    ''' Width of the zone at a header label's right edge where ColumnButtonMouseMove shows the split
    ''' cursor.
    ''' </summary>
    Dim mintCellResizePadding As Integer = 10
    ''' <summary>
    ''' Graphics for the control's window, made with CreateGraphics and reused by every drawing
    ''' routine. Load and ReArrangeControl replace it.
    ''' </summary>
    Dim mobjGraphics As Graphics
    ''' <summary>
    ''' Set by construction, by a new column array, by DeleteRow, by ReArrangeControl and by
    ''' FillData's readjust path. ShowMW then clears the surface and resets both offsets, and every
    ''' FillData pass clears the flag again.
    ''' </summary>
    Dim mblnFirstTime As Boolean
    ''' <summary>
    ''' Selects how GetCellBGFillColor colours cells. Load sets it to Everything.
    ''' </summary>
    Dim menmFillStyle As Constant.GridConstants.FillStyleBorder

    ''' <summary>
    ''' Index of the column whose right edge is being dragged, recorded when the resize starts.
    ''' </summary>
    Dim mlngSourceButton As Long
#End Region

#Region "Data Formatting"

    ''' <summary>
    ''' Decides whether formatted float cells keep their thousands separators.
    ''' </summary>
    Private mblnCommaInMWValues As Boolean

#End Region


#Region "Member Variables"

    ''' <summary>
    ''' Named after the parent form's title, so it is a named kernel mutex: every grid whose form
    ''' has the same title, in this process or another, shares one lock. GetGraphics and
    ''' ReleaseGraphics take and release it around drawing.
    ''' </summary>
    Dim mobjMutex As Mutex
    ''' <summary>
    ''' Current nesting depth of GetGraphics calls made by this control.
    ''' </summary>
    Dim mintMutexCount As Integer
    ''' <summary>
    ''' The search column is read by SearchColumn and by OnColumnDblClick. The Escape key clears the
    ''' buffer of typed keys.
    ''' </summary>
    Dim mstrSearchColumnName, mstrSearchKeyPressed As String
    Dim mdtmKeyDuration As Date = Now
    ''' <summary>
    ''' Set at the end of a successful first Load. Paint and HandleResize do nothing until it is
    ''' True, and a later Load only renews the Graphics object.
    ''' </summary>
    Dim mblnControlLoaded As Boolean
#End Region

#Region "For Excel"

    ''' <summary>
    ''' When True, the grid's MouseDown and the header labels' MouseDown and MouseMove return at
    ''' once.
    ''' </summary>
    Dim mblnDisallowEvents As Boolean

#End Region

    ''' <summary>
    ''' Records a ThumbPosition event, so that the EndScroll which follows it is handled by
    ''' comparing its value with the current offset.
    ''' </summary>
    Private mblnVScrollThumbPosition As Boolean
    Private mobjPreviousTimeSpan As TimeSpan

#End Region

#Region "Functions & Subroutines"

#Region " Initialization "

    ''' <summary>
    ''' Construction only marks the grid for a first-time reset. Fonts, brushes, scroll bars and the
    ''' mutex are created later, in Load.
    ''' </summary>
    Public Sub New()
        '-----------------------------------------------------------------------------
        ' Procedure   : New
        ' Description : initialises marketwatch
        '-----------------------------------------------------------------------------
        MyBase.New()

        InitializeComponent()

        mblnFirstTime = True

        mlngYOffset = 0
    End Sub

    ''' <summary>
    ''' True while the grid's window is the active market watch. The grid paints its cells and
    ''' their ticks either way, so an inactive watch keeps showing its rows and prices.
    ''' </summary>
    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(ByVal value As Boolean)
            _IsActive = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only switch stored in mlbnUsedForIndices. Only RePaintCell reads it.
    ''' </summary>
    Public WriteOnly Property UsedForIndices() As Boolean
        Set(ByVal value As Boolean)
            mlbnUsedForIndices = value
        End Set
    End Property

#End Region


#Region "Variables"

    ''' <summary>
    ''' Forwards to the shared MWRef.ShowSymbolColor, so the setting is the same for every grid in
    ''' the process.
    ''' </summary>
    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return MWRef.ShowSymbolColor
        End Get
        Set(ByVal value As Boolean)
            MWRef.ShowSymbolColor = value
        End Set
    End Property


    ''' <summary>
    ''' Shared backing value with a default of 300, so one setting serves every grid.
    ''' </summary>
    Private Shared mintScripSearchDuration As Integer = 300
    Public Shared Property ScripSearchDuration() As Integer
        '-----------------------------------------------------------------------------
        ' Procedure   : ScripSearchDuration
        ' Description : Sets time during which successive key presses should be treated as part of a keyphrase
        '-----------------------------------------------------------------------------
        Get
            Return mintScripSearchDuration
        End Get
        Set(ByVal Value As Integer)
            mintScripSearchDuration = Value
        End Set
    End Property

#End Region


#Region "Control Events"

    ''' <summary>
    ''' Reads the header text colour from the application settings. On the first call it then builds
    ''' the mutex, header height, header image, Graphics, default brushes and the two hidden scroll
    ''' bars; a later call only renews mobjGraphics. Any exception, such as GridFont not yet being
    ''' set, is logged and leaves mblnControlLoaded False, so Paint and HandleResize stay inactive.
    ''' </summary>
    Private Sub MarketWatchControl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_Load
        ' Description : Control Initialisation
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Try


            Dim intImageMenuColor_R As Integer = -1
            Dim intImageMenuColor_G As Integer = -1
            Dim intImageMenuColor_B As Integer = -1

            ' AppSettingsReader throws when a key is missing or cannot be read, and the catch
            ' below then leaves the unread parts at -1.
            Dim AppSettings As New System.Configuration.AppSettingsReader()
            Try
                intImageMenuColor_R = -1
                intImageMenuColor_G = -1
                intImageMenuColor_B = -1
                ' The three values are read in order, so a failure on G leaves R set but G and B
                ' at -1. The check below then keeps the default colour.
                intImageMenuColor_R = CInt(AppSettings.GetValue("ImageMenuColorR", GetType(String)))
                intImageMenuColor_G = CInt(AppSettings.GetValue("ImageMenuColorG", GetType(String)))
                intImageMenuColor_B = CInt(AppSettings.GetValue("ImageMenuColorB", GetType(String)))
            Catch ex As Exception

            End Try

            ' Only a full set of three non-negative values replaces the default, for example 0, 0,
            ' 128. A part above 255 makes FromArgb throw, and the outer catch logs that and leaves
            ' the control unloaded.
            If intImageMenuColor_R >= 0 AndAlso intImageMenuColor_G >= 0 AndAlso intImageMenuColor_B >= 0 Then
                mobjColumnFGColor = System.Drawing.Color.FromArgb(intImageMenuColor_R, intImageMenuColor_G, intImageMenuColor_B)
            End If

            ' A repeat call only renews the cached Graphics under the mutex and then returns.
            If mblnControlLoaded Then
                GetGraphics(5)
                Try

                    mobjGraphics = Me.CreateGraphics()
                Catch ex As Exception
                End Try
                ReleaseGraphics(5)
                Exit Sub
            End If

            ' ParentForm must already be set here, so the control has to sit on a form when it
            ' loads.
            mobjMutex = New Mutex(False, ParentForm.Text)

            ' The header height is the Height of a bold font two pixels smaller than the grid
            ' font, plus mintHeaderSpacing. With a 13-pixel Height and the default spacing of 20,
            ' that gives 33.
            mlngHeaderHeight = (New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Pixel)).Height + mintHeaderSpacing

            If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") = True Then
                mobjButtonImage = Image.FromFile(Application.StartupPath & "\ColumnHeader.gif")
            Else
                mobjButtonImage = Nothing
            End If

            ' The mutex has only just been created, so this is the first time the graphics lock is
            ' taken.
            GetGraphics(1)
            Try
                mobjGraphics = Me.CreateGraphics()
            Catch ex As Exception
            End Try
            ReleaseGraphics(1)

            ' HighSpeed pixel offsetting favours speed over quality for the many small cell
            ' repaints.
            mobjGraphics.PixelOffsetMode = PixelOffsetMode.HighSpeed

            ' The row height is the font Height plus the 3-pixel margin. GridFont computes the
            ' same value.
            mintRowHeight = mintRowMargin + mobjFont.Height
            ' The defaults below point at the shared system Brushes and Pens. The colour
            ' properties later replace them with new objects of their own.
            mobjGridBGColor = Brushes.DarkRed
            mobjGridBGPenColor = Pens.Black

            mobjGridFGColor = Brushes.White
            mobjGridFGPenColor = Brushes.White
            mobjGridAlertBGColor = Brushes.Green

            mobjCellUpBGColor = Brushes.LightSeaGreen
            mobjCellUpBGPenColor = Pens.Lime
            mobjCellUpFGColor = Brushes.White
            mobjCellUpFGPenColor = Brushes.White
            mobjCellUpFGFontColor = Brushes.Green

            mobjCellDownBGColor = Brushes.Salmon
            mobjCellDownBGPenColor = Pens.Red
            mobjCellDownFGColor = Brushes.White
            mobjCellDownFGPenColor = Brushes.White
            mobjCellDownFGFontColor = Brushes.Red

            mobjCellNochangeBGColor = Brushes.Black
            mobjCellNochangeBGPenColor = Pens.Black
            mobjCellNochangeFGColor = Brushes.White
            mobjCellNochangeFGPenColor = Brushes.White
            mobjCellNoChangeFGFontColor = Brushes.White


            mobjGridRowSelectBGPenColor = Pens.Yellow
            mobjGridCellSelectBGPenColor = Pens.Yellow
            mobjGridLinesPenColor = Pens.WhiteSmoke

            mblnAlternateColors = False
            mobjGridBGAlternateColor1 = Brushes.White
            mobjGridBGAlternateColor2 = Brushes.WhiteSmoke

            ' Everything makes cells take their up, down or unchanged colours instead of the
            ' alert-only Borders style.
            menmFillStyle = Constant.GridConstants.FillStyleBorder.Everything

            ' Both scroll bars start hidden. FillData sizes, places and shows them when the
            ' content overflows.
            mobjHScroll = New HScrollBar()
            mobjHScroll.Name = "Horizontal ScrollBar"
            AddHandler mobjHScroll.Scroll, AddressOf HandleHScroll
            mobjHScroll.TabStop = False
            mobjHScroll.Visible = False
            Me.Controls.Add(mobjHScroll)


            mobjVScroll = New VScrollBar()
            mobjVScroll.Name = "Vertical ScrollBar"
            AddHandler mobjVScroll.Scroll, AddressOf HandleVScroll
            mobjVScroll.Visible = False
            Me.Controls.Add(mobjVScroll)

            ' The patch label is added to Controls only if it has no parent yet.
            If lblScrollPatch.Parent Is Nothing Then
                Me.Controls.Add(lblScrollPatch)
                lblScrollPatch.Visible = False
            End If

            mblnControlLoaded = True

        Catch Err As Exception
            Logger.WriteLog("Error in Market Watch Control." & Err.Message())
        End Try

    End Sub

    ''' <summary>
    ''' Letters and digits without modifiers go to Locatekeyword, Tab moves focus away, and the
    ''' remaining keys move the selection through OnItemClicked, whose range checks make a move past
    ''' an edge do nothing. GridKeyDown is raised afterwards for every key except Tab, which returns
    ''' early.
    ''' </summary>
    Private Sub MarketWatchControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_KeyDown
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Try

            If IsAlphNumaric(e) Then

                ' Combinations with Shift, Control or Alt skip the keyword lookup. They still
                ' reach the host through GridKeyDown.
                If Not e.Alt AndAlso Not e.Shift AndAlso Not e.Control Then
                    ' Chr turns the key code into a character, for example Keys.A gives "A" and
                    ' Keys.D5 gives "5". A True result marks the key as handled.
                    If (Locatekeyword(Chr(e.KeyCode))) Then
                        e.Handled = True
                    End If

                End If


            ElseIf e.KeyCode = Keys.Tab And e.Control Or e.KeyCode = Keys.Tab Then
                ' Tab button is to be disabled, and the control is no longer to be selected
                Call ProcessTabKey(True)
                ' The condition is true for any Tab press. ProcessTabKey(True) moves focus to the
                ' next control, and Exit Sub leaves before GridKeyDown is raised below.
                e.Handled = False
                Exit Sub

            Else

                Select Case e.KeyCode
                    ' Escape abandons a column resize, restores the cursor and clears the typed
                    ' search text.
                    Case Keys.Escape
                        mblnResize = False
                        Cursor = Cursors.Default
                        mstrSearchKeyPressed = ""

                    ' Home goes to row 0 and keeps the column. Ctrl+Home goes to the first cell.
                    Case Keys.Home
                        If Not e.Control Then
                            OnItemClicked(0, mintCurCol)
                        Else
                            OnItemClicked(0, 0)
                        End If

                    ' End goes to the last row, MaxRow - 1. Ctrl+End also goes to the last column.
                    Case Keys.End
                        If Not e.Control Then
                            OnItemClicked(MaxRow - 1, mintCurCol)
                        Else
                            OnItemClicked(MaxRow - 1, MaxCol - 1)
                        End If

                    ' Single arrow steps rely on OnItemClicked to ignore row or column indices
                    ' outside the grid.
                    Case Keys.Right
                        OnItemClicked(mintCurRow, mintCurCol + 1)

                    Case Keys.Left
                        OnItemClicked(mintCurRow, mintCurCol - 1)

                    Case Keys.Down
                        OnItemClicked(mintCurRow + 1, mintCurCol)

                    Case Keys.Up
                        OnItemClicked(mintCurRow - 1, mintCurCol)

                    ' Paging moves by mintAvailableRows and stops at the first row. For example,
                    ' row 5 with 20 visible rows goes to row 0, and row 30 goes to row 10.
                    Case Keys.PageUp
                        If mintCurRow - mintAvailableRows < 0 Then
                            OnItemClicked(0, mintCurCol)
                        Else
                            OnItemClicked(mintCurRow - mintAvailableRows, mintCurCol)
                        End If

                    ' Stops at the last row. With 100 rows and 20 visible rows, row 90 goes to row
                    ' 99 and row 30 goes to row 50.
                    Case Keys.PageDown
                        If mintCurRow + mintAvailableRows > (mobjCellData.Length - 1) Then
                            OnItemClicked(mobjCellData.Length - 1, mintCurCol)
                        Else
                            OnItemClicked(mintCurRow + mintAvailableRows, mintCurCol)
                        End If
                End Select

            End If

        Catch Err As Exception
            ' The key and the error are logged, followed by the stack. GridKeyDown is still raised
            ' afterwards.
            Logger.WriteLog("Error in MWControl Keydown . Keypressed. " & e.ToString() & " . Error  " & Err.Message())
            Logger.WriteLog("Error in MWControl Keydown . Keypressed. " & Err.StackTrace)
        End Try

        RaiseEvent GridKeyDown(Me, e)

    End Sub

    Public Event RowMoved(ByVal pintNewPosition As Integer)
    ''' <summary>
    ''' Public form of a row drag: the row is moved, the highlight goes from the old index to the
    ''' new one, and RowMoved is raised.
    ''' </summary>
    Public Sub MoveRow(ByVal pintOldPosion As Integer, ByVal pintNewPosition As Integer)
        OnRowShifted(pintOldPosion, pintNewPosition)
        DeselectRow(pintOldPosion)
        SelectRow(pintNewPosition)
        RaiseEvent RowMoved(pintNewPosition)
    End Sub

    ''' <summary>
    ''' Each label overwrites the result, so the last label's height decides it: non-zero gives True
    ''' and zero gives False. With an empty label array the result stays False.
    ''' </summary>
    Public Function HeaderVisible() As Boolean
        Dim i As Integer

        HeaderVisible = Nothing

        For i = 0 To mobjButtons.Length - 1
            If mobjButtons(i).Height > 0 Then
                HeaderVisible = True
            ElseIf mobjButtons(i).Height = 0 Then
                HeaderVisible = False
            End If
        Next
    End Function

    ''' <summary>
    ''' Hiding sets every label's height and mlngHeaderHeight to 0, so rows start at the top.
    ''' Showing recomputes the height the same way Load does. Row positions read mlngHeaderHeight,
    ''' so the grid needs a redraw, for example through HandleResize or FillData, to match. Nothing
    ''' happens before RefreshHeader has built labels.
    ''' </summary>
    Public Sub ShowHeader(ByVal pblnShowHeader As Boolean)
        Dim i As Integer
        If mobjButtons Is Nothing Then Return
        If pblnShowHeader = False Then
            For i = 0 To mobjButtons.Length - 1
                mobjButtons(i).Height = 0
                mlngHeaderHeight = 0
            Next
        Else
            mlngHeaderHeight = (New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Pixel)).Height + mintHeaderSpacing
            For i = 0 To mobjButtons.Length - 1
                mobjButtons(i).Height = mlngHeaderHeight
            Next
        End If
    End Sub

    ''' <summary>
    ''' In resize mode, a press inside the header strip completes the resize. Otherwise the press
    ''' becomes a row and column, selects that cell, raises GridMouseButtonDown, and then either
    ''' raises GridItemDoubleClicked or starts a row drag.
    ''' </summary>
    Private Sub MarketWatchControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_MouseDown
        ' Description : Catches mouse click on grid. Trap for various button actions
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        If mblnDisallowEvents Then Exit Sub


        If mblnResize Then
            If e.Y < mlngHeaderHeight Then
                OnColumnResize(sender, e)
            End If
        Else
            Dim intRowNo As Short
            Dim intColNo As Integer

            'Exit if there's no data to handle
            If CheckData() = False Then Exit Sub

            'Determine the row & column the user clicked
            intRowNo = Math.Floor((e.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight)
            ' Row index example: Y of 50 with a 36-pixel offset, a 30-pixel header and 18-pixel
            ' rows gives Floor(56 / 18) = 3. The column comes from the x position plus the
            ' horizontal offset.
            intColNo = GetColNoFromPixelPosition(e.X + mlngXOffset)

            ' The middle and extra buttons do not move the selection, but GridMouseButtonDown is
            ' still raised for them.
            If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Right Then
                OnItemClicked(intRowNo, intColNo)
            End If

            RaiseEvent GridMouseButtonDown(sender, e)

            ' A double click raises its event instead of starting a drag. A left single click
            ' starts a drag whose data is the row, a bar and the current key, for example "3|"
            ' plus that key. DoDragDrop returns only when the drag ends, and
            ' MarketWatchControl_DragDrop reads the row back from that data.
            If e.Clicks = 2 Then
                'Double click the grid item
                RaiseEvent GridItemDoubleClicked(intRowNo, intColNo)
            ElseIf e.Button = MouseButtons.Left Then
                DoDragDrop(intRowNo & "|" & GetCurrentKey(), DragDropEffects.Move)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts any drag over the grid body. The drop handler checks the data itself.
    ''' </summary>
    Private Sub MarketWatchControl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Drop coordinates arrive in screen space and are converted to client space before the same
    ''' row formula as MouseDown is applied. Only a numeric first field counts. A drop on the same
    ''' row, or below the last row, changes nothing.
    ''' </summary>
    Private Sub MarketWatchControl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim intOldPosition As Integer
        Dim intNewPosition As Integer
        Dim newp As Point

        Dim lobjScreenPoint As New System.Drawing.Point()
        lobjScreenPoint.X = e.X
        lobjScreenPoint.Y = e.Y
        newp = Me.PointToClient(lobjScreenPoint)
        Dim str As String = e.Data.GetData(GetType(String))
        Dim larrDragFields() As String
        If Not String.IsNullOrWhiteSpace(str) Then
            ' Only the first field, the source row, is used here. The key after the bar is
            ' ignored.
            larrDragFields = str.Split("|"c)

            'Get position of row that was shifted
            If larrDragFields.Length > 0 AndAlso IsNumeric(larrDragFields(0)) Then
                intOldPosition = CShort(larrDragFields(0))

                'Get position of row it was moved to
                intNewPosition = Math.Floor((newp.Y + mlngYOffset - mlngHeaderHeight) / mintRowHeight)

                'Exchange the 2 rows
                If intOldPosition <> intNewPosition Then
                    If intNewPosition <= mobjMWRows.Length - 1 Then
                        OnRowShifted(intOldPosition, intNewPosition)
                        DeselectRow(intOldPosition)
                        SelectRow(intNewPosition)

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the vertical bar is visible. A negative Delta, meaning the wheel turned
    ''' toward the user, scrolls down by SmallChange, and a positive one scrolls up, clamped to the
    ''' bar's range. Setting Value from code raises no Scroll event, so HandleVScroll is called
    ''' directly to move the offset and repaint.
    ''' </summary>
    Private Sub MarketWatchControl_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_MouseWheel
        ' Description : Raised when mouse wheel is rolled. Cales vertical scroll up/down
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim lngScroll As Integer

        If Not mobjVScroll Is Nothing Then
            If mobjVScroll.Visible Then
                If e.Delta < 0 Then
                    'Intellimouse toward
                    lngScroll = mobjVScroll.Value + mobjVScroll.SmallChange
                    ' For example, Value 500 with SmallChange 51 and Maximum 530 gives 551, which
                    ' is clamped to 530.
                    If lngScroll < mobjVScroll.Minimum Then lngScroll = mobjVScroll.Minimum
                    If lngScroll > mobjVScroll.Maximum Then lngScroll = mobjVScroll.Maximum

                    mobjVScroll.Value = lngScroll

                    HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, lngScroll))
                Else
                    'Intellimous away
                    lngScroll = mobjVScroll.Value - mobjVScroll.SmallChange
                    If lngScroll < mobjVScroll.Minimum Then lngScroll = mobjVScroll.Minimum
                    If lngScroll > mobjVScroll.Maximum Then lngScroll = mobjVScroll.Maximum

                    mobjVScroll.Value = lngScroll

                    HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, lngScroll))
                End If
            End If
        End If
    End Sub

    Private Sub MarketWatchControl_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_Resize
        ' Description : Called if the header set to hide or unhide... Because of which the grid height change
        '-----------------------------------------------------------------------------
        HandleResize()
    End Sub

    ''' <summary>
    ''' Ignored until the control has loaded and has cell data. Otherwise it renews the Graphics
    ''' object, re-decides the scroll bars and repaints, then draws the current row's outline again.
    ''' </summary>
    Public Sub HandleResize()
        If mblnControlLoaded And mobjCellData IsNot Nothing Then
            ReArrangeControl()
            SelectRow(mintCurRow)
        End If
    End Sub

    ''' <summary>
    ''' Key-down and system-key-down messages are handed to the base preprocessing with their id set
    ''' to 0, so the base class finds no key to treat as a command or dialog key, such as arrows,
    ''' Tab or Alt shortcuts. The False return reports the message as not consumed.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        '-----------------------------------------------------------------------------
        'Need to change the process message since the sys keys behaves as a normal key in MultLegMW control
        '-----------------------------------------------------------------------------

        Select Case msg.Msg
            Case &H100 'WM_KEYDOWN
                msg.Msg = 0
            Case &H104 'WM_SYSKEYDOWN
                msg.Msg = 0
        End Select
        MyBase.PreProcessMessage(msg)
        Return False


    End Function
    ''' <summary>
    ''' Turns the clip rectangle into the range of rows and columns it covers, clamps that range to
    ''' the data, and repaints each cell with RePaintCell, which draws on the cached window Graphics
    ''' rather than e.Graphics. The current row's outline is drawn last. Exceptions are swallowed,
    ''' so a failed paint leaves the window as it was.
    ''' </summary>
    Private Sub MarketWatchControl_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        '-----------------------------------------------------------------------------
        ' Procedure   : MarketWatchControl_Paint
        ' Description : Redraw Control whenever hdc hit invalid
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Try
            Dim lngFirstVisibleCol, lngLastVisibleCol As Integer
            Dim lngFirstVisibleRow, lngLastVisibleRow As Short

            If mblnControlLoaded = False Then Exit Sub

            ' An empty clip rectangle means there is nothing to redraw.
            If e.ClipRectangle.Left = 0 And e.ClipRectangle.Right = 0 And _
                e.ClipRectangle.Top = 0 And e.ClipRectangle.Bottom = 0 Then
                Exit Sub
            End If

            If CheckData() = False Then Exit Sub

            GetGraphics(2)

            Me.SuspendLayout()
            ReleaseGraphics(2)

            ' For example, offset 36, clip top 0, header 30 and 18-pixel rows give Floor(6 / 18) =
            ' 0, the first data row.
            lngFirstVisibleRow = Math.Floor((mlngYOffset + e.ClipRectangle.Top - mlngHeaderHeight) / mintRowHeight)

            lngFirstVisibleCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left)

            If mobjHScroll.Visible = False Then
                ' The last row uses Ceiling and leaves out the horizontal bar's height. For
                ' example, (36 + 0 + 300 - 30 - 20) / 18 = 15.9 gives row 16.
                lngLastVisibleRow = Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
            Else
                lngLastVisibleRow = Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
            End If

            If mobjVScroll.Visible = False Then
                lngLastVisibleCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
            Else
                lngLastVisibleCol = GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
            End If

            ' Clamping stops rows above the first one, and rows or columns past the data, from
            ' indexing outside the arrays.
            If lngFirstVisibleRow < 0 Then lngFirstVisibleRow = 0
            If lngFirstVisibleCol < 0 Then lngFirstVisibleCol = 0
            If lngLastVisibleRow > mobjMWRows.Length - 1 Then lngLastVisibleRow = mobjMWRows.Length - 1
            If lngLastVisibleCol > mobjMWColumns.Length - 1 Then lngLastVisibleCol = mobjMWColumns.Length - 1

            Dim intRowCounter As Integer
            Dim intColCounter As Integer

            For intRowCounter = lngFirstVisibleRow To lngLastVisibleRow
                For intColCounter = lngFirstVisibleCol To lngLastVisibleCol
                    RePaintCell(intRowCounter, intColCounter)
                Next
            Next

            ' Cell repaints can cover the row outline, so it is drawn again at the end.
            SelectRow(mintCurRow)

            Me.ResumeLayout(True)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The drag data is the dragged label's text, which is the column name. The source index is
    ''' looked up from that name and the target from the label it was dropped on, and then
    ''' OnColumnShifted moves the column.
    ''' </summary>
    Private Sub ColumnButtonDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonDragDrop
        ' Description : Dragging of columns relocation
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        OnColumnShifted(e.Data.GetData(DataFormats.Text).ToString, GetColumnIndexFromName(e.Data.GetData(DataFormats.Text).ToString), GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub

    ''' <summary>
    ''' Only text data, such as a dragged header label's name, gets the Move effect. Any other data
    ''' leaves the drop refused.
    ''' </summary>
    Private Sub ColumnButtonDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonDragEnter
        ' Description : Handle drag enter on column buttons. This sets the mouse cursor
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal cursor, which ColumnButtonMouseMove may have switched to the split
    ''' cursor.
    ''' </summary>
    Private Sub ColumnButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonMouseLeave
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A press made while the split cursor is showing starts resize mode and stores the column
    ''' index in mlngSourceButton. Any other single press starts dragging the label's text.
    ''' </summary>
    Private Sub ColumnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonMouseDown
        ' Description : Check if the user wishes to resize the column, else initiate drag drop
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        If mblnDisallowEvents Then Exit Sub

        If Me.Cursor.Equals(Cursors.VSplit) Then
            mblnResize = True
            mlngSourceButton = GetColumnIndexFromName(CType(sender, Label).Text)
        ElseIf e.Clicks = 1 Then
            CType(sender, Label).DoDragDrop(CType(sender, Label).Text, DragDropEffects.Move)

        End If
    End Sub

    ''' <summary>
    ''' Completes a width drag. OnColumnResize applies it using e.X, which is measured within the
    ''' label that received the press, and then GridColumnReSized is raised.
    ''' </summary>
    Private Sub ColumnButtonMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonMouseUp
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        If mblnResize Then
            'Resize the button
            OnColumnResize(sender, e)
            RaiseEvent GridColumnReSized(sender, e)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' For example, on an 80-pixel label any x above 70 shows the split cursor. Elsewhere the
    ''' cursor returns to the default unless a resize is in progress.
    ''' </summary>
    Private Sub ColumnButtonMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonMouseMove
        ' Description : Set the mouse cursor to indicate a width change
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        If mblnDisallowEvents Then Exit Sub


        If e.X > CType(sender, Label).Width - mintCellResizePadding Then
            Me.Cursor = Cursors.VSplit
        Else
            If mblnResize = False Then
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    Private Sub ColumnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnButtonClick
        ' Created     : 181204
        '-----------------------------------------------------------------------------
    End Sub

    Private Sub ColumnDblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : ColumnDblClick
        ' Description : Sort the column on a first click. Reverse sort for a second
        '               click. Restore original sort (without indexing) on a third
        '               click
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        OnColumnDblClick(GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub


    ''' <summary>
    ''' Walks the columns from left to right, adding up widths, and returns the first column with a
    ''' width whose right edge lies past x. For example, widths 80, 0 and 60 with x = 100 give
    ''' column 2, because column 1 has no width. An x past all columns gives the last index.
    ''' </summary>
    Public Function GetColNoFromPixelPosition(ByVal pintXPos As Integer) As Integer
        '-----------------------------------------------------------------------------
        ' Procedure   : GetColNoFromPixelPosition
        ' Description : Return the index of column at the specified X-coordinate
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        Dim intTempPos As Integer
        Dim intCounter As Integer

        intTempPos = 0

        For intCounter = 0 To mobjMWColumns.GetLength(0) - 1
            intTempPos += mobjMWColumns(intCounter).Width
            If mobjMWColumns(intCounter).Width > 0 Then
                If intTempPos > pintXPos Then
                    Return intCounter
                End If
            End If
        Next

        If intTempPos < pintXPos Then
            Return mobjMWColumns.GetLength(0) - 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Returns the grid background brush, which SetAlternateColor may have switched to an alternate
    ''' colour.
    ''' </summary>
    Public Function GetBGColor() As System.Drawing.SolidBrush
        '-----------------------------------------------------------------------------
        ' Procedure   : GetBGColor
        ' Description : Get the BGColor of the control
        ' Created     : 15th May 2010
        '-----------------------------------------------------------------------------
        Return Me.mobjGridBGColor
    End Function

    ''' <summary>
    ''' With FillStyle Everything, an alert cell takes the alert brush when unchanged and the up or
    ''' down brush when it moved. Other cells take the brush for their state, and StopBackGroundFill
    ''' forces the grid background. With Borders only the alert flag matters. Any other fill style,
    ''' or a state not listed, returns Nothing.
    ''' </summary>
    Public Function GetCellBGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        GetCellBGFillColor = Nothing

        Select Case menmFillStyle
            Case Constant.GridConstants.FillStyleBorder.Everything
                If mobjCellData(pintRowPos)(pintColPos).PromptAlert Then
                    If mobjCellData(pintRowPos)(pintColPos).State = Constant.GridConstants.CellState.NoChange OrElse mobjCellData(pintRowPos)(pintColPos).State = Constant.GridConstants.CellState.CellNochange Then
                        GetCellBGFillColor = mobjGridAlertBGColor
                    ElseIf mobjCellData(pintRowPos)(pintColPos).State = Constant.GridConstants.CellState.CellUp Then
                        GetCellBGFillColor = mobjCellUpBGColor
                    ElseIf mobjCellData(pintRowPos)(pintColPos).State = Constant.GridConstants.CellState.CellDown Then
                        GetCellBGFillColor = mobjCellDownBGColor
                    End If
                Else

                    Select Case mobjCellData(pintRowPos)(pintColPos).State
                        Case Constant.GridConstants.CellState.NoChange
                            ' If row striping is on, the row's alternate colour is stored in
                            ' mobjGridBGColor before that brush is returned.
                            Call SetAlternateColor(pintRowPos)
                            GetCellBGFillColor = mobjGridBGColor
                        Case Constant.GridConstants.CellState.CellNochange
                            GetCellBGFillColor = mobjCellNochangeBGColor
                        Case Constant.GridConstants.CellState.CellUp
                            GetCellBGFillColor = mobjCellUpBGColor
                        Case Constant.GridConstants.CellState.CellDown
                            GetCellBGFillColor = mobjCellDownBGColor
                    End Select

                    If mblnStopBGFill Then
                        Call SetAlternateColor(pintRowPos)
                        GetCellBGFillColor = mobjGridBGColor
                    End If

                End If

            Case Constant.GridConstants.FillStyleBorder.Borders
                If Not mobjCellData(pintRowPos)(pintColPos).PromptAlert Then
                    GetCellBGFillColor = mobjGridBGColor
                Else
                    GetCellBGFillColor = mobjGridAlertBGColor
                End If
        End Select
    End Function

    ''' <summary>
    ''' Even rows get the first alternate brush and odd rows the second, so row 4 uses
    ''' GridBGAlternateColor1 and row 5 uses GridBGAlternateColor2. With AlternateColor off, the
    ''' brush is left unchanged.
    ''' </summary>
    Private Sub SetAlternateColor(ByVal pintRow As Integer)
        If Me.mblnAlternateColors Then
            If pintRow Mod 2 = 0 Then
                mobjGridBGColor = mobjGridBGAlternateColor1
            Else
                mobjGridBGColor = mobjGridBGAlternateColor2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text brush for a cell: the foreground brush for its state, or the grid foreground when
    ''' StopForeGroundFill is set. RePaintCell draws both plain and split text with it.
    ''' </summary>
    Public Function GetCellFGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        GetCellFGFillColor = Nothing

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.NoChange
                GetCellFGFillColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGFillColor = mobjCellNochangeFGColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGFillColor = mobjCellUpFGColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGFillColor = mobjCellDownFGColor

        End Select

        If mblnStopFGFill Then
            GetCellFGFillColor = mobjGridFGColor
        End If

    End Function

    ''' <summary>
    ''' Same state mapping as GetCellFGFillColor, but using the font colours, which default to green
    ''' for up and red for down. StopForeGroundFontFill forces the grid foreground.
    ''' </summary>
    Public Function GetCellFGFontColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        GetCellFGFontColor = Nothing

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.NoChange
                GetCellFGFontColor = mobjGridFGColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGFontColor = mobjCellNoChangeFGFontColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGFontColor = mobjCellUpFGFontColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGFontColor = mobjCellDownFGFontColor
        End Select

        If mblnStopFGFont Then
            GetCellFGFontColor = mobjGridFGColor
        End If
    End Function

    ''' <summary>
    ''' Foreground border brush for the cell's state. StopForeGroundBorederFill forces the grid
    ''' foreground brush.
    ''' </summary>
    Public Function GetCellFGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        GetCellFGBorderColor = Nothing

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.NoChange
                GetCellFGBorderColor = mobjGridFGPenColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellFGBorderColor = mobjCellNochangeFGPenColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellFGBorderColor = mobjCellUpFGPenColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellFGBorderColor = mobjCellDownFGPenColor

        End Select

        If mblnStopFGBorder Then
            GetCellFGBorderColor = mobjGridFGPenColor
        End If
    End Function

    ''' <summary>
    ''' Background border pen for the cell's state. StopBackGroundBorderFill forces the grid
    ''' background pen.
    ''' </summary>
    Public Function GetCellBGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Pen
        GetCellBGBorderColor = Nothing

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case Constant.GridConstants.CellState.NoChange
                GetCellBGBorderColor = mobjGridBGPenColor
            Case Constant.GridConstants.CellState.CellNochange
                GetCellBGBorderColor = mobjCellNochangeBGPenColor
            Case Constant.GridConstants.CellState.CellUp
                GetCellBGBorderColor = mobjCellUpBGPenColor
            Case Constant.GridConstants.CellState.CellDown
                GetCellBGBorderColor = mobjCellDownBGPenColor

        End Select

        If mblnStopBGBorder Then
            GetCellBGBorderColor = mobjGridBGPenColor
        End If
    End Function

    ''' <summary>
    ''' Draws one cell at its scrolled position. Zero-width and off-screen cells are skipped and
    ''' return False. Otherwise it works out the decimal precision, formats float text, fills the
    ''' background and draws the text, then the grid line and any row or cell outline. Everything
    ''' after the visibility checks runs under the graphics mutex, and any exception there is
    ''' swallowed, so True only means the cell was judged visible.
    ''' </summary>
    Public Function RePaintCell(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean

        Dim intColPosition As Integer
        Dim intColWidth As Integer
        Dim intDispWidth As Integer
        Dim intDispHeight As Integer
        Dim intDispX As Integer
        Dim intDispY As Integer
        Dim strData As String
        Dim rectPosition As New RectangleF
        Dim sizeCellData As New SizeF

        intColPosition = mobjMWColumns(pintCol).StartingPosition
        intColWidth = mobjMWColumns(pintCol).Width


        ' Hidden columns have a width of 0 and are never drawn.
        If intColWidth <= 0 Then
            Return False
        End If

        ' A column counts as visible when the left edge of the view falls inside it, or when its
        ' start lies within the view. For example, an offset of 100 with a column at 50 that is 80
        ' wide passes the first test.
        If mlngXOffset < intColPosition OrElse mlngXOffset > intColPosition + intColWidth Then
            If intColPosition < mlngXOffset OrElse intColPosition > mlngXOffset + mlngAvailableWidth Then
                'The cell is not visible
                Return False
            End If
        End If

        ' The row test works the same way in content coordinates, where row r spans from r times
        ' the row height to one row height further.
        If mlngYOffset < (pintRow * mintRowHeight) OrElse mlngYOffset > ((pintRow * mintRowHeight) + mintRowHeight) Then
            If (pintRow * mintRowHeight) < mlngYOffset OrElse (pintRow * mintRowHeight) > mlngYOffset + mlngAvailableHeight Then
                'The cell is not visible
                Return False
            End If
        End If

        GetGraphics(3)
        Try
            If mobjMWRows.Length >= pintRow Then
                If mobjMWRows.Length > 0 Then
                    strData = IIf(Not mobjCellData(pintRow)(pintCol) Is Nothing, mobjCellData(pintRow)(pintCol).Value, "")

                    Dim Exchange, market As Integer
                    ' Default Precision if value is not defined or data is not set
                    Dim precision As Integer = 2

                    ' Precision is only worked out for rows that carry keys; every other row
                    ' keeps the default of 2. Currency and debt markets get 4 decimals on
                    ' every column except "CHANGE %". On ZALVITRO and NSE, only commodities take
                    ' their precision from the data. Every other exchange stays at 2.
                    If mobjMWRows IsNot Nothing AndAlso mobjMWRows(pintRow).KeysTEM IsNot Nothing Then

                        ' Market and exchange come from the row's lookup for this column's leg, so
                        ' columns of different legs in one row can format differently.
                        market = mobjMWRows(pintRow).GetMarketId(mobjMWColumns(pintCol).LegID)
                        Exchange = mobjMWRows(pintRow).GetExchangeId(mobjMWColumns(pintCol).LegID)

                        If market = General.SELRANEX_CURRENCY_VALUE OrElse market = General.SELRANEX_DEBT_VALUE Then
                            If UCase(mobjMWColumns(pintCol).Name) <> "CHANGE %" Then
                                ' precision in database is not set to 4 so changed to 4.
                                precision = 4
                            End If

                        ElseIf Exchange = General.EX_ZALVITRO_VALUE OrElse Exchange = General.EX_NSE_VALUE Then
                            If market = General.SELRANEX_COMMODITIES_VALUE Then

                                ' Commodity precision follows the number of digits after the point
                                ' in the raw value. For example, "123.4500" has its point at index
                                ' 3 and a length of 8, giving 8 - 3 - 1 = 4. A value without a
                                ' point, or one that starts with the point, uses the row's
                                ' mintPrecision.
                                If mobjCellData(pintRow)(pintCol).Value.IndexOf(".") > 0 Then
                                    'assigning the price value precision based on how many numbers comes after decimal
                                    ' the length of the value after decimal position
                                    precision = mobjCellData(pintRow)(pintCol).Value.Length - mobjCellData(pintRow)(pintCol).Value.IndexOf(".") - 1
                                Else
                                    precision = mobjMWRows(pintRow).mintPrecision
                                End If

                            End If
                        Else
                            precision = 2
                        End If

                    End If

                    If strData Is Nothing Then
                        strData = ""
                    End If

                    ' Only non-empty numeric text in float columns is reformatted. All other text
                    ' is drawn as it is stored.
                    If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tFLOAT AndAlso strData.Trim().Length > 0 AndAlso IsNumeric(strData) Then

                        If ReqCommaInMWValues Then
                            ' FormatNumber rounds to the precision and groups the digits. For
                            ' example, "1234.5" with precision 2 becomes "1,234.50" where the
                            ' group separator is a comma, and the other branch strips the commas
                            ' to give "1234.50".
                            strData = FormatNumber(strData, precision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                        Else
                            strData = FormatNumber(strData, precision, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                        End If

                    End If

                    ''Multileg code
                    If (mobjMWRows IsNot Nothing AndAlso mobjMWRows(pintRow).KeysTEM IsNot Nothing) OrElse mlbnUsedForIndices Then

                        ' Four-decimal currency and debt floats that contain a point are drawn in
                        ' two parts and then jump to Final, skipping the single-string drawing
                        ' below.
                        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tFLOAT Then
                            If precision = 4 Then
                                If market = General.SELRANEX_CURRENCY_VALUE OrElse market = General.SELRANEX_DEBT_VALUE Then
                                    If strData.Trim().Length > 0 Then
                                        ' flags for decimal seperator
                                        If strData.IndexOf(".") > -1 Then
                                            Dim rectPrefixPosition, rectSuffixPosition As RectangleF
                                            Dim sizePrefixCellData, sizeSuffixCellData2 As New SizeF
                                            Dim prefixData As String
                                            Dim suffixData As String

                                            ' The last mintHighlightedDecimal characters form the
                                            ' suffix. For example, "1,234.5678" with the default
                                            ' of 2 splits into "1,234.56" and "78".
                                            prefixData = strData.Substring(0, strData.Length - mintHighlightedDecimal)
                                            suffixData = strData.Substring(strData.Length - mintHighlightedDecimal, mintHighlightedDecimal)

                                            sizePrefixCellData = mobjGraphics.MeasureString(prefixData, mobjFont)
                                            sizeSuffixCellData2 = mobjGraphics.MeasureString(suffixData, mobjSuffixFont)

                                            ' The width is the sum of both parts, and the height
                                            ' is taken from the larger suffix font.
                                            sizeCellData.Height = sizeSuffixCellData2.Height
                                            sizeCellData.Width = sizePrefixCellData.Width + sizeSuffixCellData2.Width

                                            If sizeCellData.Width >= intColWidth Then
                                                ' When the text does not fit, the column's MinWidth
                                                ' is raised to the text width, which OnColumnResize
                                                ' then enforces for float columns, and the text
                                                ' starts at the left padding.
                                                mobjMWColumns(pintCol).MinWidth = CLng(sizeCellData.Width)
                                                intDispX = intColPosition - mlngXOffset + mintCellLeftPadding
                                            Else
                                                Select Case mobjMWColumns(pintCol).Alignment
                                                    Case Constant.GridConstants.TextAlignment.Left
                                                        intDispX = intColPosition - mlngXOffset + mintCellLeftPadding
                                                    Case Constant.GridConstants.TextAlignment.Center
                                                        ' Centred text starts at half the column width,
                                                        ' rounded up, minus half the text width, rounded
                                                        ' down. A column of 80 and text of 45 gives 40 - 22
                                                        ' = 18 pixels from the column's left edge.
                                                        intDispX = intColPosition - mlngXOffset + ((Math.Ceiling(intColWidth / 2)) - Math.Floor(sizeCellData.Width / 2))
                                                    Case Constant.GridConstants.TextAlignment.Right
                                                        ' Right-aligned text ends mintCellRightPadding
                                                        ' pixels short of the column's right edge.
                                                        intDispX = intColPosition - mlngXOffset + ((intColWidth - sizeCellData.Width)) - mintCellRightPadding
                                                End Select
                                            End If

                                            ' Screen y is the row's content y, minus the vertical
                                            ' offset, plus the header height. Row 5 with 18-pixel
                                            ' rows, offset 36 and header 30 gives 90 - 36 + 30 =
                                            ' 84.
                                            intDispY = pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight
                                            intDispWidth = intColWidth
                                            intDispHeight = mintRowHeight

                                            ' The prefix sits one pixel lower than the suffix, and
                                            ' the suffix starts where the prefix's measured width
                                            ' ends.
                                            rectPrefixPosition = New RectangleF(intDispX, intDispY + 1, sizePrefixCellData.Width, intDispHeight)
                                            rectSuffixPosition = New RectangleF(intDispX + sizePrefixCellData.Width, intDispY, sizeSuffixCellData2.Width, intDispHeight)

                                            ' The whole cell is filled before any text is drawn,
                                            ' so digits from the previous value are erased.
                                            mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), intColPosition - mlngXOffset, intDispY, intDispWidth, intDispHeight)

                                            mobjGraphics.DrawString(prefixData, mobjFont, GetCellFGFillColor(pintRow, pintCol), rectPrefixPosition)
                                            mobjGraphics.DrawString(suffixData, mobjSuffixFont, GetCellFGFillColor(pintRow, pintCol), rectSuffixPosition)

                                            prefixData = Nothing
                                            suffixData = Nothing
                                            sizePrefixCellData = Nothing
                                            sizeSuffixCellData2 = Nothing
                                            rectPrefixPosition = Nothing
                                            rectSuffixPosition = Nothing

                                            GoTo Final
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                    'Multileg code ends here
                    sizeCellData = mobjGraphics.MeasureString(strData, mobjFont)

                    ' Text wider than the column is drawn from the left edge and held to the
                    ' cell's layout rectangle instead of being aligned.
                    If sizeCellData.Width >= intColWidth Then
                        intDispX = intColPosition - mlngXOffset + mintCellLeftPadding
                    Else

                        Select Case mobjMWColumns(pintCol).Alignment
                            Case Constant.GridConstants.TextAlignment.Left

                                intDispX = intColPosition - mlngXOffset + mintCellLeftPadding

                            Case Constant.GridConstants.TextAlignment.Center

                                intDispX = intColPosition - mlngXOffset + ((Math.Ceiling(intColWidth / 2)) - Math.Floor(sizeCellData.Width / 2))

                            Case Constant.GridConstants.TextAlignment.Right

                                intDispX = intColPosition - mlngXOffset + ((intColWidth - sizeCellData.Width)) - mintCellRightPadding

                        End Select
                    End If

                    intDispY = pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight
                    intDispWidth = intColWidth
                    intDispHeight = mintRowHeight


                    ' The layout rectangle spans the full column width from the aligned x, and
                    ' DrawString lays the text out inside it.
                    rectPosition = New RectangleF(intDispX, intDispY, intColWidth, intDispHeight)

                    mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), intColPosition - mlngXOffset, intDispY, intDispWidth, intDispHeight)

                    mobjGraphics.DrawString(strData, mobjFont, GetCellFGFillColor(pintRow, pintCol), rectPosition)

Final:
                    ' Final: both drawing paths meet here to outline the cell in the grid-line
                    ' colour.
                    mobjGraphics.DrawRectangle(mobjGridLinesPenColor, intColPosition - mlngXOffset, intDispY, intDispWidth, intDispHeight)


                    ' The current row gets its top and bottom edges in the selection colour. The
                    ' rows directly above and below redraw their shared edge in that colour too,
                    ' so repainting a neighbour does not erase the current row's outline.
                    If pintRow = mintCurRow Then
                        mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, intColPosition - mlngXOffset, intDispY, intColPosition - mlngXOffset + intDispWidth, intDispY)
                        mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, intColPosition - mlngXOffset, intDispY + intDispHeight, intColPosition - mlngXOffset + intDispWidth, intDispY + intDispHeight)

                    Else
                        If (pintRow + 1) = mintCurRow Then
                            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, intColPosition - mlngXOffset, intDispY + intDispHeight, intColPosition - mlngXOffset + intDispWidth, intDispY + intDispHeight)
                        End If

                        If (pintRow - 1) = mintCurRow Then
                            mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, intColPosition - mlngXOffset, intDispY, intColPosition - mlngXOffset + intDispWidth, intDispY)
                        End If
                    End If

                    '' Multileg code
                    If mlnMultilegMW > 1 Then
                        ' In multi-leg mode the current cell's outline is drawn again after every
                        ' cell repaint, so fresh cell drawing never covers it.
                        mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mintCurCol).Width, mintRowHeight)
                    End If

                End If
            End If
        Catch ex As Exception
        End Try

        rectPosition = Nothing
        strData = Nothing
        ReleaseGraphics(3)
        Return True

    End Function

    ''' <summary>
    ''' Repaints every column of one row. Each cell still checks its own visibility.
    ''' </summary>
    Public Sub RePaintRow(ByVal pintrow As Integer)
        For counter As Integer = 0 To mobjCellData(pintrow).Length - 1
            RePaintCell(pintrow, counter)
        Next
    End Sub

    ''' <summary>
    ''' Setting this switches every change-colour suppression flag at once. Reading it returns only
    ''' the stored combined flag, which the individual properties never update.
    ''' </summary>
    Public Property StopAllChangeEffect() As Boolean
        Get
            Return mblnStopAllFills
        End Get
        Set(ByVal Value As Boolean)
            mblnStopAllFills = Value
            mblnStopBGFill = Value
            mblnStopFGFill = Value
            mblnStopFGFont = Value
            mblnStopFGBorder = Value
            mblnStopBGBorder = Value
        End Set
    End Property

    Public Property StopBackGroundFill() As Boolean
        Get
            Return mblnStopBGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGFill = Value
        End Set
    End Property

    Public Property StopForeGroundFill() As Boolean
        Get
            Return mblnStopFGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFill = Value
        End Set
    End Property

    Public Property StopForeGroundFontFill() As Boolean
        Get
            Return mblnStopFGFont
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFont = Value
        End Set
    End Property

    Public Property StopForeGroundBorederFill() As Boolean
        Get
            Return mblnStopFGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGBorder = Value
        End Set
    End Property

    Public Property StopBackGroundBorderFill() As Boolean
        Get
            Return mblnStopBGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGBorder = Value
        End Set
    End Property

    Public Property DisallowEventsOnControl() As Boolean
        Get
            Return mblnDisallowEvents
        End Get
        Set(ByVal Value As Boolean)
            mblnDisallowEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Each colour setter builds a new brush or pen that takes effect on the next repaint of a
    ''' cell. Nothing is redrawn by the setter itself.
    ''' </summary>
    Public WriteOnly Property CellUpFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGFontColor = New SolidBrush(Value)
        End Set
    End Property


    Public WriteOnly Property CellNochangeFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNoChangeFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellNoChangeFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' Sets both the background fill and the pen used for unchanged cells' background borders. With
    ''' AlternateColor on, the fill is overwritten row by row during painting.
    ''' </summary>
    Public WriteOnly Property GridBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridBGColor = New SolidBrush(Value)
            mobjGridBGPenColor = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' Sets the text brush and the foreground border brush for unchanged cells. Each Stop flag also
    ''' falls back to one of these two.
    ''' </summary>
    Public WriteOnly Property GridFGColor() As Color
        Set(ByVal Value As Color)
            mobjGridFGColor = New SolidBrush(Value)
            mobjGridFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' Brush used behind cells whose PromptAlert flag is set, for both fill styles.
    ''' </summary>
    Public WriteOnly Property ScripAlertBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridAlertBGColor = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' Pen for the current-row outline and for the top and bottom edges RePaintCell draws around
    ''' the current row.
    ''' </summary>
    Public WriteOnly Property RowSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridRowSelectBGPenColor = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' Pen for the single-cell outline drawn in multi-leg mode.
    ''' </summary>
    Public WriteOnly Property CellSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridCellSelectBGPenColor = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' Pen for every cell's outline, and for covering the row and cell highlights in DeselectRow
    ''' and DeSelectCell.
    ''' </summary>
    Public WriteOnly Property GridLinesColor() As Color
        Set(ByVal Value As Color)
            mobjGridLinesPenColor = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' Turns row striping on or off. When on, SetAlternateColor swaps the grid background brush for
    ''' each row.
    ''' </summary>
    Public WriteOnly Property AlternateColor() As Boolean
        Set(ByVal Value As Boolean)
            mblnAlternateColors = Value
        End Set
    End Property

    Public WriteOnly Property GridBGAlternateColor1() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor1 = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property GridBGAlternateColor2() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor2 = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' Applies only to four-decimal currency and debt values. The count must not exceed the length
    ''' of the formatted text, otherwise Substring throws and that cell is left undrawn.
    ''' </summary>
    Public WriteOnly Property HighlightedDecimal() As Integer
        '-----------------------------------------------------------------------------
        ' Procedure   : HighlightedDecimal
        ' Description : Number of trailing digits drawn in the suffix font
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Set(ByVal value As Integer)
            mintHighlightedDecimal = value
            Exit Property
        End Set
    End Property

    ''' <summary>
    ''' Takes effect the next time the header height is computed: on first load, when GridFont is
    ''' set, or when ShowHeader(True) runs.
    ''' </summary>
    Public Property ColumnHeaderSpacing() As Integer
        Get
            Return mintHeaderSpacing
        End Get
        Set(ByVal Value As Integer)
            mintHeaderSpacing = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here. Labels pick it up when RefreshHeader rebuilds them or
    ''' ChangeColumnHeaderColors recolours them, and ReSetExcel reads it for the worksheet header.
    ''' </summary>
    Public Property ColumnHeaderBGColor() As Color
        Get
            Return mobjColumnBGColor
        End Get
        Set(ByVal Value As Color)
            mobjColumnBGColor = Value
        End Set
    End Property


    ''' <summary>
    ''' Only stored here. Labels pick it up when RefreshHeader rebuilds them or when plain colours
    ''' are applied through ColumnHeaderImage.
    ''' </summary>
    Public Property ColumnHeaderFGColor() As Color
        Get
            Return mobjColumnFGColor
        End Get
        Set(ByVal Value As Color)
            mobjColumnFGColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting True shows the header image where one was loaded, and setting False gives the labels
    ''' the plain background and text colours. The negated value is passed because
    ''' ChangeColumnHeaderColors takes True to mean plain colours.
    ''' </summary>
    Public Property ColumnHeaderImage() As Boolean
        Get
            Return mblnColumnHeaderImage
        End Get
        Set(ByVal Value As Boolean)
            mblnColumnHeaderImage = Value

            '' Pass the value negated to properties needed to spend time on formation of those label

            ChangeColumnHeaderColors(Not Value)

        End Set
    End Property

    ''' <summary>
    ''' True applies the plain background and text colours to every label. False applies the header
    ''' image when it is enabled and loaded, and otherwise the background colour.
    ''' </summary>
    Private Sub ChangeColumnHeaderColors(ByVal pblnColor As Boolean)
        If Not mobjButtons Is Nothing Then
            If mobjButtons.Length > 0 Then
                Dim intColCounter As Integer
                For intColCounter = 0 To mobjButtons.Length - 1
                    If pblnColor Then
                        mobjButtons(intColCounter).BackColor = mobjColumnBGColor
                        mobjButtons(intColCounter).ForeColor = mobjColumnFGColor
                    Else

                        If mblnColumnHeaderImage Then
                            If Not mobjButtonImage Is Nothing Then
                                mobjButtons(intColCounter).BackgroundImage = mobjButtonImage
                            Else
                                mobjButtons(intColCounter).BackColor = mobjColumnBGColor
                            End If

                        Else
                            mobjButtons(intColCounter).BackColor = mobjColumnBGColor
                            mobjButtons(intColCounter).ForeColor = mobjColumnFGColor

                        End If
                    End If


                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Everything colours whole cells by their change state, while Borders only tells alert cells
    ''' from the rest. The change shows on the next repaint.
    ''' </summary>
    Public Property FillStyle() As Constant.GridConstants.FillStyleBorder
        Get
            Return menmFillStyle
        End Get
        Set(ByVal Value As Constant.GridConstants.FillStyleBorder)
            menmFillStyle = Value
        End Set
    End Property

#Region "Properties: For Scrollbars"

    ''' <summary>
    ''' Stores the cell array reference without repainting, so FillData or ShowMW must run before
    ''' the new data shows. The array must match MW_Rows_Array row for row and MW_Columns_Array
    ''' column for column.
    ''' </summary>
    Public Property MWData_2D_Array() As MWData()()
        Get
            Return mobjCellData
        End Get
        Set(ByVal value As MWData()())
            mobjCellData = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the row array reference without repainting. It must stay the same length as the cell
    ''' array.
    ''' </summary>
    Public Property MW_Rows_Array() As MWRow()
        Get
            Return mobjMWRows
        End Get
        Set(ByVal value As MWRow())
            mobjMWRows = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the columns marks a first-time reset, rebuilds every header label and lays the
    ''' labels out. GridFont must already be set, because the labels take their font from it.
    ''' </summary>
    Public Property MW_Columns_Array() As MWColumn()
        Get
            Return mobjMWColumns
        End Get
        Set(ByVal value As MWColumn())
            ' Making client reset the data set on the control at periodicity
            mblnFirstTime = True
            mobjMWColumns = value
            Call RefreshHeader()
            FillHeader()

        End Set
    End Property


    ''' <summary>
    ''' Setting the font recomputes the suffix font, the row height, the header height, the font and
    ''' height of every Label child, and the number of whole rows that fit. For example, a font
    ''' Height of 15 gives rows 18 pixels high. The grid itself is not repainted here.
    ''' </summary>
    Public Property GridFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal Value As Font)
            Dim c As Object
            mobjFont = Value
            mobjSuffixFont = New Font(mobjFont.FontFamily, mobjFont.Size + 2, FontStyle.Bold, GraphicsUnit.Pixel)
            mintRowHeight = mintRowMargin + mobjFont.Height
            mlngHeaderHeight = (New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Pixel)).Height + mintHeaderSpacing

            For Each c In Me.Controls
                If c.GetType() Is GetType(Label) Then
                    c.Font = New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Pixel)
                    c.Height = mlngHeaderHeight
                End If
            Next
            ' This count always subtracts the horizontal bar's height. FillData later recomputes
            ' it from the real available height.
            mintAvailableRows = Math.Floor((Me.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
        End Set
    End Property

    ''' <summary>
    ''' With a key, the first row holding that key in any leg, compared without case, is updated,
    ''' and an unknown key does nothing. Without a key, pintRow is used directly. Passing
    ''' pblnChangeColor False marks the cell unchanged so it loses its up or down colour, while True
    ''' leaves the existing state as it is. The cell is repainted at once.
    ''' </summary>
    Public Sub SetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer, ByVal NewValue As String, Optional ByVal Key As String = "", Optional ByVal pblnChangeColor As Boolean = True)
        '-----------------------------------------------------------------------------
        ' Procedure   : SetCellData
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim rowindex As Integer
        If Key <> "" Then
            rowindex = GetRowPositionOfKey(Key, 1)
            If rowindex <> -1 Then
                mobjCellData(rowindex)(pintCol).Value = NewValue
                If Not pblnChangeColor Then
                    mobjCellData(rowindex)(pintCol).State = Constant.GridConstants.CellState.CellNochange
                End If
                RePaintCell(rowindex, pintCol)
            End If
        Else

            mobjCellData(pintRow)(pintCol).Value = NewValue
            If Not pblnChangeColor Then
                mobjCellData(pintRow)(pintCol).State = Constant.GridConstants.CellState.CellNochange
            End If
            RePaintCell(pintRow, pintCol)
        End If

    End Sub

    Public Function GetColumnInfo(ByVal pintCol As Integer) As MWColumn
        Return mobjMWColumns(pintCol)
    End Function

    Public Function GetCurrentColumnInfo() As MWColumn
        Return mobjMWColumns(CurCol)
    End Function

    Public Function GetCurrentRowInfo() As MWRow
        Return mobjMWRows(CurRow)
    End Function

    Public Function GetRowInfo(ByVal pintRow As Integer) As MWRow
        Return mobjMWRows(pintRow)
    End Function


    ''' <summary>
    ''' Key of the current row for the leg the current column belongs to. A row drag carries this
    ''' same key.
    ''' </summary>
    Public Function GetCurrentKey() As String
        Return GetKeys(mintCurRow, mobjMWColumns(CurCol).LegID)
    End Function

    ''' <summary>
    ''' All legs of the current row, joined with "~".
    ''' </summary>
    Public Function GetCurrentKeys() As String
        Return GetKeys(mintCurRow)
    End Function


    ''' <summary>
    ''' Without a row number, it joins every row with "~": all legs of each row, or the given leg of
    ''' each row, which must then exist in every row. With a row number, it returns that row's legs
    ''' joined, the given leg, or "" when the row has fewer legs. For example, with rows {"A","B"}
    ''' and {"C"}: GetKeys() = "A~B~C", GetKeys(0) = "A~B", GetKeys(0, 1) = "B" and GetKeys(1, 1) =
    ''' "".
    ''' </summary>
    Public Function GetKeys(Optional ByVal lintRowNo As Integer = -1, Optional ByVal lintLegNo As Integer = -1) As String
        '-----------------------------------------------------------------------------
        ' Procedure   : GetKeys
        ' Description : Get Key(s) of the current scrip
        '               If row key is null we are returning ""
        '               If row key length is not more than lintlegno we are setting key as ""
        '-----------------------------------------------------------------------------

        If mobjMWRows Is Nothing OrElse mobjMWRows.Length = 0 Then Return Nothing


        Dim Keys() As String
        Dim lstrSeparator As String

        GetKeys = ""
        lstrSeparator = ""

        If lintRowNo = -1 Then
            For lintCtr As Integer = 0 To mobjMWRows.Length - 1

                Keys = mobjMWRows(lintCtr).KeysTEM
                If lintLegNo = -1 Then
                    GetKeys &= lstrSeparator & Join(Keys, "~")
                    ' The separator is empty before the first row and "~" after it, so the result
                    ' never starts with "~".
                    If lstrSeparator = "" Then lstrSeparator = "~"
                Else
                    GetKeys &= lstrSeparator & Keys(lintLegNo)
                    If lstrSeparator = "" Then lstrSeparator = "~"
                End If

            Next

        Else

            If mobjMWRows.Length = 0 Then
                Return Nothing
            End If
            Keys = mobjMWRows(lintRowNo).KeysTEM

            If lintLegNo = -1 Then
                GetKeys = Join(Keys, "~")
            ElseIf Keys IsNot Nothing AndAlso Keys.Length > lintLegNo Then
                GetKeys = Keys(lintLegNo)
            Else
                GetKeys = ""
            End If

        End If
    End Function

    ''' <summary>
    ''' Scans the rows in order, and every leg of each row, comparing in upper case. It returns the
    ''' first matching row, or -1 when there is no match or no row array.
    ''' </summary>
    Public Function GetRowPositionOfKey(ByVal Key As String, Optional ByVal Noofleg As Integer = 1) As Integer
        If mobjMWRows Is Nothing Then
            Return -1
        Else
            If mobjMWRows.Length > 0 Then
                For lintCounter As Integer = 0 To mobjMWRows.Length - 1
                    Dim lintLegCounter As Integer
                    Dim Keys As String()
                    Keys = mobjMWRows(lintCounter).KeysTEM

                    For lintLegCounter = 0 To Keys.Length - 1
                        If Keys(lintLegCounter).ToUpper = Key.ToUpper Then
                            Return lintCounter
                        End If
                    Next
                Next
            End If

        End If
        Return -1

    End Function

    Public ReadOnly Property CurRow() As Integer
        Get
            Return mintCurRow
        End Get
    End Property

    Public ReadOnly Property CurCol() As Integer
        Get
            Return mintCurCol
        End Get
    End Property

    Public ReadOnly Property CurColName() As String
        Get
            Return mobjMWColumns(mintCurCol).Name
        End Get
    End Property
    ''' <summary>
    ''' Number of rows, or 0 when the row array is not set. This is one past the last valid row
    ''' index.
    ''' </summary>
    Public ReadOnly Property MaxRow() As Integer
        Get
            Try
                If mobjMWRows Is Nothing Then
                    Return 0
                Else
                    Return mobjMWRows.Length
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    Public ReadOnly Property MaxCol() As Integer
        Get
            Try
                If mobjMWColumns Is Nothing Then
                    Return 0
                Else
                    Return mobjMWColumns.Length
                End If
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the first column whose name matches, ignoring case, or -1 for Nothing or no match.
    ''' Duplicate names resolve to the leftmost column.
    ''' </summary>
    Public Function GetColumnIndexFromName(ByVal pstrName As String) As Integer
        '-----------------------------------------------------------------------------
        ' Procedure   : GetColumnIndexFromName()
        ' Description : return column index from name
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intCol As Integer

        If pstrName Is Nothing Then Return -1

        For intCol = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(intCol).Name.ToUpper = pstrName.ToUpper Then
                Return intCol
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Finds a column by its Position. Without an exchange, the first match wins. With one, the
    ''' first match whose Exchange text equals it wins, otherwise the last Position match is
    ''' returned, or -1 if none. For example, with two columns at Position 7 for exchanges 1 and 2,
    ''' (7, 2) gives the second and (7, 3) the later of the two.
    ''' </summary>
    Public Function GetColumnIndexFromBroadcastPosition(ByVal pintBroadcastPosition As Integer, Optional ByVal pintExchange As Integer = -1) As Integer
        '-----------------------------------------------------------------------------
        ' Procedure   : GetColumnIndexFromBroadcastPosition()
        ' Description : return column index from broadcastPosition
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intCol As Integer
        Dim intColDirect As Integer

        intColDirect = -1

        For intCol = 0 To mobjMWColumns.Length - 1
            If mobjMWColumns(intCol).Position = pintBroadcastPosition Then
                If pintExchange = -1 Then Return intCol
                If pintExchange.ToString = mobjMWColumns(intCol).Exchange.ToString Then Return intCol
                If pintExchange.ToString = mobjMWColumns(intCol).Exchange.ToString Then Return intCol
                intColDirect = intCol
            End If

        Next
        Return intColDirect
    End Function

    ''' <summary>
    ''' Returns the raw stored value, before the formatting RePaintCell applies to float columns.
    ''' </summary>
    Public Function GetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer) As String
        '-----------------------------------------------------------------------------
        ' Procedure   : GetCellData
        ' Description : Get the contents of the specified cell
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Return mobjCellData(pintRow)(pintCol).Value

    End Function


#End Region

#End Region


    ''' <summary>
    ''' After a column other than this one is sorted by double click, OnColumnDblClick sets this
    ''' column's SortDirection to Descending.
    ''' </summary>
    Public Property SearchColumn() As String
        '-----------------------------------------------------------------------------
        ' Procedure   : SearchColumn()
        ' Description : Column to be searched in
        ' Created     : 23-July-2008
        '-----------------------------------------------------------------------------
        Get
            Return mstrSearchColumnName
        End Get
        Set(ByVal Value As String)
            mstrSearchColumnName = Value
        End Set
    End Property

#Region "Core Functions"
    ''' <summary>
    ''' On clicking the brodcast rowwise
    ''' </summary>
    ''' <param name="pintRow"></param>
    ''' <param name="pintCol"></param>
    ''' <remarks></remarks>
    Public Sub OnItemClicked(ByVal pintRow As Integer, ByVal pintCol As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : OnItemClicked()
        ' Description : Set selected cell to the one clicked
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intOldPosition As Integer
        ' Out-of-range rows and columns are ignored without a message, and that is what stops
        ' arrow and paging keys at the grid edges. With no cell data the row check is skipped.
        If mobjCellData IsNot Nothing AndAlso pintRow > mobjCellData.Length - 1 Then Exit Sub


        If pintRow < 0 Then Exit Sub

        If pintCol > mobjMWColumns.Length - 1 Then Exit Sub
        If pintCol < 0 Then Exit Sub


        ' Locking down the mutex while the mouse click is being handled
        ' The work done here also must be done in the same time.
        ' Reduces possibility of object continuity errors

        SyncLock Me.ParentForm
            ' The lock on the parent form is the same one DeleteRow takes, so a selection change
            ' and a row deletion cannot run at the same time on different threads.
            Try
                intOldPosition = mintCurRow
                ''Multileg Code
                If mlnMultilegMW > 1 Then
                    ' The old cell outline is covered while mintCurRow still names the old row,
                    ' because DeSelectCell draws at mintCurRow.
                    DeSelectCell(intOldPosition, mintCurCol)
                End If

                ' If called before handling current row and column, the current row last row
                ' Explains erratic selection behaviour

                Call VerticalScrollMovement(pintRow)
                ' Both scroll helpers compare the target with the current row and column, so they
                ' must run before mintCurCol is updated here and before SelectRow updates
                ' mintCurRow.
                Call HorizontalScrollMovement(pintCol)

                mintCurCol = pintCol

                ' The old row's outline is redrawn in the grid-line colour, and then SelectRow
                ' draws the new outline and records the new current row.
                DeselectRow(intOldPosition)
                SelectRow(pintRow)

            Catch ex As Exception
                Logger.WriteLog("Error in OnItemClicked" & ex.Message())

            End Try
        End SyncLock

        ' The event is raised after the lock has been released, with the requested indices.
        RaiseEvent GridItemClicked(pintRow, pintCol)

        ' Focus returns to the grid so that keys keep navigating it after a mouse, drag or header
        ' action.
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Sets the source column's width from the mouse position, keeps it at least
    ''' MINIMUM_HEADER_WIDTH, and refuses to shrink a float column below its MinWidth. It then lays
    ''' out the header and grid again, and paints over any strip left to the right of a narrowed
    ''' grid.
    ''' </summary>
    Private Sub OnColumnResize(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : OnColumnResize()
        ' Description : Resize the specified column
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intNewWidth As Integer 'New width of resized column
        Dim intSourceButton As Integer = 0
        Dim intTargetButton As Integer = 0
        Dim lngScreenUpdate As Integer
        Dim sndObject As String = sender.GetType.ToString()
        Dim lngColDiff As Integer

        ' A Label sender means the release came from a header label. Any other sender is the grid
        ' itself, pressed inside the header strip.
        If sndObject = "System.Windows.Forms.Label" Then

            Dim tbtButton As String = CType(sender, Label).Text
            intSourceButton = mlngSourceButton
            intTargetButton = GetColumnIndexFromName(tbtButton)


            ' Releasing over a label to the left of the source column is ignored.
            If intSourceButton > intTargetButton Then
                Exit Sub
            End If

            ' The new width runs from the source column's start to the mouse x inside the target
            ' label. For example, source at 100, target at 180 and x of 30 gives 110. When the
            ' target is the source itself, the width is simply x.
            intNewWidth = mobjMWColumns(intTargetButton).StartingPosition - mobjMWColumns(intSourceButton).StartingPosition + e.X
            ' For example, a width of 45 becomes 60.
            If intNewWidth <= MINIMUM_HEADER_WIDTH Then intNewWidth = MINIMUM_HEADER_WIDTH


            ' RePaintCell raises MinWidth when split decimal text did not fit, so a float column
            ' cannot be dragged narrower than that text.
            If intNewWidth < mobjMWColumns(intSourceButton).MinWidth AndAlso mobjMWColumns(intSourceButton).Type = Constant.GridConstants.DataType.tFLOAT Then
                Exit Sub
            End If

            ' A narrower column leaves old pixels past the grid's new right end, so the amount of
            ' the shrink is kept for painting over them.
            If intNewWidth < mobjMWColumns(intSourceButton).Width Then
                lngColDiff = mobjMWColumns(intSourceButton).Width - intNewWidth
            End If

            mobjMWColumns(intSourceButton).Width = intNewWidth

        Else
            intSourceButton = mlngSourceButton
            ' The last column's start cancels out, so the width becomes the mouse x minus the
            ' source column's start.
            mobjMWColumns(intSourceButton).Width = mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition - mobjMWColumns(intSourceButton).StartingPosition + (e.X - mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition)
        End If

        ' FillHeader recomputes every StartingPosition from the new width before the grid is
        ' rebuilt.
        FillHeader()
        ReArrangeControl()

        If lngColDiff > 0 Then
            ' Right end of the whole grid. If it lies inside the view, a strip one pixel wider
            ' than the shrink is filled with the background, so a 20-pixel shrink fills 21 pixels.
            lngScreenUpdate = mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width

            If lngScreenUpdate < mlngXOffset + mlngAvailableWidth Then
                GetGraphics(13)
                Try
                    mobjGraphics.FillRectangle(mobjGridBGColor, lngScreenUpdate, mlngHeaderHeight, lngColDiff + 1, mlngAvailableHeight)
                Catch ex As Exception
                End Try
                ReleaseGraphics(13)
            End If

        End If

        ' Cursor should behave properly when resizing is complete
        Me.Cursor = Cursors.Default
        mblnResize = False
    End Sub

    ''' <summary>
    ''' Removes a row from both the cell and row arrays and returns the value of its first cell, or
    ''' "-1" when there are no rows. A row of -1 or less means the current row. Later rows move up
    ''' by one, positions are renumbered, the current row keeps its index or steps up when the last
    ''' row was removed, and the grid is rebuilt under the parent-form lock.
    ''' </summary>
    Public Function DeleteRow(Optional ByVal pintRow As Integer = -1) As String
        '-----------------------------------------------------------------------------
        ' Procedure   : DeleteRow
        ' Description : Delete scrip at the specified row
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        DeleteRow = ""

        If pintRow <= -1 Then pintRow = mintCurRow
        If mobjMWRows.Length > 0 Then

            Dim intLastRow As Integer
            Dim intRowCounter As Integer
            Dim intColCounter As Integer
            Dim i As Short

            Try

                ' The value is read first, before the shift overwrites this row.
                DeleteRow = mobjCellData(pintRow)(0).Value

                ' Index of the last row that takes the contents of the row below it.
                intLastRow = mobjMWRows.Length - 2


                SyncLock Me.ParentForm
                    Try

                        If Not mobjCellData(pintRow) Is Nothing Then

                            For intRowCounter = pintRow To intLastRow
                                For intColCounter = 0 To mobjMWColumns.Length - 1
                                    mobjCellData(intRowCounter)(intColCounter) = mobjCellData(intRowCounter + 1)(intColCounter)
                                Next
                                mobjMWRows(intRowCounter) = mobjMWRows(intRowCounter + 1)
                            Next

                            ' Both arrays drop their last slot, which now repeats the entry above
                            ' it.
                            ReDim Preserve mobjCellData(mobjCellData.Length - 2)
                            ReDim Preserve mobjMWRows(mobjMWRows.Length - 2)
                            If mobjMWRows.Length > 0 Then
                                For i = 0 To mobjMWRows.Length - 1
                                    mobjMWRows(i).PositionOnScreen = i
                                Next


                                ' Deleting row 4 of 5 leaves 4 rows, so the selection moves to row
                                ' 3. Deleting row 2 keeps the selection at index 2, which now
                                ' holds the next row.
                                If mobjCellData.Length = pintRow Then
                                    mintCurRow = pintRow - 1
                                Else
                                    mintCurRow = pintRow
                                End If

                            End If
                        End If
                        mblnFirstTime = True

                        FillData()

                        ' When the shorter list no longer fills the view, a band near the new
                        ' bottom is filled with the background to erase the old last row.
                        If (mobjMWRows.Length * mintRowHeight) - mlngYOffset < mlngYOffset + mlngAvailableHeight Then
                            mobjGraphics.FillRectangle(mobjGridBGColor, 0, ((mobjMWRows.Length + 2) * mintRowHeight) - mlngYOffset, mlngAvailableWidth, mintRowHeight + 8)
                        End If

                        SelectRow(mintCurRow)

                    Catch Err As Exception
                        Logger.WriteLog("Error in MWCtl DeleteRow " & Err.Message())

                    End Try
                End SyncLock
            Catch ex As Exception

            End Try
        Else
            Return "-1"
        End If
    End Function

    ''' <summary>
    ''' Draws the current-row outline across the full width of all columns, starting at x 0 without
    ''' the horizontal offset. It then records pintRow as the current row and, in multi-leg mode,
    ''' outlines the current cell. A drawing failure is ignored, but the row is still recorded.
    ''' </summary>
    Private Sub SelectRow(ByVal pintRow As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : SelectRow
        ' Description : Highlight the given row number. Once having 
        '               highlighted the current row, update the values. This was done 
        '               to prevent a reset due to a shift in row position due to an inbound request
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        GetGraphics(4)

        Try
            mobjGraphics.DrawRectangle(mobjGridRowSelectBGPenColor, 0, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, mintRowHeight)
        Catch ex As Exception
        End Try

        ReleaseGraphics(4)

        mintCurRow = pintRow

        ''Multileg code 
        If mlnMultilegMW > 1 Then
            Me.SelectCell()
        End If

    End Sub

    ''' <summary>
    ''' Covers the row outline with the grid-line pen, using the same rectangle as SelectRow. In
    ''' multi-leg mode it also covers the current cell outline, which DeSelectCell places at
    ''' mintCurRow, so this must run before mintCurRow moves.
    ''' </summary>
    Private Sub DeselectRow(ByVal pintRow As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : DeselectRow
        ' Description : Remove the highlight off of the specified row
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        GetGraphics(6)
        Try

            mobjGraphics.DrawRectangle(mobjGridLinesPenColor, 0, pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, mintRowHeight)


        Catch ex As Exception
        End Try

        ReleaseGraphics(6)

        If mlnMultilegMW > 1 Then
            Me.DeSelectCell(pintRow, mintCurCol)
        End If
    End Sub

    ''' <summary>
    ''' Outlines the current cell, at mintCurCol and mintCurRow, with the cell-select pen, shifted
    ''' by both scroll offsets.
    ''' </summary>
    Private Sub SelectCell()
        GetGraphics(4)

        Try
            mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mintCurCol).Width, mintRowHeight)

        Catch ex As Exception
        End Try

        ReleaseGraphics(4)
    End Sub

    ''' <summary>
    ''' Covers a cell outline with the grid-line pen. The column comes from the argument but the row
    ''' from mintCurRow, and without a column nothing is drawn.
    ''' </summary>
    Private Sub DeSelectCell(ByVal pintRow As Integer, Optional ByVal pintColumn As Integer = -1)
        GetGraphics(6)

        Try
            If pintColumn > -1 Then
                mobjGraphics.DrawRectangle(mobjGridLinesPenColor, mobjMWColumns(pintColumn).StartingPosition - mlngXOffset, mintCurRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, mobjMWColumns(pintColumn).Width, mintRowHeight)
            End If

        Catch ex As Exception
        End Try

        ReleaseGraphics(6)

    End Sub


    ''' <summary>
    ''' Scrolls just enough to bring pintRow into view, comparing it with the row that is still
    ''' current. Going down, a one-row step moves the offset by one row height and a longer jump
    ''' puts the target on the last visible line. Going up, a step moves up one row and a jump puts
    ''' the target on the top line. It returns True when it scrolled; otherwise it clears
    ''' mblnStopVScroll and returns False.
    ''' </summary>
    Private Function VerticalScrollMovement(ByVal pintRow As Integer) As Boolean
        'Must be run on the UI thread

        Dim intNewVScrollPos As Integer

        If pintRow > mintCurRow Then

            ' True when the row's bottom edge, in view coordinates, lies past the visible height.
            If ((pintRow + 1) * mintRowHeight) - mlngYOffset > mlngAvailableHeight Then

                If Math.Abs(pintRow - mintCurRow) = 1 Then

                    intNewVScrollPos = mlngYOffset + (mintRowHeight * (pintRow - mintCurRow))
                    If intNewVScrollPos < 0 Then intNewVScrollPos = 0
                    If intNewVScrollPos > mobjVScroll.Maximum Then intNewVScrollPos = mobjVScroll.Maximum

                    mobjVScroll.Value = intNewVScrollPos
                Else
                    ' For example, 18-pixel rows, 10 visible rows and target row 25 give 18 * 16 =
                    ' 288, which shows rows 16 to 25.
                    intNewVScrollPos = mintRowHeight * (pintRow - (mintAvailableRows - 1))

                    If intNewVScrollPos > mobjVScroll.Maximum Then
                        intNewVScrollPos = mobjVScroll.Maximum
                    End If
                    mobjVScroll.Value = intNewVScrollPos

                End If

                ' Setting Value raises no Scroll event, so HandleVScroll is called directly.
                ' LargeIncrement makes it round the offset up to a whole row.
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, mobjVScroll.Value))

                Return True

            Else
                mblnStopVScroll = False
            End If

        Else
            ' Moves upward, and moves to the same row, arrive here. Only a row above the view
            ' causes a scroll.
            If pintRow * mintRowHeight - mlngYOffset < 0 Then

                If Math.Abs(pintRow - mintCurRow) = 1 Then

                    intNewVScrollPos = mlngYOffset - (mintRowHeight * (mintCurRow - pintRow))
                    If intNewVScrollPos < mobjVScroll.Minimum Then intNewVScrollPos = mobjVScroll.Minimum
                    If intNewVScrollPos > mobjVScroll.Maximum Then intNewVScrollPos = mobjVScroll.Maximum

                    mobjVScroll.Value = intNewVScrollPos

                Else
                    ' A jump up puts the target row at the top. Row 3 with 18-pixel rows gives an
                    ' offset of 54.
                    mobjVScroll.Value = (mintRowHeight * pintRow)
                End If

                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, mobjVScroll.Value))

                Return True
            Else
                mblnStopVScroll = False
            End If

        End If
    End Function

    ''' <summary>
    ''' Moving right scrolls until the target column's right edge meets the right edge of the view,
    ''' and moving left scrolls to the column's start. It returns True only when it scrolled.
    ''' </summary>
    Private Function HorizontalScrollMovement(ByVal pintCol As Integer) As Boolean
        'Must be run on the UI thread

        Dim lngNewHScrollPos As Integer

        If pintCol > mintCurCol Then

            If (mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width) - mlngXOffset > mlngAvailableWidth Then
                ' For example, a column at 400 that is 80 wide, in a view 420 wide, gives an
                ' offset of 60.
                lngNewHScrollPos = (mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width) - mlngAvailableWidth

                If lngNewHScrollPos > mobjHScroll.Maximum Then
                    lngNewHScrollPos = mobjHScroll.Maximum
                End If

                mobjHScroll.Value = lngNewHScrollPos

                ' HandleHScroll acts only on EndScroll, so that type is passed.
                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))

                Return True

            End If

        Else
            If mobjMWColumns(pintCol).StartingPosition - mlngXOffset < 0 Then

                lngNewHScrollPos = mobjMWColumns(pintCol).StartingPosition
                If lngNewHScrollPos < 0 Then lngNewHScrollPos = mobjHScroll.Minimum

                mobjHScroll.Value = lngNewHScrollPos

                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))

                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Acts only on EndScroll, so dragging the thumb repaints once, when it is released. A second
    ''' EndScroll at an unchanged offset is skipped. Otherwise the offset is stored, the grid is
    ''' repainted, and the header labels are shifted left by the offset.
    ''' </summary>
    Private Sub HandleHScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : HandleHScroll
        ' Description : Cater for scroll events on the horizontal scrollbar
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intCounter As Integer
        Dim lngLeftPosition As Long
        Try


            If e.Type = ScrollEventType.EndScroll Then

                ' The first repeat at the same offset still repaints and sets the flag. The next
                ' one exits here.
                If mlngXOffset = e.NewValue And mblnStopHScroll Then Exit Sub

                If mlngXOffset = e.NewValue Then
                    mblnStopHScroll = True
                Else
                    mblnStopHScroll = False
                End If

                mlngXOffset = e.NewValue

                FillData()

                lngLeftPosition = 0

                Me.SuspendLayout()

                For intCounter = 0 To mobjButtons.Length - 1
                    ' For example, with an offset of 60, labels 80 and 100 wide land at -60 and
                    ' 20.
                    mobjButtons(intCounter).Left = lngLeftPosition - mlngXOffset
                    lngLeftPosition += mobjMWColumns(intCounter).Width
                Next

                Me.ResumeLayout(True)

                Me.Focus()

            End If

        Catch ex As Exception

            Logger.WriteLog("Error in HandleHScroll : " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Splits events into downward ones (Last, SmallIncrement, LargeIncrement, or an EndScroll
    ''' after a thumb drop below the current offset) and upward ones. It rounds the new offset up to
    ''' a whole row height, skips repeated requests at either end, then stores the offset and
    ''' repaints through FillData. Other event types, such as ThumbTrack, change nothing.
    ''' </summary>
    Private Sub HandleVScroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        '-----------------------------------------------------------------------------
        ' Procedure   : HandleVScroll
        ' Description : Cater for scroll events on the vertical scrollbar
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        Dim newvalue As Long


        Try
            ' ThumbPosition only sets the flag. The EndScroll that follows it does the scrolling.
            If e.Type = ScrollEventType.ThumbPosition Then
                mblnVScrollThumbPosition = True
            End If


            If e.Type = ScrollEventType.Last Or e.Type = ScrollEventType.SmallIncrement Or _
                e.Type = ScrollEventType.LargeIncrement Or (mblnVScrollThumbPosition And e.NewValue > mlngYOffset _
                And e.Type = ScrollEventType.EndScroll) Then
                ' For example, a value of 50 with 18-pixel rows gives Ceiling(2.78) * 18 = 54.
                newvalue = Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight

                If Not mblnVScrollThumbPosition Then
                    ' Near the bottom, where the offset plus LargeChange reaches Maximum, the
                    ' first request sets the stop flag and a repeat is dropped. Thumb drops skip
                    ' this check and clear the flag.
                    If (newvalue + mobjVScroll.LargeChange) >= mobjVScroll.Maximum And mblnStopVScroll Then
                        Exit Sub
                    End If

                    If (newvalue + mobjVScroll.LargeChange) >= mobjVScroll.Maximum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If

                ElseIf mblnStopVScroll Then
                    mblnStopVScroll = False
                End If

                If mblnVScrollThumbPosition Then
                    mblnVScrollThumbPosition = False
                End If

                mlngYOffset = newvalue

                Call FillData()

                ' When the last row's top is above the bottom of the view, the area under the rows
                ' is filled with the background so that scrolled-away rows do not stay on screen.
                If (mobjCellData.Length - 1) * mintRowHeight < mlngYOffset + mlngAvailableHeight Then
                    GetGraphics(7)
                    mobjGraphics.FillRectangle(GetBGColor, mlngXOffset, (mobjCellData.Length - 1) * mintRowHeight + mintRowHeight - mlngYOffset + mlngHeaderHeight + 1, mlngXOffset + mlngAvailableWidth, mlngYOffset + mlngAvailableHeight - (mobjCellData.Length - 1) * mintRowHeight)
                    ReleaseGraphics(7)
                End If
            ElseIf e.Type = ScrollEventType.First Or e.Type = ScrollEventType.SmallDecrement Or _
                e.Type = ScrollEventType.LargeDecrement Or (mblnVScrollThumbPosition And e.NewValue < mlngYOffset _
                And e.Type = ScrollEventType.EndScroll) Then

                ' Reaching the top resets the offset and the stop flag and repaints without
                ' rounding.
                If e.NewValue = 0 Then
                    newvalue = 0
                    mblnStopVScroll = False
                    mlngYOffset = newvalue

                    Call FillData()
                    Exit Sub
                Else
                    ' Upward values round up as well, so 50 becomes 54 here too.
                    newvalue = Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight
                End If

                If Not mblnVScrollThumbPosition Then
                    ' At or below Minimum, the first request sets the stop flag and a repeat is
                    ' dropped.
                    If newvalue <= mobjVScroll.Minimum And mblnStopVScroll Then
                        Exit Sub

                    ElseIf newvalue <= mobjVScroll.Minimum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If


                ElseIf mblnStopVScroll Then
                    mblnStopVScroll = False
                End If

                If mblnVScrollThumbPosition Then
                    mblnVScrollThumbPosition = False
                End If

                mlngYOffset = newvalue

                Call FillData()
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in HandleVScroll : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Takes a fresh Graphics for the window, hides both scroll bars, which FillData shows again if
    ''' they are still needed, and marks a first-time pass before FillData re-decides the layout and
    ''' repaints.
    ''' </summary>
    Private Sub ReArrangeControl()
        '-----------------------------------------------------------------------------
        ' Procedure   : RearrangeControl
        ' Description : Resize the control and its various sub components
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        GetGraphics(11)

        Try
            mobjGraphics = Me.CreateGraphics()
        Catch ex As Exception
        End Try
        ReleaseGraphics(11)

        mobjGraphics.PixelOffsetMode = PixelOffsetMode.HighSpeed

        mobjHScroll.Visible = False
        mobjVScroll.Visible = False

        mblnFirstTime = True
        FillData()

    End Sub

    ''' <summary>
    ''' Waits for the named mutex and counts the nesting depth. Mutex ownership belongs to a thread
    ''' and can be taken again, so nested calls on the same thread go through, and each one must be
    ''' matched by ReleaseGraphics on that thread.
    ''' </summary>
    Private Sub GetGraphics(ByVal pintLocation As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : GetGraphics
        ' Description : Writing to the surface, lock down the mutex
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        mobjMutex.WaitOne()
        mintMutexCount += 1
    End Sub

    ''' <summary>
    ''' Releases one level of ownership. Calling ReleaseMutex from a thread that does not own the
    ''' mutex throws ApplicationException.
    ''' </summary>
    Private Sub ReleaseGraphics(ByVal pintLocation As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : ReleaseGraphics
        ' Description : Release the mutex lock on the drawing surface
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        mintMutexCount -= 1
        mobjMutex.ReleaseMutex()
    End Sub


    ''' <summary>
    ''' Ignores positions at or past the row count. Otherwise it moves the row and raises
    ''' GridRowShifted with the keys now at the new position, then RowsShuffled with the whole
    ''' array.
    ''' </summary>
    Public Sub OnRowShifted(ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : OnRowShifted
        ' Description : Swap 2 rows
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        If pintOldPosition >= mobjMWRows.Length Then
            Exit Sub
        End If

        If pintNewPosition >= mobjMWRows.Length Then
            Exit Sub
        End If

        ShuffleRows(pintOldPosition, pintNewPosition)

        RaiseEvent GridRowShifted(mobjMWRows(pintNewPosition).KeysTEM, pintOldPosition, pintNewPosition)
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub


    ''' <summary>
    ''' Moves one row to a new index and shifts the rows in between by one, instead of swapping two
    ''' rows. For example, A B C D with old 0 and new 2 becomes B C A D, and old 3 to new 1 gives A
    ''' D B C. Cells and row details move together, positions are renumbered and the grid is
    ''' repainted; errors are swallowed.
    ''' </summary>
    Private Sub ShuffleRows(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        '-----------------------------------------------------------------------------
        ' Procedure   : ShuffleRows
        ' Description : Swap 2 rows
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim objTempData() As MWData
        Dim intColCounter As Integer
        Dim intRowCounter As Integer
        Dim i As Short
        Dim objTempMWRow As MWRow
        Try

            ' The moving row is saved first, because the shift overwrites its slot.
            ReDim objTempData(MaxCol - 1)

            For intColCounter = 0 To MaxCol - 1
                objTempData(intColCounter) = mobjCellData(pintOldPosition)(intColCounter)
            Next

            ' Store rowdetails temporary
            objTempMWRow = mobjMWRows(pintOldPosition)

            If pintNewPosition = pintOldPosition Then Exit Sub

            If pintNewPosition < pintOldPosition Then 'Shift backwards
                For intRowCounter = pintOldPosition To pintNewPosition + 1 Step -1
                    For intColCounter = 0 To MaxCol - 1
                        mobjCellData(intRowCounter)(intColCounter) = mobjCellData(intRowCounter - 1)(intColCounter)
                    Next
                    mobjMWRows(intRowCounter) = mobjMWRows(intRowCounter - 1)
                Next
            Else 'Shift downwards
                For intRowCounter = pintOldPosition To pintNewPosition - 1
                    For intColCounter = 0 To MaxCol - 1
                        mobjCellData(intRowCounter)(intColCounter) = mobjCellData(intRowCounter + 1)(intColCounter)
                    Next
                    mobjMWRows(intRowCounter) = mobjMWRows(intRowCounter + 1)
                Next
            End If

            'Store row & reactivated row
            For intColCounter = 0 To MaxCol - 1
                mobjCellData(pintNewPosition)(intColCounter) = objTempData(intColCounter)
            Next
            mobjMWRows(pintNewPosition) = objTempMWRow
            For i = 0 To mobjMWRows.Length - 1
                mobjMWRows(i).PositionOnScreen = i
            Next
            FillData()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Moves the column and reports its name along with the old and new indices.
    ''' </summary>
    Private Sub OnColumnShifted(ByVal pstrColName As String, ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        '-----------------------------------------------------------------------------
        ' Procedure   : OnColumnShifted
        ' Description : Swap 2 columns
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        ShuffleColumns(pintOldPosition, pintNewPosition)

        RaiseEvent GridColumnShifted(pstrColName, pintOldPosition, pintNewPosition)

    End Sub

    ''' <summary>
    ''' Copies the grid to the host's worksheet. Row 1 holds the names of columns with a width above
    ''' 0, in the header colour, and data rows follow from row 2 in white bold text on black, stored
    ''' as text. Hidden columns are left out, so visible columns fill consecutive worksheet columns.
    ''' It runs on a task started by FillData, locks on the worksheet object and swallows every
    ''' error.
    ''' </summary>
    Private Sub ReSetExcel()
        Dim colCount As Short
        Dim drData As MWData()
        Dim drColumn As MWColumn
        Dim rowCount As Short
        Dim xlfiRange As Object
        Dim _intCount As Integer

        Try

            If Not getExcelWorkSheet() Is Nothing Then

                SyncLock Me.getExcelWorkSheet

                    colCount = 0

                    rowCount = 3

                    For Each drColumn In Me.MW_Columns_Array
                        If drColumn.Width > 0 Then

                            Me.getExcelWorkSheet.Cells(1, colCount + 1).Value = drColumn.Name
                            Me.getExcelWorkSheet.Cells(1, colCount + 1).Interior.Color = System.Drawing.ColorTranslator.ToOle(Me.ColumnHeaderBGColor)
                            Me.getExcelWorkSheet.Cells(1, colCount + 1).Font.Color = System.Drawing.ColorTranslator.ToOle(Color.Black)
                            Me.getExcelWorkSheet.Cells(1, colCount + 1).Font.Size = 10
                            Me.getExcelWorkSheet.Cells(1, colCount + 1).Font.Bold = True

                            colCount += 1
                        End If
                    Next

                    rowCount = 2
                    colCount = 1

                    For Each drData In MWData_2D_Array

                        For _intCount = 0 To drData.Length - 1

                            ' Cells are matched to columns by index, so each inner array must
                            ' follow the order of MW_Columns_Array.
                            drColumn = Me.MW_Columns_Array(_intCount)

                            If drColumn.Width > 0 Then

                                Me.getExcelWorkSheet.Cells(rowCount, colCount).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.Black)

                                Me.getExcelWorkSheet.Cells(rowCount, colCount).Font.Color = System.Drawing.ColorTranslator.ToOle(Color.White)

                                Me.getExcelWorkSheet.Cells(rowCount, colCount).Font.Size = 10

                                Me.getExcelWorkSheet.Cells(rowCount, colCount).Font.Bold = True

                                ' The "@" format stores each value as text, so grouped numbers
                                ' such as "1,234.50" and leading zeros stay as they appear.
                                Me.getExcelWorkSheet.Cells(rowCount, colCount).NumberFormat = "@"
                                Me.getExcelWorkSheet.Cells(rowCount, colCount).Value = drData(_intCount).Value

                                colCount += 1

                            End If

                        Next

                        rowCount += 1
                        colCount = 1
                    Next

                    ' The used columns are auto-fitted, and then the same sheet is stored back.
                    xlfiRange = Me.getExcelWorkSheet.UsedRange
                    xlfiRange.EntireColumn.AutoFit()
                    Me.setExcelWorkSheet(Me.getExcelWorkSheet)

                End SyncLock
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves one column to a new index the same way ShuffleRows moves rows: the column definition
    ''' and that column's cell in every row shift together, and the columns in between move by one.
    ''' For example, columns P Q R with old 2 and new 0 become R P Q. Position is then reset to each
    ''' column's index, and the header and grid are redrawn.
    ''' </summary>
    Private Sub ShuffleColumns(ByVal pintOldPosition As Short, ByVal pintNewPosition As Short)
        Dim objTempData As MWData
        Dim objTempColumn As MWColumn
        Dim intRowCounter As Short
        Dim intColCounter As Short
        Dim intDestinationCounter As Short

        If pintNewPosition = pintOldPosition Then Exit Sub

        If pintNewPosition < pintOldPosition Then 'Shift backwards
            objTempColumn = mobjMWColumns(pintOldPosition)

            For intColCounter = pintOldPosition To pintNewPosition + 1 Step -1
                mobjMWColumns(intColCounter) = mobjMWColumns(intColCounter - 1)
            Next

            mobjMWColumns(pintNewPosition) = objTempColumn

            For intRowCounter = 0 To mobjMWRows.Length - 1

                objTempData = mobjCellData(intRowCounter)(pintOldPosition)

                For intColCounter = pintOldPosition To pintNewPosition + 1 Step -1
                    mobjCellData(intRowCounter)(intColCounter) = mobjCellData(intRowCounter)(intColCounter - 1)
                Next

                mobjCellData(intRowCounter)(pintNewPosition) = objTempData

            Next
        Else 'Shift downwards
            objTempColumn = mobjMWColumns(pintOldPosition)

            For intColCounter = pintOldPosition To pintNewPosition - 1
                mobjMWColumns(intColCounter) = mobjMWColumns(intColCounter + 1)
            Next

            mobjMWColumns(pintNewPosition) = objTempColumn

            For intRowCounter = 0 To mobjMWRows.Length - 1

                objTempData = mobjCellData(intRowCounter)(pintOldPosition)

                For intColCounter = pintOldPosition To pintNewPosition - 1
                    mobjCellData(intRowCounter)(intColCounter) = mobjCellData(intRowCounter)(intColCounter + 1)
                Next

                mobjCellData(intRowCounter)(pintNewPosition) = objTempData

            Next

        End If

        ' After this loop, Position matches the array index, which is what
        ' GetColumnIndexFromBroadcastPosition compares against.
        For intDestinationCounter = 0 To UBound(mobjMWColumns)
            mobjMWColumns(intDestinationCounter).Position = intDestinationCounter
        Next intDestinationCounter


        FillHeader()
        FillData()
    End Sub

    ''' <summary>
    ''' Lays out the header from the column widths. Each StartingPosition is the sum of the widths
    ''' before it, so widths 80, 60 and 100 give 0, 80 and 140. Each label gets that left edge minus
    ''' the horizontal offset, plus its column's name, width and a tooltip. It needs the labels
    ''' RefreshHeader built, and changes nothing without them.
    ''' </summary>
    Public Sub FillHeader()
        '-----------------------------------------------------------------------------
        ' Procedure   : FillHeader
        ' Description : Grid heading
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim intCounter As Integer
        Dim lngLeftPosition As Long
        Dim objTooltip As ToolTip

        Me.SuspendLayout()

        If Not mobjMWColumns Is Nothing AndAlso mobjMWColumns.Length > 0 AndAlso Not mobjButtons Is Nothing AndAlso mobjButtons.Length > 0 Then

            For intCounter = 0 To mobjMWColumns.Length - 1
                If intCounter = 0 Then
                    mobjMWColumns(intCounter).StartingPosition = 0
                Else
                    mobjMWColumns(intCounter).StartingPosition = mobjMWColumns(intCounter - 1).StartingPosition + mobjMWColumns(intCounter - 1).Width
                End If

                'Display column header
                mobjButtons(intCounter).Left = lngLeftPosition - mlngXOffset

                lngLeftPosition += mobjMWColumns(intCounter).Width

                mobjButtons(intCounter).Text = mobjMWColumns(intCounter).Name

                ' To check whether the column name is too large to be displayed properly
                objTooltip = New ToolTip()
                ' A new ToolTip is attached on every layout, so that long column names can be read
                ' in full.
                objTooltip.SetToolTip(mobjButtons(intCounter), mobjMWColumns(intCounter).Name)

                mobjButtons(intCounter).Width = mobjMWColumns(intCounter).Width

            Next
        End If
        Me.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' Timer entry point that sorts by mintSortableColumn, which must hold a valid column index.
    ''' Because OnColumnDblClick leaves SortDirection unchanged while that field is set, every tick
    ''' repeats the same sort.
    ''' </summary>
    Public Sub AutoShort()
        OnColumnDblClick(mintSortableColumn)
    End Sub

    ''' <summary>
    ''' Sorts by the column according to its SortDirection: None sorts ascending, while Ascending
    ''' and Descending both sort descending. Only while mintSortableColumn is -1 is the direction
    ''' advanced, from None to Ascending and then back to None, so successive double clicks
    ''' alternate between ascending and descending. The search column, if different, is then marked
    ''' Descending, the grid repainted, and GridColumnDblClick and RowsShuffled raised.
    ''' </summary>
    Private Sub OnColumnDblClick(ByVal pintColumnPosition As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : OnColumnDblClick
        ' Description : Sort the grid.
        ' Created     : 181204
        '-----------------------------------------------------------------------------

        Dim intSearchColumnPosition As Integer

        Select Case mobjMWColumns(pintColumnPosition).SortDirection

            Case Constant.GridConstants.SortDirection.Ascending
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.None

            Case Constant.GridConstants.SortDirection.Descending
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.None

            Case Constant.GridConstants.SortDirection.None
                SortAsending(pintColumnPosition)
                If mintSortableColumn = -1 Then mobjMWColumns(pintColumnPosition).SortDirection = Constant.GridConstants.SortDirection.Ascending
        End Select

        'Resetting the sort order of the search column
        intSearchColumnPosition = GetColumnIndexFromName(mstrSearchColumnName)
        If intSearchColumnPosition > -1 And Not pintColumnPosition = intSearchColumnPosition Then
            mobjMWColumns(intSearchColumnPosition).SortDirection = Constant.GridConstants.SortDirection.Descending
        End If

        FillData()

        RaiseEvent GridColumnDblClick(pintColumnPosition)
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub

    Private Sub OnColumnClicked(ByVal pintColumnPosition As Integer)
        RaiseEvent GridColumnClicked(pintColumnPosition)
    End Sub

    ''' <summary>
    ''' Exchange sort on one column: for each row i, every later row with a smaller value is swapped
    ''' into i. For example, 30, 10, 20 becomes 10, 30, 20 after i = 0 and 10, 20, 30 after i = 1.
    ''' String columns compare text, float and decimal columns CDec values, and date columns CDate
    ''' values. Non-empty values must convert, since a failed conversion is not caught here. Columns
    ''' of other types are not reordered.
    ''' </summary>
    Private Sub SortAsending(ByVal pintCol As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : SortAscending
        ' Description : Sort the column in ascending order
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim dataTemp As MWData()
        Dim objTempMWRow As New MWRow
        Dim i, j, k, l As Integer
        Dim m As Short

        'Sort string columns
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tSTRING Then

            For i = 0 To mobjCellData.Length - 1
                For j = i + 1 To mobjCellData.Length - 1

                    ' Empty values are left where they are
                    If Not mobjCellData(j)(pintCol).Value Is Nothing AndAlso mobjCellData(j)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(i)(pintCol).Value Is Nothing AndAlso mobjCellData(i)(pintCol).Value.Trim <> "" Then
                            If mobjCellData(j)(pintCol).Value < mobjCellData(i)(pintCol).Value Then
                                ' The row details are swapped together with their cells, so each
                                ' MWRow stays with its values.
                                dataTemp = CType(mobjCellData(j).Clone, MWData())
                                mobjCellData(j) = CType(mobjCellData(i).Clone, MWData())
                                mobjCellData(i) = CType(dataTemp.Clone, MWData())

                                ' Swap the row details as well, so that no duplicate rows appear on sort
                                objTempMWRow = mobjMWRows(j)
                                mobjMWRows(j) = mobjMWRows(i)
                                mobjMWRows(i) = objTempMWRow
                            End If
                        End If
                    End If
                Next j
            Next i

        End If

        If (mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tFLOAT) Or (mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tDECIMAL) Then 'Sort float columns

            For k = 0 To mobjCellData.Length - 1
                For l = k + 1 To mobjCellData.Length - 1

                    If Not mobjCellData(l)(pintCol).Value Is Nothing AndAlso mobjCellData(l)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(k)(pintCol).Value Is Nothing AndAlso mobjCellData(k)(pintCol).Value.Trim <> "" Then
                            If CDec(mobjCellData(l)(pintCol).Value) < CDec(mobjCellData(k)(pintCol).Value) Then
                                dataTemp = CType(mobjCellData(l).Clone, MWData())
                                mobjCellData(l) = CType(mobjCellData(k).Clone, MWData())
                                mobjCellData(k) = CType(dataTemp.Clone, MWData())

                                objTempMWRow = mobjMWRows(l)
                                mobjMWRows(l) = mobjMWRows(k)
                                mobjMWRows(k) = objTempMWRow
                            End If
                        End If

                    End If

                Next l
            Next k

        End If

        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tDATE Then 'sort date columns
            For k = 0 To mobjCellData.Length - 1
                For l = k + 1 To mobjCellData.Length - 1

                    If Not mobjCellData(l)(pintCol).Value Is Nothing AndAlso mobjCellData(l)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(k)(pintCol).Value Is Nothing AndAlso mobjCellData(k)(pintCol).Value.Trim <> "" Then

                            If CDate(mobjCellData(l)(pintCol).Value) < CDate(mobjCellData(k)(pintCol).Value) Then
                                dataTemp = CType(mobjCellData(l).Clone, MWData())
                                mobjCellData(l) = CType(mobjCellData(k).Clone, MWData())
                                mobjCellData(k) = CType(dataTemp.Clone, MWData())

                                objTempMWRow = mobjMWRows(l)
                                mobjMWRows(l) = mobjMWRows(k)
                                mobjMWRows(k) = objTempMWRow
                            End If

                        End If
                    End If
                Next l
            Next k
        End If

        ' PositionOnScreen is renumbered to each row's new index, whatever the column type.
        For m = 0 To mobjMWRows.Length - 1
            mobjMWRows(m).PositionOnScreen = m
        Next
    End Sub

    ''' <summary>
    ''' Mirror of SortAsending with the comparisons reversed, so the largest non-empty value comes
    ''' first. For example, 10, 30, 20 becomes 30, 10, 20 after i = 0 and 30, 20, 10 after i = 1.
    ''' </summary>
    Private Sub SortDesending(ByVal pintCol As Integer)
        '-----------------------------------------------------------------------------
        ' Procedure   : SortDesending
        ' Description : Sort the column in descending order
        ' Created     : 181204
        '-----------------------------------------------------------------------------
        Dim dataTemp As MWData()
        Dim objTempMWRow As New MWRow
        Dim i, j, k, l As Integer
        Dim m As Short

        'Sort string columns
        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tSTRING Then

            For i = 0 To mobjCellData.Length - 1
                For j = i + 1 To mobjCellData.Length - 1

                    ' Empty values are left where they are
                    If Not mobjCellData(j)(pintCol).Value Is Nothing AndAlso mobjCellData(j)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(i)(pintCol).Value Is Nothing AndAlso mobjCellData(i)(pintCol).Value.Trim <> "" Then

                            If mobjCellData(j)(pintCol).Value > mobjCellData(i)(pintCol).Value Then
                                dataTemp = CType(mobjCellData(j).Clone, MWData())
                                mobjCellData(j) = CType(mobjCellData(i).Clone, MWData())
                                mobjCellData(i) = CType(dataTemp.Clone, MWData())

                                ' Swap the row details as well, so that no duplicate rows appear on sort
                                objTempMWRow = mobjMWRows(j)
                                mobjMWRows(j) = mobjMWRows(i)
                                mobjMWRows(i) = objTempMWRow

                            End If
                        End If
                    End If
                Next j
            Next i

        End If

        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tDECIMAL Or mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tFLOAT Then 'Sort float columns
            For k = 0 To mobjCellData.Length - 1
                For l = k + 1 To mobjCellData.Length - 1

                    If Not mobjCellData(l)(pintCol).Value Is Nothing AndAlso mobjCellData(l)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(k)(pintCol).Value Is Nothing AndAlso mobjCellData(k)(pintCol).Value.Trim <> "" Then
                            If CDec(mobjCellData(l)(pintCol).Value) > CDec(mobjCellData(k)(pintCol).Value) Then
                                dataTemp = CType(mobjCellData(l).Clone, MWData())
                                mobjCellData(l) = CType(mobjCellData(k).Clone, MWData())
                                mobjCellData(k) = CType(dataTemp.Clone, MWData())

                                objTempMWRow = mobjMWRows(l)
                                mobjMWRows(l) = mobjMWRows(k)
                                mobjMWRows(k) = objTempMWRow
                            End If
                        End If

                    End If

                Next l
            Next k
        End If

        If mobjMWColumns(pintCol).Type = Constant.GridConstants.DataType.tDATE Then
            For k = 0 To mobjCellData.Length - 1
                For l = k + 1 To mobjCellData.Length - 1

                    If Not mobjCellData(l)(pintCol).Value Is Nothing AndAlso mobjCellData(l)(pintCol).Value.Trim <> "" Then
                        If Not mobjCellData(k)(pintCol).Value Is Nothing AndAlso mobjCellData(k)(pintCol).Value.Trim <> "" Then
                            If CDate(mobjCellData(l)(pintCol).Value) > CDate(mobjCellData(k)(pintCol).Value) Then
                                dataTemp = CType(mobjCellData(l).Clone, MWData())
                                mobjCellData(l) = CType(mobjCellData(k).Clone, MWData())
                                mobjCellData(k) = CType(dataTemp.Clone, MWData())

                                objTempMWRow = mobjMWRows(l)
                                mobjMWRows(l) = mobjMWRows(k)
                                mobjMWRows(k) = objTempMWRow
                            End If
                        End If

                    End If
                Next l
            Next k
        End If

        For m = 0 To mobjMWRows.Length - 1
            mobjMWRows(m).PositionOnScreen = m
        Next
    End Sub

    ''' <summary>
    ''' Letter keys A to Z count, and so do keys whose code Chr turns into a digit, such as the
    ''' top-row 0 to 9 keys, whose codes run from 48 to 57. Modifier keys are not checked here;
    ''' KeyDown checks them.
    ''' </summary>
    Private Shared Function IsAlphNumaric(ByVal e As KeyEventArgs) As Boolean

        If Chr(e.KeyCode) = "&" Then ' Disable key short-cut

            Return False

        ElseIf e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z Then
            Return True
        ElseIf IsNumeric(Chr(e.KeyCode)) Then
            Return True
        End If
        Return False
    End Function

#End Region


    ''' <summary>
    ''' Shows the current arrays. On a first-time pass every Label child is removed, both offsets
    ''' are reset and the surface is cleared to the background colour. Then the header is rebuilt
    ''' and the grid filled. Nothing happens until columns are set.
    ''' </summary>
    Public Sub ShowMW()
        Dim i As Integer

        If mobjMWColumns Is Nothing Then Exit Sub

        If mblnFirstTime Then

            ' Making client reset their data
            For i = Me.Controls.Count - 1 To 0 Step -1
                If Me.Controls(i).GetType Is GetType(Label) Then
                    Controls.RemoveAt(i)
                End If
            Next

            mlngXOffset = 0
            mlngYOffset = 0
            GetGraphics(111)
            Try
                ' Clears the whole window before the header and rows are drawn again from the
                ' top-left.
                mobjGraphics.Clear(mobjGridBGColor.Color)

            Catch ex As Exception
            End Try
            ReleaseGraphics(111)
        End If

        Call RefreshHeader()

        FillData()

    End Sub

    ''' <summary>
    ''' Removes every Label child and builds one new label per column at its cumulative left edge.
    ''' Each label gets the image or background colour, the header font (bold and two pixels
    ''' smaller), the header height, drop support and all of the header mouse and drag handlers.
    ''' Labels are placed without the horizontal offset; FillHeader, FillData and HandleHScroll
    ''' shift them later.
    ''' </summary>
    Public Sub RefreshHeader()
        ' Making client reset their data
        Dim lngLeftPos As Long = 0
        Dim i As Integer

        If Not mobjMWColumns Is Nothing Then

            ' Clearing header rests on a change in the column array
            RemoveColumnHeaderHandlers()

            ' Labels are removed from the end so that each removal does not shift the indices
            ' still to be visited.
            For i = Me.Controls.Count - 1 To 0 Step -1
                If Me.Controls(i).GetType Is GetType(Label) Then
                    Controls.RemoveAt(i)
                End If
            Next

            ReDim mobjButtons(mobjMWColumns.Length - 1)
            Dim objButton As Label
            For i = 0 To mobjMWColumns.Length - 1

                objButton = New Label

                If i = 0 Then
                    mobjMWColumns(i).StartingPosition = 0
                Else
                    mobjMWColumns(i).StartingPosition = mobjMWColumns(i - 1).StartingPosition + mobjMWColumns(i - 1).Width
                End If


                If mblnColumnHeaderImage Then
                    If Not mobjButtonImage Is Nothing Then
                        objButton.BackgroundImage = mobjButtonImage
                    Else
                        objButton.BackColor = mobjColumnBGColor
                    End If

                Else
                    objButton.BackColor = mobjColumnBGColor
                End If

                objButton.ForeColor = mobjColumnFGColor
                objButton.Text = mobjMWColumns(i).Name
                objButton.Width = mobjMWColumns(i).Width
                objButton.Left = lngLeftPos
                objButton.Top = 0
                objButton.BorderStyle = BorderStyle.FixedSingle

                objButton.TextAlign = ContentAlignment.MiddleCenter

                'Column header Font is Bold and smaller by 2
                objButton.Font = New Font(mobjFont.FontFamily, mobjFont.Size - 2, FontStyle.Bold, GraphicsUnit.Pixel)

                ' All labels share the header height, which is 0 while the header is hidden.
                objButton.Height = mlngHeaderHeight

                objButton.AllowDrop = True

                lngLeftPos += mobjMWColumns(i).Width

                mobjButtons(i) = objButton
                Try
                    Me.Controls.Add(objButton)
                Catch ex As Exception
                    Logger.WriteLog("ShowMW() - Header Insertion Failed")
                End Try

                AddHandler objButton.MouseDown, AddressOf ColumnButtonMouseDown
                AddHandler objButton.MouseUp, AddressOf ColumnButtonMouseUp
                AddHandler objButton.DragEnter, AddressOf ColumnButtonDragEnter
                AddHandler objButton.DragDrop, AddressOf ColumnButtonDragDrop
                AddHandler objButton.Click, AddressOf ColumnButtonClick
                AddHandler objButton.DoubleClick, AddressOf ColumnDblClick
                AddHandler objButton.MouseMove, AddressOf ColumnButtonMouseMove
                AddHandler objButton.MouseLeave, AddressOf ColumnButtonMouseLeave

            Next
        End If
    End Sub

    ''' <summary>
    ''' Exposes the first-time flag. ShowMW reads it to decide on a full clear and reset, and every
    ''' FillData pass lowers it.
    ''' </summary>
    Public Property ForceScrollBarCheck() As Boolean
        '-----------------------------------------------------------------------------
        ' Procedure   : ForceScrollBarCheck
        ' Description : This property sets whether control should handle resize, 
        '               and set internal coordinates individually
        '-----------------------------------------------------------------------------

        Get
            Return mblnFirstTime
        End Get
        Set(ByVal value As Boolean)
            mblnFirstTime = value
        End Set
    End Property

#Region "For Excel"

    ''' <summary>
    ''' When False, the commas FormatNumber produces are stripped from float cells before they are
    ''' drawn.
    ''' </summary>
    Public Property ReqCommaInMWValues() As Boolean
        Get
            Return mblnCommaInMWValues
        End Get
        Set(ByVal value As Boolean)
            mblnCommaInMWValues = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Decides which scroll bars are needed from the total column width and the row count, sizes
    ''' the bars, and records the visible area. It then repaints every cell that overlaps the view,
    ''' followed by the current row's outline. Passing True first resets the offsets and selection
    ''' to the top-left and leaves painting to Refresh instead. Unless mblnIsAutoMarketWatch is set,
    ''' each painting pass ends by starting ReSetExcel on a separate task.
    ''' </summary>
    Public Sub FillData(Optional ByVal pblnReAdjustControl As Boolean = False)
        '-----------------------------------------------------------------------------
        ' Procedure   : FillData()
        ' Description : If required resize & reposition the horizontal & vertical scrollbars
        '               Repaint the grid
        '-----------------------------------------------------------------------------
        Dim intColCounter As Integer
        Dim lngTotalColWidth As Long
        Dim lngTotalAvlColWidth, lngTotalRowWidth, lngTotalAvlRowWidth As Long
        Dim blnHorizontalScroll, blnVerticalScroll As Boolean
        Dim lngCellWidth, lngCellPos As Integer
        Dim rectPosition As New RectangleF

        If mobjCellData Is Nothing Then Exit Sub
        Me.SuspendLayout()

        If pblnReAdjustControl Then
            mblnFirstTime = True
            mlngYOffset = 0
            mlngXOffset = 0
            mintCurRow = 0
            mintCurCol = 0
        End If

        ' Hidden columns add nothing to the total, because their width is 0.
        For intColCounter = 0 To mobjMWColumns.Length - 1
            lngTotalColWidth += mobjMWColumns(intColCounter).Width
        Next intColCounter


        ' Despite the Width names, these two values are the content height and the available
        ' height. For example, 20 rows of 18 pixels give 360.
        lngTotalRowWidth = mobjCellData.Length * mintRowHeight
        lngTotalAvlRowWidth = Me.Height - mlngHeaderHeight
        lngTotalAvlColWidth = Me.Width

        If lngTotalAvlColWidth < lngTotalColWidth Then blnHorizontalScroll = True
        If lngTotalAvlRowWidth < lngTotalRowWidth Then blnVerticalScroll = True

        'If there is a need to scroll horizontally & vertically reduce the available
        'window size by the scrollbar sizes
        If blnHorizontalScroll And blnVerticalScroll Then
            ' Each bar takes space from the other direction, so adding one can make the other
            ' necessary. For example, 490 pixels of columns fit a 500-pixel control until a
            ' vertical bar leaves only 480.
            lngTotalAvlRowWidth -= HEIGHT_OF_HSCROLL
            lngTotalAvlColWidth -= WIDTH_OF_VSCROLL
        ElseIf blnHorizontalScroll And Not blnVerticalScroll Then
            lngTotalAvlRowWidth -= HEIGHT_OF_HSCROLL
            'reassess vertical scroll requirement
            If lngTotalAvlRowWidth < lngTotalRowWidth Then
                blnVerticalScroll = True
                lngTotalAvlColWidth -= WIDTH_OF_VSCROLL
            End If
        ElseIf Not blnHorizontalScroll And blnVerticalScroll Then
            lngTotalAvlColWidth -= WIDTH_OF_VSCROLL
            'reassess horizontal scroll requirement
            If lngTotalAvlColWidth < lngTotalColWidth Then
                blnHorizontalScroll = True
                lngTotalAvlRowWidth -= HEIGHT_OF_HSCROLL
            End If
        Else
        End If

        Dim i As Integer

        If blnHorizontalScroll Then
            mobjHScroll.TabStop = False

            Try

                mobjHScroll.Minimum = 0
                mobjHScroll.Left = 0
                mobjHScroll.Top = Me.Height - HEIGHT_OF_HSCROLL
                mobjHScroll.Height = HEIGHT_OF_HSCROLL
                mobjHScroll.Width = lngTotalAvlColWidth
                ' Maximum starts as the overflow, for example 200 pixels. LargeChange and
                ' SmallChange become half and a third of it, 100 and about 67, and adding
                ' LargeChange afterwards lets the thumb reach the whole overflow.
                mobjHScroll.Maximum = lngTotalColWidth - lngTotalAvlColWidth

                ' Note:  When the mouse clicks on the scroll bar, the thumb is increased or decreased by this amount,
                '        Whilst holding down the mouse the thumb will only increase up to Maximum or down to Minimum.
                ' The effective range of values is from zero through Maximum minus LargeChange.
                mobjHScroll.LargeChange = mobjHScroll.Maximum / 2
                mobjHScroll.SmallChange = mobjHScroll.Maximum / 3

                ' To point precisely to the last cell
                mobjHScroll.Maximum += mobjHScroll.LargeChange
                ' Exceeding maximum should not cause a dispay error
                If mlngXOffset <= mobjHScroll.Maximum Then
                    ' The scroll bar takes the stored offset when it still fits within the new
                    ' range, otherwise it goes back to 0.
                    mobjHScroll.Value = mlngXOffset
                Else
                    mobjHScroll.Value = 0

                End If

            Catch ex As Exception
            End Try

            mobjHScroll.Visible = True
        Else
            ' Without horizontal scrolling the offset is 0, and the header labels go back to their
            ' plain cumulative positions.
            mlngXOffset = 0
            If mobjHScroll.Visible Then mobjHScroll.Visible = False

            'Adjust header positions if no need for horizontal scrolling
            lngCellPos = 0

            For i = 0 To mobjButtons.Length - 1

                mobjButtons(i).Left = lngCellPos - mlngXOffset
                lngCellPos += mobjMWColumns(i).Width

            Next i
        End If

        If blnVerticalScroll Then

            ' If the available screen size is larger than the screen size, this is not a problem

            Try
                mobjVScroll.Minimum = 0
                mobjVScroll.Left = Me.Width - WIDTH_OF_VSCROLL
                mobjVScroll.Top = mlngHeaderHeight
                mobjVScroll.Height = lngTotalAvlRowWidth
                mobjVScroll.Width = WIDTH_OF_VSCROLL
                ' The vertical Maximum is the overflow. Overflows less than twice the visible
                ' height scroll by a half and a third of it, and larger ones by a twentieth and a
                ' thirtieth. For example, 1530 pixels over a 270-pixel view gives steps of about
                ' 76 and 51.
                mobjVScroll.Maximum = lngTotalRowWidth - lngTotalAvlRowWidth

                If (mobjVScroll.Maximum) / 2 < lngTotalAvlRowWidth Then
                    mobjVScroll.LargeChange = mobjVScroll.Maximum / 2
                    mobjVScroll.SmallChange = mobjVScroll.Maximum / 3
                Else
                    mobjVScroll.LargeChange = mobjVScroll.Maximum / 20
                    mobjVScroll.SmallChange = mobjVScroll.Maximum / 30
                End If
                mobjVScroll.Maximum += mobjVScroll.LargeChange
                If mlngYOffset <= mobjVScroll.Maximum Then
                    mobjVScroll.Value = mlngYOffset
                Else
                    mobjVScroll.Value = 0
                End If

            Catch ex As Exception
            End Try
            mobjVScroll.Visible = True
            mobjVScroll.Update()
        Else
            mlngYOffset = 0
            If mobjVScroll.Visible Then mobjVScroll.Visible = False
        End If


        ''' Blurring with a large number of marketwatch entries.
        ''' A temporary fix is to clip the distortion at the scrollbars.

        If blnHorizontalScroll And blnVerticalScroll Then
            ' The patch covers the square where the two bars meet.
            lblScrollPatch.Visible = True
            lblScrollPatch.Left = mobjVScroll.Left
            lblScrollPatch.Top = (mobjHScroll.Top)
            lblScrollPatch.BackColor = mobjGridBGColor.Color
        Else
            lblScrollPatch.Visible = False
        End If

        mblnFirstTime = False

        ' These fields drive later visibility checks, paging and scroll decisions until the next
        ' FillData.
        mlngAvailableHeight = lngTotalAvlRowWidth
        mlngAvailableWidth = lngTotalAvlColWidth
        ' For example, 250 pixels with 18-pixel rows gives 13 whole rows.
        mintAvailableRows = Math.Floor(lngTotalAvlRowWidth / mintRowHeight)
        ' Refresh invalidates the control, so the Paint handler redraws it instead of this method.
        If pblnReAdjustControl Then
            Me.Refresh()
            Exit Sub
        End If

        Dim intRow, intCol As Integer

        For intRow = 0 To mobjCellData.Length - 1
            ' The row's alternate colour is set before its cells ask for the background brush.
            SetAlternateColor(intRow)
            ' A row is drawn when the vertical offset falls inside it or its top lies within the
            ' view. Columns use the same test horizontally.
            If (mlngYOffset >= (intRow * mintRowHeight) And mlngYOffset <= (intRow * mintRowHeight) + mintRowHeight) _
                Or ((intRow * mintRowHeight) >= mlngYOffset And (intRow * mintRowHeight) <= (mlngYOffset + mlngAvailableHeight)) Then
                'Cell is in visible range
                For intCol = 0 To mobjCellData(intRow).Length - 1

                    lngCellWidth = mobjMWColumns(intCol).Width
                    lngCellPos = mobjMWColumns(intCol).StartingPosition

                    If lngCellWidth > 0 Then
                        If (mlngXOffset >= lngCellPos And mlngXOffset <= (lngCellPos + lngCellWidth)) Or (lngCellPos >= mlngXOffset And lngCellPos <= (mlngXOffset + mlngAvailableWidth)) Then
                            'Cell is in visible range
                            RePaintCell(intRow, intCol)

                        End If
                    End If
                Next intCol
            End If
        Next intRow

        SelectRow(mintCurRow)
        If mobjVScroll.Visible Then mobjVScroll.Refresh()
        If mblnIsAutoMarketWatch = False Then
            ' The worksheet copy runs on its own task, so painting does not wait for it.
            Task.Factory.StartNew(Sub() ReSetExcel())
        End If
        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' True only when a non-empty column array is set. Row data is not checked here.
    ''' </summary>
    Private Function CheckData() As Boolean
        If mobjMWColumns Is Nothing Then Return False
        If mobjMWColumns.Length <= 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Named field positions, numbered from 0 in declaration order. SIZE is given its value
    ''' explicitly instead of following on from the last member.
    ''' </summary>
    Enum BROADCAST_MSG_NEW
        MessageIdentifier
        LogTime
        Source
        Market
        Token
        NseToken
        ZalvitroToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        OpenInterest
        UnderlyingLTP
        LastUpdatedTime
        Symbol
        Series
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        ISINNumber
        ZALVITROGroup
        ZALVITROSymbol
        BoardLot
        DaysToExpiry
        ExchangeName
        MarketName
        Multiplier
        PQFactor
        TradingUnit
        ExpiryDateDisplay
        OpenInterest2
        OpenInterestHigh
        OpenInterestLow
        SecurityKey_MW_EMT_Token
        VELRORENYeild
        Coupon
        NoOfDays
        FutureLTP
        VolLTP
        VolBid
        VolAsk

        SIZE = 77

    End Enum


#Region "Unused Event Handlers"

    ''' <summary>
    ''' Visits every header label and returns True when there were labels, False otherwise. An error
    ''' on one label is swallowed, so the rest are still visited.
    ''' </summary>
    Public Function RemoveColumnHeaderHandlers() As Boolean
        '-----------------------------------------------------------------------------
        ' Procedure   : RemoveColumnHeaderHandlers
        ' Description : Reset current marketwatch
        '-----------------------------------------------------------------------------

        If Not mobjButtons Is Nothing AndAlso mobjButtons.Length > 0 Then
            'Remove handlers & labels from grid
            Dim intColCounter As Integer

            For intColCounter = 0 To mobjButtons.Length - 1
                Try
                    RemoveHandler mobjButtons(intColCounter).MouseDown, Nothing
                    RemoveHandler mobjButtons(intColCounter).MouseUp, Nothing
                    RemoveHandler mobjButtons(intColCounter).DragEnter, Nothing
                    RemoveHandler mobjButtons(intColCounter).DragDrop, Nothing
                    RemoveHandler mobjButtons(intColCounter).Click, Nothing
                    RemoveHandler mobjButtons(intColCounter).DoubleClick, Nothing
                    RemoveHandler mobjButtons(intColCounter).MouseMove, Nothing
                    RemoveHandler mobjButtons(intColCounter).MouseLeave, Nothing
                Catch ex As Exception

                End Try
            Next
            RemoveColumnHeaderHandlers = True
            Exit Function
        End If
        RemoveColumnHeaderHandlers = False
    End Function


    ''' <summary>
    ''' Any key release restores the default cursor, so a split cursor left over from the header
    ''' does not stay.
    ''' </summary>
    Private Sub MarketWatchControl_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyUp
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each tick sorts again through AutoShort.
    ''' </summary>
    Private Sub AutoSortTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSortTimer.Tick
        AutoShort()

    End Sub

    ''' <summary>
    ''' Stores the late-bound worksheet that ReSetExcel writes to. ReSetExcel passes the same sheet
    ''' back here after each export.
    ''' </summary>
    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        mSheet = pSheet
    End Sub
    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function


    ''' <summary>
    ''' Stores the late-bound application object. Within this class it is only handed back by
    ''' getExcelApplication.
    ''' </summary>
    Public Sub setExcelApplication(ByRef pExcel As Object)
        mExcel = pExcel
    End Sub


    Public Function getExcelApplication() As Object
        Return mExcel
    End Function

#End Region

#End Region

End Class
