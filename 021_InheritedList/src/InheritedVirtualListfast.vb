' Loads server result sets into a fast virtual list by turning each data row into an instance of a
' C# class compiled at run time, whose fields Field_0, Field_1 and so on are bound to the columns
' by name. SetMessage and SetMessageForOrderBook read the header through SetColumnMessage and
' FillListViewColumns, build rows with EvaluateExpression and hand them to the base list. Two
' classes are compiled per column layout, one typed and one all-string for the totals row, and
' both are reused until the columns are flagged as changed. insertItem, SetModifiedValueToRecord,
' RemoveObjectAt and RefreshRow then edit single rows under mobjLockObject.
Imports RecordSplitter

Public Class InheritedVirtualListfast

    Public Shared USE_COLORS As Boolean = True
    ''' <summary>
    ''' Shared across all instances. The ListViewFont setter raises it, and every list subscribes in
    ''' Initialize, so one font change is applied to all lists at once.
    ''' </summary>
    Public Shared Event FontSettingsChanged()

    Private mobjOwnerForm As System.Windows.Forms.Form

    ''' <summary>
    ''' Kept as text but converted with CInt when screen fields are loaded, so it must hold a number
    ''' before any column data type is looked up.
    ''' </summary>
    Private mstrScreenId As String
    ''' <summary>
    ''' Copied from the GetDataForStocks singleton in Initialize and passed on to the screen-field
    ''' stores and the settings forms.
    ''' </summary>
    Private mlngUserId As Long
    ''' <summary>
    ''' Chooses the screen-field store: True uses ScreenSQL over the SqlClient connections, and
    ''' False uses Screen over the SQLite connections.
    ''' </summary>
    Private mblnFetchNSaveToLDB As Boolean

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks

    'It will store the total number of columns returned
    Private mintNumberOfColumns As Integer
    'It will store the total number of rows returned
    Private mintNumberOfRecords As Integer

    'To store the details of the columns i.e. Name, Type, Length and position
    Private mobjColumnDetails() As ColumnDetail

    ''' <summary>
    ''' Raised ByRef when column settings are saved, so a host can hand back its own column
    ''' collection; if it stays Nothing, the list's own columns are saved.
    ''' </summary>
    Public Event GetColumnProperties(ByRef lobjColHeaderColl As System.Windows.Forms.ListView.ColumnHeaderCollection)
    ''' <summary>
    ''' Raised after column settings are saved or the column selection form closes, so the host can
    ''' reload its data in the new layout.
    ''' </summary>
    Public Event ColumnResizePositionComplete()
    ''' <summary>
    ''' Raised before any export so that a host can bring the rows up to date first.
    ''' </summary>
    Public Event RefreshListView()

    ''' <summary>
    ''' When True, SetColumnMessage resizes the whole control to its rows and columns through
    ''' SizeToFitGrid.
    ''' </summary>
    Private mblnAutoAdjustSize As Boolean
    Private mintPrevSelectedCol As Integer

    Private mblnAllowTextFileSaveOption As Boolean

    ''' <summary>
    ''' When True, the menu Opening handler hides the settings, export and check-all entries and
    ''' skips the rest of its setup.
    ''' </summary>
    Private mblnDisableRightClick As Boolean

    Private mstrDescription As String = ""
    Private mintIndex As Short = 1

    ''' <summary>
    ''' Passed on to ScreenSQL and frmScreenFields, and used only when FetchNSaveToLDB is True.
    ''' </summary>
    Private mobjScreensCon As SqlClient.SqlConnection
    Private mobjUserScreenFieldsCon As SqlClient.SqlConnection

    ''' <summary>
    ''' These flags pick which context menu entries show when right click is allowed;
    ''' cmPersistInfo_Popup reads them each time the menu opens.
    ''' </summary>
    Private mblnSaveSettings As Boolean = True
    Private mblnSelectColumns As Boolean = True
    Private mblnGetColumnsWidth As Boolean
    Private mblnSaveToTextFile As Boolean = True
    ''' <summary>
    ''' When False and check boxes are on, column 0 is left out of the text-file export and of
    ''' GetAllRecordCommaSepratedSring.
    ''' </summary>
    Private mblnSaveCheckBoxColumn As Boolean
    ''' <summary>
    ''' Mirrors the base IsTotalIncluded. When True, the last row is the totals row: it is built
    ''' from the all-string class and kept out of the check-all and search ranges.
    ''' </summary>
    Private mblnTotalIncluded As Boolean
    ''' <summary>
    ''' -1 means there is no totals row; the ItemCheck handler compares row indexes against this
    ''' value.
    ''' </summary>
    Private mintRowIndexOfTotals As Integer = -1

    ''' <summary>
    ''' AutoAdjust value from the application settings. 0 leaves column widths alone, while 1, 2 and
    ''' 3 each pick a sizing mode in AutoAdjustColumns.
    ''' </summary>
    Private mintAutoAdjust As Integer = 0
    ''' <summary>
    ''' Shared by every instance; the Font setter applies this value whatever value it is given.
    ''' </summary>
    Private Shared mobjFont As System.Drawing.Font
    ''' <summary>
    ''' Set once the form's context menu has been merged in. From then on cmPersistInfo_Popup only
    ''' updates the collapse item and returns.
    ''' </summary>
    Private mblnismerge As Boolean = False

#Region "New in Vs2010 Listview"
    Private _IsLoaded As Boolean

    Private Property IsLoaded() As Boolean
        Get
            Return _IsLoaded
        End Get
        Set(ByVal value As Boolean)
            _IsLoaded = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the first five '~'-separated segments of the last response. Index 1 is split on '|'
    ''' for the column names, and the sixth slot is not written by the Array.Copy calls.
    ''' </summary>
    Private mstrColumnHeader(5) As String
    ''' <summary>
    ''' Serializes full loads and single-row edits. It is created in Initialize, so Initialize must
    ''' run before any SetMessage, insertItem or RefreshRow call.
    ''' </summary>
    Private mobjLockObject As Object

#End Region

    ''' <summary>
    ''' Largest value seen in the column named MaxIdColumnName; it is reset to 0 at the start of
    ''' every load.
    ''' </summary>
    Public Property MaxID() As Long
    ''' <summary>
    ''' Index of that column in the header, found when the row classes are compiled; -1 when no
    ''' header matches.
    ''' </summary>
    Public Property MaxIdColumnIndex() As Integer
    Public Property MaxIdColumnName() As String

    Private mblnStopFlicker As Boolean = False
    Private mobjItemToFreeze As ListViewItem = Nothing
    Private mobjLastItem As ListViewItem = Nothing

    ''' <summary>
    ''' Read by SetContextMenu on every load; False removes the context menu from the control.
    ''' </summary>
    Public Property ShowContextMenu() As Boolean = True

    Private WM_ERASEBKGND As Integer = &H14

    ''' <summary>
    ''' True while the compiled row classes match the current columns. Clearing it, directly or
    ''' through ColumnsChanged, makes the next EvaluateExpression call recompile them.
    ''' </summary>
    Private mblnColumnResizedHandled As Boolean

    ''' <summary>
    ''' Reused to build the C# source for the row classes, and cleared before each class is written.
    ''' </summary>
    Private lobjStringBuilder As New Text.StringBuilder
    ''' <summary>
    ''' The plain members hold the typed row class and the members ending in Last hold the
    ''' all-string totals class. EvaluateExpression fills both, and insertItem relies on the plain
    ''' ones being set.
    ''' </summary>
    Private assembly As Reflection.Assembly, assemblyLast As Reflection.Assembly
    Private compilerResults As System.CodeDom.Compiler.CompilerResults

    Private MyType As Type, MyTypeLast As Type
    Private mobjConstructor() As System.Reflection.ConstructorInfo, mobjConstructorLast() As System.Reflection.ConstructorInfo
    Private mobjInstance As Object, mobjInstanceLast As Object
    Private field() As System.Reflection.FieldInfo, fieldLast() As System.Reflection.FieldInfo

#Region "NEW Screen Fields Table Structure"

    ''' <summary>
    ''' Created lazily by GetScreenFields, one per store, and then kept for the life of the control.
    ''' </summary>
    Private mobjScreens As Global.InheritedList.LocalDb.Screen
    Private mobjScreensSQL As Global.InheritedList.LocalDb.ScreenSQL
    Private mobjSQLLiteScreensCon As Finisar.SQLite.SQLiteConnection
    Private mobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Screen field records, holding either ScreenSQL.ScreenField or Screen.ScreenField items
    ''' depending on FetchNSaveToLDB.
    ''' </summary>
    Private mobjScreenFields As ArrayList
    ''' <summary>
    ''' Cache from the upper-cased, trimmed display name to a C# type name, built once on the first
    ''' GetDataType call.
    ''' </summary>
    Private mobjDisplayName_DataTypeMAP As Hashtable
#End Region

    Private mblnMessageSet As Boolean

    ''' <summary>
    ''' The single screen-fields form while it is open; set back to Nothing when it closes or after
    ''' settings are saved.
    ''' </summary>
    Private lobjFrmScreenFields As frmScreenFields

    ''' <summary>
    ''' Decides whether the colour settings entry shows in the context menu.
    ''' </summary>
    Private mblnShowListviewClolorSettings As Boolean = False

    Private _RetainListViewEvenAfterClosingForm As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Sets up the data singleton, the user id, the lock object and the shared font handler.
        Initialize()

        mntSaveToTextFile.Visible = True
        mntCopy.Visible = True
        Dim appSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Try
            ' A missing or non-integer AutoAdjust setting throws, is logged, and leaves
            ' mintAutoAdjust at 0, so AutoAdjustColumns then does nothing.
            mintAutoAdjust = appSettings.GetValue("AutoAdjust", GetType(System.Int32))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while fetching AutoAdjust from config file. ")
        End Try

    End Sub

    Private Sub Initialize()

        ' Takes the shared data instance and its user id; mlngUserId is later passed to the
        ' screen-field stores and the settings forms.
        mobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        mlngUserId = mobjGetDataForStocks.UserId

        ' Must exist before any load, because every row-changing method locks on it.
        mobjLockObject = New Object

        ' Removing the handler before adding it keeps it attached once per instance, even if
        ' Initialize runs again.
        RemoveHandler InheritedVirtualListfast.FontSettingsChanged, AddressOf HandleFontSettingsChanged
        AddHandler InheritedVirtualListfast.FontSettingsChanged, AddressOf HandleFontSettingsChanged

    End Sub

    Public Sub OwnerForm(ByRef pobjOwnerForm As System.Windows.Forms.Form)

        mobjOwnerForm = pobjOwnerForm

    End Sub

    Public Property stopFlicker() As Boolean
        Get
            Return mblnStopFlicker
        End Get
        Set(ByVal value As Boolean)
            mblnStopFlicker = value
        End Set
    End Property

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

    'E.g. change in font in the settings screen
    Private Sub HandleFontSettingsChanged()

        ' Goes through the overridden Font setter, which applies the shared mobjFont whatever
        ' value is passed.
        Me.Font = mobjFont

    End Sub

    ''' <summary>
    ''' Shared font for every list. Setting a value stores it and raises FontSettingsChanged, so
    ''' each instance reapplies it.
    ''' </summary>
    Public Shared Property ListViewFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal value As Font)

            ' Nothing is ignored, so the shared font cannot be cleared through this property.
            If value IsNot Nothing Then
                mobjFont = value
                RaiseEvent FontSettingsChanged()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Any assigned font is replaced by the shared mobjFont, so all lists use one font. The first
    ''' assignment creates the default font when none is set yet.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)

            'Read font settings
            If mobjFont Is Nothing Then
                ' 11 pixels in regular style, used until ListViewFont is set.
                mobjFont = New Font("Tahoma", 11, FontStyle.Regular, GraphicsUnit.Pixel, 0)
            End If

            MyBase.Font = mobjFont

        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its value and keeps HideSelection False, so the selection stays visible
    ''' when the list loses focus.
    ''' </summary>
    Public Property HideSelection() As Boolean
        Get
            Return MyBase.HideSelection
        End Get
        Set(ByVal value As Boolean)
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

    ''' <summary>
    ''' The setter ignores its value and keeps hover selection off.
    ''' </summary>
    Public Property HoverSelection() As Boolean
        Get
            Return MyBase.HoverSelection
        End Get
        Set(ByVal value As Boolean)
            MyBase.HoverSelection = False
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores its value and keeps full-row selection on.
    ''' </summary>
    Public Property FullRowSelect() As Boolean
        Get
            Return MyBase.FullRowSelect
        End Get
        Set(ByVal value As Boolean)
            MyBase.FullRowSelect = True
        End Set
    End Property

    ''' <summary>
    ''' Lowers the stored record count by one, with no lower bound. Otherwise the count is set from
    ''' header field 2 in SetColumnMessage.
    ''' </summary>
    Public Sub DecrementRecordCount()

        mintNumberOfRecords = mintNumberOfRecords - 1

    End Sub

    ''' <summary>
    ''' Hides the base member of the same name. It returns new ListViewItem copies built from each
    ''' checked model object, so changing them leaves the list as it is.
    ''' </summary>
    Public ReadOnly Property CheckedItems() As ArrayList
        Get
            Dim result As New ArrayList()
            Dim item As Object
            For Each item In MyBase.CheckedObjects
                result.Add(CreateLItemFromOLVItem(item))
            Next
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Works like CheckedItems but for the selected model objects; copySelitemsToClipboard reads
    ''' these copies.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As ArrayList
        Get
            Dim result As New ArrayList()
            Dim item As Object
            For Each item In MyBase.SelectedObjects
                result.Add(CreateLItemFromOLVItem(item))
            Next
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Builds a ListViewItem from a compiled row object. It reads Field_0 up to Field_n-1 by name,
    ''' where n is the number of public fields, and converts each value to text.
    ''' </summary>
    Private Function CreateLItemFromOLVItem(ByVal pobjObject As Object) As System.Windows.Forms.ListViewItem
        Dim lstrOneRow(pobjObject.GetType.GetFields.Length - 1) As String

        For i = 0 To pobjObject.GetType.GetFields.Length - 1
            ' Looks fields up by name rather than by position, so the cell order follows the
            ' Field_ numbering.
            lstrOneRow(i) = pobjObject.GetType.GetField("Field_" & i).GetValue(pobjObject)
        Next

        Dim lobjListViewItem As New System.Windows.Forms.ListViewItem(lstrOneRow, 0)

        Return lobjListViewItem
    End Function

    Public Property ScreenId() As String
        Get
            Return mstrScreenId
        End Get
        Set(ByVal Value As String)
            mstrScreenId = Value
        End Set
    End Property

    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property

    Public Property AutoAdjustSize() As Boolean
        Get
            Return mblnAutoAdjustSize
        End Get
        Set(ByVal Value As Boolean)
            mblnAutoAdjustSize = Value
        End Set
    End Property

    Public Property AllowTextFileSaveOption() As Boolean

        Get

            Return mblnAllowTextFileSaveOption

        End Get

        Set(ByVal Value As Boolean)

            mblnAllowTextFileSaveOption = Value
            ' The menu Opening handler later resets this item from ShowSaveToTextFile and
            ' DisableRightClick, so this setting only holds until the menu opens.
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


    Public Property Title() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    Public Property ControlIndex() As Short
        Get
            Return mintIndex
        End Get
        Set(ByVal Value As Short)
            mintIndex = Value
        End Set
    End Property

    Public Property ShowSaveSettings() As Boolean
        Get
            Return mblnSaveSettings
        End Get
        Set(ByVal value As Boolean)
            mblnSaveSettings = value
        End Set
    End Property

    Public Property ShowSelectColumns() As Boolean
        Get
            Return mblnSelectColumns
        End Get
        Set(ByVal value As Boolean)
            mblnSelectColumns = value
        End Set
    End Property

    Public Property ShowGetColumnsWidth() As Boolean
        Get
            Return mblnGetColumnsWidth
        End Get
        Set(ByVal value As Boolean)
            mblnGetColumnsWidth = value
        End Set
    End Property

    Public Property ShowSaveToTextFile() As Boolean
        Get
            Return mblnSaveToTextFile
        End Get
        Set(ByVal value As Boolean)
            mblnSaveToTextFile = value
        End Set
    End Property

    Public Property TotalIncluded() As Boolean
        Get
            Return mblnTotalIncluded
        End Get
        Set(ByVal value As Boolean)
            mblnTotalIncluded = value

            ' Keeps the base list's own totals flag in step, so the base code sees the same totals
            ' row.
            Me.IsTotalIncluded = value
        End Set
    End Property

    Public Property RowIndexOfTotals() As Integer
        Get
            Return mintRowIndexOfTotals
        End Get
        Set(ByVal value As Integer)
            mintRowIndexOfTotals = value
        End Set
    End Property

