' A Windows Forms list view that builds its columns and rows from delimited record packets, sorts
' by the clicked column, colours rows by configured rules and offers a context menu for copying,
' exporting and saving column layouts. Data comes in through SetMessage, which reads a header
' record for the row count, column count and optional totals-row index, rebuilds the columns from
' the next four records in FillListViewColumns, then appends the trailing data records in
' ShowListViewColumns, which ends by calling ApplyColorToListView. The column metadata kept in
' mobjColumnDetails is reused by AutoAdjustColumns and by the SortClass instance built on each
' column click. The totals-row index is shared by the sorter, the checkbox handler, the bolding of
' totals and the colouring pass. A shared font and a shared colour controller apply to every
' instance, and the context menu is rebuilt on each opening until it has been merged with the
' form's menu.
Imports vs2010renderers.Controls
Imports GUI
Imports GUI.Constants
Imports CommonDialog
Imports Infrastructure
Imports System.IO
Imports System.Configuration
Imports System.Data.SqlClient
Imports RecordSplitter

Public Class InheritedList
    Inherits System.Windows.Forms.ListView

    ''' <summary>
    ''' Screen identifier used by the settings and column-selection dialogs; it is converted to Long
    ''' there, so it must hold a numeric string when those menu items are used.
    ''' </summary>
    Dim mstrScreenId As String
    ''' <summary>
    ''' Taken from the GetDataForStocks instance in Initialize, and passed on to frmScreenFields
    ''' only when it is positive or when that instance is missing.
    ''' </summary>
    Dim mlngUserId As Long

    Dim mblnFetchNSaveToLDB As Boolean
    ''' <summary>
    ''' Obtained through GetInstance in Initialize and handed to frmScreenFields by both settings
    ''' menu handlers.
    ''' </summary>
    Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Last packet given to SetMessage; ShowListViewColumns falls back to it, and GetColumnHeaders
    ''' and GetHeaderString re-split its raw text.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Read from field 3 of the header record; FillListViewColumns creates exactly this many
    ''' columns, and ShowListViewColumns adds subitems 1 to this count minus one for each row.
    ''' </summary>
    Dim mintNumberOfColumns As Integer
    ''' <summary>
    ''' Read from field 2 of the header record and decremented by DecrementRecordCount;
    ''' ApplyColorToListView loops over this many rows rather than over Items.Count.
    ''' </summary>
    Dim mintNumberOfRecords As Integer
    ''' <summary>
    ''' One entry per column, in the same order as Columns, so a column index can be used directly
    ''' as an index into this array by the sorter and by AutoAdjustColumns.
    ''' </summary>
    Dim mobjColumnDetails() As ColumnDetail
    ''' <summary>
    ''' When set, SetMessage resizes the whole control to its content through SizeToFitGrid after
    ''' each packet.
    ''' </summary>
    Dim mblnAutoAdjustSize As Boolean
    ''' <summary>
    ''' Replaced by a fresh instance on every column click, so no sort settings carry over between
    ''' clicks.
    ''' </summary>
    Dim mobjMySortClass As New SortClass
    ''' <summary>
    ''' Remembers the last clicked column so that a second click on it reverses the order; it starts
    ''' at 0, so the very first click on column 0 already takes the AltSort branch.
    ''' </summary>
    Dim mintPrevSelectedCol As Integer
    ''' <summary>
    ''' Column header carrying a numeric column id taken from the column's Position field, which the
    ''' colour rules can match instead of the header text.
    ''' </summary>
    Private Class MyColumnHeader
        Inherits ColumnHeader
        ''' <summary>
        ''' Stays -1 when the id text is null, blank or not numeric, so GetColumnIndex by id never
        ''' matches such a column unless a rule asks for -1.
        ''' </summary>
        Private mintColumnId As Integer = -1
        Public ReadOnly Property ColumnId() As Integer
            Get
                Return mintColumnId
            End Get
        End Property
        ''' <summary>
        ''' For example a header built with ("Qty", "7") shows "Qty" and has ColumnId 7, while
        ''' ("Qty", "") keeps ColumnId -1.
        ''' </summary>
        Public Sub New(ByVal pstrName As String, ByVal pstrColumnId As String)
            Me.Text = pstrName
            If Not pstrColumnId Is Nothing AndAlso pstrColumnId.Trim.Length > 0 AndAlso IsNumeric(pstrColumnId) Then
                mintColumnId = CType(pstrColumnId, Integer)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Comparer assigned to ListViewItemSorter by the ColumnClick handler; it compares the subitem
    ''' text of one column as numbers, as text for date columns, or as plain text, with AltSort
    ''' flipping the direction.
    ''' </summary>
    Public Class SortClass
        Implements IComparer

        Private mColumn As Integer
        Private mNumeric As Boolean
        Private mDates As Boolean
        Private m_bAltSort As Boolean
        Private mblnTotalIncluded As Boolean

        Public Property column() As Integer
            Get
                Return mColumn
            End Get
            Set(ByVal Value As Integer)
                mColumn = Value
            End Set
        End Property
        Public Property Numeric() As Boolean
            Get
                Return mNumeric
            End Get
            Set(ByVal Value As Boolean)
                mNumeric = Value
            End Set
        End Property

        Public Property Dates() As Boolean
            Get
                Return mDates
            End Get
            Set(ByVal Value As Boolean)
                mDates = Value
            End Set
        End Property
        Public Property AltSort() As Boolean
            Get
                Return m_bAltSort
            End Get
            Set(ByVal Value As Boolean)
                m_bAltSort = Value
            End Set
        End Property
        Public Property TotalIncluded() As Boolean
            Get
                Return mblnTotalIncluded
            End Get
            Set(ByVal Value As Boolean)
                mblnTotalIncluded = Value
            End Set
        End Property
        Private mintRowIndexOfTotals As Integer
        Public Property RowIndexOfTotals() As Integer
            Get
                Return mintRowIndexOfTotals
            End Get
            Set(ByVal Value As Integer)
                mintRowIndexOfTotals = Value
            End Set
        End Property
        ''' <summary>
        ''' The sign conventions differ per branch: without AltSort, numeric and date columns sort
        ''' descending and text columns ascending; with AltSort each is reversed. Any exception,
        ''' such as a non-numeric value in a numeric column, is logged and the pair is treated as
        ''' equal.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim lobjItem1, lobjItem2 As ListViewItem
            lobjItem1 = CType(x, ListViewItem)
            lobjItem2 = CType(y, ListViewItem)
            'Exclude Total Row from Sorting
            If mblnTotalIncluded = True Then
                ' Returning 0 whenever either item is the totals row leaves that row's position to
                ' the sort algorithm rather than forcing it to the top or bottom.
                If lobjItem2.Index = mintRowIndexOfTotals Or lobjItem1.Index = mintRowIndexOfTotals Then Return 0
            End If

            Try
                If mNumeric Then
                    If lobjItem2.SubItems(mColumn).Text = "" Or lobjItem2.SubItems(mColumn).Text Is Nothing Or lobjItem1.SubItems(mColumn).Text = "" Or lobjItem1.SubItems(mColumn).Text Is Nothing Then
                        Return 0
                    End If

                    If m_bAltSort Then
                        ' Worked case without AltSort: x = "10", y = "9" gives y < x, so -1 is
                        ' returned and "10" is placed before "9", giving descending order; with
                        ' AltSort the same pair returns 1 and "9" comes first.
                        If (Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) = Convert.ToDouble(lobjItem1.SubItems(mColumn).Text)) Then
                            Return 0
                        ElseIf Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) > Convert.ToDouble(lobjItem1.SubItems(mColumn).Text) Then
                            Return -1
                        ElseIf (Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) < Convert.ToDouble(lobjItem1.SubItems(mColumn).Text)) Then
                            Return 1
                        End If
                    Else
                        If (Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) = Convert.ToDouble(lobjItem1.SubItems(mColumn).Text)) Then
                            Return 0
                        ElseIf Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) > Convert.ToDouble(lobjItem1.SubItems(mColumn).Text) Then
                            Return 1
                        ElseIf (Convert.ToDouble(lobjItem2.SubItems(mColumn).Text) < Convert.ToDouble(lobjItem1.SubItems(mColumn).Text)) Then
                            Return -1
                        End If
                    End If
                Else
                    ' Date columns are compared as text, not parsed, so their order follows the
                    ' string form of the values.
                    If mDates Then
                        If lobjItem2.SubItems(mColumn).Text = "" Or lobjItem2.SubItems(mColumn).Text Is Nothing Or lobjItem1.SubItems(mColumn).Text = "" Or lobjItem1.SubItems(mColumn).Text Is Nothing Then
                            Return 0
                        End If

                        If m_bAltSort Then
                            ' With AltSort this compares x to y and sorts ascending; the branch
                            ' below swaps the arguments for descending order.
                            Return String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(mColumn).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(mColumn).Text)
                        Else
                            Return String.Compare(CType(y, System.Windows.Forms.ListViewItem).SubItems(mColumn).Text, CType(x, System.Windows.Forms.ListViewItem).SubItems(mColumn).Text)
                        End If
                    Else
                        ' For plain text the roles are swapped compared with dates: AltSort
                        ' compares y to x and gives descending order, the default gives ascending.
                        If m_bAltSort Then
                            Return String.Compare(lobjItem2.SubItems(mColumn).Text, lobjItem1.SubItems(mColumn).Text)
                        Else
                            Return String.Compare(lobjItem1.SubItems(mColumn).Text, lobjItem2.SubItems(mColumn).Text)
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in Compare " + ex.Message)
                Logger.WriteLog("Error ZQK ")
            End Try
            ' Reached after a logged exception, or when a numeric comparison matches none of its
            ' three branches.
            Return 0
        End Function
    End Class


    ''' <summary>
    ''' The collection is passed ByRef so a handler can hand back a different column set;
    ''' mntSaveSettings_Click persists that set instead of this list's own columns when one is
    ''' returned.
    ''' </summary>
    Public Delegate Sub GetColumnPropertiesEventHandler(ByRef lobjColHeaderColl As ListView.ColumnHeaderCollection)
    Public Event GetColumnProperties As GetColumnPropertiesEventHandler
    ''' <summary>
    ''' Raised after column settings are saved with a non-empty reply and after the column-selection
    ''' dialog closes, so the owner can reload layout information.
    ''' </summary>
    Public Delegate Sub ColumnResizePositionCompleteEventHandler()
    Public Event ColumnResizePositionComplete As ColumnResizePositionCompleteEventHandler

    ''' <summary>
    ''' Raised at the start of SaveToTextFile so the owner can refresh the rows before they are
    ''' written out.
    ''' </summary>
    Public Delegate Sub RefreshListViewEventHandler()
    Public Event RefreshListView As RefreshListViewEventHandler

    ''' <summary>
    ''' Double buffering together with the Opaque style means the control does not paint its own
    ''' background through the normal path; WndProc can additionally take over background erasing
    ''' when stopFlicker is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()
        Me.Initialize()
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.Opaque, True)
        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True


        'Read Auto Adjust Flag From Config File
        Dim lsrConfig As New System.Configuration.AppSettingsReader
        Try
            ' AutoAdjust selects the AutoAdjustColumns mode: 1, 2 and 3 each resize columns
            ' differently, and any other value leaves the widths alone.
            mintAutoAdjust = lsrConfig.GetValue("AutoAdjust", GetType(Integer))
        Catch ex As Exception
            'if key is not found, mintAutoAdjust remains 0 thus giving no auto adjust
            Logger.WriteLog("Error while fetching AutoAdjust from config file. ")
        End Try

    End Sub

    ''' <summary>
    ''' Backs AllowTextFileSaveOption, whose setter also shows or hides the save-to-file menu item
    ''' directly.
    ''' </summary>
    Private mblnAllowTextFileSaveOption As Boolean


    ''' <summary>
    ''' When true, the context-menu Opening handler hides every menu entry and stops before applying
    ''' the Show* properties.
    ''' </summary>
    Private mblnDisableRightClick As Boolean

    Private mstrDescription As String = ""
    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Int16 index the owner can set and read; nothing else in this class uses it.
    ''' </summary>
    Private mintIndex As Int16 = 1
    Public Property ControlIndex() As Int16
        Get
            Return mintIndex
        End Get
        Set(ByVal Value As Int16)
            mintIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed to frmScreenFields together with the next connection in mntSaveSettings_Click.
    ''' </summary>
    Dim mobjSQLLiteScreensCon As SqlConnection
    Dim mobjSQLLiteUserScreenFieldsCon As SqlConnection
    ''' <summary>
    ''' This and the next three Show* flags decide which menu items appear when the context menu
    ''' opens, unless DisableRightClick is set.
    ''' </summary>
    Private mblnSaveSettings As Boolean = True
    Public Property ShowSaveSettings() As Boolean
        Get
            Return mblnSaveSettings
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveSettings = Value
        End Set
    End Property
    Private mblnSelectColumns As Boolean = True
    Public Property ShowSelectColumns() As Boolean
        Get
            Return mblnSelectColumns
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectColumns = Value
        End Set
    End Property
    Private mblnGetColumnsWidth As Boolean
    Public Property ShowGetColumnsWidth() As Boolean
        Get
            Return mblnGetColumnsWidth
        End Get
        Set(ByVal Value As Boolean)
            mblnGetColumnsWidth = value
        End Set
    End Property
    Private mblnSaveToTextFile As Boolean = True
    Public Property ShowSaveToTextFile() As Boolean
        Get
            Return mblnSaveToTextFile
        End Get
        Set(ByVal Value As Boolean)
            mblnSaveToTextFile = Value
        End Set
    End Property
    ''' <summary>
    ''' When checkboxes are shown, column 0 holds the checkbox; this flag decides whether
    ''' SaveToTextFile writes that column.
    ''' </summary>
    Private mblnSaveCheckBoxColumn As Boolean
    Private mblnTotalIncluded As Boolean
    ''' <summary>
    ''' Row position of the totals line within Items, or -1 when the packet has none; SetMessage
    ''' resets it from every accepted packet.
    ''' </summary>
    Private mintRowIndexOfTotals As Integer = -1

    ''' <summary>
    ''' Set from the AutoAdjust configuration key in the constructor; 0, the default, turns
    ''' automatic column sizing off.
    ''' </summary>
    Dim mintAutoAdjust As Integer = 0
    Private Shared mobjFont As Font

    'This will be used by owner to set a common font to all the list view within the
    ' current application.
    Public Shared Event FontSettingsChanged()
    ''' <summary>
    ''' Setting a non-null font raises FontSettingsChanged, and every InheritedList subscribed in
    ''' Initialize copies it into its base Font; a null value is ignored and raises nothing.
    ''' </summary>
    Public Shared Property ListViewFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal value As Font)
            If Not value Is Nothing Then
                mobjFont = value
                RaiseEvent FontSettingsChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called once from the constructor; the lock object it creates must exist before either public
    ''' SetMessage overload is used.
    ''' </summary>
    Private Sub Initialize()

        mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance


        mlngUserId = mobjGetDataForStocks.UserId
        mobjLockObject = New Object

        ' Removing before adding keeps this instance from being registered twice on the shared
        ' event.
        RemoveHandler FontSettingsChanged, AddressOf HandleFontSettingsChanged
        AddHandler FontSettingsChanged, AddressOf HandleFontSettingsChanged
    End Sub

    ''' <summary>
    ''' Set once the context menu has been merged with the form's menu; from then on the Opening
    ''' handler returns at once and leaves the merged layout untouched.
    ''' </summary>
    Private mblnismerge As Boolean = False

    ''' <summary>
    ''' The setter ignores the value passed in and always applies the shared font; on the first set
    ''' with no shared font yet, it creates an 11-pixel Tahoma font and stores it as the shared font
    ''' for all lists.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            If mobjFont Is Nothing Then
                mobjFont = New Font("Tahoma", 11, FontStyle.Regular, GraphicsUnit.Pixel, 0)
            End If
            MyBase.Font = mobjFont
        End Set
    End Property

    ''' <summary>
    ''' This and the next two shadowed properties ignore the value given and pin the base setting:
    ''' selection stays visible, hover selection stays off and full-row selection stays on. The
    ''' pinning applies only when the property is reached through the InheritedList type.
    ''' </summary>
    Public Shadows Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HideSelection = False
        End Set
    End Property
    Public Property SaveCheckBoxColumn() As Boolean
        Get
            Return mblnSaveCheckBoxColumn
        End Get
        Set(ByVal value As Boolean)
            mblnSaveCheckBoxColumn = value
        End Set
    End Property
    Public Shadows Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal Value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    Public Shadows Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal Value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property

    ''' <summary>
    ''' Lets an owner that removes a row keep the stored record count in step, because
    ''' ApplyColorToListView indexes Items up to that count.
    ''' </summary>
    Public Sub DecrementRecordCount()
        mintNumberOfRecords = mintNumberOfRecords - 1
    End Sub

    ''' <summary>
    ''' Also used as the ScreenId for frmScreenFields, where it is converted with CType to Long.
    ''' </summary>
    Public Property ScreenId() As String
        Get
            Return mstrScreenId
        End Get
        Set(ByVal value As String)
            mstrScreenId = value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded to frmScreenFields by both settings menu handlers.
    ''' </summary>
    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal value As Boolean)
            mblnFetchNSaveToLDB = value
        End Set
    End Property

    Public Property AutoAdjustSize() As Boolean
        Get
            Return mblnAutoAdjustSize
        End Get
        Set(ByVal value As Boolean)
            mblnAutoAdjustSize = value
        End Set
    End Property
    Public Property AllowTextFileSaveOption() As Boolean
        Get
            Return mblnAllowTextFileSaveOption
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowTextFileSaveOption = Value
            ' Changing the menu item's visibility here only lasts until the next menu opening,
            ' when ShowSaveToTextFile decides it again.
            mntSaveToTextFile.Visible = Value
        End Set
    End Property

    Public Property DisableRightClick() As Boolean
        Get
            Return mblnDisableRightClick
        End Get
        Set(ByVal Value As Boolean)
            mblnDisableRightClick = Value
        End Set
    End Property

    ''' <summary>
    ''' SetMessage overwrites this and RowIndexOfTotals from each accepted packet, so values set by
    ''' the owner last only until the next packet.
    ''' </summary>
    Public Property TotalIncluded() As Boolean
        Get
            Return mblnTotalIncluded
        End Get
        Set(ByVal Value As Boolean)
            mblnTotalIncluded = Value
        End Set
    End Property
    Public Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
        Set(ByVal Value As Integer)
            mintRowIndexOfTotals = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared by both public SetMessage overloads so that storing a packet and rebuilding the list
    ''' happen as one step per instance.
    ''' </summary>
    Dim mobjLockObject As Object

    ''' <summary>
    ''' Parses the raw packet text into a RecordHelper and rebuilds the list from it.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As String)
        SyncLock mobjLockObject
            mobjRecordHelper = New RecordHelper(pData)
            SetMessage()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Takes an already parsed packet and rebuilds the list from it; the helper is kept and reused
    ''' by ShowListViewColumns, GetColumnHeaders and GetHeaderString.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As RecordSplitter.RecordHelper)
        SyncLock mobjLockObject
            mobjRecordHelper = pData
            SetMessage()
        End SyncLock
    End Sub


    ''' <summary>
    ''' Record 0 is a header: field 0 is a response flag, field 2 the data-row count, field 3 the
    ''' column count and the optional field 4 the totals-row index. A header such as "0|x|12|5|11"
    ''' gives 12 rows, 5 columns and totals on row 11. Any conversion failure is only logged,
    ''' leaving the list as it was before the failing step.
    ''' </summary>
    Private Sub SetMessage()

        Try

            ' A flag above zero skips the packet entirely, leaving the current columns and rows on
            ' screen.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) <= 0 Then
                mintNumberOfRecords = System.Convert.ToInt32(mobjRecordHelper.getField(0, 2))
                mintNumberOfColumns = System.Convert.ToInt16(mobjRecordHelper.getField(0, 3))

                ' Only a header with more than four fields carries a totals index; shorter headers
                ' turn totals off.
                If mobjRecordHelper.getRecord(0).Length > 4 Then
                    ' Writing "-1" back into the helper keeps the blank index convertible here and
                    ' consistent for later readers of the same packet.
                    If mobjRecordHelper.getField(0, 4).Trim = "" Then
                        mobjRecordHelper.setField(0, 4, "-1")
                    End If

                    mintRowIndexOfTotals = System.Convert.ToInt32(mobjRecordHelper.getField(0, 4))

                    mblnTotalIncluded = True
                    ' Any negative index, such as the "-1" written above, means no totals row.
                    If mintRowIndexOfTotals < 0 Then
                        mintRowIndexOfTotals = -1
                        mblnTotalIncluded = False
                    End If
                Else
                    'set Total Flag as false
                    'It will be reset when this flag is resent in response
                    mblnTotalIncluded = False
                    mintRowIndexOfTotals = -1
                End If

                ' Layout and drawing are suspended so the column rebuild and row inserts repaint
                ' once, at EndUpdate and ResumeLayout.
                SuspendLayout()

                BeginUpdate()

                ' FillListViewColumns then calls Clear, which removes the columns as well, so
                ' every packet rebuilds the list from scratch.
                Items.Clear()
                FillListViewColumns()
                ShowListViewColumns()

                ' Whole-control sizing runs before column auto-adjust, so it uses the widths set
                ' in FillListViewColumns, not the adjusted ones.
                If mblnAutoAdjustSize = True Then
                    SizeToFitGrid()
                End If
                AutoAdjustColumns()

                EndUpdate()


                ResumeLayout(True)

            End If

            'Only update if response flag is set (1st position in the packet is set to 0), else return
        Catch ex As Exception
            Logger.WriteLog("Error in SetMessage Function " + ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Reads records 1 to 4 of the packet as per-column name, type, length and position, one field
    ''' per column, and creates one header per column. Hidden columns are still added with width 0,
    ''' so column indexes stay aligned with record fields and with mobjColumnDetails.
    ''' </summary>
    Private Sub FillListViewColumns()
        Dim lintCount As Integer
        'redim the ColumnDetails array coz, in some cases there are more than two requests being 
        'sent, the no of columns and the column details ie column name differ in case of 
        'different requests

        'the no. column details should also increased accordingly,therefore the array is dynamic
        ReDim mobjColumnDetails(mintNumberOfColumns - 1)

        ' ListView.Clear removes both items and columns, so the headers added below replace those
        ' of the previous packet.
        Me.Clear()

        Dim lobjColumnHeader As MyColumnHeader


        For lintCount = 0 To mintNumberOfColumns - 1

            'Start a new columns
            mobjColumnDetails(lintCount) = New ColumnDetail

            mobjColumnDetails(lintCount).Name = mobjRecordHelper.getField(1, lintCount)

            ' SetType receives the raw type field; DataType, Visible and Alignment are read from
            ' ColumnDetail below and by the sorter.
            mobjColumnDetails(lintCount).SetType(mobjRecordHelper.getField(2, lintCount))

            ' Length is the column width in pixels; Convert.ToInt16 throws on blank or non-numeric
            ' text, which aborts the rebuild and is logged by SetMessage.
            mobjColumnDetails(lintCount).Length = Convert.ToInt16(mobjRecordHelper.getField(3, lintCount))

            ' Position is passed on as the header's ColumnId, which colour rules can target
            ' instead of the header text.
            mobjColumnDetails(lintCount).Position = Convert.ToInt16(mobjRecordHelper.getField(4, lintCount))

            ' A hidden column's stored length is zeroed too, which AutoAdjustColumns mode 3 reads
            ' as "keep this column at width 0".
            If mobjColumnDetails(lintCount).Visible = "H" Then mobjColumnDetails(lintCount).Length = 0

            ' Visible columns align left only for "L"; every other alignment value gives right
            ' alignment.
            If mobjColumnDetails(lintCount).Visible <> "H" Then
                If mobjColumnDetails(lintCount).Alignment = "L" Then
                    lobjColumnHeader = New MyColumnHeader(mobjColumnDetails(lintCount).Name, CStr(mobjColumnDetails(lintCount).Position))
                    lobjColumnHeader.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lobjColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
                    Me.Columns.Add(lobjColumnHeader)
                Else
                    lobjColumnHeader = New MyColumnHeader(mobjColumnDetails(lintCount).Name, CStr(mobjColumnDetails(lintCount).Position))
                    lobjColumnHeader.Width = Convert.ToInt16(mobjColumnDetails(lintCount).Length)
                    lobjColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    Me.Columns.Add(lobjColumnHeader)
                End If
            Else
                ' Hidden columns are added with width 0 instead of being left out, so later rows
                ' and subitem indexes still line up with the packet's fields.
                lobjColumnHeader = New MyColumnHeader(mobjColumnDetails(lintCount).Name, CStr(mobjColumnDetails(lintCount).Position))
                lobjColumnHeader.Width = 0
                lobjColumnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                Columns.Add(lobjColumnHeader)
            End If

        Next

    End Sub
    ''' <summary>
    ''' Splits the row on "|" and adds it as one item; with 3 columns, "A|B" and "A|B|C" are added
    ''' but "A|B|C|D" is dropped without any message.
    ''' </summary>
    Public Sub AddRow(ByVal pstrRowString As String)
        Dim lobjRecords() As String

        Try
            lobjRecords = pstrRowString.Split("|"c)
            If lobjRecords.Length <= Columns.Count Then
                Items.Add(New ListViewItem(lobjRecords))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in AddRow : " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends the data rows of another packet without clearing the list or rebuilding columns; the
    ''' column count used is still the one from the last SetMessage.
    ''' </summary>
    Public Sub AddListViewRows(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        SuspendLayout()

        BeginUpdate()
        'Fill the first record
        ShowListViewColumns(pobjRecordHelper)
        EndUpdate()

        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Without an argument it uses the last packet stored by SetMessage. The sorter is removed
    ''' first so rows are not re-sorted on every insert; after this the list stays unsorted until
    ''' the next column click.
    ''' </summary>
    Private Sub ShowListViewColumns(Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        If pobjRecordHelper Is Nothing Then
            lobjRecordHelper = mobjRecordHelper
        Else
            lobjRecordHelper = pobjRecordHelper
        End If
        Dim lintCount As Integer
        Dim lintFirstRecord As Integer
        ''Lets remove the ListView sorter
        Me.ListViewItemSorter = Nothing
        Dim lintStart As Integer
        Try

            ' Rows are only read when the header count is present, positive and no larger than the
            ' number of records in the packet.
            If lobjRecordHelper IsNot Nothing AndAlso lobjRecordHelper.numberOfRecords() > 0 AndAlso lobjRecordHelper.getRecord(0).Length > 2 AndAlso lobjRecordHelper.getField(0, 2).Trim.Length > 0 AndAlso CDbl(lobjRecordHelper.getField(0, 2).Trim) > 0 AndAlso lobjRecordHelper.numberOfRecords() >= CDbl(lobjRecordHelper.getField(0, 2)) Then

                'Let us start form 0 ; read remaining records as they are records


                lintStart = CType(lobjRecordHelper.numberOfRecords() - CDbl(lobjRecordHelper.getField(0, 2)), Integer)
                ' The data rows are taken as the last N records, N being the header count; for a
                ' packet of 8 records whose header says 3, records 5 to 7 become rows.
                For lintFirstRecord = lintStart To lobjRecordHelper.numberOfRecords() - 1
                    'Add the first field as the item ; so it creates an entry and is the first item in the
                    'item subitem collection

                    If lobjRecordHelper.getRecord(lintFirstRecord).Length > 0 Then
                        ' Field 0 becomes the item text, and fields 1 onward become subitems
                        ' below; trailing spaces are trimmed from every cell.
                        Items.Add(lobjRecordHelper.getField(lintFirstRecord, 0).TrimEnd)
                    End If
                    ' Subitems are only added when the packet's column count does not exceed the
                    ' columns present; otherwise each row keeps only its first field.
                    If mintNumberOfColumns <= Columns.Count Then
                        For lintCount = 1 To mintNumberOfColumns - 1
                            'Add the subitems as the column values
                            If Not lobjRecordHelper.getField(lintFirstRecord, lintCount) Is Nothing AndAlso lobjRecordHelper.getField(lintFirstRecord, lintCount).Trim.Length > 0 Then
                                'add the subitems as the column values

                                Items(Items.Count - 1).SubItems.Add(lobjRecordHelper.getField(lintFirstRecord, lintCount).TrimEnd())
                            Else
                                ' Blank and missing fields still add an empty subitem, so later
                                ' fields stay under their own columns.
                                Items(Items.Count - 1).SubItems.Add("")
                            End If
                            ' The totals row is recognised by its position in Items, so it only
                            ' matches when earlier rows, including those from earlier
                            ' AddListViewRows calls, add up to that index.
                            If mblnTotalIncluded AndAlso Items.Count - 1 = mintRowIndexOfTotals Then
                                If Items(Items.Count - 1).SubItems.Item(lintCount).Text <> "" Then
                                    ' Subitem fonts only take effect once the item stops using its
                                    ' own style for subitems; only non-blank cells from column 1
                                    ' onward are made bold.
                                    Items(Items.Count - 1).UseItemStyleForSubItems = False
                                    'Show the values of the total row in bold
                                    Items(Items.Count - 1).SubItems(lintCount).Font = New Font(Items(Items.Count - 1).SubItems(lintCount).Font, FontStyle.Bold)

                                End If


                            End If
                        Next
                    End If

                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowListViewColumns : " + ex.Message)
            Logger.WriteLog("Error in ShowListViewColumns : " + ex.StackTrace)
        End Try
        ' Runs even when reading the rows failed, so colour rules are re-applied to whatever rows
        ' exist.
        ApplyColorToListView()

    End Sub

    ''' <summary>
    ''' Splits the raw packet text on "~" into records and returns record 1, the column names, split
    ''' on "|"; for "H|...~Name|Qty~..." the result is {"Name", "Qty"}. Nothing is returned when
    ''' there is no packet or only one record.
    ''' </summary>
    Public Function GetColumnHeaders() As String()
        If mobjRecordHelper IsNot Nothing Then
            Dim ActualData As String = mobjRecordHelper.GetActualData()
            Dim lstrColumnNames() As String = ActualData.Split("~"c)
            If lstrColumnNames IsNot Nothing AndAlso lstrColumnNames.Length > 1 Then
                ' Index 1 is chosen because segment 0 is the header record read by SetMessage.
                Return lstrColumnNames(1).Split("|"c)  '0 contains the header; sending back from 1
            Else
                Logger.WriteLog("Error in GetColumnHeaders; most probably the data returned is improper")
                Return Nothing
            End If
        Else
            Logger.WriteLog("Error in GetColumnHeaders; LastRecordHelper is nothing ")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the four column-description records (names, types, lengths, positions) as one
    ''' "~"-joined string. A packet with fewer than five "~" segments throws
    ''' IndexOutOfRangeException to the caller, since there is no Try here.
    ''' </summary>
    Public Function GetHeaderString() As String
        Dim sb As New Text.StringBuilder
        If mobjRecordHelper IsNot Nothing Then
            Dim ActualData As String = mobjRecordHelper.GetActualData()
            Dim larrSegments() As String = ActualData.Split("~"c)
            sb.Append(larrSegments(1))
            sb.Append("~")
            sb.Append(larrSegments(2))
            sb.Append("~")
            sb.Append(larrSegments(3))
            sb.Append("~")
            sb.Append(larrSegments(4))
            Return sb.ToString()
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Hidden columns have width 0, so they add nothing to the total.
    ''' </summary>
    Private Function SumColumnWidths() As Integer
        Dim lintCount As Integer
        Dim lintWidth As Integer = 0
        For lintCount = 0 To Columns.Count - 1
            lintWidth = lintWidth + Columns(lintCount).Width
        Next
        Return lintWidth
    End Function

    ''' <summary>
    ''' Sizes the control to show every row without scrolling, using the height of the first row for
    ''' all rows; with no rows it does nothing.
    ''' </summary>
    Public Sub SizeToFitGrid()
        Dim lobjRect As Rectangle
        Try
            If Items.Count > 0 Then
                lobjRect = Items(0).GetBounds(System.Windows.Forms.ItemBoundsPortion.Entire)
                ' The 20 extra pixels are added on top of the column widths; for columns of 100
                ' and 80 the width becomes 200.
                lobjRect.Width = SumColumnWidths() + 20
                ' One extra row height is added for the header plus 10 pixels; 5 rows of 17 pixels
                ' give 5 * 17 + 17 + 10 = 112.
                lobjRect.Height = Items.Count * lobjRect.Height + lobjRect.Height + 10

                SetBounds(Bounds.X, Bounds.Y, lobjRect.Width, lobjRect.Height)

            End If
        Catch ex As Exception

            Logger.WriteLog("Error in SizeToFitGrid : " + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Every mode starts at column 1, so the first column always keeps the width set in
    ''' FillListViewColumns.
    ''' </summary>
    Private Sub AutoAdjustColumns()
        Dim lintCount As Integer
        ' Comparing an Integer to Nothing compares it to 0, so the default or missing
        ' configuration returns here.
        If (mintAutoAdjust = Nothing) Then Return

        ' Mode 3 sizes each column to its content, then widens it back to the packet's length if
        ' the content is narrower, and keeps zero-length (hidden) columns at 0. A column given 80
        ' pixels whose content needs 50 ends at 80; content needing 120 stays at 120.
        If (mintAutoAdjust = 3) Then

            ' A width of -1 asks the list view to size the column to its longest item.
            For lintCount = 1 To Columns.Count - 1
                Columns(lintCount).Width = -1
            Next
            ' Indexing mobjColumnDetails by column index relies on FillListViewColumns adding one
            ' header per detail, in order.
            For lintCount = 1 To Columns.Count - 1
                If mobjColumnDetails(lintCount).Length <> 0 Then
                    If Columns(lintCount).Width < mobjColumnDetails(lintCount).Length Then
                        Columns(lintCount).Width = mobjColumnDetails(lintCount).Length
                    End If
                Else
                    Columns(lintCount).Width = 0
                End If
            Next
            Exit Sub
        End If

        ' Mode 1 uses width -2, which asks the list view to size each column using its header;
        ' hidden columns are resized too.
        If (mintAutoAdjust = 1) Then
            'Adjust whole columns
            For lintCount = 1 To Columns.Count - 1
                Columns(lintCount).Width = -2
            Next
            Exit Sub
        End If

        'Adjust only if it smaller than the current size
        If mintAutoAdjust = 2 Then
            ' Mode 2 sizes every column from 1 onward to its content with -1, hidden columns
            ' included.
            For lintCount = 1 To Columns.Count - 1
                Columns(lintCount).Width = -1
            Next
        End If


    End Sub

    Private Sub InheritedList_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged

    End Sub


    ''' <summary>
    ''' Builds a new comparer on each click and assigns it to ListViewItemSorter, which makes the
    ''' list sort at once. Clicking column 2 sorts normally, clicking it again sets AltSort for the
    ''' reverse order and resets the memory, and a third click sorts normally again.
    ''' </summary>
    Private Sub InheritedList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Me.ColumnClick
        Try
            ' The sorter gets its own copy of the totals settings at click time, so a later packet
            ' that changes the totals row is not seen until the next click.
            mobjMySortClass = New SortClass

            mobjMySortClass.column = e.Column

            mobjMySortClass.TotalIncluded = mblnTotalIncluded
            mobjMySortClass.RowIndexOfTotals = mintRowIndexOfTotals

            If mintPrevSelectedCol = e.Column Then
                mobjMySortClass.AltSort = True
                mintPrevSelectedCol = -1
            Else
                mintPrevSelectedCol = e.Column
            End If

            If (Not mobjColumnDetails Is Nothing) Then

                ' "N" selects numeric comparison and "D" date comparison; "A" and any other type
                ' fall through to plain text comparison.
                Select Case mobjColumnDetails(e.Column).DataType
                    Case "N"
                        mobjMySortClass.Numeric = True

                    Case "A"

                    Case "D"
                        mobjMySortClass.Dates = True
                End Select
            End If

            Me.ListViewItemSorter = mobjMySortClass

        Catch ex As Exception
            Logger.WriteLog("Error in ColumnClick : " + ex.Message)
        End Try
    End Sub

    'The total row must never be checked
    Private Sub InheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck
        ' Forcing the new state to Unchecked keeps the totals row unchecked whatever the user or
        ' code does.
        If (mblnTotalIncluded AndAlso e.Index = mintRowIndexOfTotals) Then
            e.NewValue = CheckState.Unchecked
        End If
        ' ensures that only one checkbox is checked at any time
        Dim lobj As ListViewItem
        ' With single selection and checkboxes on, checking one row clears all others, so at most
        ' one row stays checked.
        If MultiSelect = False AndAlso CheckBoxes Then
            If Items.Count > 0 Then
                For Each lobj In Items
                    If e.Index <> lobj.Index Then lobj.Checked = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Persists the current column layout through frmScreenFields, which is created but never
    ''' shown. If a GetColumnProperties handler supplies a column collection, the reply is parsed as
    ''' a packet and its field (0, 1) is shown; otherwise the raw reply text is shown.
    ''' </summary>
    Private Sub mntSaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click
        Dim lstrMessage As String
        Dim lobjOneData As RecordSplitter.RecordHelper
        Dim lobjFrmScreenFields As New frmScreenFields
        Dim lobjColHeadColl As ListView.ColumnHeaderCollection
        lobjColHeadColl = Nothing
        lobjFrmScreenFields.Visible = False
        ' CType throws when the screen id is empty or not numeric, and this handler has no Try.
        lobjFrmScreenFields.ScreenId = CType(mstrScreenId, Long)
        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        lobjFrmScreenFields.SetLocalDatabaseConnections(mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
        lobjFrmScreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB
        lobjFrmScreenFields.Visible = False
        ' The user id is passed only when there is no data instance or the id is positive;
        ' otherwise the dialog keeps its own default.
        If mobjGetDataForStocks Is Nothing = True Or mlngUserId > 0 Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If

        'This is required for PositionSummary            
        RaiseEvent GetColumnProperties(lobjColHeadColl)
        ' Only a handler that assigns the ByRef argument reaches this branch; with no handler the
        ' list's own Columns are persisted below.
        If Not lobjColHeadColl Is Nothing Then
            lstrMessage = lobjFrmScreenFields.PersistInformation(lobjColHeadColl)
            lobjOneData = New RecordSplitter.RecordHelper(lstrMessage)
            MyMessage.Show(lobjOneData.getField(0, 1), "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        Else
            lstrMessage = lobjFrmScreenFields.PersistInformation(Me.Columns)
            MyMessage.Show(lstrMessage, "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)
        End If

        lobjFrmScreenFields = Nothing
        ' In practice the completion event is raised for any non-empty reply.
        If Not (lstrMessage = "") Or lstrMessage = "NULL" Then
            RaiseEvent ColumnResizePositionComplete()
        End If

    End Sub

    ''' <summary>
    ''' Opens the column-selection dialog modally while hiding this control's parent, then raises
    ''' ColumnResizePositionComplete whatever the user chose, so the owner reloads the layout.
    ''' </summary>
    Private Sub mntSelectColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click

        Dim lobjFrmScreenFields As New frmScreenFields

        lobjFrmScreenFields.ScreenId = CType(mstrScreenId, Long)
        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        If mobjGetDataForStocks Is Nothing = True Or mlngUserId > 0 Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If
        lobjFrmScreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        ' Hide the parent of this control
        Parent.Visible = False

        ' The string screen id is compared with the number 86 by VB conversion; only for that id
        ' does the dialog also receive this list's live columns.
        If mstrScreenId = 86 Then
            lobjFrmScreenFields.ColumnsForNetPosition = Columns
        End If

        ' The parent is made visible again only after the modal dialog returns; an exception in
        ' ShowDialog would leave it hidden.
        lobjFrmScreenFields.ShowDialog(Me)
        'Make parent visible again
        Parent.Visible = True

        ' This event would be raised in the parent ListView as the parent gets information from the
        ' LDB
        RaiseEvent ColumnResizePositionComplete()


    End Sub

    ''' <summary>
    ''' Checks every row, including a totals row, which the ItemCheck handler then forces back to
    ''' unchecked.
    ''' </summary>
    Private Sub mntSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click
        Dim lobjItem As ListViewItem
        If Items.Count > 0 Then
            For Each lobjItem In Items
                lobjItem.Checked = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every row in the list.
    ''' </summary>
    Private Sub mntDeSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click
        Dim lobjItem As ListViewItem
        If Items.Count > 0 Then
            For Each lobjItem In Items
                lobjItem.Checked = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the context menu each time it opens: visibility first follows DisableRightClick,
    ''' then the Show* properties, and select-all items appear only with checkboxes, multi-select
    ''' and at least one row. The item list is cleared and refilled in a fixed order, then merged
    ''' once with the form's context menu strip.
    ''' </summary>
    Private Sub cmPersistInfo_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Opening
        'nothing to do once the menus are merged
        If mblnismerge = True Then
            Exit Sub
        End If


        'Enable/Disable Menu Item
        Dim blnReturn As Boolean

        ' Every item is hidden when right-click is disabled; the second separator and the checkbox
        ' toggle are hidden in every case.
        blnReturn = mblnDisableRightClick
        mntSaveSettings.Visible = Not blnReturn
        mntSelectColumns.Visible = Not blnReturn
        mntGetColumnsWidth.Visible = Not blnReturn
        mntSaveSettings.Visible = Not blnReturn
        mntSaveToTextFile.Visible = Not blnReturn
        mntMenuItemSeperator1.Visible = Not blnReturn
        mntSelectAll.Visible = Not blnReturn
        mntDeSelectAll.Visible = Not blnReturn
        mntMenuItemSeperator2.Visible = False
        mntToggleCheckBox.Visible = False
        If blnReturn Then Exit Sub


        'Column 
        If Me.Columns.Count > 0 Then
            ' Both column-layout commands need at least one column, so they are greyed out on an
            ' empty list.
            mntSaveSettings.Enabled = True
            mntSelectColumns.Enabled = True
        Else
            mntSaveSettings.Enabled = False
            mntSelectColumns.Enabled = False
        End If

        ' These flags override the visibility set above; mntCopy is shown in every case from here
        ' on.
        mntSaveSettings.Visible = mblnSaveSettings
        mntSelectColumns.Visible = mblnSelectColumns
        mntGetColumnsWidth.Visible = mblnGetColumnsWidth
        mntSaveSettings.Visible = mblnSaveSettings
        mntSaveToTextFile.Visible = mblnSaveToTextFile


        mntCopy.Visible = True
        Dim blnVisible As Boolean

        ' blnVisible starts False, so with checkboxes on but single selection or no rows the
        ' select-all items stay hidden.
        If Me.CheckBoxes = False Then
            blnVisible = False
        Else
            If Me.CheckBoxes = True AndAlso MultiSelect = True AndAlso Me.Items.Count > 0 Then
                blnVisible = True
            End If
        End If

        mntMenuItemSeperator1.Visible = blnVisible
        mntSelectAll.Visible = blnVisible
        mntDeSelectAll.Visible = blnVisible

        ' Clearing and re-adding puts the items back in a fixed order, including any that a
        ' previous opening may have rearranged.
        cmPersistInfo.Items.Clear()
        cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile})
        cmPersistInfo.Items.Add(Me.mntMenuItemSeperator1)
        cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntSelectAll, Me.mntDeSelectAll})
        cmPersistInfo.Items.Add(Me.mntMenuItemSeperator2)
        cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntToggleCheckBox})

        If CheckBoxes = True Then
            mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            mntToggleCheckBox.Text = "Show CheckBoxes"
        End If

        ' Merging needs this control and its form to both have a context menu strip and the form's
        ' strip to have items.
        If Not FindForm() Is Nothing AndAlso Not Me.ContextMenuStrip Is Nothing AndAlso Not FindForm.ContextMenuStrip Is Nothing Then
            If Not FindForm.ContextMenuStrip.Items.Count = 0 Then
                Dim separator As New ToolStripSeparator
                cmPersistInfo.Items.Add(separator)
                Me.cmPersistInfo.AllowMerge = True
                ' After the merge mblnismerge is set, so later openings return at the top and no
                ' longer reapply visibility or rebuild the items.
                ToolStripManager.Merge(FindForm.ContextMenuStrip, cmPersistInfo)
                mblnismerge = True
                cmPersistInfo.Items.Add(separator)
            End If
        End If
        ' Assigning the rebuilt strip makes it the control's context menu for the next right-click
        ' as well.
        Me.ContextMenuStrip = cmPersistInfo
    End Sub

    ''' <summary>
    ''' Copies the selected rows as text, one line per row, with a comma after every visible cell
    ''' (so each line ends with a comma); columns of width 0 are left out. Any error is silently
    ''' ignored.
    ''' </summary>
    Private Sub copySelitemsToClipboard()
        Dim MystringBuilder As New System.Text.StringBuilder
        Dim lintCount As Short
        Try

            If Items.Count > 0 Then

                For Each lobjListitem As ListViewItem In Me.SelectedItems
                    For lintCount = 0 To lobjListitem.SubItems.Count - 1
                        ' The width test uses the subitem index as a column index, so each cell is
                        ' judged by the column it sits under.
                        If Me.Columns(lintCount).Width > 0 Then
                            MystringBuilder.Append(lobjListitem.SubItems(lintCount).Text + ",")
                        End If
                    Next
                    MystringBuilder.Append(vbNewLine)
                Next


                ' Passing True asks the clipboard to keep the data after the application exits.
                System.Windows.Forms.Clipboard.SetDataObject(MystringBuilder.ToString(), True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a file name and writes the header (unless skipped) and all rows as comma-separated
    ''' text, leaving out zero-width columns and, unless SaveCheckBoxColumn is set, the checkbox
    ''' column. A .csv file is then opened in Excel and a .txt file in Notepad.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)
        ' Raised before anything else, so a handler can refresh the rows that will be written.
        RaiseEvent RefreshListView()
        Dim lobjStreamWriter As StreamWriter = Nothing
        Dim lobjSaveFielDailog As New SaveFileDialog
        Dim lstrExcelfileLocation As String

        Dim lstrBuilder As New Text.StringBuilder
        Try
            Try
                ' The top-level form's caption is the suggested file name; failing to read it
                ' leaves the name empty.
                lobjSaveFielDailog.FileName = Me.TopLevelControl.Text
            Catch ex As Exception

            End Try
            lobjSaveFielDailog.AddExtension = True
            lobjSaveFielDailog.DefaultExt = "*.csv"
            lobjSaveFielDailog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
            lobjSaveFielDailog.InitialDirectory = Application.StartupPath
            ' Cancelling the dialog leaves the method here without writing anything.
            If lobjSaveFielDailog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Catch ex As Exception
            Logger.WriteLog("Error in SaveToTextFile() : " + ex.Message)
        End Try
        Try
            ' CheckPathExists and CheckFileExists are the dialog's validation settings, not
            ' results; CheckPathExists is true by default, so the write goes ahead.
            If lobjSaveFielDailog.CheckPathExists = True Then
                If lobjSaveFielDailog.CheckFileExists = True Then
                End If

                Cursor = Cursors.WaitCursor
                '-------------------------------
                lstrExcelfileLocation = lobjSaveFielDailog.FileName

                ' False for append means an existing file is overwritten.
                lobjStreamWriter = New StreamWriter(lstrExcelfileLocation, False)
                'put the column names in the first row
                If pblnSkipHeader = False Then
                    For Each objColumn As ColumnHeader In Columns
                        If objColumn.Width > 0 Then
                            If lstrBuilder.Length > 0 Then
                                lstrBuilder.Append(",")
                            End If
                            ' When checkboxes are shown and SaveCheckBoxColumn is off, column 0's
                            ' header text is left out; because it is first, no stray comma is
                            ' written for it either.
                            If CheckBoxes = False _
                                    OrElse mblnSaveCheckBoxColumn OrElse objColumn.Index <> 0 _
                                    Then
                                lstrBuilder.Append(objColumn.Text)
                            End If
                        End If
                    Next

                    lobjStreamWriter.WriteLine(lstrBuilder.ToString)
                End If
                ' The builder is emptied whether or not a header line was written, so it can
                ' collect the first data row.
                lstrBuilder.Remove(0, lstrBuilder.Length)
                For Each lobjItem As ListViewItem In Items
                    For lintCount As Integer = 0 To lobjItem.SubItems.Count - 1
                        ' Cells whose column has width 0 are skipped, so the data lines keep the
                        ' same fields as the header line.
                        If Me.Columns(lintCount).Width > 0 Then
                            'skip the check box column unless it is to be saved
                            If lintCount = 0 AndAlso CheckBoxes = True AndAlso Not mblnSaveCheckBoxColumn Then Continue For


                            If lstrBuilder.Length > 0 Then
                                lstrBuilder.Append(",")
                            End If
                            ' Commas inside a value are removed so it cannot split into two
                            ' fields; "1,250" is written as "1250".
                            lstrBuilder.Append(Replace(lobjItem.SubItems(lintCount).Text, ",", ""))
                        End If

                    Next
                    'put the data in the rest of the rows
                    lobjStreamWriter.WriteLine(lstrBuilder.ToString)

                    lstrBuilder.Remove(0, lstrBuilder.Length)
                Next

                lstrBuilder = Nothing

                'flush everyting on the rows
                lobjStreamWriter.Flush()
                'then close the stream
                lobjStreamWriter.Close()
                ' Clearing the reference keeps the Finally block from closing the writer a second
                ' time.
                lobjStreamWriter = Nothing

                Cursor = Cursors.Default
                MyMessage.Show("Data Successfully stored to " & lstrExcelfileLocation, "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)
                Cursor = Cursors.WaitCursor
                ' The extension test compares the last three characters of the path without case,
                ' so both "x.CSV" and "x.csv" open in Excel.
                If Mid(lstrExcelfileLocation, lstrExcelfileLocation.Length - 2, 3).ToUpper = "csv".ToUpper() Then
                    Try
                        ' If Excel cannot be started, Shell throws and the file is opened in
                        ' Notepad instead.
                        Shell("Excel """ & lstrExcelfileLocation & """", AppWinStyle.MinimizedFocus)
                    Catch ex As Exception
                        Shell("Notepad """ & lstrExcelfileLocation & """", AppWinStyle.NormalFocus)
                    End Try
                ElseIf Mid(lstrExcelfileLocation, lstrExcelfileLocation.Length - 2, 3).ToUpper = "txt".ToUpper() Then
                    Shell("Notepad """ & lstrExcelfileLocation & """", AppWinStyle.NormalFocus)
                End If

                Cursor = Cursors.Default

            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Some Error Occured While Saving the File " & vbCrLf & ex.Message, "", MY_TITLE, CommonDialog.CustomDialogIcons.ErrorIcon)
        Finally
            ' Closes the file when writing failed part-way, after the error message has been
            ' shown.
            If Not lobjStreamWriter Is Nothing Then
                lobjStreamWriter.Close()
            End If
        End Try

        Cursor = Cursors.Default
    End Sub


    Private Sub mntSaveToTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click
        SaveToTextFile()
    End Sub

    Private Sub mntCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        Me.copySelitemsToClipboard()
    End Sub

    ''' <summary>
    ''' Writes each column's header and width to the log and shows the same pairs in a message, for
    ''' reading off widths to configure.
    ''' </summary>
    Private Sub mntGetColumnsWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntGetColumnsWidth.Click
        Dim lstrMessage As New System.Text.StringBuilder
        Logger.WriteLog("COLUMN WIDTH")
        Logger.WriteLog("----------------------")


        For Each lobjColumns As System.Windows.Forms.ColumnHeader In Me.Columns
            ' The message gets no separator between entries, while the log gets one line per
            ' column.
            lstrMessage.Append(lobjColumns.Text + " = " & lobjColumns.Width)
            Logger.WriteLog(lobjColumns.Text + " = " & lobjColumns.Width)
        Next

        Logger.WriteLog("----------------------")

        MyMessage.Show(lstrMessage.ToString, "", MY_TITLE, CommonDialog.CustomDialogIcons.Information)


    End Sub

    ''' <summary>
    ''' Kept, not handed to the list view, whose label edits are all cancelled below: Mono starts a label edit when a
    ''' selected row is clicked, and ends it pumping that click's mouse-up, which fails the click (ItemsMouseDown's
    ''' "Object reference not set").
    ''' </summary>
    Public Shadows Property LabelEdit As Boolean

    Private Sub InheritedList_BeforeLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles Me.BeforeLabelEdit
        e.CancelEdit = True
    End Sub

    ''' <summary>
    ''' Applies the given back colour, fore colour and font to every cell of one row. An empty
    ''' colour (the Color passed as Nothing) or a null font leaves that property unchanged.
    ''' </summary>
    Public Sub CustomizeInheritedListRow(ByVal rowNum As Integer, ByVal pobjBackColor As Color, ByVal pobjForeColor As Color, ByVal pobjFont As Font)
        Dim i As Integer = 0

        Try
            ' An index beyond the last row throws inside the Try and is only logged.
            If rowNum <= Me.Items.Count Then
                While i < Me.Items(rowNum).SubItems.Count
                    If pobjBackColor.Equals(Nothing) = False Then Me.Items(rowNum).SubItems(i).BackColor = pobjBackColor
                    If pobjForeColor.Equals(Nothing) = False Then Me.Items(rowNum).SubItems(i).ForeColor = pobjForeColor
                    If Not pobjFont Is Nothing Then Me.Items(rowNum).SubItems(i).Font = pobjFont
                    ' Only the increment matters here; i rises by one per pass and the Math.Min
                    ' result is discarded.
                    Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
                End While
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in CustomizeInheritedListRow : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Colours only odd-numbered rows, so row 3 gets the colour and row 2 is left as it is; there
    ''' is no range check, so a bad index throws to the caller.
    ''' </summary>
    Public Sub setRowColor(ByVal rowNum As Integer, ByVal colr As System.Drawing.Color)
        Dim i As Integer = 0

        While i < Me.Items(rowNum).SubItems.Count
            ' rowNum Mod 2 <> 0 selects odd rows, including negative odd numbers.
            If rowNum Mod 2 <> 0 Then
                Me.Items(rowNum).SubItems(i).BackColor = colr
            End If
            Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
        End While

    End Sub
    ''' <summary>
    ''' Odd rows get the given colour and even rows a fixed back colour; column 0 then gets its own
    ''' fixed fore and back colours in every row, overriding both.
    ''' </summary>
    Public Sub setColColor(ByVal rowNum As Integer, ByVal colNum As Integer, ByVal colr As System.Drawing.Color)
        If rowNum Mod 2 <> 0 Then
            Me.Items(rowNum).SubItems(colNum).BackColor = colr
        Else
            Me.Items(rowNum).SubItems(colNum).BackColor = System.Drawing.Color.FromArgb(248, 248, 248)
        End If

        If colNum = 0 Then
            Me.Items(rowNum).SubItems(colNum).ForeColor = System.Drawing.Color.FromArgb(128, 0, 64)
            Me.Items(rowNum).SubItems(colNum).BackColor = System.Drawing.Color.FromArgb(197, 197, 182)
        Else
            Me.Items(rowNum).SubItems(colNum).ForeColor = System.Drawing.Color.FromArgb(20, 20, 20)
        End If

    End Sub
    ''' <summary>
    ''' Sets one cell to the given back colour with a fixed fore colour, whatever the row's parity.
    ''' </summary>
    Public Sub setColColorHL(ByVal rowNum As Integer, ByVal colNum As Integer, ByVal colr As System.Drawing.Color)
        Me.Items(rowNum).SubItems(colNum).BackColor = colr
        Me.Items(rowNum).SubItems(colNum).ForeColor = System.Drawing.Color.FromArgb(255, 255, 255)
    End Sub

    ''' <summary>
    ''' Returns the cell under the named column (matched trimmed and case-insensitive) for the
    ''' single checked row when checkboxes are on, otherwise for the single selected row. It returns
    ''' Nothing when nothing or more than one row qualifies, when no column matches, or on any
    ''' error.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        Try
            If Not pstrColumnHeader Is Nothing Then
                ' A checked row takes priority; if no column match is found there, the selected
                ' row is tried next.
                If Me.CheckBoxes = True Then
                    If Me.CheckedItems.Count = 1 Then
                        For Each lobjColHeader As ColumnHeader In Columns
                            If lobjColHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                                Return CType(CheckedItems(0).SubItems(CType(lobjColHeader.Index, Integer)), ListViewItem.ListViewSubItem).Text
                            End If
                        Next
                    End If
                End If
                If SelectedItems.Count = 1 Then
                    For Each lobjColHeader As ColumnHeader In Columns
                        If lobjColHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            Return CType(Me.SelectedItems(0).SubItems(CType(lobjColHeader.Index, Integer)), ListViewItem.ListViewSubItem).Text
                        End If
                    Next
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This function  retrieves index for the columns with two names
    ''' </summary>
    ''' <param name="pstrColumnHeader"> primary Column name</param>
    ''' <param name="pstrAlternateNM">Alternate Column name</param>
    ''' <returns>column index</returns>
    ''' <remarks>It also takes care when primary column name passed, fails to find a column and is replaced with alternate column name.</remarks>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Integer
        ' Returns -999 when neither name matches; an exception, such as a null alternate name,
        ' returns Nothing, which as an Integer is 0 and so looks like the first column.
        Try
            Dim lintColIndex As Integer = -999
            For Each lobjColHeader As ColumnHeader In Columns
                If lobjColHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse lobjColHeader.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lintColIndex = lobjColHeader.Index
                    Exit For
                End If
            Next
            'there can be a column with index 0
            Return lintColIndex
        Catch ex As Exception
            ' Nothing converts to 0 for an Integer return value.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Looks up a column by header text, trimmed and case-insensitive; -999 means not found, and an
    ''' exception (for example a null name) returns 0.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        Try
            Dim lintColIndex As Integer = -999
            For Each lobjColHeader As ColumnHeader In Columns
                If lobjColHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                    lintColIndex = lobjColHeader.Index
                    Exit For
                End If
            Next
            Return lintColIndex
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Despite the name, this returns the named column's text for every row, selected or not; the
    ''' array always has one slot per row.
    ''' </summary>
    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        ' When the column is not found or the name is null, the array comes back with all entries
        ' left as Nothing.
        Dim larrColumType() As String = New String(Items.Count() - 1) {}
        Dim lintColIndex As Integer = -999
        Try

            If Not pstrColumnHeader Is Nothing Then
                For Each lobjColHeader As ColumnHeader In Columns
                    If lobjColHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                        lintColIndex = lobjColHeader.Index
                        Exit For
                    End If
                Next

                'there can be a column with index 0
                If lintColIndex <> -999 Then
                    ' The column index found above is used as the subitem index, so rows with
                    ' fewer subitems throw and the method returns Nothing.
                    For lintCount As Integer = 0 To Items.Count - 1
                        larrColumType(lintCount) = Items(lintCount).SubItems(lintColIndex).Text
                    Next
                End If

            End If
            Return larrColumType
        Catch exc As Exception
            Return Nothing
        End Try
    End Function

    ' ADD FOR COLOR CHANGE
    Public Shared Property ListColorController() As MyColorConfiguration.ColorController
    ''' <summary>
    ''' Global switch read by ApplyColorToListView; setting it False turns colouring off for all
    ''' lists.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True

    ''' <summary>
    ''' Colours rows by the rules the shared colour controller returns for the owning form's name;
    ''' -1 repaints every row, any other value one row. Rules are ordered by priority so that, where
    ''' several match a row, the lowest priority number is applied last and wins. Any error ends the
    ''' pass and is logged.
    ''' </summary>
    Public Sub ApplyColorToListView(Optional ByVal pintRowNum As Int16 = -1)
        If (USE_COLORS) Then
            'Load Column priorities to form collection
            Dim lintColumnId As Integer
            Try
                ' FindForm must return a form here; when the list is not yet on one the exception
                ' is logged and nothing is coloured.
                Dim lstrFormName As String = FindForm.Name
                If lstrFormName = "frmOrdTrdSummary" Then
                    lstrFormName = "frmListOrders"
                End If
                ' ListColorController must be assigned by the owner before colouring runs;
                ' otherwise the call fails and the pass is only logged.
                Dim lenmColorColl As MyColorConfiguration.ColorInfoCollection = ListColorController.GetInfo(lstrFormName)
                Dim lintLoop As Integer
                Dim larrColorInfo As MyColorConfiguration.ColorInfo()
                Dim lqueColorInfo As Queue = Nothing
                ' No rules, or an empty rule set, leaves the row colours as they are.
                If Not lenmColorColl Is Nothing AndAlso lenmColorColl.Count > 0 Then
                    lintLoop = lenmColorColl.Count
                    ' ReDim with count + 1 gives count + 2 slots (0 to count + 1); 2 rules give
                    ' slots 0 to 3.
                    ReDim larrColorInfo(lintLoop + 1)

                    'Put color info into array accprding to their priority
                    For Each lobjColorInfo As MyColorConfiguration.ColorInfo In lenmColorColl
                        ' Each rule goes into the slot named by its priority; a rule whose slot is
                        ' already taken or whose priority is too high waits in the queue. Two
                        ' rules with priority 1 put the first in slot 1 and queue the second.
                        If lobjColorInfo.Priority <= larrColorInfo.Length AndAlso larrColorInfo(lobjColorInfo.Priority) Is Nothing Then
                            larrColorInfo(lobjColorInfo.Priority) = lobjColorInfo
                        Else
                            If lqueColorInfo Is Nothing Then
                                lqueColorInfo = New Queue
                            End If
                            lqueColorInfo.Enqueue(lobjColorInfo)
                        End If
                    Next

                    'Put (by clauses with priority higher than number of rows) at seats of (duplicate or null priority)
                    If Not lqueColorInfo Is Nothing Then
                        ' Queued rules fill the empty slots from 1 upward in queue order, so the
                        ' duplicate priority-1 rule above ends in slot 2 if that is free; slot 0
                        ' is never filled from the queue.
                        For lintCount As Integer = 1 To lintLoop + 1
                            If larrColorInfo(lintCount) Is Nothing AndAlso lqueColorInfo.Count > 0 Then
                                larrColorInfo(lintCount) = lqueColorInfo.Dequeue
                            End If
                        Next

                    End If

                    'Reverse the array - So if values clashes rt value is put else lt
                    Array.Reverse(larrColorInfo)

                    'Now function calls can be made in reverse order of priority
                    'it helps writing condition like -  If condition for priority(n) Then color (n) Else If condition for priority(n - 1) Then color(n - 1)
                    For Each lobjColorInfo As MyColorConfiguration.ColorInfo In larrColorInfo
                        ' Reversed, slots run from the highest priority number down: with rules in
                        ' slots 1 and 2, the slot-2 rule is applied first and the slot-1 rule
                        ' overwrites it on rows both match.
                        If Not lobjColorInfo Is Nothing Then
                            ' A rule targets a column either by its numeric ColumnId or by header
                            ' text, as selected by the rule's ColumnId flag.
                            lintColumnId = GetColumnIndex(lobjColorInfo.ColumnIdentifier, lobjColorInfo.ColumnId)
                            If lintColumnId >= 0 Then 'Apply color only on lists which have the particular column

                                ' Rows are counted with mintNumberOfRecords, so it must not exceed
                                ' Items.Count or the indexing throws and ends the pass.
                                If pintRowNum = -1 Then 'Repaint full List
                                    If (mblnTotalIncluded = True) Then
                                        ' Stopping one row short assumes the totals row is the
                                        ' last row; it then colours whole items, not individual
                                        ' cells.
                                        For lintCount As Integer = 0 To mintNumberOfRecords - 2 'Dont apply color to Total Row
                                            If (CompareValues(lobjColorInfo.ComparisonCondition, Items(lintCount).SubItems(lintColumnId).Text.ToString, lobjColorInfo.CompareValue)) Then
                                                Try
                                                    If lobjColorInfo.BackColor.Equals(Nothing) = False Then Items(lintCount).BackColor = lobjColorInfo.BackColor
                                                    If lobjColorInfo.Equals(Nothing) = False Then Items(lintCount).ForeColor = lobjColorInfo.ForeColor
                                                Catch ex As Exception
                                                    Logger.WriteLog("Error in ApplyColorToListView while setting color: " & ex.Message)
                                                End Try
                                            End If
                                        Next
                                    Else
                                        ' Without totals each matching row is coloured cell by
                                        ' cell, which also applies the rule's font.
                                        For lintCount As Integer = 0 To mintNumberOfRecords - 1
                                            If (CompareValues(lobjColorInfo.ComparisonCondition, Items(lintCount).SubItems(lintColumnId).Text.ToString, lobjColorInfo.CompareValue)) Then
                                                ' CustomizeInheritedListRow leaves a colour
                                                ' unchanged when the rule's colour is empty.
                                                CustomizeInheritedListRow(lintCount, lobjColorInfo.BackColor, lobjColorInfo.ForeColor, lobjColorInfo.Font)
                                            End If
                                        Next
                                    End If

                                Else 'Paint a single row
                                    ' A single-row repaint sets item colours directly and does not
                                    ' apply the rule's font, unlike the full repaint without
                                    ' totals.
                                    If (CompareValues(lobjColorInfo.ComparisonCondition, Items(pintRowNum).SubItems(lintColumnId).Text.ToString, lobjColorInfo.CompareValue)) Then
                                        Try
                                            If lobjColorInfo.BackColor.Equals(Nothing) = False Then Items(pintRowNum).BackColor = lobjColorInfo.BackColor
                                            If lobjColorInfo.Equals(Nothing) = False Then Items(pintRowNum).ForeColor = lobjColorInfo.ForeColor
                                        Catch ex As Exception
                                            Logger.WriteLog("Error in ApplyColorToListView while setting color: " & ex.Message)
                                        End Try
                                    End If

                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in ApplyColorToListView : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' When matching by id, the cast requires every column to be a MyColumnHeader as
    ''' FillListViewColumns creates; any other column type throws and ends the calling colour pass.
    ''' Returns -1 when nothing matches.
    ''' </summary>
    Private Function GetColumnIndex(ByVal pstrColumnIdentifier As String, ByVal pblnIsColumnId As Boolean) As Integer
        If pblnIsColumnId Then
            For lintCount As Integer = 0 To Columns.Count - 1
                ' Convert.ToInt16 throws on a non-numeric identifier, which also ends the calling
                ' colour pass.
                If CType(Columns(lintCount), MyColumnHeader).ColumnId = Convert.ToInt16(pstrColumnIdentifier) Then
                    Return Columns(lintCount).Index
                End If
            Next
        Else
            For lintCount As Integer = 0 To Columns.Count - 1
                If Columns(lintCount).Text.Trim.ToUpper = pstrColumnIdentifier.Trim.ToUpper Then
                    Return Columns(lintCount).Index
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Evaluates one colour rule against a cell; relational operators compare as whole integers and
    ''' an unknown operator gives Nothing, which is False.
    ''' </summary>
    Private Function CompareValues(ByVal pstrCompareCondition As String, ByVal pstrLHSValue As String, ByVal pstrRHSValue As String) As Boolean
        Select Case pstrCompareCondition
            Case "="
                ' non numeric values are compared as strings ignoring case
                If Not IsNumeric(pstrLHSValue) AndAlso Not IsNumeric(pstrRHSValue) Then
                    ' String.Compare returns 0 for equal text, and Convert.ToBoolean(0) is False,
                    ' so Not gives True; " BUY" and "buy" match, ignoring case and outer spaces.
                    Return Not Convert.ToBoolean(String.Compare(pstrLHSValue.Trim, pstrRHSValue.Trim, True))
                Else
                    ' When either side is numeric the texts are compared exactly, so "1.0" and "1"
                    ' do not match.
                    Return pstrLHSValue = pstrRHSValue
                End If

            Case ">"
                ' A blank cell counts as 0 for all relational operators, so a blank cell matches
                ' "< 5".
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                ' Convert.ToInt32 throws on text like "2.5", which propagates and ends the calling
                ' colour pass.
                Return Convert.ToInt32(pstrLHSValue) > Convert.ToInt32(pstrRHSValue)
            Case "<"
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return Convert.ToInt32(pstrLHSValue) < Convert.ToInt32(pstrRHSValue)
            Case "<="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return Convert.ToInt32(pstrLHSValue) <= Convert.ToInt32(pstrRHSValue)
            Case ">="
                If pstrLHSValue.Trim.Length = 0 Then
                    pstrLHSValue = "0"
                End If
                Return Convert.ToInt32(pstrLHSValue) >= Convert.ToInt32(pstrRHSValue)
            Case Else
                Return Nothing
        End Select
    End Function

    Private mblnStopFlicker As Boolean = False

    ''' <summary>
    ''' When true, WndProc erases the background itself and keeps the rows set through ItemToFreeze
    ''' and LastItemToFreeze out of the erased area.
    ''' </summary>
    Public Property stopFlicker As Boolean
        Get
            Return mblnStopFlicker
        End Get
        Set(value As Boolean)

            mblnStopFlicker = value

        End Set
    End Property
    ''' <summary>
    ''' Merges the form's old-style ContextMenu into this control's own, between two separators,
    ''' each time the parent changes and both menus exist with items on the form's side.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If (Not Me.FindForm() Is Nothing AndAlso Not Me.ContextMenu Is Nothing AndAlso Not Me.FindForm.ContextMenu Is Nothing) Then
            If (Not Me.FindForm.ContextMenu.MenuItems.Count = 0) Then
                'context menu items added
                Me.ContextMenu.MenuItems.Add("-")
                Me.ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
                Me.ContextMenu.MenuItems.Add("-")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only flips the checkbox display; the menu item's caption follows on the next context-menu
    ''' opening.
    ''' </summary>
    Private Sub mntToggleCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.Click
        CheckBoxes = Not CheckBoxes
    End Sub
    ''' <summary>
    ''' Runs when the item's drop-down opens and sets the list's own Text property.
    ''' </summary>
    Private Sub mntToggleCheckBox_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntToggleCheckBox.DropDownOpening
        If CheckBoxes Then
            Me.Text = "Hide CheckBoxes"
        Else
            Me.Text = "Show CheckBoxes"
        End If
    End Sub

    Dim mobjItemToFreeze As ListViewItem = Nothing

    Dim mobjLastItem As ListViewItem = Nothing



    ''' <summary>
    ''' Row whose area the custom background erase leaves untouched while stopFlicker is on;
    ''' LastItemToFreeze below adds a second such row.
    ''' </summary>
    Public WriteOnly Property ItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            mobjItemToFreeze = value
        End Set
    End Property

    Public WriteOnly Property LastItemToFreeze() As ListViewItem
        Set(ByVal value As ListViewItem)
            mobjLastItem = value
        End Set
    End Property
    ''' <summary>
    ''' 20 is the Win32 WM_ERASEBKGND (erase background) message number.
    ''' </summary>
    Dim WM_ERASEBKGND As Integer = 20
    ''' <summary>
    ''' With stopFlicker on, background-erase messages are handled here and never reach the base
    ''' class; all other messages, and every message when stopFlicker is off, go to the base list
    ''' view.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim pcolBackColor As Color

        If mblnStopFlicker Then
            If m.Msg = WM_ERASEBKGND Then
                Try
                    ' A disabled list is filled with the system Control colour instead of its own
                    ' BackColor.
                    pcolBackColor = CType(IIf(Me.Enabled, BackColor, System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)), Color)
                    ' For this message WParam carries the device context to paint on.
                    Dim g As Graphics = Graphics.FromHdc(m.WParam)
                    ' The excluded rectangle starts 2 pixels right of the row's left edge and is 2
                    ' pixels narrower, so only that small strip of the row is still erased.
                    If Not mobjItemToFreeze Is Nothing Then
                        g.ExcludeClip(New Rectangle(mobjItemToFreeze.Bounds.Left + 2, mobjItemToFreeze.Bounds.Top, mobjItemToFreeze.Bounds.Width - 2, mobjItemToFreeze.Bounds.Height))
                    End If
                    If Not mobjLastItem Is Nothing Then
                        g.ExcludeClip(New Rectangle(mobjLastItem.Bounds.Left + 2, mobjLastItem.Bounds.Top, mobjLastItem.Bounds.Width - 2, mobjLastItem.Bounds.Height))
                    End If

                    Dim backBrush As SolidBrush = New SolidBrush(pcolBackColor)
                    ' Filling the remaining clip region paints everything except the excluded
                    ' rows; errors are swallowed so painting never throws.
                    g.FillRegion(backBrush, g.Clip)
                    g.Dispose()
                    backBrush.Dispose()
                Catch ex As Exception

                End Try

            Else
                MyBase.WndProc(m)
            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    ''' <summary>
    ''' Called through the shared FontSettingsChanged event, so a new ListViewFont reaches every
    ''' subscribed list; it writes the base Font directly and bypasses the overridden setter.
    ''' </summary>
    Private Sub HandleFontSettingsChanged()
        MyBase.Font = mobjFont
    End Sub


End Class