#Region "New in Vs2010 Listview"

    ''' <summary>
    ''' Parses the raw response with RecordHelper and loads it through the RecordHelper overload.
    ''' </summary>
    Public Sub SetMessage(ByVal pData As String)

        Dim lRecordObj As New RecordHelper(pData)

        SetMessage(lRecordObj)
    End Sub

#Region "Column Property List of Object Based on Master Table Structure start here  "
    ' Here only with define column as a object list then we need to set value of particular column in row 

    Public Sub SetMessage(ByVal pData As RecordHelper)
        ' Serializes the whole load with insertItem, RemoveObjectAt, RefreshRow and the value
        ' setters, which all lock on the same object.
        SyncLock mobjLockObject

            Dim watch As Stopwatch

            watch = New Stopwatch()
            watch.Start()
            Try
                ' Layout and drawing stay suspended until the Finally block, which runs even if
                ' the load throws.
                Me.SuspendLayout()
                Me.BeginUpdate()  'Disable the listview

                ' Set column header text according to returned string from server 
                '==================================================================
                Array.Copy(pData.GetActualData.Split("~"c), mstrColumnHeader, 5)

                'Set column header as per data return from server on fly 
                SetColumnMessage(pData)

                'Make sure MaxID is set to reflect that a new SetMessage is called 
                MaxID = 0

                ' Reapplies or removes the context menu on every load, according to
                ' ShowContextMenu.
                SetContextMenu()

                'Here will clear all objects from list coll
                Me.ClearObjects()

                Dim lListObjectData As ArrayList
                ' Records 0 to 4 form the header block: status and counts, column names, types,
                ' lengths and positions. Data rows start at record 5, so a response with only the
                ' header leaves the list empty after ClearObjects.
                If pData.records.Length > 5 Then
                    'Exam if actual data recort count is filled by same column count 
                    'else it about to crash 

                    If pData.records(5).Length >= pData.records(1).Length Then

                        lListObjectData = New ArrayList

                        'Here data paste to column according to finding its respective header column 
                        Me.InitializeCache()

                        ' Each data row becomes one compiled-class instance; rows for which
                        ' EvaluateExpression returns Nothing are dropped.
                        For i As Integer = 5 To pData.records.Length - 1

                            'Here will add each records which is a complete column data to be set in to the list of object 

                            Dim lobjOneRow As Object = Nothing

                            ' When a totals row is present, it is the last record and is built
                            ' from the all-string class, so its cells keep the server's text.
                            If (TotalIncluded AndAlso i = pData.records.Length - 1) Then
                                lobjOneRow = EvaluateExpression(pData.records(i), pData.getRecord(1), 2, True, True)
                            Else
                                lobjOneRow = EvaluateExpression(pData.records(i), pData.getRecord(1), 1, False, True)
                            End If

                            If Not (lobjOneRow Is Nothing) Then
                                'Here EvaluateExpression return Null if any error occurs while converting string to actual data type 
                                lListObjectData.Add(lobjOneRow)
                            End If
                        Next

                        ' The rows are handed to the base list in one call; ClearCache then drops
                        ' the item copies built for the old rows.
                        Me.SetObjects(lListObjectData)
                        Me.ClearCache()

                        ' With groups on, the list is rebuilt and repainted so the new rows land
                        ' in their groups.
                        If Me.ShowGroups Then
                            Me.BuildList(False)
                            Me.Invalidate(True)
                        End If
                    End If
                End If

            Catch ex As Exception
                ' A throw anywhere in the load ends here and is only logged. An example is a
                ' response with fewer than five '~' segments, which makes Array.Copy fail. The
                ' list keeps whatever state it had reached.
                Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.Message.ToString())
                Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.StackTrace.ToString())
                If ex.InnerException IsNot Nothing Then
                    Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.InnerException.Message.ToString())
                    Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.InnerException.StackTrace.ToString())
                End If
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(True)
            End Try
            watch.Stop()

            Try
                ' The handlers are removed and re-added on each load, so the top-level form's
                ' FormClosing and Move events call this list once, however many loads run.
                If Me.TopLevelControl IsNot Nothing AndAlso Not CType(Me.TopLevelControl, Form).IsDisposed Then
                    RemoveHandler CType(Me.TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    AddHandler CType(Me.TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing

                    RemoveHandler CType(Me.TopLevelControl, Form).Move, AddressOf ParentFormMove
                    AddHandler CType(Me.TopLevelControl, Form).Move, AddressOf ParentFormMove
                End If

            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error while attaching to the ParentFormClosing event in the listview." & ex.Message)
            End Try

        End SyncLock


    End Sub

    ''' <summary>
    ''' String overload: parses the response and forwards it to the RecordHelper overload with the
    ''' same remarks list and column name.
    ''' </summary>
    Public Sub SetMessageForOrderBook(ByVal pData As String, ByRef plstRemarksCollection As System.Collections.Generic.List(Of String), ByVal pstrNameOfColum As String)

        Dim lRecordObj As New RecordHelper(pData)
        SetMessageForOrderBook(lRecordObj, plstRemarksCollection, pstrNameOfColum)
    End Sub

    Public Sub SetMessageForOrderBook(ByVal pData As RecordHelper, ByRef plstRemarksCollection As System.Collections.Generic.List(Of String), ByVal pstrNameOfColum As String)
        ' Same load as SetMessage, except that rows whose value in column pstrNameOfColum is
        ' already in plstRemarksCollection are left out.
        SyncLock mobjLockObject

            Dim watch As Stopwatch

            watch = New Stopwatch()
            watch.Start()
            ' Unlike SetMessage, this load clears mobjInstance, so the first EvaluateExpression
            ' call recompiles both row classes for this response.
            Try
                Me.SuspendLayout()
                Me.BeginUpdate()  'Disable the listview

                ' Set column header text according to returned string from server 
                '==================================================================
                mobjInstance = Nothing
                Array.Copy(pData.GetActualData().Split("~"c), mstrColumnHeader, 5)

                'Set column header as per data return from server on fly 
                SetColumnMessage(pData)

                'Make sure MaxID is set to reflect that a new SetMessage is called 
                MaxID = 0

                SetContextMenu()


                'Here will clear all objects from list coll
                Me.ClearObjects()

                ' The whole raw response is written to the log on every load.
                Infrastructure.Logger.WriteLog(pData.GetActualData())

                Dim lColoumIndex As Integer
                Try
                    ' A name that matches no header gives -999. Reading that index below then
                    ' throws, and lstrValue stays empty.
                    lColoumIndex = GetColumnIndex(pstrNameOfColum)

                Catch ex As Exception


                End Try


                Dim lListObjectData As ArrayList
                If pData.records.Length > 5 Then
                    'Exam if actual data recort count is filled by same column count 
                    'else it about to crash 

                    If pData.records(5).Length >= pData.records(1).Length Then

                        lListObjectData = New ArrayList

                        'Here data paste to column according to finding its respective header column 
                        Me.InitializeCache()

                        For i As Integer = 5 To pData.records.Length - 1

                            'Here will add each records which is a complete column data to be set in to the list of object 

                            Dim lobjOneRow As Object = Nothing

                            Dim lstrValue As String = ""
                            Try
                                lstrValue = pData.records(i)(lColoumIndex)
                            Catch ex As Exception


                            End Try

                            ' A row is kept when there is no remarks list or when its value is not
                            ' in the list. Example: with lColoumIndex -999 the value is empty, so
                            ' the row is dropped only if the list contains an empty string.
                            If plstRemarksCollection Is Nothing OrElse Not plstRemarksCollection.Contains(lstrValue) Then
                                If (TotalIncluded AndAlso i = pData.records.Length - 1) Then
                                    lobjOneRow = EvaluateExpression(pData.records(i), pData.getRecord(1), 2, True, True)
                                Else
                                    lobjOneRow = EvaluateExpression(pData.records(i), pData.getRecord(1), 1, False, True)
                                End If
                            Else
                                'Remove duplicate records from collection
                                If Not String.IsNullOrEmpty(lstrValue) AndAlso plstRemarksCollection.Count > 200 Then
                                    ' Trims the list to its last 200 entries: with 250 entries,
                                    ' RemoveRange(0, 50) leaves 200. The caller's list object is
                                    ' the one trimmed.
                                    plstRemarksCollection.RemoveRange(0, plstRemarksCollection.Count - 200)
                                    Infrastructure.Logger.WriteLog("In Inherited List : Order Found And Remove from coll : " & lstrValue)
                                End If
                                ' The skipped row is logged and never reaches lListObjectData.
                                Infrastructure.Logger.WriteLog("In Inherited List : Order Found And Remove from List : " & lstrValue)
                            End If

                            If Not (lobjOneRow Is Nothing) Then
                                'Here EvaluateExpression return Null if any error occurs while converting string to actual data type 
                                lListObjectData.Add(lobjOneRow)
                            End If

                        Next

                        Me.SetObjects(lListObjectData)
                        Me.ClearCache()

                        If Me.ShowGroups Then
                            Me.BuildList(False)
                            Me.Invalidate(True)
                        End If
                    End If
                End If

            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.Message.ToString())
                Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.StackTrace.ToString())
                If ex.InnerException IsNot Nothing Then
                    Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.InnerException.Message.ToString())
                    Infrastructure.Logger.WriteLog("Error in SetMessage of FastListView " & ex.InnerException.StackTrace.ToString())
                End If
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(True)
            End Try
            watch.Stop()

            Try
                ' If the control has no top-level form yet, CType yields Nothing, the IsDisposed
                ' call throws, and the catch logs it. The handlers are then attached on a later
                ' load.
                If Not CType(Me.TopLevelControl, Form).IsDisposed Then
                    RemoveHandler CType(Me.TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing
                    AddHandler CType(Me.TopLevelControl, Form).FormClosing, AddressOf ParentFormClosing

                    RemoveHandler CType(Me.TopLevelControl, Form).Move, AddressOf ParentFormMove
                    AddHandler CType(Me.TopLevelControl, Form).Move, AddressOf ParentFormMove
                End If

            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error while attaching to the ParentFormClosing event in the listview." & ex.Message)
            End Try

        End SyncLock


    End Sub

    ''' <summary>
    ''' Inverse view of mblnColumnResizedHandled. Setting True tells EvaluateExpression to recompile
    ''' the row classes on its next call.
    ''' </summary>
    Public Property ColumnsChanged() As Boolean
        Set(ByVal value As Boolean)
            mblnColumnResizedHandled = Not value
        End Set
        Get
            Return Not mblnColumnResizedHandled
        End Get
    End Property

    ''' <summary>
    ''' Maps a column display name to the C# type text used in the generated class; for example, a
    ''' DATA_TYPE_DOUBLE field gives " double ". Names not found give " string ". The result keeps
    ''' its surrounding spaces, so callers trim it before comparing.
    ''' </summary>
    Private Function GetDataType(ByVal pstrColumnName As String) As String
        If mobjScreenFields Is Nothing Then
            ' Loaded once on first use; GetScreenFields needs ScreenId to be numeric.
            mobjScreenFields = GetScreenFields()
        End If

        Dim lstrDataType As String
        ' Built once. The keys are trimmed, upper-cased display names, and when two fields share a
        ' display name the first one's type wins.
        If mobjDisplayName_DataTypeMAP Is Nothing Then
            mobjDisplayName_DataTypeMAP = New Hashtable
            For i As Integer = 0 To mobjScreenFields.Count - 1
                Dim lobjScreenField As Object
                ' Both store types expose DisplayName and DataType; the cast only picks which
                ' record class the list holds.
                If FetchNSaveToLDB Then
                    lobjScreenField = CType(mobjScreenFields(i), Global.InheritedList.LocalDb.ScreenSQL.ScreenField)
                    If Not mobjDisplayName_DataTypeMAP.Contains(lobjScreenField.DisplayName.Trim.ToUpper) Then
                        mobjDisplayName_DataTypeMAP.Add(lobjScreenField.DisplayName.Trim.ToUpper, GetCSharpDataTypeInStringValue(lobjScreenField.DataType))
                    End If
                Else
                    lobjScreenField = CType(mobjScreenFields(i), Global.InheritedList.LocalDb.Screen.ScreenField)
                    If Not mobjDisplayName_DataTypeMAP.Contains(lobjScreenField.DisplayName.Trim.ToUpper) Then
                        mobjDisplayName_DataTypeMAP.Add(lobjScreenField.DisplayName.Trim.ToUpper, GetCSharpDataTypeInStringValue(lobjScreenField.DataType))
                    End If
                End If
            Next
        End If

        ' A Hashtable returns Nothing for a missing key, and that case falls through to " string
        ' ".
        lstrDataType = mobjDisplayName_DataTypeMAP(pstrColumnName.Trim.ToUpper)
        If Not String.IsNullOrWhiteSpace(lstrDataType) Then
            Return lstrDataType
        End If
        Return " string "
    End Function

    ''' <summary>
    ''' Dates and date-times become DateTime, integers become long and doubles become double.
    ''' Time-only and any other type stay string, so their text is shown as received.
    ''' </summary>
    Private Function GetCSharpDataTypeInStringValue(ByVal pintDataType As Integer) As String
        Dim lstrDataType As String
        Select Case pintDataType
            Case ScreensConstants.DataType.DATA_TYPE_DATE, ScreensConstants.DataType.DATA_TYPE_DATE_TIME, ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME, ScreensConstants.DataType.DATA_TYPE_PURE_DATE
                lstrDataType = " DateTime "
            Case ScreensConstants.DataType.DATA_TYPE_TIME, ScreensConstants.DataType.DATA_TYPE_PURE_TIME
                lstrDataType = " string "
            Case ScreensConstants.DataType.DATA_TYPE_INTEGER
                lstrDataType = " long "
            Case ScreensConstants.DataType.DATA_TYPE_DOUBLE
                lstrDataType = " double "
            Case Else
                lstrDataType = " string "
        End Select
        Return lstrDataType
    End Function

    ''' <summary>
    ''' Creates the store that matches FetchNSaveToLDB on the first call and returns its
    ''' ScreenFieldsArray. CInt throws if ScreenId is not numeric.
    ''' </summary>
    Private Function GetScreenFields() As ArrayList
        Dim lobjScreenFields As ArrayList
        If Not mblnFetchNSaveToLDB Then
            If mobjScreens Is Nothing Then
                mobjScreens = New Global.InheritedList.LocalDb.Screen(mlngUserId, CInt(mstrScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
            End If
            lobjScreenFields = mobjScreens.ScreenFieldsArray
        Else
            If mobjScreensSQL Is Nothing Then
                mobjScreensSQL = New Global.InheritedList.LocalDb.ScreenSQL(mlngUserId, CInt(mstrScreenId), mobjScreensCon, mobjUserScreenFieldsCon)
            End If
            lobjScreenFields = mobjScreensSQL.ScreenFieldsArray
        End If
        Return lobjScreenFields
    End Function

    ''' <summary>
    ''' Turns one record into a row object. On the first call, or after ColumnsChanged or an error,
    ''' it compiles two classes from pstrColumnNames: a typed DynamicClass and an all-string one for
    ''' the totals row. pblnIsLast selects the totals class, and isFirst allows one
    ''' recompile-and-retry when a value cannot be stored. It returns the new instance, or Nothing
    ''' when the totals row fails outside a single field.
    ''' </summary>
    Public Function EvaluateExpression(ByVal pstrRecord() As String, ByVal pstrColumnNames() As String, ByVal pintNoOfFieldToDeducted As Integer, ByVal pblnIsLast As Boolean, ByVal isFirst As Boolean) As Object
        Dim lobjBindingFlags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.InvokeMethod

        ' Recompiles only when no instance exists yet or the column layout has been flagged as
        ' changed; otherwise the existing types and field arrays are reused.
        If mobjInstance Is Nothing OrElse Not mblnColumnResizedHandled Then
            lobjStringBuilder.Clear()
            lobjStringBuilder.AppendLine("using System;  public class DynamicClass {")
            ' Found by an exact header text match; if the name appears twice, the later index
            ' wins.
            MaxIdColumnIndex = -1
            For i As Integer = 0 To pstrColumnNames.Length - 1
                If pstrColumnNames(i) = MaxIdColumnName Then
                    MaxIdColumnIndex = i
                End If
                ' Each column adds a line such as "public  long  Field_3;", with the type taken
                ' from GetDataType. The field names match the aspect names that
                ' FillListViewColumns gives the columns.
                lobjStringBuilder.AppendLine("public " & GetDataType(pstrColumnNames(i)) & " Field_" & i.ToString() & ";")
            Next
            lobjStringBuilder.AppendLine("}")
            ' Compiles in memory through CompileScript; any compile error aborts the whole load
            ' through the exception.
            compilerResults = CompileScript(lobjStringBuilder.ToString())
            If compilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException("Expression has a syntax error.")
            End If
            assembly = compilerResults.CompiledAssembly
            MyType = assembly.GetType("DynamicClass")
            ' The field arrays are taken once here and then indexed by column position for every
            ' row.
            field = MyType.GetFields(lobjBindingFlags)
            mobjConstructor = MyType.GetConstructors()

            'All string fields for the total row
            lobjStringBuilder.Clear()
            ' The totals class has only string fields, so it needs no using line.
            lobjStringBuilder.AppendLine("public class DynamicClass {")
            For i As Integer = 0 To pstrColumnNames.Length - 1
                lobjStringBuilder.AppendLine("public string  Field_" & i.ToString() & ";")
            Next
            lobjStringBuilder.AppendLine("}")
            compilerResults = CompileScript(lobjStringBuilder.ToString())
            If compilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException("Expression has a syntax error.")
            End If
            assemblyLast = compilerResults.CompiledAssembly
            MyTypeLast = assemblyLast.GetType("DynamicClass")
            fieldLast = MyTypeLast.GetFields(lobjBindingFlags)
            mobjConstructorLast = MyTypeLast.GetConstructors()
            ' Marks the compiled classes as matching the columns until something clears the flag
            ' again.
            mblnColumnResizedHandled = True
        End If

        ' Cleared for every row. Only the totals path below adds to it, recording the index and
        ' header text of each numeric cell.
        ColumnIndexCollection.Clear()

        If pblnIsLast Then
            ' A fresh totals instance. Only cells that are non-blank and numeric are written; the
            ' other fields stay Nothing.
            mobjInstanceLast = mobjConstructorLast(0).Invoke(Nothing)
            Try
                For i As Integer = 0 To fieldLast.Length - 1
                    Try
                        If pstrRecord.Length > i AndAlso pstrRecord(i).Trim.Length > 0 AndAlso IsNumeric(pstrRecord(i).Trim) Then
                            ' Reads Me.Columns(i), so the list needs at least as many columns as
                            ' the totals class has fields.
                            ColumnIndexCollection.Add(i, Me.Columns(i).Text.Trim)
                            fieldLast(i).SetValue(mobjInstanceLast, pstrRecord(i), System.Reflection.BindingFlags.SetField, Nothing, Nothing)
                        End If
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("1 Error in evaluateexpression. Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value [" & pstrRecord(i) & "]")
                        Infrastructure.Logger.WriteLog("1 Error in evaluateexpression." & ex.Message)
                        Infrastructure.Logger.WriteLog("1 Error in evaluateexpression." & ex.StackTrace)
                        ' On the first failure, the classes are discarded and the whole row is
                        ' rebuilt by a second call with isFirst False, which recompiles. A failure
                        ' in that call is only logged, so each row gets at most one retry.
                        If isFirst Then
                            mobjInstance = Nothing
                            mblnColumnResizedHandled = False
                            mobjInstanceLast = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                            Exit For
                        End If
                    End Try
                Next
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in EvaluateExpression for the last record. " & ex.Message)
                Infrastructure.Logger.WriteLog("Error in EvaluateExpression for the last record. " & ex.StackTrace)
                Return Nothing
            End Try
            Return mobjInstanceLast
        End If

        ' The typed instance is also kept in mobjInstance; insertItem and later loads rely on it
        ' being non-Nothing to skip recompiling.
        mobjInstance = mobjConstructor(0).Invoke(Nothing)
        For i As Integer = 0 To field.Length - 1
            Try
                ' Tracks the largest id. Example: with MaxID 0 and ids 12, 40 and 7 arriving in
                ' that order, MaxID ends at 40. The cell text is converted to a number for the
                ' comparison.
                If (MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = i AndAlso MaxID <= pstrRecord(i)) Then
                    MaxID = CLng(pstrRecord(i))
                End If
                'Sometimes the total row's format is changed, e.g. displays zero decimal for qty and 2 for price
                'These formats are changed due to formatting provided at column header
                If field(i).FieldType.ToString = pstrRecord(i).GetType.ToString Then
                    field(i).SetValue(mobjInstance, pstrRecord(i), System.Reflection.BindingFlags.SetField, Nothing, Nothing)
                Else
                    ' Blank cells are skipped, leaving the field at its default, such as 0 for
                    ' long or the minimum DateTime.
                    If pstrRecord(i).Trim.Length > 0 Then
                        field(i).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(i), pstrRecord(i)), System.Reflection.BindingFlags.SetField, Nothing, Nothing)
                    End If
                End If
            Catch ex As ArgumentException
                ' An ArgumentException from SetValue means the value type did not fit the field,
                ' so the converted value is tried once more.
                field(i).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(i), pstrRecord(i)), System.Reflection.BindingFlags.SetField, Nothing, Nothing)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("2 Error in evaluateexpression. Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value " & pstrRecord(i))
                Infrastructure.Logger.WriteLog("2 Error in evaluateexpression." & ex.Message)
                Infrastructure.Logger.WriteLog("2 Error in evaluateexpression." & ex.StackTrace)
                ' Other errors, such as a failed conversion, trigger the same single
                ' recompile-and-retry. The retry's instance is left in mobjInstance and returned
                ' below.
                If isFirst Then
                    mobjInstance = Nothing
                    mblnColumnResizedHandled = False
                    mobjInstanceLast = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                    Exit For
                End If
            End Try
        Next
        Return mobjInstance
    End Function

    ''' <summary>
    ''' Reads the header record. A status above 0 leaves the columns and totals untouched; otherwise
    ''' it sets the record and column counts, decides the totals row and rebuilds the columns.
    ''' Errors are only logged.
    ''' </summary>
    Private Sub SetColumnMessage(ByVal pData As RecordHelper)
        Try
            ' The status is field 0 of record 0; a positive value exits before any column is
            ' changed.
            If System.Convert.ToInt16(pData.getField(0, 0)) > 0 Then
                Exit Sub
            End If

            ' The record count comes from field 2 and the column count from field 3; the column
            ' count sizes mobjColumnDetails.
            mintNumberOfRecords = System.Convert.ToInt32(pData.getField(0, 2))
            mintNumberOfColumns = System.Convert.ToInt16(pData.getField(0, 3))

            ' Field 4 is optional. Example: "3" gives a totals row at index 3 and TotalIncluded
            ' True. A blank is turned into "-1", which, like any negative value, gives -1 and
            ' TotalIncluded False.
            If pData.getRecord(0).Length > 4 Then
                If pData.getField(0, 4).Trim = "" Then
                    pData.setField(0, 4, "-1") 'The Output in this field was missing for some screens
                End If

                mintRowIndexOfTotals = System.Convert.ToInt32(pData.getField(0, 4))
                TotalIncluded = True
                If mintRowIndexOfTotals < 0 Then
                    mintRowIndexOfTotals = -1
                    TotalIncluded = False
                End If
            Else
                TotalIncluded = False
                mintRowIndexOfTotals = -1
            End If

            ' Clears the items and rebuilds the columns with drawing suspended.
            Me.SuspendLayout()
            Me.BeginUpdate()  'Disable the listview
            Me.Items.Clear()
            FillListViewColumns(pData)
            mblnMessageSet = True
            If mblnAutoAdjustSize Then
                SizeToFitGrid()
            End If
            ' Applied after the columns are rebuilt, so the configured AutoAdjust mode works on
            ' the new widths.
            AutoAdjustColumns()
            Me.EndUpdate()
            Me.ResumeLayout(True)

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetMessage Function " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates one column per header column, bound to the compiled field named Field_ plus its
    ''' index. Hidden columns get width 0 rather than being left out, so each column index stays
    ''' equal to its field index.
    ''' </summary>
    Private Sub FillListViewColumns(ByVal pData As RecordHelper)
        'make the total number of columns returned to number of columns
        ReDim mobjColumnDetails(mintNumberOfColumns - 1)

        ' Clear removes the old columns as well as the items before the new set is added.
        Me.Clear()

        Dim i As Integer
        Dim lobjOLVColumn As FasTradeListview.OLVColumn

        For i = 0 To mintNumberOfColumns - 1
            mobjColumnDetails(i) = New ColumnDetail

            mobjColumnDetails(i).Name = pData.getField(1, i)
            ' SetType takes the type code from record 2; Visible and Alignment are read from the
            ' detail afterwards.
            mobjColumnDetails(i).SetType(pData.getField(2, i))
            mobjColumnDetails(i).Length = System.Convert.ToInt16(pData.getField(3, i))
            mobjColumnDetails(i).Position = System.Convert.ToInt16(pData.getField(4, i))

            ' Hidden columns, marked "H", get length 0, and AutoAdjustColumns mode 3 keeps them at
            ' 0.
            If mobjColumnDetails(i).Visible = "H" Then
                mobjColumnDetails(i).Length = 0
            End If

            If mobjColumnDetails(i).Visible <> "H" Then
                ' "L" aligns the column to the left; any other alignment is drawn right-aligned.
                If mobjColumnDetails(i).Alignment = "L" Then
                    lobjOLVColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(i).Name, "Field_" & i.ToString)
                    lobjOLVColumn.Width = System.Convert.ToInt16(mobjColumnDetails(i).Length)
                    lobjOLVColumn.TextAlign = HorizontalAlignment.Left
                    Me.Columns.Add(lobjOLVColumn)
                Else
                    lobjOLVColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(i).Name, "Field_" & i.ToString)
                    lobjOLVColumn.Width = System.Convert.ToInt16(mobjColumnDetails(i).Length)
                    lobjOLVColumn.TextAlign = HorizontalAlignment.Right
                    Me.Columns.Add(lobjOLVColumn)
                End If

            Else
                ' Hidden columns are still added, with width 0, so later columns keep their field
                ' index. Export and copy skip zero-width columns.
                lobjOLVColumn = New FasTradeListview.OLVColumn(mobjColumnDetails(i).Name, "Field_" & i.ToString)
                lobjOLVColumn.Width = 0
                lobjOLVColumn.TextAlign = HorizontalAlignment.Right
                Me.Columns.Add(lobjOLVColumn)
            End If

        Next

    End Sub
#End Region

    ''' <summary>
    ''' Applies the given text filters, drops the cached item copies and rebuilds the list, so only
    ''' matching rows are drawn.
    ''' </summary>
    Public Sub FilterData(ByVal filter As FasTradeListview.TextMatchFilter())

        Me.UpdateColumnFiltering(filter)

        Dim filteredObjects = Me.FilteredObjects
        Me.ClearCache()
        Me.BuildList(False)

        Me.Invalidate(True)

    End Sub

    ''' <summary>
    ''' Splits the saved segment 1 of the last response on "|" into column names. It returns
    ''' Nothing, and logs, when no usable segment is saved.
    ''' </summary>
    Public Function GetColumnHeaders() As String()
        If mstrColumnHeader IsNot Nothing Then
            Try
                If mstrColumnHeader IsNot Nothing AndAlso mstrColumnHeader.Length > 1 AndAlso mstrColumnHeader(1) IsNot Nothing Then
                    Dim lstrColumArr() As String = mstrColumnHeader(1).Split("|"c)
                    Return lstrColumArr
                End If
                Infrastructure.Logger.WriteLog("Error in GetColumnHeaders; most probably the data returned is improper")
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            Infrastructure.Logger.WriteLog("Error in GetColumnHeaders; LastRecordHelper is nothing ")
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Joins the saved segments 1 to 4 with "~", leaving out segment 0. It returns Nothing if
    ''' nothing is saved or a segment is missing.
    ''' </summary>
    Public Function GetHeaderString() As String

        Dim lstrHeaderASCIIString As New System.Text.StringBuilder
        Try
            If mstrColumnHeader IsNot Nothing AndAlso mstrColumnHeader(1) IsNot Nothing Then
                lstrHeaderASCIIString.Append(mstrColumnHeader(1).ToString)
                lstrHeaderASCIIString.Append("~")
                lstrHeaderASCIIString.Append(mstrColumnHeader(2).ToString)
                lstrHeaderASCIIString.Append("~")
                lstrHeaderASCIIString.Append(mstrColumnHeader(3).ToString)
                lstrHeaderASCIIString.Append("~")
                lstrHeaderASCIIString.Append(mstrColumnHeader(4).ToString)

                Return lstrHeaderASCIIString.ToString

            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds up the width of every column, including zero-width hidden ones.
    ''' </summary>
    Private Function SumColumnWidths() As Integer

        Dim lintSumColumnWidth As Integer = 0

        For i As Integer = 0 To Me.Columns.Count - 1
            lintSumColumnWidth = lintSumColumnWidth + Me.Columns(i).Width
        Next
        Return lintSumColumnWidth

    End Function

    ''' <summary>
    ''' Resizes the control to show all rows and columns; with no items it does nothing.
    ''' </summary>
    Public Sub SizeToFitGrid()
        Try
            If Me.Items.Count > 0 Then
                Dim larea As Rectangle
                larea = Me.Items(0).GetBounds(ItemBoundsPortion.Entire)
                ' The width is the column total plus 20 pixels. The height is one row per item,
                ' plus one more row for the header, plus 10 pixels. Example: 5 rows of 18 pixels
                ' give 5*18 + 18 + 10 = 118.
                larea.Width = SumColumnWidths() + 20
                larea.Height = Me.Items.Count * larea.Height + larea.Height + 10
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, larea.Width, larea.Height)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SizeToFitGrid : " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Column 0 is left as it is in every mode. Width -1 sizes a column to its content and -2 sizes
    ''' it to its header, following the WinForms ListView rules.
    ''' </summary>
    Private Sub AutoAdjustColumns()
        'The basic idea behind this function is to adjust columns widths to fill the
        'gap while stretching the control to its fullest
        Dim i As Integer
        If mintAutoAdjust <> 0 Then
            ' Mode 3 sizes each column to its content, then raises it to at least its configured
            ' length; hidden columns, with length 0, go back to 0. Example: content width 40 and
            ' length 60 give 60. mobjColumnDetails is indexed by column, which works because each
            ' detail has one column.
            If mintAutoAdjust = 3 Then
                For i = 1 To Me.Columns.Count - 1
                    Me.Columns(i).Width = -1
                Next

                For i = 1 To Me.Columns.Count - 1
                    If mobjColumnDetails(i).Length <> 0 Then
                        If Me.Columns(i).Width < mobjColumnDetails(i).Length Then
                            Me.Columns(i).Width = mobjColumnDetails(i).Length
                        End If
                    Else
                        Me.Columns(i).Width = 0
                    End If
                Next
            ElseIf mintAutoAdjust = 1 Then
                ' Mode 1 sizes every column except the first to its header.
                For i = 1 To Me.Columns.Count - 1
                    Me.Columns(i).Width = -2
                Next
                Return
            ElseIf mintAutoAdjust = 2 Then
                ' Mode 2 sizes every column except the first to its content.
                For i = 1 To Me.Columns.Count - 1
                    Me.Columns(i).Width = -1
                Next
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks checking the totals row by forcing its new state to Unchecked.
    ''' </summary>
    Private Sub InheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck

        If TotalIncluded Then
            If e.Index = mintRowIndexOfTotals Then
                e.NewValue = CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the current column layout through the screen-fields form without showing it. It then
    ''' flags the columns as changed, so the next load recompiles the row classes.
    ''' </summary>
    Private Sub mntSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click

        InitializeScreenFieldsForm()
        Dim lobjlstColHeader As System.Windows.Forms.ListView.ColumnHeaderCollection = Nothing
        lobjFrmScreenFields.Visible = False
        lobjFrmScreenFields.ScreenId = mstrScreenId

        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        ' The form gets both SqlClient connections and the store choice, matching GetScreenFields.
        lobjFrmScreenFields.SetLocalDatabaseConnections(mobjScreensCon, mobjUserScreenFieldsCon)
        lobjFrmScreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        lobjFrmScreenFields.Visible = False
        ' Passes the user id when no data singleton exists or when the id is positive.
        If (mobjGetDataForStocks Is Nothing Or mlngUserId > 0) Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If

        ' A host may answer with its own columns; otherwise this list's columns are saved.
        RaiseEvent GetColumnProperties(lobjlstColHeader)
        Dim lstrRetVal As String
        If Not lobjlstColHeader Is Nothing Then
            lstrRetVal = lobjFrmScreenFields.PersistInformation(lobjlstColHeader)
            Dim lRecordObj As New RecordHelper(lstrRetVal)
            ' The host path reads its message from field 1 of record 0 of the reply; the other
            ' path shows the reply text as it is.
            MessageBox.Show(lRecordObj.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lstrRetVal = lobjFrmScreenFields.PersistInformation(Me.Columns)
            MessageBox.Show(lstrRetVal, "Columns Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        ' The form reference is dropped; InitializeScreenFieldsForm creates a new form next time.
        lobjFrmScreenFields = Nothing

        ' Any non-empty reply flags the columns as changed and tells the host to reload.
        If lstrRetVal <> "" Or lstrRetVal = "NULL" Then
            mblnColumnResizedHandled = False
            RaiseEvent ColumnResizePositionComplete()
        End If
    End Sub

    ''' <summary>
    ''' Shows the column selection form and hides the parent control. HandleScreenFieldsClosing
    ''' shows the parent again and flags the columns as changed.
    ''' </summary>
    Public Sub mntSelectColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectColumns.Click

        InitializeScreenFieldsForm()
        lobjFrmScreenFields.ScreenId = mstrScreenId

        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        If (mobjGetDataForStocks Is Nothing Or mlngUserId > 0) Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If
        lobjFrmScreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        Me.Parent.Visible = False 'Suppose to be Parent Form

        ' For these screen ids the form also gets the current columns; ScreenId text is compared
        ' with the numbers.
        Select Case mstrScreenId
            Case 86, 911, 87, 88, 89, 90, 2000
                lobjFrmScreenFields.ColumnsForNetPosition = Me.Columns

        End Select
        lobjFrmScreenFields.Show()

    End Sub

    ''' <summary>
    ''' Resizes the control, then sizes each visible column to its content when the menu item is
    ''' unchecked, or to its header when it is checked. Zero-width hidden columns are skipped, so
    ''' they stay hidden.
    ''' </summary>
    Public Sub mntSizeToFit_Click(sender As Object, e As System.EventArgs) Handles mntSizeToFit.Click
        Me.SizeToFitGrid()

        If mntSizeToFit.Checked = False Then
            For lintCntR As Integer = 0 To Me.Columns.Count - 1
                If Me.Columns(lintCntR).Width > 0 Then
                    Me.Columns(lintCntR).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            Next
        Else
            For lintCntR As Integer = 0 To Me.Columns.Count - 1
                If Me.Columns(lintCntR).Width > 0 Then
                    Me.Columns(lintCntR).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Saves column settings through a new screen-fields form without showing it. The form's Load
    ''' handler is called directly, then its save. The parent is hidden during the save and shown
    ''' again afterwards, and the columns are not flagged as changed here.
    ''' </summary>
    Public Sub SaveColumnsettingsWithoutOpenForm()

        Dim lobjFrmScreenFields As New frmScreenFields
        lobjFrmScreenFields.ScreenId = mstrScreenId

        lobjFrmScreenFields.DataForStocks = mobjGetDataForStocks
        If (lobjFrmScreenFields Is Nothing Or mlngUserId > 0) Then
            lobjFrmScreenFields.UserId = mlngUserId
        End If

        lobjFrmScreenFields.FetchNSaveToLDB = mblnFetchNSaveToLDB

        Me.Parent.Visible = False 'Suppose to be Parent Form

        Select Case mstrScreenId
            Case 86, 911, 87, 88, 89, 90, 2000

                lobjFrmScreenFields.ColumnsForNetPosition = Me.Columns
        End Select
        lobjFrmScreenFields.frmScreenFields_Load(Nothing, Nothing)
        lobjFrmScreenFields.SaveColumnsWithoutopenForm()
        RaiseEvent ColumnResizePositionComplete()
        Me.Parent.Visible = True

    End Sub


    ''' <summary>
    ''' Reuses the open form, or creates a new one with its FormClosing handler attached once.
    ''' </summary>
    Private Sub InitializeScreenFieldsForm()

        If lobjFrmScreenFields Is Nothing OrElse lobjFrmScreenFields.IsDisposed Then
            lobjFrmScreenFields = New frmScreenFields
            RemoveHandler lobjFrmScreenFields.FormClosing, AddressOf HandleScreenFieldsClosing
            AddHandler lobjFrmScreenFields.FormClosing, AddressOf HandleScreenFieldsClosing
        End If

    End Sub

    ''' <summary>
    ''' Restores the parent that mntSelectColumns_Click hid, forces the row classes to be recompiled
    ''' on the next load and lets the host reload.
    ''' </summary>
    Private Sub HandleScreenFieldsClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        Me.Parent.Visible = True
        mblnColumnResizedHandled = False
        RaiseEvent ColumnResizePositionComplete()
        lobjFrmScreenFields = Nothing

    End Sub

    ''' <summary>
    ''' Checks every row except the totals row. Example: 10 rows with totals checks indexes 0 to 8;
    ''' without totals it checks 0 to 9.
    ''' </summary>
    Private Sub mntSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSelectAll.Click

        If GetItemCount() > 0 Then
            Dim llngUpperIndex As Integer
            If TotalIncluded Then
                llngUpperIndex = GetItemCount() - 2
            Else
                llngUpperIndex = GetItemCount() - 1
            End If

            For lintCnt As Integer = 0 To llngUpperIndex
                CheckObject(Me.GetModelObject(lintCnt))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Unchecks the same range as mntSelectAll_Click, so the totals row is never touched.
    ''' </summary>
    Private Sub mntDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDeSelectAll.Click

        If GetItemCount() > 0 Then
            Dim llngUpperIndex As Integer
            If TotalIncluded Then
                llngUpperIndex = GetItemCount() - 2
            Else
                llngUpperIndex = GetItemCount() - 1
            End If

            For lintCnt As Integer = 0 To llngUpperIndex
                UncheckObject(Me.GetModelObject(lintCnt))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sets every group's collapsed state to the menu item's checked state.
    ''' </summary>
    Private Sub mntCollapsedAll_Click(sender As Object, e As EventArgs) Handles mntCollapsedAll.Click

        For iIndex As Integer = 0 To Me.OLVGroups.Count - 1
            Me.OLVGroups(iIndex).Collapsed = Me.mntCollapsedAll.Checked
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the context menu each time it opens. Visibility comes from DisableRightClick and
    ''' the Show flags, and the check-all items appear only for multi-select lists with check boxes
    ''' and rows. The handler then resets the item order and merges in the form's own context menu
    ''' once.
    ''' </summary>
    Private Sub cmPersistInfo_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles cmPersistInfo.Opening

        Me.mntCollapsedAll.Visible = Me.ShowGroups

        If Me.ShowGroups Then
            If Me.OLVGroups.Count > 0 Then
                Me.mntCollapsedAll.Checked = Me.OLVGroups(0).Collapsed
            End If
        End If

        ' After the merge only the collapse item is kept up to date; the rest of the menu stays as
        ' it was built.
        If mblnismerge Then Return
        Dim mblnIsRightClickDisabled As Boolean = mblnDisableRightClick
        mntListviewColorSettings.Visible = Not mblnIsRightClickDisabled
        mntSaveSettings.Visible = Not mblnIsRightClickDisabled
        mntSelectColumns.Visible = Not mblnIsRightClickDisabled

        mntSizeToFit.Visible = True
        mntGetColumnsWidth.Visible = Not mblnIsRightClickDisabled
        mntSaveSettings.Visible = Not mblnIsRightClickDisabled
        mntSaveToTextFile.Visible = Not mblnIsRightClickDisabled
        mntMenuItemSeperator1.Visible = Not mblnIsRightClickDisabled

        mntSelectAll.Visible = Not mblnIsRightClickDisabled
        mntDeSelectAll.Visible = Not mblnIsRightClickDisabled
        mntMenuItemSeperator2.Visible = False
        mntToggleCheckBox.Visible = False

        ' With right click disabled, only copy, size-to-fit and the collapse item can still show.
        If mblnIsRightClickDisabled Then Return

        'The user wants right click options

        mntSaveSettings.Enabled = True
        mntSelectColumns.Enabled = True

        mntSaveSettings.Visible = mblnSaveSettings
        mntSelectColumns.Visible = mblnSelectColumns

        mntSizeToFit.Visible = True

        mntGetColumnsWidth.Visible = mblnGetColumnsWidth

        mntSaveSettings.Visible = mblnSaveSettings
        mntSaveToTextFile.Visible = mblnSaveToTextFile
        mntCopy.Visible = True

        Dim blnMenuItemVisibility As Boolean = False

        ' The check-all entries show only when check boxes and multi-select are both on and the
        ' list has rows.
        If Me.CheckBoxes = False Then
            blnMenuItemVisibility = False
        ElseIf Me.CheckBoxes AndAlso Me.MultiSelect Then

            If (Me.Items.Count > 0) Then
                blnMenuItemVisibility = True
            End If

        End If

        mntMenuItemSeperator1.Visible = blnMenuItemVisibility
        mntSelectAll.Visible = blnMenuItemVisibility
        mntDeSelectAll.Visible = blnMenuItemVisibility
        mntListviewColorSettings.Visible = mblnShowListviewClolorSettings

        ' The items are cleared and re-added in a fixed order, which also puts the separators and
        ' the toggle item back after a previous opening.
        cmPersistInfo.Items.Clear()
        cmPersistInfo.Items.AddRange({mntListviewColorSettings, mntCopy, mntSaveSettings, mntSelectColumns, mntGetColumnsWidth, mntSaveToTextFile, mntSizeToFit})
        Me.cmPersistInfo.Items.Add(mntMenuItemSeperator1)
        cmPersistInfo.Items.AddRange({mntSelectAll, mntDeSelectAll, mntCollapsedAll})
        Me.cmPersistInfo.Items.Add(mntMenuItemSeperator2)
        cmPersistInfo.Items.AddRange({mntToggleCheckBox})
        Dim lMenuItemSeparated As System.Windows.Forms.ToolStripSeparator

        If Me.CheckBoxes Then
            mntToggleCheckBox.Text = "Hide CheckBoxes"
        Else
            mntToggleCheckBox.Text = "Show CheckBoxes"
        End If

        ' Merges only when this control and its form both have context menus and the form's menu
        ' has items. The form's entries are merged below a separator, and mblnismerge stops later
        ' rebuilds.
        If Me.FindForm IsNot Nothing AndAlso Me.ContextMenuStrip IsNot Nothing AndAlso Me.FindForm.ContextMenuStrip IsNot Nothing AndAlso Me.FindForm.ContextMenuStrip.Items.Count > 0 Then
            lMenuItemSeparated = New System.Windows.Forms.ToolStripSeparator
            cmPersistInfo.Items.Add(lMenuItemSeparated)
            cmPersistInfo.AllowMerge = True
            System.Windows.Forms.ToolStripManager.Merge(Me.FindForm.ContextMenuStrip, Me.cmPersistInfo)
            mblnismerge = True
            cmPersistInfo.Items.Add(lMenuItemSeparated)
        End If
        Me.ContextMenuStrip = cmPersistInfo

    End Sub

#Region "Copy Selected Row to Clipboard"

    ''' <summary>
    ''' Copies the selected rows as text. Each value in a visible column is followed by a comma, and
    ''' each row ends with a line break. Errors are swallowed.
    ''' </summary>
    Private Sub copySelitemsToClipboard()
        Try
            If Me.Items.Count > 0 Then

                Dim l_lstr_ClipboardString As New System.Text.StringBuilder
                For Each l_vsobjItem As System.Windows.Forms.ListViewItem In Me.SelectedItems

                    For i As Int16 = 0 To l_vsobjItem.SubItems.Count - 1
                        If Me.Columns(CInt(i)).Width > 0 Then
                            l_lstr_ClipboardString.Append(l_vsobjItem.SubItems(CInt(i)).Text & ",")
                        End If
                    Next
                    l_lstr_ClipboardString.Append(vbNewLine)
                Next

                Clipboard.SetDataObject(l_lstr_ClipboardString.ToString, True)
            End If
        Catch Excep As Exception

        End Try
    End Sub

#End Region

    Public Property ShowListviewColorSetting() As Boolean
        Get
            Return mblnShowListviewClolorSettings
        End Get
        Set(ByVal value As Boolean)
            mblnShowListviewClolorSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the colour settings dialog for the form holding this list; the colour data is looked
    ''' up by that form's name.
    ''' </summary>
    Public Sub mntListviewColorSettings_Click(sender As Object, e As EventArgs) Handles mntListviewColorSettings.Click
        Try
            Dim lstrScreenname As String = CType(Me.GetContainerControl, Form).Name

            ' This form name is looked up as frmListOrders, so both forms share one set of colour
            ' settings.
            If lstrScreenname = "frmOrdTrdSummary" Then
                lstrScreenname = "frmListOrders"
            End If

            Dim llstColorInfo As MyColorConfiguration.ColorInfoCollection = FasTradeListview.ObjectListView.ListColorController.GetInfo(lstrScreenname)
            Dim lfrmListviewColorsetting As New frmListviewColorSettings

            lfrmListviewColorsetting.csitMain.UserId = mlngUserId
            lfrmListviewColorsetting.csitMain.SetColorController = FasTradeListview.ObjectListView.ListColorController


            lfrmListviewColorsetting.csitMain.CollectionCount = llstColorInfo.Count


            lfrmListviewColorsetting.csitMain.ColorInfoCollection = llstColorInfo

            lfrmListviewColorsetting.ShowInTaskbar = False
            lfrmListviewColorsetting.csitMain.ColorInfo = Nothing

            lfrmListviewColorsetting.csitMain.FormId_ForListViewColoring = FasTradeListview.ObjectListView.ListColorController.GetFormID_FromFormName(lstrScreenname)

            lfrmListviewColorsetting.csitMain.CalledFromUserSettings = False ' to show name of screen in color dict
            ' The dialog gets the column names from the last response.
            lfrmListviewColorsetting.csitMain.ColumnArray = Me.GetColumnHeaders()
            lfrmListviewColorsetting.StartPosition = FormStartPosition.CenterParent
            lfrmListviewColorsetting.BackColor = Me.BackColor
            lfrmListviewColorsetting.ShowDialog()
            ' Flags the base list that colour settings may have changed once the modal dialog
            ' closes; errors in this handler are swallowed.
            FasTradeListview.ObjectListView.IsChangeColorSetting = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exports the rows to a file chosen in a save dialog, then opens the file with an external
    ''' program chosen by its extension.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)

        RaiseEvent RefreshListView()

        Dim LogWriter As System.IO.StreamWriter = Nothing

        Dim lstrFileName As String
        Dim sb As New System.Text.StringBuilder
        Dim objSaveDialog As New SaveFileDialog

        Try
            Try

                ' The dialog suggests the top-level control's text as the file name; a failure
                ' here is ignored.
                objSaveDialog.FileName = TopLevelControl.Text

            Catch ex As Exception
                '' In Margin screen when we set to deal w object List and Trade object form window
                ''As PL is Empty length  so in this again here when we tried to set container form name as 
                ''defined for PL value its throw as index out  of range exception  

            End Try

            objSaveDialog.AddExtension = True

            objSaveDialog.DefaultExt = "*.csv"
            objSaveDialog.Filter = "Comma Seperated File (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"

            objSaveDialog.InitialDirectory = Application.StartupPath

            ' Cancelling the dialog ends the export with nothing written.
            If objSaveDialog.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SaveToTextFile() : " & ex.Message)
        End Try

        Try
            If objSaveDialog.CheckPathExists Then

                Me.Cursor = Cursors.WaitCursor
                lstrFileName = objSaveDialog.FileName

                LogWriter = New System.IO.StreamWriter(lstrFileName, False)

                ' ''Write Header 

                If Not pblnSkipHeader Then

                    ' The header line is the text of each visible column joined by commas. The
                    ' check box column is left out unless SaveCheckBoxColumn is set.
                    For Each l_colHeader As System.Windows.Forms.ColumnHeader In Me.Columns
                        If l_colHeader.Width > 0 Then
                            If sb.Length > 0 Then
                                sb.Append(",")
                            End If

                            If Me.CheckBoxes AndAlso Not mblnSaveCheckBoxColumn AndAlso l_colHeader.Index = 0 Then
                                Continue For
                            End If

                            sb.Append(l_colHeader.Text)
                        End If

                    Next l_colHeader
                    LogWriter.WriteLine(sb.ToString.Replace(vbCrLf, ""))
                End If

                ' The builder is emptied so that the row loop starts fresh.
                sb.Remove(0, sb.Length)

                '' Write Whole List Row 

                For i As Integer = 0 To Me.Items.Count - 1
                    ' Writes one line per row. Only visible columns are written, and commas are
                    ' removed from each value so they cannot split a cell.
                    For iSubItmCounter As Integer = 0 To Me.Items(i).SubItems.Count - 1

                        If Me.Columns(iSubItmCounter).Width > 0 Then

                            If iSubItmCounter = 0 AndAlso Me.CheckBoxes AndAlso Not mblnSaveCheckBoxColumn Then
                                Continue For 'If the user doesnt want to save the checkbox column then dont!!
                            End If

                            '' Here Replace "," with blank as for Namibia(stock symbol) its returned with comma 
                            sb.Append(Replace(Me.Items(i).SubItems(iSubItmCounter).Text, ",", ""))

                            ' A comma follows each value once the line has text. On the totals row
                            ' it is also added while the line is still empty, so leading blank
                            ' cells keep their place. Example: totals cells "", "", "5" give
                            ' ",,5,", while an ordinary row gives "5,".
                            If TotalIncluded AndAlso i = Me.Items.Count - 1 AndAlso sb.Length = 0 Then
                                sb.Append(",")
                            ElseIf sb.Length > 0 Then

                                sb.Append(",")

                            End If

                        End If
                    Next
                    LogWriter.WriteLine(sb.ToString)
                    sb.Remove(0, sb.Length)
                Next

                sb = Nothing
                LogWriter.Flush()
                LogWriter.Close()
                LogWriter = Nothing

                Me.Cursor = Cursors.Default
                MessageBox.Show("Data Successfully stored to " & lstrFileName, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.WaitCursor

                ' Checks the last three characters of the name: "data.csv" has length 8, so Mid
                ' from position 6 gives "csv".
                If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "csv".ToUpper Then
                    Try
                        ' If this first Shell launch throws, the file opens in Notepad instead.
                        Shell("Excel """ & lstrFileName & """", AppWinStyle.MaximizedFocus)

                    Catch ex As Exception
                        Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)

                    End Try
                End If

                If Mid(lstrFileName, lstrFileName.Length - 2, 3).ToUpper = "txt".ToUpper Then


                    Shell("Notepad """ & lstrFileName & """", AppWinStyle.NormalFocus)

                End If


                Me.Cursor = Cursors.Default

            End If

        Catch FileReadException As Exception
            ' Any failure while writing is shown to the user, and Finally still closes the writer.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While Saving the File " & vbCrLf & FileReadException.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            Me.Cursor = Cursors.Default
            If LogWriter IsNot Nothing Then
                LogWriter.Close()

            End If
        End Try
    End Sub


    ''' <summary>
    ''' Returns all rows as text: visible cells are joined by commas, with commas stripped from the
    ''' values, and a line break goes before column 0 of each row after the first. Errors are shown
    ''' in a message box and give an empty string.
    ''' </summary>
    Public Function GetAllRecordCommaSepratedSring() As String
        RaiseEvent RefreshListView()


        Dim l_lstr_ClipboardString As New System.Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            l_lstr_ClipboardString.Clear()
            For i As Integer = 0 To Me.Items.Count - 1
                Dim l_vsobjItem As System.Windows.Forms.ListViewItem
                l_vsobjItem = Me.Items(i)

                For J As Integer = 0 To l_vsobjItem.SubItems.Count - 1

                    If Me.Columns(J).Width > 0 Then

                        If J = 0 AndAlso Me.CheckBoxes AndAlso Not mblnSaveCheckBoxColumn Then
                            Continue For 'If the user doesnt want to save the checkbox column then dont!!
                        End If
                        If i > 0 AndAlso J = 0 Then
                            l_lstr_ClipboardString.Append(vbCrLf)

                        ElseIf l_lstr_ClipboardString.Length > 0 Then
                            l_lstr_ClipboardString.Append(",")

                        End If
                        '' Here Replace "," with blank as for Namibia(stock symbol) its returned with comma 
                        l_lstr_ClipboardString.Append(Replace(l_vsobjItem.SubItems(J).Text, ",", ""))
                    End If
                Next
            Next

            Return l_lstr_ClipboardString.ToString

        Catch FileReadException As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Some Error Occured While upload the Order " & vbCrLf & FileReadException.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function

    Private Sub mntSaveToTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveToTextFile.Click
        SaveToTextFile()
    End Sub

    Private Sub mntCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCopy.Click
        copySelitemsToClipboard()

    End Sub

    ''' <summary>
    ''' Logs each column as "text = width" and shows the same pairs in one message, written back to
    ''' back.
    ''' </summary>
    Private Sub mntGetColumnsWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGetColumnsWidth.Click

        Dim lstrColumnWidths As New System.Text.StringBuilder

        Infrastructure.Logger.WriteLog("COLUMN WIDTH")
        Infrastructure.Logger.WriteLog("----------------------")

        For Each ColHeader As ColumnHeader In Me.Columns
            lstrColumnWidths.Append(ColHeader.Text & " = " & ColHeader.Width)
            Infrastructure.Logger.WriteLog(ColHeader.Text & " = " & ColHeader.Width)
        Next

        Infrastructure.Logger.WriteLog("----------------------")

        MessageBox.Show(lstrColumnWidths.ToString, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Cancels every label edit, so cells cannot be edited in place.
    ''' </summary>
    Private Sub InheritedList_BeforeLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles Me.BeforeLabelEdit
        e.CancelEdit = True
    End Sub


    ''' <summary>
    ''' Returns the value in the named column, matched trimmed and case-insensitively. When check
    ''' boxes are on and exactly one row is checked, it reads that row; otherwise it reads the
    ''' single selected row. Any other case, or an error, gives Nothing.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String) As String
        Try
            If pstrColumnHeader IsNot Nothing Then


                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper

                If (Me.CheckBoxes) Then
                    ' Me.CheckedItems is this class's property, so counting builds a copy of every
                    ' checked row.
                    If Me.CheckedItems.Count = 1 Then
                        For iCount As Integer = 0 To Me.Columns.Count - 1
                            If pstrColumnHeader = Me.Columns(iCount).Text.Trim.ToUpper Then
                                Return GetValueOfObjectAt(MyBase.CheckedObjects(0), iCount)
                            End If
                        Next
                    End If
                End If

                If Me.SelectedIndices.Count = 1 Then
                    For iCount As Integer = 0 To Me.Columns.Count - 1
                        If pstrColumnHeader = Me.Columns(iCount).Text.Trim.ToUpper Then
                            Return GetItemAt(Me.SelectedIndices(0), iCount)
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
    ''' Finds the first column whose header matches either name, trimmed and case-insensitively. It
    ''' returns -999 when none matches and 0 if an error is thrown, for example on a Nothing name.
    ''' </summary>
    Public Function GetColumnIndexForMultinames(ByVal pstrColumnHeader As String, ByVal pstrAlternateNM As String) As Integer
        Try
            Dim lColumnIndex As Integer = -999
            Dim colHeader As ColumnHeader
            For Each colHeader In Me.Columns
                If colHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper OrElse colHeader.Text.Trim.ToUpper = pstrAlternateNM.Trim.ToUpper Then
                    lColumnIndex = colHeader.Index
                    Exit For
                End If
            Next
            Return lColumnIndex
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first column whose trimmed header matches case-insensitively, or
    ''' -999 when the name is blank or not found.
    ''' </summary>
    Public Function GetColumnIndex(ByVal pstrColumnHeader As String) As Integer
        Dim lColumnIndex As Integer = -999
        Try
            If Not String.IsNullOrWhiteSpace(pstrColumnHeader) Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                For iCount As Integer = 0 To Me.Columns.Count - 1
                    If pstrColumnHeader = Me.Columns(iCount).Text.Trim.ToUpper Then
                        lColumnIndex = iCount
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        Return lColumnIndex

    End Function

    ''' <summary>
    ''' Returns the named column's value for every row, selected or not. The array has one entry per
    ''' row and stays all Nothing if the column is not found.
    ''' </summary>
    Public Function GetAllTheSelectedValues(ByVal pstrColumnHeader As String) As String()
        Dim lstrAllSelValues(Me.Items.Count - 1) As String
        Dim lintRequiredColIndex As Integer = -999

        Try
            If Not String.IsNullOrWhiteSpace(pstrColumnHeader) Then
                pstrColumnHeader = pstrColumnHeader.Trim.ToUpper
                For iCount As Integer = 0 To Me.Columns.Count - 1
                    If pstrColumnHeader = Me.Columns(iCount).Text.Trim.ToUpper Then
                        lintRequiredColIndex = iCount
                        Exit For
                    End If
                Next

                If lintRequiredColIndex <> -999 Then

                    For iCount As Integer = 0 To Me.Items.Count - 1

                        lstrAllSelValues(iCount) = GetItemAt(iCount, lintRequiredColIndex)

                    Next
                End If
            End If

            Return lstrAllSelValues

        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' When both exist and the form's menu has items, merges the form's legacy ContextMenu into
    ''' this control's, between two separators.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.FindForm IsNot Nothing AndAlso Me.ContextMenu IsNot Nothing AndAlso Me.FindForm.ContextMenu IsNot Nothing AndAlso Me.FindForm.ContextMenu.MenuItems.Count > 0 Then
            Me.ContextMenu.MenuItems.Add("-")
            Me.ContextMenu.MergeMenu(Me.FindForm.ContextMenu)
            Me.ContextMenu.MenuItems.Add("-")
        End If
    End Sub

    Private Sub mntToggleCheckBox_Click(sender As Object, e As EventArgs) Handles mntToggleCheckBox.Click
        Me.CheckBoxes = Not Me.CheckBoxes
    End Sub

    Private Sub mntToggleCheckBox_Popup(sender As Object, e As EventArgs) Handles mntToggleCheckBox.DropDownOpening

        If Me.CheckBoxes Then
            Me.Text = "Hide CheckBoxes"
        Else
            Me.Text = "Show CheckBoxes"
        End If

    End Sub

    Public Property RetainListViewEvenAfterClosingForm() As Boolean
        Get
            Return _RetainListViewEvenAfterClosingForm
        End Get
        Set(ByVal value As Boolean)
            _RetainListViewEvenAfterClosingForm = value
        End Set
    End Property

    ''' <summary>
    ''' Frees the rows and the item cache when the host form closes, unless
    ''' RetainListViewEvenAfterClosingForm is set.
    ''' </summary>
    Private Sub ParentFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        'Link Listview with back end data which is prepared by most of screen on open 
        If RetainListViewEvenAfterClosingForm = False Then
            Me.ClearObjects()
            If Me.myListViewItemHash IsNot Nothing Then
                Me.myListViewItemHash.Clear()
                Me.myListViewItemHash = Nothing
            End If
        End If
    End Sub

    Private Sub ParentFormMove(ByVal sender As Object, ByVal e As EventArgs)
        '' Here no need to do something on move 
        '' Imp - Call of this event is enough for handle proper redrawing of listview on clicking of form

    End Sub

    ''' <summary>
    ''' After a scroll, deselects selected rows that are near the top or bottom edge. This is
    ''' skipped during key-down scrolling and on the excluded screens.
    ''' </summary>
    Private Sub InheritedVirtualListfast_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles MyBase.Scroll

        Dim lobjStackTrace As New StackTrace
        ' A scroll raised from the base key-down handling leaves the selection alone; that case is
        ' detected from the text of the current stack trace.
        If lobjStackTrace.ToString.Contains("HandleKeyDown") Then
            Exit Sub
        End If

        Dim lobjOlvItem As FasTradeListview.OLVListItem
        Dim llstIndexCollection As New ArrayList

        For iCount As Integer = 0 To Me.SelectedIndices.Count - 1
            llstIndexCollection.Add(Me.SelectedIndices(iCount))
        Next

        ' Skipped for screen 1007 and for the order list and activity log screens.
        If Me.ScreenId <> 1007 AndAlso Me.ScreenId <> Constants.ScreenConstants.SCREEN_LIST_ORDER AndAlso Me.ScreenId <> Constants.ScreenConstants.SCREEN_LIST_ACTIVITYLOG Then

            For iCount As Integer = 0 To llstIndexCollection.Count - 1
                lobjOlvItem = Me.Items(llstIndexCollection(iCount))
                ' A row stays selected only if it lies more than one row height plus 10 pixels
                ' from both edges. Example: rows 20 pixels high in a list 400 pixels high stay
                ' selected for Y from 31 to 339.
                If lobjOlvItem.Position.Y > lobjOlvItem.Bounds.Height + 10 Then
                    If (lobjOlvItem.Position.Y + lobjOlvItem.Bounds.Height + 10) < (Me.Height - (lobjOlvItem.Bounds.Height + 10)) Then
                        Continue For
                    End If
                End If
                lobjOlvItem.Focused = False
                lobjOlvItem.Selected = False
            Next
        End If

    End Sub

    Public Property View() As System.Windows.Forms.View
        Get
            Return MyBase.View
        End Get
        Set(ByVal value As System.Windows.Forms.View)

            MyBase.View = value
        End Set
    End Property

    Private Sub SetContextMenu()
        If ShowContextMenu Then
            Me.ContextMenuStrip = cmPersistInfo
        Else
            Me.ContextMenuStrip = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Column header that carries a numeric id; ColumnId is -1 unless the given id text is numeric.
    ''' Example: "12" gives 12, and "ab" gives -1.
    ''' </summary>
    Private Class MyColumnHeader
        Inherits System.Windows.Forms.ColumnHeader

        Private mintColumnId As Integer = -1

        Public ReadOnly Property ColumnId As Integer
            Get
                Return mintColumnId
            End Get
        End Property

        Public Sub New(ByVal pstrName As String, ByVal pstrColumnId As String)
            MyBase.Text = pstrName
            If pstrColumnId IsNot Nothing AndAlso pstrColumnId.Trim.Length > 0 AndAlso IsNumeric(pstrColumnId) Then
                mintColumnId = CInt(pstrColumnId)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Converts cell text to the column's type from GetDataType: long, DateTime or double, and
    ''' otherwise the text itself. A conversion failure throws to the caller. Example: "1.5" in a
    ''' double column gives 1.5.
    ''' </summary>
    Private Function GetTypedObject(ByVal pstrColumnName As String, ByVal pstrValue As String) As Object

        Dim lstrDataType As String
        lstrDataType = GetDataType(pstrColumnName)

        ' The type text carries spaces, as in " long ", so it is trimmed before comparing.
        If lstrDataType.Trim = "long" Then
            Return CLng(pstrValue)
        ElseIf lstrDataType.Trim = "DateTime" Then
            Return CDate(pstrValue)
        ElseIf lstrDataType.Trim = "double" Then
            Return CDbl(pstrValue)
        End If

        Return pstrValue

    End Function

    ''' <summary>
    ''' Searches for pstrText in one column from pintStartIndex to the last data row, stopping
    ''' before the totals row when there is one. Example: 10 rows with totals are searched up to
    ''' index 8. An empty list gives an empty Integer array.
    ''' </summary>
    Public Function FindTextMatchsInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer) As Integer()

        If Me.GetItemCount > 0 Then
            If Me.TotalIncluded Then
                Return Me.FindMatchsInRange(pstrText, pintStartIndex, Me.GetItemCount - 2, Me.Columns(pintColumnIndex))
            Else
                Return Me.FindMatchsInRange(pstrText, pintStartIndex, Me.GetItemCount - 1, Me.Columns(pintColumnIndex))
            End If
        Else
            Return New ArrayList().ToArray(GetType(Integer))
        End If

    End Function


    ''' <summary>
    ''' Single-match search over an explicit range; returns -1 when the list is empty.
    ''' </summary>
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer, ByVal pintColumnIndex As Integer) As Integer

        If Me.GetItemCount > 0 Then
            Return Me.FindMatchInRange(pstrText, pintStartIndex, pintEndIndex, Me.Columns(pintColumnIndex))
        End If

        Return -1

    End Function

    ''' <summary>
    ''' Single-match search from pintStartIndex to the last data row, leaving out the totals row
    ''' when there is one; returns -1 when the list is empty.
    ''' </summary>
    <System.ComponentModel.DescriptionAttribute("Searches the entire range, total row included of not taken into consideration.")> _
    <System.ComponentModel.CategoryAttribute("InheritedVirtualListFast")> _
    <System.ComponentModel.DefaultValueAttribute(GetType(Integer), "-1")> _
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer) As Integer

        If Me.GetItemCount > 0 Then
            If Me.TotalIncluded Then
                Return Me.FindMatchInRange(pstrText, pintStartIndex, Me.GetItemCount - 2, Me.Columns(pintColumnIndex))
            Else
                Return Me.FindMatchInRange(pstrText, pintStartIndex, Me.GetItemCount - 1, Me.Columns(pintColumnIndex))
            End If
        End If

        Return -1

    End Function

    ''' <summary>
    ''' Reads one cell from the model object at a row index: the field at position pintSubItemIndex
    ''' in the array GetFields returns, converted to text. A negative row index or a missing row
    ''' gives Nothing.
    ''' </summary>
    Public Function GetItemAt(ByVal pintItemIndex As Integer, ByVal pintSubItemIndex As Integer) As String

        If pintItemIndex > -1 Then
            Dim lobjDynamicClassObject As Object
            Dim larrOneRow() As System.Reflection.FieldInfo
            lobjDynamicClassObject = Me.GetModelObject(pintItemIndex)

            If lobjDynamicClassObject IsNot Nothing Then

                larrOneRow = lobjDynamicClassObject.GetType.GetFields()

                Return larrOneRow(pintSubItemIndex).GetValue(lobjDynamicClassObject)
            End If
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Same as GetItemAt, but for a model object already in hand.
    ''' </summary>
    Public Function GetValueOfObjectAt(ByRef pobjDynamicObject As Object, ByVal pintSubItemIndex As Integer) As String

        If pobjDynamicObject IsNot Nothing AndAlso pintSubItemIndex > -1 Then

            Dim larrOneRow As System.Reflection.FieldInfo()
            larrOneRow = pobjDynamicObject.GetType.GetFields()
            Return larrOneRow(pintSubItemIndex).GetValue(pobjDynamicObject)
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Removes a row while keeping the item cache in step: if the row is cached, its cached item is
    ''' removed first. Example: with first cached index 100, removing row 103 removes cache slot 3.
    ''' </summary>
    Public Shadows Sub RemoveObjectAt(ByVal pintIndex As Integer)
        SyncLock mobjLockObject

            Dim cacheIdx As Integer = pintIndex - IndexOfFirstCachedItem

            If (pintIndex >= IndexOfFirstCachedItem) AndAlso (pintIndex < (IndexOfFirstCachedItem + Me.myListViewItemHash.Count)) Then
                SyncLock Me.myListViewItemHash
                    Me.myListViewItemHash.RemoveAt(cacheIdx)
                End SyncLock
            End If

            ' The base removal runs after the cache edit, with everything still under the lock.
            MyBase.RemoveObjectAt(pintIndex)

            'And let us decache immediately
            If pintIndex = Me.lastRetrieveVirtualItemIndex Then
                Me.lastRetrieveVirtualItemIndex = -1
            End If

            ' With groups on, the list is rebuilt so the removed row leaves its group.
            If Me.ShowGroups Then
                Me.BuildList(False)
                Me.Invalidate(True)
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Adds one row from an array of cell texts, using the typed class compiled by the last load,
    ''' so a load must have run first. The row is always added to the data. The method returns True
    ''' only when the row also passes the current filters and its item is put into the cache.
    ''' </summary>
    Public Function insertItem(ByVal lstrResult() As String) As Boolean

        Dim lblnItemInserted As Boolean
        SyncLock mobjLockObject

            mobjInstance = mobjConstructor(0).Invoke(Nothing)
            For i = 0 To field.Length - 1
                Try
                    ' Same largest-id tracking as in EvaluateExpression.
                    If (MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = i AndAlso MaxID <= lstrResult(i)) Then
                        MaxID = CLng(lstrResult(i))
                    End If
                    'Sometimes the total row's format is changed, e.g. displays zero decimal for qty and 2 for price
                    'These formats are changed due to formatting provided at column header
                    If field(i).FieldType.ToString = lstrResult(i).GetType.ToString Then
                        field(i).SetValue(mobjInstance, lstrResult(i))
                    Else
                        If lstrResult(i).Trim.Length > 0 Then
                            ' Types are looked up by the header text of column i.
                            field(i).SetValue(mobjInstance, GetTypedObject(MyBase.Columns(i).Text, lstrResult(i)))
                        End If
                    End If
                Catch ex As ArgumentException
                    field(i).SetValue(mobjInstance, GetTypedObject(MyBase.Columns(i).Text, lstrResult(i)))
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error while casting  in InheritedVirtualListFast1." & ex.Message)
                    Infrastructure.Logger.WriteLog("Error while casting  in InheritedVirtualListFast1." & ex.StackTrace)
                End Try
            Next

            ' Added before the filter check, so a filtered-out row is still in the data but has no
            ' cached item.
            Me.AddObject(mobjInstance)

            'we want to add it only if it passed the filters
            If CType(Me.VirtualListDataSource, FasTradeListview.FastObjectListDataSource).CheckFilter(mobjInstance) Then
                SyncLock Me.myListViewItemHash
                    lblnItemInserted = True
                    ' The new item goes into cache slot 0.
                    Me.myListViewItemHash.Insert(0, Me.MakeListViewItem(mobjInstance))
                End SyncLock

                If Me.ShowGroups Then
                    Dim watch As Stopwatch
                    watch = New Stopwatch()
                    watch.Start()

                    Me.BuildList(False)
                    Me.Invalidate(True)

                    watch.Stop()
                End If
            End If
        End SyncLock
        Return lblnItemInserted
    End Function

    ''' <summary>
    ''' Adds one row from record pintRecordIndex of a RecordHelper; the default of 5 is the first
    ''' data row. Without pstrColumnNames, types come from the header texts and MaxID is tracked.
    ''' With them, types come from the given names and MaxID is not updated. The return value works
    ''' as in the array overload.
    ''' </summary>
    Public Function insertItem(ByVal lobjRecordHelper As RecordHelper, Optional ByVal pintRecordIndex As Integer = 5, Optional ByVal pstrColumnNames As String() = Nothing) As Boolean

        Dim lblnItemInserted As Boolean
        SyncLock mobjLockObject

            mobjInstance = mobjConstructor(0).Invoke(Nothing)

            If pstrColumnNames Is Nothing Then
                For i = 0 To field.Length - 1
                    Try
                        If (MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = i AndAlso MaxID <= lobjRecordHelper.records(pintRecordIndex)(i)) Then
                            MaxID = CLng(lobjRecordHelper.records(pintRecordIndex)(i))
                        End If
                        'Sometimes the total row's format is changed, e.g. displays zero decimal for qty and 2 for price
                        'These formats are changed due to formatting provided at column header
                        If field(i).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(i).GetType.ToString Then

                            field(i).SetValue(mobjInstance, lobjRecordHelper.records(pintRecordIndex)(i))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(i).Trim.Length > 0 Then
                                field(i).SetValue(mobjInstance, GetTypedObject(MyBase.Columns(i).Text, lobjRecordHelper.records(pintRecordIndex)(i)))
                            End If
                        End If
                    Catch ex As ArgumentException
                        Infrastructure.Logger.WriteLog("1 Exception took place while inserting data into Dynamic Class but we still moved forward.Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(i))
                        field(i).SetValue(mobjInstance, GetTypedObject(MyBase.Columns(i).Text, lobjRecordHelper.records(pintRecordIndex)(i)))
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast. Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(i))
                        Infrastructure.Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast." & ex.Message)
                        Infrastructure.Logger.WriteLog("1 Error while casting  in InheritedVirtualListFast." & ex.StackTrace)
                    End Try
                Next
            Else
                For i = 0 To field.Length - 1
                    Try

                        'Sometimes the total row's format is changed, e.g. displays zero decimal for qty and 2 for price
                        'These formats are changed due to formatting provided at column header
                        If field(i).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(i).GetType.ToString Then

                            field(i).SetValue(mobjInstance, lobjRecordHelper.records(pintRecordIndex)(i))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(i).Trim.Length > 0 Then
                                field(i).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(i), lobjRecordHelper.records(pintRecordIndex)(i)))
                            End If
                        End If
                    Catch ex As ArgumentException
                        Infrastructure.Logger.WriteLog("2 Exception took place while inserting data into Dynamic Class but we still moved forward.Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(i))
                        field(i).SetValue(mobjInstance, GetTypedObject(pstrColumnNames(i), lobjRecordHelper.records(pintRecordIndex)(i)))
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast. Field Name " & field(i).Name.ToString & "  Field Type " & field(i).FieldType.ToString & "  Actual Value " & lobjRecordHelper.records(pintRecordIndex)(i))
                        Infrastructure.Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast." & ex.Message)
                        Infrastructure.Logger.WriteLog("2 Error while casting  in InheritedVirtualListFast." & ex.StackTrace)
                    End Try
                Next
            End If

            Me.AddObject(mobjInstance)

            'we want to add it only if it passed the filters
            If CType(Me.VirtualListDataSource, FasTradeListview.FastObjectListDataSource).CheckFilter(mobjInstance) Then

                Dim lTemp = Me.OLVGroups

                SyncLock Me.myListViewItemHash
                    lblnItemInserted = True
                    ' The new item goes into cache slot 0; with groups on, the list is rebuilt and
                    ' the time taken is logged.
                    Me.myListViewItemHash.Insert(0, Me.MakeListViewItem(mobjInstance))
                    If Me.ShowGroups Then
                        Dim watch As Stopwatch
                        watch = New Stopwatch()
                        watch.Start()
                        Me.BuildList(False)

                        Me.Invalidate()

                        watch.Stop()
                        Infrastructure.Logger.WriteLog("insertItem Time Taken in Build Group----> " & watch.ElapsedMilliseconds.ToString & "Count ---->" & Me.GetItemCount.ToString)
                    End If
                End SyncLock
            End If
        End SyncLock
        Return lblnItemInserted
    End Function

    Public Sub SetModifiedValueToRecord(ByVal lobjRecordHelper As RecordHelper, ByVal pintIndexOfRecord As Integer)
        SyncLock mobjLockObject
            ' Overwrites every field of the row at pintIndexOfRecord from record 5, through the
            ' fields of whichever class (typed or totals) the row was built from. The compiled
            ' field array is left as it is for the rows still to come.
            Dim lobjInstance As Object = Me.GetModelObject(pintIndexOfRecord)  'Here the record index is always 5 as there is only one total record and the 5th record gives the complete total record

            If lobjInstance IsNot Nothing Then
                Dim larrOneRow() As System.Reflection.FieldInfo = lobjInstance.GetType.GetFields()
                For i = 0 To larrOneRow.Length - 1
                    Try

                        'Sometimes the total row's format is changed, e.g. displays zero decimal for qty and 2 for price
                        'These formats are changed due to formatting provided at column header
                        If larrOneRow(i).FieldType.ToString = lobjRecordHelper.records(5)(i).GetType.ToString Then

                            larrOneRow(i).SetValue(lobjInstance, lobjRecordHelper.records(5)(i))
                        Else
                            ' Blank values leave the field unchanged, and types are looked up by
                            ' the header text of column i.
                            If lobjRecordHelper.records(5)(i).Trim.Length > 0 Then
                                larrOneRow(i).SetValue(lobjInstance, GetTypedObject(MyBase.Columns(i).Text, lobjRecordHelper.records(5)(i)))
                            End If
                        End If
                    Catch ex As ArgumentException
                        larrOneRow(i).SetValue(lobjInstance, GetTypedObject(MyBase.Columns(i).Text, lobjRecordHelper.records(5)(i)))
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error while casting  in InheritedVirtualListFast." & ex.Message)
                    End Try
                Next
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes one cell of an existing row, ignoring blank values. Ordinary rows convert the text by
    ''' the field's type name; the totals row stores the text as it is.
    ''' </summary>
    Public Sub SetModifiedValueToRecord(ByVal lstrValue As String, ByVal pintIndexOfRecord As Integer, ByVal pintSubItemIndex As Integer, ByVal pblnIsLastRow As Boolean)
        SyncLock mobjLockObject
            If lstrValue.Trim.Length = 0 Then
                Exit Sub
            End If

            Dim lobjInstance As Object = Me.GetModelObject(pintIndexOfRecord)

            If lobjInstance IsNot Nothing Then

                If Not pblnIsLastRow Then
                    Dim larrOneRow() As System.Reflection.FieldInfo = lobjInstance.GetType.GetFields()
                    Try
                        Dim ltypname As String = larrOneRow(pintSubItemIndex).FieldType.ToString().ToUpper

                        ' The field type name is compared both with and without the System prefix.
                        ' Example: a System.Double field given "2.5" stores 2.5.
                        If ltypname = "INT64" OrElse ltypname = "SYSTEM.INT64" Then
                            larrOneRow(pintSubItemIndex).SetValue(lobjInstance, CLng(lstrValue))
                        ElseIf ltypname = "DATETIME" OrElse ltypname = "SYSTEM.DATETIME" Then
                            larrOneRow(pintSubItemIndex).SetValue(lobjInstance, CType(lstrValue, DateTime))
                        ElseIf ltypname = "SYSTEM.DOUBLE" OrElse ltypname = "DOUBLE" Then
                            larrOneRow(pintSubItemIndex).SetValue(lobjInstance, CDbl(lstrValue))
                        Else
                            larrOneRow(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                        End If
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error while casting  in InheritedVirtualListFast." & ex.Message)
                    End Try
                Else
                    ' Replaces the shared fieldLast array with this row's fields before writing
                    ' the cell.
                    fieldLast = lobjInstance.GetType.GetFields()
                    Try
                        fieldLast(pintSubItemIndex).SetValue(lobjInstance, lstrValue)
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error while casting  in InheritedVirtualListFast." & ex.Message)
                    End Try
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Moves the selection within the cached window: it clears the given rows, then selects
    ''' pintIndexToSet and focuses it when it has a position. It does nothing while scrolling or
    ''' grouped. If the target is outside the cache, the control is only laid out again.
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelection(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As ListView.SelectedIndexCollection)

        If ISScrolling Then
            Exit Sub
        End If

        If Me.ShowGroups Then
            Exit Sub
        End If

        Dim lintCache_Index As Integer
        Dim lintIndex As Integer
        Dim lobjOLVItem As FasTradeListview.OLVListItem
        Dim lobjNewOLVItem As FasTradeListview.OLVListItem
        Dim llstToUnSet As New ArrayList
        lintCache_Index = pintIndexToSet - Me.IndexOfFirstCachedItem


        ' The window runs from IndexOfFirstCachedItem to that index plus CacheLength, with both
        ' ends included. Example: first 50 and length 30 cover rows 50 to 80.
        If (pintIndexToSet >= Me.IndexOfFirstCachedItem) AndAlso (pintIndexToSet <= (Me.IndexOfFirstCachedItem + CacheLength)) Then
            For iCount As Integer = 0 To pintIndexsToUnSet.Count - 1
                lintIndex = pintIndexsToUnSet(iCount)
                If (lintIndex >= Me.IndexOfFirstCachedItem) AndAlso (lintIndex <= (Me.IndexOfFirstCachedItem + CacheLength)) Then
                    llstToUnSet.Add(lintIndex)
                End If
            Next

            For iCount As Integer = 0 To llstToUnSet.Count - 1
                lobjOLVItem = Me.Items.Item(llstToUnSet(iCount))
                ' Focus is changed only for items with a non-negative Y position; selection is
                ' cleared either way.
                If lobjOLVItem.Position.Y > -1 Then
                    lobjOLVItem.Focused = False
                End If
                lobjOLVItem.Selected = False
            Next

            lobjNewOLVItem = Me.Items.Item(pintIndexToSet)


            If Not Me.ShowGroups Then
                If lobjNewOLVItem.Position.Y > -1 Then
                    lobjNewOLVItem.Focused = True
                End If
                lobjNewOLVItem.Selected = True
            End If
            lobjNewOLVItem.Selected = True
        Else
            Me.PerformLayout()
        End If


    End Sub

    ''' <summary>
    ''' Like CheckSetNRemoveFocusNSelection, except that the target row is selected wherever it is
    ''' and focus is not touched. Only the rows to clear are limited to the cached window.
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelectionAnyWhere(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As ListView.SelectedIndexCollection)

        If ISScrolling Then
            Exit Sub
        End If

        If Me.ShowGroups Then
            Exit Sub
        End If

        Dim lintIndex As Integer
        Dim lobjOLVItem As FasTradeListview.OLVListItem
        Dim lobjNewOLVItem As FasTradeListview.OLVListItem
        Dim llstToUnSet As New ArrayList

        For iCount As Integer = 0 To pintIndexsToUnSet.Count - 1
            lintIndex = pintIndexsToUnSet(iCount)
            If (lintIndex >= Me.IndexOfFirstCachedItem) AndAlso (lintIndex <= (Me.IndexOfFirstCachedItem + CacheLength)) Then
                llstToUnSet.Add(lintIndex)
            End If
        Next

        For iCount As Integer = 0 To llstToUnSet.Count - 1
            lobjOLVItem = Me.Items.Item(llstToUnSet(iCount))
            lobjOLVItem.Selected = False
        Next

        lobjNewOLVItem = Me.Items.Item(pintIndexToSet)
        lobjNewOLVItem.Selected = True

    End Sub

    ''' <summary>
    ''' Sets or clears the selection of one row in the cached window, and its focus when the row has
    ''' a position. Does nothing while scrolling, while grouped, or when the row is outside the
    ''' window.
    ''' </summary>
    Public Sub SetFocusNSelection(ByVal pintIndex As Integer, ByVal pblnTrue As Boolean)
        If ISScrolling Then
            Exit Sub
        End If

        If Me.ShowGroups Then
            Exit Sub
        End If

        If (pintIndex >= Me.IndexOfFirstCachedItem) AndAlso (pintIndex <= (Me.IndexOfFirstCachedItem + CacheLength)) Then

            Dim lobjOLVItem As FasTradeListview.OLVListItem

            lobjOLVItem = Me.Items.Item(pintIndex)
            If lobjOLVItem.Position.Y > -1 Then
                lobjOLVItem.Focused = pblnTrue
            End If
            lobjOLVItem.Selected = pblnTrue

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the cached item for one row from its model object and redraws it, so changed field
    ''' values show. Does nothing while scrolling or when the row is outside the cached window.
    ''' </summary>
    Public Sub RefreshRow(ByVal pintIndex As Integer)
        If ISScrolling Then
            Exit Sub
        End If

        SyncLock mobjLockObject
            Dim cacheIndex As Integer = pintIndex - Me.IndexOfFirstCachedItem
            If (pintIndex >= Me.IndexOfFirstCachedItem) AndAlso (pintIndex <= (Me.IndexOfFirstCachedItem + CacheLength)) Then

                SyncLock Me.myListViewItemHash
                    ' The slot is replaced only if the cache holds that many items.
                    If (Me.myListViewItemHash.Count > cacheIndex) Then

                        Me.myListViewItemHash.Item(cacheIndex) = Me.MakeListViewItem(pintIndex)
                    End If
                End SyncLock

                ' The base's last retrieved item is pointed at the new copy, so the old copy is
                ' not served again.
                If pintIndex = lastRetrieveVirtualItemIndex Then
                    lastRetrieveVirtualItem = myListViewItemHash(cacheIndex)
                End If

                ' With groups on, no single-row redraw is made.
                If Not Me.ShowGroups Then

                    Me.RedrawItems(pintIndex, pintIndex, False)

                End If
            End If

        End SyncLock


    End Sub


    Public Function FullListCount() As Integer
        Return Me.GetFullListCount
    End Function

    ''' <summary>
    ''' Compiles C# source into an in-memory library without debug information and returns the
    ''' results. Callers check Errors before they use CompiledAssembly.
    ''' </summary>
    Public Shared Function CompileScript(ByVal source As String) As System.CodeDom.Compiler.CompilerResults
        Dim parameters As New System.CodeDom.Compiler.CompilerParameters()
        parameters.GenerateExecutable = False
        parameters.GenerateInMemory = True
        parameters.IncludeDebugInformation = False

        Dim compiler As System.CodeDom.Compiler.CodeDomProvider
        compiler = System.CodeDom.Compiler.CodeDomProvider.CreateProvider("CSharp")

        Return compiler.CompileAssemblyFromSource(parameters, source)

    End Function

#End Region

End Class
