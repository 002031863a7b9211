' Loads a multi-leg market watch from a delimited server response into the MultiLegMW grid and
' keeps its cells current as broadcast data arrives. The constructor parses the response with
' RecordHelper, and FillMarketWatchData walks it with one shared record pointer: the market watch
' definition, the column definitions, the per-security broadcast records keyed into mDatahash,
' then the rows. Each MWRef in mDatahash keeps parallel Rows and LegIDs lists naming every row and
' leg that shows it, and FillCellData points grid cells at that MWRef's MWData objects so later
' attribute updates show through. Formula columns are evaluated per row by an Evaluator built from
' the formula texts, while PaintTick, AddRow and DeleteRow keep the hash, the grid and the server
' open/close messages in step.
Imports System.IO
Imports CommonDialog
Imports CommonDialog.clsCustomDialog
Imports DataForStocks.GetDataForStocks
Imports Infrastructure
Imports Infrastructure.Delegates
Imports Infrastructure.Interface
Imports RecordSplitter
Imports RecordSplitter.RecordHelper
Imports Utilities.Converter
Imports Constant.CommonAPI
Imports Constant.GridConstants
Imports Constant
Imports System.Text

''' <summary>
''' One instance serves one MultiLegMW control, and all parsed state lives in instance fields; the
''' color file path and the HTTP broadcast settings are Shared across instances.
''' </summary>
Public Class MarketWatchHelper

#Region "MarketWatch : DB fields"
    ''' <summary>
    ''' The ordinal of each member is the field index read from the market watch definition record,
    ''' so ID is field 0 and SortFrequency is field 18; reordering or inserting members shifts every
    ''' field FillMarketWatch reads.
    ''' </summary>
    Public Enum FIELDS

        ID
        USID
        Name
        SegmentId
        Format
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        FIELD1
        FIELD2
        FIELD3
        FIELD4
        ROWSTATE
        Type
        Admin
        NoOfLegs
        SortType
        SortFrequency
    End Enum

    ''' <summary>
    ''' Every field of the definition record is kept as text and converted where it is used, e.g.
    ''' NoOfLegs is turned into an array bound in FillLegWiseCols.
    ''' </summary>
    Private mstrID As String
    Private mstrUSID As String
    Private mstrName As String
    Private mstrSegmentId As String
    Private mstrFormat As String
    Private mstrCreatedBy As String
    Private mstrCreatedAt As String
    Private mstrLastUpdatedBy As String
    Private mstrLastUpdatedAt As String
    Private mstrFIELD1 As String
    Private mstrFIELD2 As String
    Private mstrFIELD3 As String
    Private mstrFIELD4 As String
    Private mstrROWSTATE As String
    Private mstrType As String
    Private mstrAdmin As String
    Private mstrNoOfLegs As String
    ''' <summary>
    ''' Defaults to "SYMBOL" and is handed to the control as its SearchColumn when paint runs.
    ''' </summary>
    Private mstrSearchColumn As String = "SYMBOL"
    ''' <summary>
    ''' Parsed from the integer held in the SortType field; SortOnColumn branches on it.
    ''' </summary>
    Private mstrSortType As Constant.GridConstants.SortType
    Private mstrSortFrequency As String
    ''' <summary>
    ''' Markets, Exchanges and LegNames are filled in parallel from FIELD4, so index i of each
    ''' describes the same leg; FillMarketWatch appends to them without clearing them first.
    ''' </summary>
    Private mMarketList As ArrayList = New ArrayList
    Private mExchangeList As ArrayList = New ArrayList
    Private mNameList As ArrayList = New ArrayList
    ''' <summary>
    ''' Set to the length of the row array by FillRows and decremented by one for each DeleteRow
    ''' that reaches the local removal step.
    ''' </summary>
    Private mintMaxRowPos As Short

#End Region

#Region "MarketWatch : DB Properties"
    Public Property ID() As String
        Get
            Return mstrID
        End Get
        Set(ByVal Value As String)
            mstrID = Value
        End Set
    End Property

    Public Property USID() As String
        Get
            Return mstrUSID
        End Get
        Set(ByVal Value As String)
            mstrUSID = Value
        End Set
    End Property


    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Public Property SegmentId() As String
        Get
            Return mstrSegmentId
        End Get
        Set(ByVal Value As String)
            mstrSegmentId = Value
        End Set
    End Property

    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal Value As String)
            mstrFormat = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return mstrCreatedBy
        End Get
        Set(ByVal Value As String)
            mstrCreatedBy = Value
        End Set
    End Property

    Public Property CreatedAt() As String
        Get
            Return mstrCreatedAt
        End Get
        Set(ByVal Value As String)
            mstrCreatedAt = Value
        End Set
    End Property

    Public Property LastUpdatedBy() As String
        Get
            Return mstrLastUpdatedBy
        End Get
        Set(ByVal Value As String)
            mstrLastUpdatedBy = Value
        End Set
    End Property

    Public Property LastUpdatedAt() As String
        Get
            Return mstrLastUpdatedAt
        End Get
        Set(ByVal Value As String)
            mstrLastUpdatedAt = Value
        End Set
    End Property

    Public Property FIELD1() As String
        Get
            Return mstrFIELD1
        End Get
        Set(ByVal Value As String)
            mstrFIELD1 = Value
        End Set
    End Property

    Public Property FIELD2() As String
        Get
            Return mstrFIELD2
        End Get
        Set(ByVal Value As String)
            mstrFIELD2 = Value
        End Set
    End Property

    Public Property FIELD3() As String
        Get
            Return mstrFIELD3
        End Get
        Set(ByVal Value As String)
            mstrFIELD3 = Value
        End Set
    End Property

    Public Property FIELD4() As String
        Get
            Return mstrFIELD4
        End Get
        Set(ByVal Value As String)
            mstrFIELD4 = Value
        End Set
    End Property

    Public Property ROWSTATE() As String
        Get
            Return mstrROWSTATE
        End Get
        Set(ByVal Value As String)
            mstrROWSTATE = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return mstrType
        End Get
        Set(ByVal Value As String)
            mstrType = Value
        End Set
    End Property

    Public Property Admin() As String
        Get
            Return mstrAdmin
        End Get
        Set(ByVal Value As String)
            mstrAdmin = Value
        End Set
    End Property

    Public Property NoOfLegs() As String
        Get
            Return mstrNoOfLegs
        End Get
        Set(ByVal Value As String)
            mstrNoOfLegs = Value
        End Set
    End Property

    Public Property Markets() As ArrayList
        Get
            Return mMarketList
        End Get
        Set(ByVal Value As ArrayList)
            mMarketList = Value
        End Set
    End Property

    Public Property Exchanges() As ArrayList
        Get
            Return mExchangeList
        End Get
        Set(ByVal Value As ArrayList)
            mExchangeList = Value
        End Set
    End Property

    Public Property LegNames() As ArrayList
        Get
            Return mNameList
        End Get
        Set(ByVal Value As ArrayList)
            mNameList = Value
        End Set
    End Property


    ''' <summary>
    ''' Server access object used by DeleteRow for the delete request and, in DeleteRow and AddRow,
    ''' for the user id and login key placed in open/close messages; it must be set before either
    ''' runs.
    ''' </summary>
    Dim mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Public Property GetDataFromServer() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Parser of the most recent response; replaced by the constructor and by AddRow, and read
    ''' again by EditColumns.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper
    Public Property RecordHelper() As RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal Value As RecordHelper)
            mobjRecordHelper = Value
        End Set
    End Property
#End Region

#Region "MarketWatch : Shared and Common Variables"

    ''' <summary>
    ''' Raised with an "Open|..." message by AddRow and a "Remove|..." message by DeleteRow; because
    ''' the event is Shared, a handler receives messages from every instance.
    ''' </summary>
    Public Shared Event SendOpenCloseMessageToServer(ByRef pstrMessage As String)

    Public Shared Property BroadCastOverHTTP() As Boolean
        Get
            Return mblnBroadCastOverHTTP
        End Get
        Set(ByVal Value As Boolean)
            mblnBroadCastOverHTTP = Value
        End Set
    End Property
    Public Shared Property HTTPBroadCastDelegate() As System.Delegate
        Get
            Return mobjHTTPBroadCastDelegate
        End Get
        Set(ByVal Value As System.Delegate)
            mobjHTTPBroadCastDelegate = Value
        End Set
    End Property

    Public Shared mblnBroadCastOverHTTP As Boolean
    Public Shared mobjHTTPBroadCastDelegate As System.Delegate

    ''' <summary>
    ''' Late-bound worksheet object, refreshed from the control by SetExcelData and
    ''' setExcelWorkSheet, so member calls on it are resolved at run time.
    ''' </summary>
    Public mSheet As Object
    Public mExcel As Object
    ''' <summary>
    ''' Path of the color file read by LoadUserSelectedColors; when no file exists at this path the
    ''' control keeps its current colors.
    ''' </summary>
    Public Shared mstrMWColorFilePath As String
    Public Shared mintDividentRate As Integer
    Public Shared mintIntrestRate As Integer


    ''' <summary>
    ''' The grid control this helper fills; assigned only in the constructor.
    ''' </summary>
    Private mobjMarketWatchControl As MultiLegMW
    Public ReadOnly Property getMarketWatchControl() As MultiLegMW
        Get
            Return mobjMarketWatchControl
        End Get
    End Property

    ''' <summary>
    ''' Indexed by leg id: entry n holds the non-formula columns of leg n in column order, built by
    ''' FillLegWiseCols and sized from NoOfLegs.
    ''' </summary>
    Private marrLegWiseCols As ArrayList()

    'holds the formula columns
    Private mFormulaCols As New ArrayList

    Public ReadOnly Property MaxRowPos() As String
        Get
            Return mintMaxRowPos
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw NoOfLegs text; FillCellData compares it with the number of keys in a row.
    ''' </summary>
    Public ReadOnly Property MaxLegs() As String
        Get
            Return mstrNoOfLegs
        End Get

    End Property

    ''' <summary>
    ''' Maps a security key, three values joined by "^" as built in FillDatahash_BC_And_Attribute
    ''' and getPrice, to the MWRef holding that security's latest broadcast data and the rows that
    ''' show it.
    ''' </summary>
    Private mDatahash As New Hashtable
    Public Property MW_Datahash() As Hashtable
        Get
            Return mDatahash
        End Get
        Set(ByVal Value As Hashtable)
            mDatahash = Value
        End Set
    End Property

    Public Property SortType() As Constant.GridConstants.SortType
        Get
            Return mstrSortType
        End Get
        Set(ByVal Value As Constant.GridConstants.SortType)
            mstrSortType = Value
        End Set
    End Property


    Public Property SortFrequency() As String
        Get
            Return mstrSortFrequency
        End Get
        Set(ByVal Value As String)
            mstrSortFrequency = Value
        End Set
    End Property

    Public Property MW_Leg_Wise_Columns() As ArrayList()
        Get
            Return marrLegWiseCols
        End Get
        Set(ByVal Value As ArrayList())
            marrLegWiseCols = Value
        End Set
    End Property

    Public Property MW_SearchColumn() As String
        Get
            Return mstrSearchColumn
        End Get
        Set(ByVal Value As String)
            mstrSearchColumn = Value
        End Set
    End Property

    Public Property MW_Evaluator() As Evaluator
        Get
            Return mobjEvaluator
        End Get
        Set(ByVal Value As Evaluator)
            mobjEvaluator = Value
        End Set
    End Property


    Public Property MW_Formula_Columns() As ArrayList
        Get
            Return mFormulaCols
        End Get
        Set(ByVal Value As ArrayList)
            mFormulaCols = Value
        End Set
    End Property

    ' indicator to indicate which column can be sortable
    ' if -1 then it is not sortable
    Public mintSortableColumn As Short = -1

#End Region

#Region "New : Initializing MarketWatch Usercontrol (MultiLegMW)"

    ''' <summary>
    ''' A Nothing response only binds the control and leaves the grid arrays untouched for a later
    ''' load. Otherwise the response is parsed, isServerError throws on a nonzero status, and the
    ''' control's column, row and cell arrays are cleared so FillRows starts a fresh row array
    ''' instead of appending; lblnDoPaint False stops after loading, before colors, cell binding and
    ''' sorting.
    ''' </summary>
    Public Sub New(ByVal lstrResponse As String, ByRef pctlMarketWatchControl As MultiLegMW, Optional ByVal lblnDoPaint As Boolean = True)
        If lstrResponse Is Nothing Then
            'this might be the case , when setting MW from Excel 
            mobjMarketWatchControl = pctlMarketWatchControl
            Exit Sub
        End If

        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordHelper(lstrResponse)

        If Me.isServerError Then
            mobjMarketWatchControl = pctlMarketWatchControl
            mobjMarketWatchControl.MW_Columns_Array = Nothing
            mobjMarketWatchControl.MW_Rows_Array = Nothing
            mobjMarketWatchControl.MWData_2D_Array = Nothing
            Me.FillMarketWatchData()
            If lblnDoPaint Then
                ' paint binds cells and evaluates formulas before SortOnColumn starts or stops the
                ' sort timer.
                Me.paint()
                Me.SortOnColumn()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the view from the response already held in mobjRecordHelper. Rows and each MWRef's
    ''' row/leg links are cleared first because FillDatahash_Rows_And_Legids appends to them; then
    ''' the response is parsed again, the evaluator rebuilt, the cells rebound and the grid shown.
    ''' </summary>
    Public Sub EditColumns()
        mobjMarketWatchControl.MW_Rows_Array = Nothing
        For Each lobjMWRef As MWRef In mDatahash.Values
            lobjMWRef.Rows.Clear()
            lobjMWRef.LegIDs.Clear()
        Next
        Me.FillMarketWatchData()
        Me.SortOnColumn()
        Me.InitializeEvaluator()
        Me.FillCellData()
        mobjMarketWatchControl.ShowMW()
    End Sub

    Public mobjEvaluator As Evaluator

    ''' <summary>
    ''' Builds the Evaluator from the formula texts in mFormulaCols order, so element i of a later
    ''' Evaluate result belongs to mFormulaCols(i), which evaluateRowFormulas relies on. It must run
    ''' after FillLegWiseCols has filled mFormulaCols; with no formula columns the array is declared
    ''' 0 To -1 and is empty.
    ''' </summary>
    Public Sub InitializeEvaluator()


        Dim lobjColumn As MWColumn
        ''going only for value columns
        Dim lstrColTexts(0 To mFormulaCols.Count - 1) As String

        For lintLegWiseCols As Short = 0 To mFormulaCols.Count - 1
            lobjColumn = CType(mFormulaCols.Item(lintLegWiseCols), MWColumn)
            ''''keeping only text part
            lstrColTexts(lintLegWiseCols) = lobjColumn.FormulaText
        Next

        mobjEvaluator = New Evaluator(lstrColTexts)

    End Sub

    ''' <summary>
    ''' Reads the status code in field 0 of record 0: a nonzero code throws with field 1 as the
    ''' description, and zero returns True. It never returns False, so the callers' If blocks run
    ''' whenever no exception is raised.
    ''' </summary>
    Public Function isServerError() As Boolean
        If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
            Dim lstrErrorDesc As String
            lstrErrorDesc = mobjRecordHelper.getField(0, 1)
            Throw New Exception("Tomcat Error : " & lstrErrorDesc)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Walks the response sections in the fixed order the parsers need, sharing one record pointer
    ''' passed ByRef: record 0 is the status, FillMarketWatch reads record 1, and each later section
    ''' starts with a header record whose field 2 gives its record count. Broadcast data must be in
    ''' mDatahash before rows are linked, because FillDatahash_Rows_And_Legids throws for a missing
    ''' key. The broadcast and row sections are read only while records remain; a 6-record response
    ''' whose columns end at pointer 6 stops after the columns.
    ''' </summary>
    Public Function FillMarketWatchData() As Boolean
        Try
            Dim lintReocrdPointer As Short = 0
            Me.FillMarketWatch(lintReocrdPointer)
            Me.FillColumns(lintReocrdPointer)
            If mobjRecordHelper.numberOfRecords > lintReocrdPointer Then
                ' In this mode unknown keys are added rather than rejected, so a Nothing result
                ' can only come from an exception the parser caught and logged; it is turned into
                ' a thrown error here.
                If Me.FillDatahash_BC_And_Attribute(lintReocrdPointer) Is Nothing Then Throw New Exception("Broadcast section of the response could not be read")
            End If
            If mobjRecordHelper.numberOfRecords > lintReocrdPointer Then
                ' Rows come after the broadcasts, then leg links, then the split into leg and
                ' formula columns, the evaluator built from that split, and finally a cell array
                ' sized to the grid.
                Me.FillRows(lintReocrdPointer)
                Me.FillDatahash_Rows_And_Legids()
                Me.FillLegWiseCols()

                Me.InitializeEvaluator()
                Me.InitializeCellData()
            End If


            Return True
        Catch ex As Exception
            ' Wraps any failure and keeps the original exception as InnerException.
            Throw New Exception(ex.Message & vbCrLf & "Marketwatch col error : ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Advances the pointer past the status record, copies each field of the definition record by
    ''' its FIELDS ordinal, splits FIELD4 into the leg lists, and leaves the pointer on the record
    ''' after the definition, the column section header.
    ''' </summary>
    Private Function FillMarketWatch(ByRef pintReocrdPointer As Short) As Boolean
        Try
            pintReocrdPointer = pintReocrdPointer + 1
            mstrID = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.ID)
            mstrUSID = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.USID)
            mstrName = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.Name)
            mstrSegmentId = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.SegmentId)
            mstrFormat = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.Format)
            mstrCreatedBy = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.CreatedBy)
            mstrCreatedAt = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.CreatedAt)
            mstrLastUpdatedBy = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.LastUpdatedBy)
            mstrLastUpdatedAt = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.LastUpdatedAt)
            mstrFIELD1 = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.FIELD1)
            mstrFIELD2 = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.FIELD2)
            mstrFIELD3 = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.FIELD3)
            mstrFIELD4 = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.FIELD4)
            mstrROWSTATE = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.ROWSTATE)
            mstrType = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.Type)
            mstrAdmin = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.Admin)
            mstrNoOfLegs = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.NoOfLegs)
            ' The SortType field must hold an integer; a blank or non-numeric value makes CInt
            ' throw and aborts the load.
            mstrSortType = CType(CInt(mobjRecordHelper.getField(pintReocrdPointer, FIELDS.SortType)), Constant.GridConstants.SortType)
            mstrSortFrequency = mobjRecordHelper.getField(pintReocrdPointer, FIELDS.SortFrequency)

            '38^1^400,47^1^405,48^1^409
            Dim larrLegInfo() As String = mstrFIELD4.Split(",")
            Dim larrFields() As String
            Dim lintIndex As Short
            ' Each comma-separated entry is split on "^" into name, exchange and market; an entry
            ' with fewer than three parts is skipped, so "A^1^2,B^3" adds only leg A, and parts
            ' beyond the third are ignored.
            For lintIndex = 0 To larrLegInfo.Length - 1
                larrFields = larrLegInfo(lintIndex).Split("^")
                If larrFields.Length >= 3 Then
                    mNameList.Add(larrFields(0))
                    mExchangeList.Add(larrFields(1))
                    mMarketList.Add(larrFields(2))
                End If
            Next

            ' Leaves the pointer on the column section header for FillColumns.
            pintReocrdPointer = pintReocrdPointer + 1

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error in FillColumns: Error is ", ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the column count from field 2 of the header record, then builds one MWColumn from each
    ''' following record and stores the array on the control. Each column receives the leg name
    ''' list, so FillMarketWatch must run first; a count of 0 gives an empty array declared 0 To -1.
    ''' </summary>
    Private Function FillColumns(ByRef pintReocrdPointer As Short) As Boolean

        Try
            Dim lintTotalMWColumns As Short = CInt(mobjRecordHelper.getField(pintReocrdPointer, 2))
            Dim lobjColumns(0 To lintTotalMWColumns - 1) As MWColumn
            Dim larrColumnHead() As String

            pintReocrdPointer = pintReocrdPointer + 1
            For lintColCount As Short = 0 To lintTotalMWColumns - 1
                larrColumnHead = mobjRecordHelper.getRecord(pintReocrdPointer)
                ' Field 3, when not blank, is overwritten with the loop index whenever the two
                ' differ, so the third column record carrying "5" is passed to MWColumn as "2".
                If larrColumnHead(3).Trim.Length > 0 AndAlso CDbl(larrColumnHead(3)) <> lintColCount Then larrColumnHead(3) = CStr(lintColCount)
                lobjColumns(lintColCount) = New MWColumn(larrColumnHead, mNameList)
                ' When several columns have a positive SortDirection, the last one read sets
                ' mintSortableColumn.
                If lobjColumns(lintColCount).SortDirection > 0 Then
                    mintSortableColumn = lobjColumns(lintColCount).Position
                End If
                pintReocrdPointer = pintReocrdPointer + 1
            Next
            mobjMarketWatchControl.MW_Columns_Array = lobjColumns

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error in FillColumns: Error is ", ex)
        End Try


    End Function

    ''' <summary>
    ''' Reads the row count from field 2 of the header record and returns the keys of the rows read,
    ''' joined by "~". New rows are appended after any existing MW_Rows_Array, which is how AddRow
    ''' grows the grid; the array is written back to the control and mintMaxRowPos is set to its
    ''' length.
    ''' </summary>
    Private Function FillRows(ByRef pintReocrdPointer As Short) As String
        Try
            Dim lintTotalMWRecords As Short = CInt(mobjRecordHelper.getField(pintReocrdPointer, 2))
            Dim lintRowIndex As Short = 0
            pintReocrdPointer = pintReocrdPointer + 1
            Dim lstrKeyList As String = ""
            Dim lstrSeparator As String = ""

            ' Clamps the count to the records actually left: with 10 records, the pointer at 7 and
            ' a header count of 5, 10 - 7 - 5 = -2, so only 3 rows are read.
            If mobjRecordHelper.numberOfRecords - pintReocrdPointer - lintTotalMWRecords < 0 Then
                lintTotalMWRecords = mobjRecordHelper.numberOfRecords - pintReocrdPointer
            End If

            Dim lobjRows() As MWRow = mobjMarketWatchControl.MW_Rows_Array

            If lobjRows Is Nothing Then
                ReDim lobjRows(0 To lintTotalMWRecords - 1)
            Else
                ' When appending to 4 existing rows with 3 new ones, the array grows to 7, the
                ' loop runs from index 4 to 6, and lintTotalMWRecords becomes the new total length
                ' so it can serve as the loop bound.
                lintRowIndex = lobjRows.Length
                ReDim Preserve lobjRows(0 To lobjRows.Length - 1 + lintTotalMWRecords)
                lintTotalMWRecords = lobjRows.Length
            End If

            Dim larrRow() As String
            Dim lobjRow As MWRow
            For lintRowIndex = lintRowIndex To lintTotalMWRecords - 1
                If mobjRecordHelper.numberOfRecords > pintReocrdPointer Then
                    larrRow = mobjRecordHelper.getRecord(pintReocrdPointer)

                    lobjRow = New MWRow(larrRow)
                    ' Stores on the control the leg count of the latest row read.
                    mobjMarketWatchControl.mlnMultilegMW = lobjRow.RowStates.Length()
                    ' A row whose stored screen position is 0 takes its array index instead.
                    If lobjRow.PositionOnScreen = 0 Then lobjRow.PositionOnScreen = lintRowIndex

                    ' Rows are placed 20 units apart, so row 3 sits at 60.
                    lobjRow.YPosition = lintRowIndex * 20
                    lobjRows(lintRowIndex) = lobjRow

                    pintReocrdPointer = pintReocrdPointer + 1

                    lstrKeyList = lstrKeyList & lstrSeparator & Join(lobjRow.KeysTEM, "~")
                    lstrSeparator = "~"

                Else
                    ' A short response ends the loop and leaves the remaining slots Nothing;
                    ' FillDatahash_Rows_And_Legids stops at the first Nothing row.
                    Logger.WriteLog("Less row data send by server against explisitly declared in the header.  ---->" & mobjRecordHelper.GetActualData)
                    Exit For
                End If
            Next

            mintMaxRowPos = lobjRows.Length
            mobjMarketWatchControl.MW_Rows_Array = lobjRows

            Return lstrKeyList

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error in FillRows: Error is ", ex)
        End Try
    End Function

    'This function is used only for Broadcstdata after initial load everything is done in Eq BroadCast(PREOPEN,...)
    Public Function FillDatahash_BC_And_Attribute(ByRef pintReocrdPointer As Short, Optional ByRef pstrBCMessageArrived_OR_ReturnKeys As String = "") As ArrayList
        ' The pointer selects one of two modes. With -1, the ByRef string is a broadcast message
        ' parsed into its own RecordHelper and exactly one record is read (count = 0 + 1), and an
        ' unknown key returns Nothing, so no MWRef is ever created from a broadcast. Otherwise the
        ' shared response is read from its section header, unknown keys get new MWRefs, and the
        ' ByRef string receives the keys joined by "~". The MWRefs touched are returned, or
        ' Nothing after a logged exception.
        Dim lfillFromBroadCast As Boolean

        Try
            Dim lintRecordCount As Short = 0
            Dim larrUniqueIDs As New ArrayList
            Dim larrBroadCast() As String
            Dim lblnBroadCastExists As Boolean = False
            Dim lstrSeparator As String = ""
            Dim lstrKey As String
            Dim lobjRecordHelper As RecordHelper

            If pintReocrdPointer = -1 Then    'this record contains BC  ""NNNN^1234|231|105953|2552||202|73489|0||115680~NNNN^....""
                pintReocrdPointer = 0 'Now point to first record
                lobjRecordHelper = New RecordHelper(pstrBCMessageArrived_OR_ReturnKeys)
                lintRecordCount = pintReocrdPointer + 1
                lfillFromBroadCast = True
            Else    'this record contains MW   "500^1234 567 200"
                ' Field 2 of the section header gives the number of broadcast records that follow
                ' it.
                lintRecordCount = CInt(mobjRecordHelper.getField(pintReocrdPointer, 2))
                pintReocrdPointer = pintReocrdPointer + 1
                lobjRecordHelper = mobjRecordHelper
                lblnBroadCastExists = True
            End If

            Dim lobjMWRef As MWRef


            For lintRecordIndex As Short = 0 To lintRecordCount - 1
                larrBroadCast = lobjRecordHelper.getRecord(pintReocrdPointer)
                lstrKey = ""

                ' Fields 4, 2 and 3 form the key, e.g. "101", "1" and "2" give "101^1^2". When all
                ' three are 0 the key comes from field 57 instead, and a record too short to have
                ' that field yields an empty key and is skipped.
                If CDbl(larrBroadCast(4)) = 0 AndAlso CDbl(larrBroadCast(2)) = 0 AndAlso CDbl(larrBroadCast(3)) = 0 Then
                    Logger.WriteLog("Token , Source and Market are 0 so fetching the key from SecurityKey_MW_EMT_Token")
                    If larrBroadCast.Length > 57 Then
                        lstrKey = larrBroadCast(57).Trim
                    Else
                        Logger.WriteLog("Corrupt 61 Message from the server .")
                    End If

                Else
                    lstrKey = larrBroadCast(4) & "^" & larrBroadCast(2) & "^" & larrBroadCast(3)
                End If

                If Not String.IsNullOrWhiteSpace(lstrKey) Then
                    lobjMWRef = mDatahash.Item(lstrKey)

                    If lfillFromBroadCast AndAlso lobjMWRef Is Nothing Then Return Nothing

                    If lobjMWRef Is Nothing Then
                        ' First sight of a security in a response: its MWRef is built from the
                        ' record and stored under the key.
                        lobjMWRef = New MWRef(larrBroadCast)
                        mDatahash.Add(lstrKey, lobjMWRef)
                    Else
                        ' Held across setAttributes and PaintTick, so any other code locking the
                        ' same entry waits until both finish. The cell is repainted only when
                        ' setAttributes reports a change.
                        SyncLock lobjMWRef
                            If lobjMWRef.setAttributes(larrBroadCast, pstrBCMessageArrived_OR_ReturnKeys) Then
                                PaintTick(lobjMWRef)
                            End If
                        End SyncLock
                    End If

                    ' The same MWRef is added again if its key repeats within the section.
                    larrUniqueIDs.Add(lobjMWRef)

                    ' lblnBroadCastExists is set only in response mode, so a broadcast message
                    ' passed in is never appended to.
                    If lblnBroadCastExists Then
                        pstrBCMessageArrived_OR_ReturnKeys = pstrBCMessageArrived_OR_ReturnKeys & lstrSeparator & lstrKey
                        lstrSeparator = "~"
                    End If
                    lstrKey = Nothing
                End If
                ' The pointer advances even for skipped records, so it ends just past the section.
                pintReocrdPointer = pintReocrdPointer + 1
            Next

            larrBroadCast = Nothing
            lobjRecordHelper = Nothing

            Return larrUniqueIDs
        Catch ex As Exception
            Logger.WriteLog("Error FillDatahash_BC_And_Attribute " & ex.StackTrace)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Links every row from pintRow onward (0 by default) to the MWRef of each of its legs,
    ''' appending the row to MWRef.Rows and its leg index to MWRef.LegIDs at the same position;
    ''' PaintTick, FillCellData and DeleteRow read the two lists as pairs. The walk stops at the
    ''' first Nothing row and throws when a leg's key has no broadcast data; each leg then has
    ''' FillRowData called with its MWRef.
    ''' </summary>
    Private Function FillDatahash_Rows_And_Legids(Optional ByVal pintRow As Short = -1) As Boolean
        Dim lintRowIndex As Short = 0
        Dim larrRows() As MWRow
        larrRows = mobjMarketWatchControl.MW_Rows_Array

        If larrRows Is Nothing Then Throw New Exception("Row in Marketwatch is blank")

        If pintRow <> -1 Then lintRowIndex = pintRow

        Try
            For lintRowIndex = lintRowIndex To larrRows.Length - 1

                Dim lobjMWRef As MWRef
                Dim lobjRow As MWRow = larrRows(lintRowIndex)

                If lobjRow Is Nothing Then Exit For

                Dim lintLastLeg As Short = lobjRow.KeysTEM.Length - 1

                For lintStockIndex As Short = 0 To lintLastLeg

                    Dim lstrIndex As String = lobjRow.KeysTEM(lintStockIndex)

                    lobjMWRef = mDatahash.Item(lstrIndex)

                    If lobjMWRef Is Nothing = False Then
                        Dim larrMWRefRows As ArrayList = lobjMWRef.Rows
                        Dim larrLegIDs As ArrayList = lobjMWRef.LegIDs

                        ' Rows with several legs always register. A single-leg row registers only
                        ' while the MWRef has no rows yet, so a security already shown elsewhere
                        ' gains no further single-leg link.
                        If lintLastLeg > 0 Then
                            larrMWRefRows.Add(lobjRow)
                            larrLegIDs.Add(lintStockIndex)
                        Else

                            If larrMWRefRows.Count = 0 AndAlso larrLegIDs.Count = 0 Then
                                larrMWRefRows.Add(lobjRow)
                                larrLegIDs.Add(lintStockIndex)
                            End If
                        End If


                    Else
                        Throw New Exception("Broadcast Data is not there for " & vbCrLf & " row : " & lintRowIndex & vbCrLf & " Leg : " & lintStockIndex & vbCrLf & " security Market|Token|Exchange: " & lobjRow.KeysTEM(lintStockIndex) & vbCrLf & " is not There ....")
                    End If
                    lobjRow.FillRowData(lintStockIndex, lobjMWRef)
                Next

            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error in FillDatahash_BC_Attribute: Error is ", ex)

        End Try
    End Function

    ''' <summary>
    ''' Evaluates every formula column for each row linked to the MWRef and writes the results,
    ''' formatted to four decimals, into the row's cells with an up, down or unchanged state.
    ''' Returns True when any cell moved up or down; errors are logged, and the flag gathered so far
    ''' is returned.
    ''' </summary>
    Public Function evaluateRowFormulas(ByRef pobjMWRef As MWRef) As Boolean
        Dim lblnTickArrived As Boolean = False
        Dim lobjMWData As MWData
        Dim lintRowPos As Short
        Dim lintColPos As Short
        'holds the results of evaluated raw columns
        Dim lobjElments() As Element

        Dim larrRowList As ArrayList = pobjMWRef.Rows

        Try

            For lintRows As Short = 0 To larrRowList.Count - 1

                Dim lobjRow As MWRow = CType(larrRowList.Item(lintRows), MWRow)
                lintRowPos = lobjRow.PositionOnScreen
                ' Element i of the result matches mFormulaCols(i) because InitializeEvaluator
                ' built the evaluator in that order.
                lobjElments = mobjEvaluator.Evaluate(lobjRow.FormulaContext)

                For lintFormulaColumns As Short = 0 To mFormulaCols.Count - 1
                    Dim lobjColumns As MWColumn = CType(mFormulaCols.Item(lintFormulaColumns), MWColumn)
                    lintColPos = lobjColumns.Position
                    'setting the data object 
                    lobjMWData = mobjMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColPos)
                    ' The three Yield columns are forced to "0.0000" when the matching
                    ' "0."-prefixed context variable holds 0; if that variable is missing, the
                    ' evaluated value is kept.
                    Dim str As String = lobjElments(lintFormulaColumns).DoubleValue.ToString("0.0000")

                    'since 233 we show zero for all column values in Yield column if MLV's last trade price is zero
                    'below changes done for Yield column for multileg Gsec deals
                    If lobjColumns.Name = "Yield" Then
                        Dim lobjTempMWData As MWData
                        lobjTempMWData = CType(lobjRow.FormulaContext.GetVarValue("0.LastTradePrice"), MWData)
                        If Not lobjTempMWData Is Nothing Then
                            If CDbl(lobjTempMWData.Value) = 0 Then
                                str = "0.0000"
                            End If
                        End If

                    'since 233 we show zero for all column values in Yield bid column if MLV's buyprice is zero
                    ElseIf lobjColumns.Name = "Yield Bid" Then
                        Dim lobjTempMWData As MWData
                        lobjTempMWData = CType(lobjRow.FormulaContext.GetVarValue("0.BuyPrice"), MWData)
                        If Not lobjTempMWData Is Nothing Then
                            If CDbl(lobjTempMWData.Value) = 0 Then
                                str = "0.0000"
                            End If
                        End If

                    'since 233 we show zero for all column values in Yield ask column if MLV's sellprice is zero
                    ElseIf lobjColumns.Name = "Yield Ask" Then
                        Dim lobjTempMWData As MWData
                        lobjTempMWData = CType(lobjRow.FormulaContext.GetVarValue("0.SellPrice"), MWData)
                        If Not lobjTempMWData Is Nothing Then
                            If CDbl(lobjTempMWData.Value) = 0 Then
                                str = "0.0000"
                            End If
                        End If
                    End If


                    ' Blank or non-numeric old values count as 0, and numeric ones are rounded to
                    ' four decimals to match the new string: an old "12.34567" becomes 12.3457, so
                    ' a new "12.3457" leaves the cell unchanged.
                    Dim ldblOldValue As Double
                    'As in Calculation ZERO values are also getting incorycted
                    If lobjMWData.Value.Trim = "" OrElse Not IsNumeric(lobjMWData.Value) Then
                        ldblOldValue = 0
                    Else
                        ldblOldValue = CDbl(CDbl(lobjMWData.Value).ToString("0.0000"))
                    End If

                    'this check is only for PREOPEN contracts . This check is because we have to display arrow for PREOPEN contracts but changes should not be compared with -1 value
                    If Me.mobjMarketWatchControl.GetKeys(lintRowPos, -1).IndexOf("^-1^-1") = -1 Then 'All others
                        ' Only a real change rewrites the value; an equal result keeps the old
                        ' text unless that text was blank.
                        If CDbl(str) > ldblOldValue Then

                            lobjMWData.State = Constant.GridConstants.CellState.CELL_UP
                            lobjMWData.Value = str

                        ElseIf CDbl(str) < ldblOldValue Then

                            lobjMWData.State = Constant.GridConstants.CellState.CELL_DOWN
                            lobjMWData.Value = str

                        Else
                            lobjMWData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE

                            If lobjMWData.Value.Trim = "" Then lobjMWData.Value = str

                        End If

                    Else      'For PREOPEN contracts value remains blank
                        ' Rows whose keys contain "^-1^-1" get a blank string cell, so no number
                        ' or arrow comparison is shown for them.
                        lobjMWData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE
                        lobjMWData.Type = Constant.GridConstants.DataType.TYPE_STRING_UNICODE
                        lobjMWData.Value = ""
                    End If

                    If lobjMWData.State = Constant.GridConstants.CellState.CELL_UP OrElse lobjMWData.State = Constant.GridConstants.CellState.CELL_DOWN Then
                        lblnTickArrived = True 'means tick has arrived
                    End If

                Next
            Next

        Catch ex As Exception
            Logger.WriteLog("Error in evaluateRowFormulas. " & ex.Message)
            Logger.WriteLog("Error in evaluateRowFormulas. " & ex.StackTrace)
        End Try

        Return lblnTickArrived

    End Function
    ''' <summary>
    ''' Splits the control's columns in their order: a column with no formula text goes into the
    ''' list for its LegID, and any other goes into mFormulaCols. mFormulaCols is cleared first so
    ''' repeated calls do not duplicate entries, while marrLegWiseCols is recreated with NoOfLegs
    ''' slots; a LegID at or above NoOfLegs throws and aborts the load.
    ''' </summary>
    Private Function FillLegWiseCols() As Boolean
        Try
            Dim larrTemp As ArrayList
            Dim lobjMWColumns() As MWColumn
            lobjMWColumns = mobjMarketWatchControl.MW_Columns_Array
            If lobjMWColumns Is Nothing Then
                Throw New Exception("inside lobjMWColumns obj is Nothing")
            End If
            ' NoOfLegs is text converted for the bound, so "3" gives slots 0 to 2.
            ReDim marrLegWiseCols(mstrNoOfLegs - 1)

            Dim lobjColumn As MWColumn
            Dim lstrFormula As String
            Dim lintFirstLeg As Short
            mFormulaCols.Clear()
            For lintCommoncols As Short = 0 To lobjMWColumns.Length - 1

                lobjColumn = lobjMWColumns(lintCommoncols)
                lstrFormula = Trim(lobjColumn.FormulaText) & "" 'Intensionally Added VBNULL TO HANDLE string.Empty = Null

                If lstrFormula = "" Then
                    lintFirstLeg = lobjColumn.LegID
                    larrTemp = marrLegWiseCols(lintFirstLeg)
                    If larrTemp Is Nothing Then
                        larrTemp = New ArrayList
                        marrLegWiseCols(lintFirstLeg) = larrTemp
                    End If
                    larrTemp.Add(lobjColumn)
                Else
                    If mFormulaCols Is Nothing Then mFormulaCols = New ArrayList
                    mFormulaCols.Add(lobjColumn)
                End If

            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error in FillDatahash : Error is ", ex)
        End Try
    End Function
#End Region

#Region "MarketWatch - BroadCast data handling : Painting and Fill. CellData"
    ''' <summary>
    ''' Resets every cell of the security to CELL_NO_CHANGE and repaints it through PaintTick, which
    ''' clears up/down highlights. Returns False only for an unknown key; a blank key or any
    ''' exception still returns True.
    ''' </summary>
    Public Function PaintRowState(ByVal lstrKey As String) As Boolean
        Try
            Dim lobjMWRef As MWRef
            If Not String.IsNullOrWhiteSpace(lstrKey) Then

                lobjMWRef = mDatahash.Item(lstrKey)
                If lobjMWRef Is Nothing Then Return False

                If lobjMWRef Is Nothing = False Then


                    For lintMWDataArrayIndex As Short = 0 To lobjMWRef.MWDataArray.Length - 1
                        If lobjMWRef.MWDataArray(lintMWDataArrayIndex) IsNot Nothing Then lobjMWRef.MWDataArray(lintMWDataArrayIndex).State = Constant.GridConstants.CellState.CELL_NO_CHANGE
                    Next

                    PaintTick(lobjMWRef)
                End If
            End If
        Catch ex As Exception

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Removes one row. Unless pblnForLocal is set, it asks the server on a background task to
    ''' delete the row's leg entries; it then raises the "Remove|" message and, under a lock on the
    ''' parent form, unlinks the row from each leg's MWRef. The control's row array is not changed
    ''' here. Returns True only when the parent form is visible and the local unlink ran.
    ''' </summary>
    Public Function DeleteRow(ByVal pintRowIndex As Integer, ByVal pobjMWRow As MWRow, Optional ByVal pblnForLocal As Boolean = False) As Boolean
        Dim larrKeys As New ArrayList
        Dim larrValues As New ArrayList
        Dim lstrResponse As String
        Dim lintNoOfScrips As Short
        Dim lstrResponseMessage As String = ""

        'Below condition added to avoid crash
        If Me.mobjMarketWatchControl.MW_Rows_Array.Length < 0 Then Return False

        lintNoOfScrips = pobjMWRow.KeysTEM.Length

        'Call server only when call is not for Local User
        If Not pblnForLocal Then
            'Calling deletion from databse in another thread so that gui messages do not hold up
            System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                             ' The request lists rowcount and, for each leg i,
                                                             ' MWTID i and MWTROWSTATE i taken from the row's IDs
                                                             ' and RowStates, followed by two empty key/value
                                                             ' pairs; keys and values stay aligned by index.
                                                             Dim larrIDs As Integer() = pobjMWRow.IDs
                                                             Dim lstrURL As String

                                                             larrKeys.Add("rowcount")
                                                             larrValues.Add(lintNoOfScrips.ToString)
                                                             For lintCount As Short = 0 To lintNoOfScrips - 1
                                                                 larrKeys.Add("MWTID" & lintCount)
                                                                 larrValues.Add(larrIDs(lintCount).ToString)

                                                                 larrKeys.Add("MWTROWSTATE" & lintCount)
                                                                 larrValues.Add(pobjMWRow.RowStates(lintCount).ToString)
                                                             Next

                                                             larrKeys.Add("")
                                                             larrValues.Add("")

                                                             larrKeys.Add("")
                                                             larrValues.Add("")

                                                             lstrURL = Constants.MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS
                                                             Dim lstrKeys() As String = CType(larrKeys.ToArray(GetType(String)), String())
                                                             Dim lstrValue() As String = CType(larrValues.ToArray(GetType(String)), String())

                                                             ' The result of the server call is not used.
                                                             mobjGetDataForStocks.GetDataFromServer(lstrURL, lstrKeys, lstrValue, False, Nothing)
                                                         End Sub)

        Else
            lstrResponseMessage = "0|Scrip Successfully Deleted|" 'It was not taking the default value
        End If
        ' Message layout: "Remove|", user id, login key and market watch ID, then the row's keys
        ' joined by "~", so a two-leg row ends in "key1~key2".
        lstrResponse = "Remove|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & mstrID & "|"


        Dim lstrKey As String
        Dim lstrKeySeparator As String = ""

        For kIndex As Short = 0 To lintNoOfScrips - 1
            lstrResponse = lstrResponse & lstrKeySeparator & pobjMWRow.KeysTEM(kIndex)
            lstrKeySeparator = "~"
        Next

        'tell to server 
        RaiseEvent SendOpenCloseMessageToServer(lstrResponse)

        'Deleting the row form Local Hash
        If Not (mobjMarketWatchControl Is Nothing) AndAlso Not (mobjMarketWatchControl.ParentForm Is Nothing) AndAlso mobjMarketWatchControl.ParentForm.Visible Then

            ' Locking the parent form serialises this with AddRow, which takes the same lock.
            SyncLock mobjMarketWatchControl.ParentForm

                Try
                    Dim lintCount As Short
                    Dim lobjMWRef As MWRef
                    Dim larrRows As ArrayList
                    Dim larrLegIDs As ArrayList
                    Dim lobjRow As MWRow

                    For lintKeysIndex As Short = 0 To lintNoOfScrips - 1 ' Rows Keys (lobjRowData(0).Mappings)

                        lstrKey = pobjMWRow.KeysTEM(lintKeysIndex)
                        lobjMWRef = mDatahash.Item(lstrKey)

                        If lobjMWRef Is Nothing Then Continue For

                        larrRows = lobjMWRef.Rows
                        larrLegIDs = lobjMWRef.LegIDs

                        If Not lobjMWRef Is Nothing Then

                            ''find the row number in marketsrray which is having this row
                            ''and if its there then remove it not considering which no of leg it is there
                            '' as row should be symbol specific 
                            ''as all symbols are mapped to row not to leg
                            For lintCount = larrRows.Count - 1 To 0 Step -1
                                ' Walking backward keeps the indexes of unvisited entries valid
                                ' after RemoveAt, and Rows and LegIDs are removed at the same
                                ' index to stay paired.
                                lobjRow = CType(larrRows.Item(lintCount), MWRow)
                                If lobjRow.PositionOnScreen = pintRowIndex Then
                                    larrRows.RemoveAt(lintCount)
                                    larrLegIDs.RemoveAt(lintCount)
                                End If
                            Next

                            ' A security no longer shown in any row is dropped from mDatahash and
                            ' its data array is released.
                            If larrRows.Count = 0 Then
                                mDatahash.Remove(lstrKey)
                                lobjMWRef.MWDataArray = Nothing
                                lobjMWRef = Nothing
                            End If
                        End If
                    Next

                Catch ex As Exception

                    Logger.WriteLog("Error in Delete Row " & ex.Message)

                End Try
            End SyncLock

            ' MaxRowPos drops by one for each row removed here.
            mintMaxRowPos = mintMaxRowPos - 1

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Adds rows from a server response under the parent form lock. It parses the response,
    ''' registers its broadcast records, appends its rows, relinks legs, rebuilds the column split,
    ''' evaluator and cell array, binds cells for each MWRef received, then sends an "Open|" message
    ''' and repaints and selects a row. Any exception is logged, and the method returns False.
    ''' </summary>
    Public Function AddRow(ByVal pstrResponse As String) As Boolean
        Dim lintPosition As Short = 0
        Dim lblnResult As Boolean = True

        SyncLock mobjMarketWatchControl.ParentForm
            Try
                mobjRecordHelper = Nothing
                mobjRecordHelper = New RecordHelper(pstrResponse)
                Dim lblnRowShifted As Boolean


                If Me.isServerError Then

                    ' Field 2 of record 0 is used twice: here, a value above 1 marks a row shift,
                    ' and FillDatahash_BC_And_Attribute, starting at pointer 0, reads the same
                    ' field as the broadcast record count.
                    If mobjRecordHelper.getField(0, 2) > 1 Then lblnRowShifted = True                 'If called from OnShiftRow set this variable as True

                    Dim lstrKeys As String = ""

                    ' lstrKeys comes back holding the received keys joined by "~", later sent in
                    ' the open message.
                    Dim larrBroadCastedData As ArrayList = Me.FillDatahash_BC_And_Attribute(lintPosition, lstrKeys)

                    Me.FillRows(lintPosition)

                    ' Relinking walks every row from index 0, not only the new ones.
                    Me.FillDatahash_Rows_And_Legids()
                    Me.FillLegWiseCols()
                    Me.InitializeEvaluator()
                    Me.InitializeCellData()

                    Dim lintIndex As Short

                    If larrBroadCastedData IsNot Nothing Then
                        For lintIndex = 0 To larrBroadCastedData.Count - 1
                            Dim lobjMWRef As MWRef = CType(larrBroadCastedData(lintIndex), MWRef)
                            ' Cells are bound for each received MWRef and its formulas evaluated,
                            ' so the new row shows values at once.
                            Me.FillCellData("", lobjMWRef)
                            Me.evaluateRowFormulas(lobjMWRef)
                        Next
                    End If

                    ' A shift redraws through FillData(False); otherwise OnRowShifted gets the
                    ' last row index and the row below the current one.
                    If lblnRowShifted Then
                        mobjMarketWatchControl.FillData(False)    'Added so as not to show last row selected color when Row shifted
                    Else
                        mobjMarketWatchControl.OnRowShifted(mobjMarketWatchControl.MWData_2D_Array.Length - 1, mobjMarketWatchControl.CurRow + 1)
                    End If

                    ' Same layout as the remove message: "Open|", user id, login key, market watch
                    ' ID, then the keys.
                    Dim lstrResponse As String = "Open|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & "|" & mstrID & "|" & lstrKeys


                    'tell to server 
                    RaiseEvent SendOpenCloseMessageToServer(lstrResponse)

                    If lblnRowShifted Then
                        ' After a shift, the last row is repainted and selected in the current
                        ' column.
                        mobjMarketWatchControl.RePaintRow(mobjMarketWatchControl.MaxRow - 1)
                        mobjMarketWatchControl.OnItemClicked(mobjMarketWatchControl.MaxRow - 1, mobjMarketWatchControl.CurCol)
                    Else
                        ' When the row below the current one exists, it is repainted and selected;
                        ' otherwise only the current row is repainted.
                        If mobjMarketWatchControl.MWData_2D_Array.Length - 1 >= mobjMarketWatchControl.CurRow + 1 Then
                            mobjMarketWatchControl.RePaintRow(mobjMarketWatchControl.CurRow + 1)
                            mobjMarketWatchControl.OnItemClicked(mobjMarketWatchControl.CurRow + 1, mobjMarketWatchControl.CurCol)
                        Else
                            mobjMarketWatchControl.RePaintRow(mobjMarketWatchControl.CurRow)
                        End If
                    End If

                End If

            Catch ex As Exception
                lblnResult = False
                Logger.WriteLog("Error while adding Row to MarketWatch " & ex.Message)
            End Try
        End SyncLock
        Return lblnResult

    End Function

    ''' <summary>
    ''' AUTO hands the sortable column to the control and, unless SortFrequency is "-1", starts the
    ''' timer at SortFrequency seconds, so "5" gives 5000 ms. MANUAL and SortAll stop the timer and
    ''' leave the control with no sortable column (-1); other values change nothing.
    ''' </summary>
    Public Sub SortOnColumn()
        If SortType = Constant.GridConstants.SortType.AUTO Then
            mobjMarketWatchControl.mintSortableColumn = mintSortableColumn
            If SortFrequency <> -1 Then
                mobjMarketWatchControl.AutoSortTimer.Interval = SortFrequency * 1000
                mobjMarketWatchControl.AutoSortTimer.Start()
            End If
        ElseIf SortType = Constant.GridConstants.SortType.MANUAL Then
            mobjMarketWatchControl.AutoSortTimer.Interval = SortFrequency
            mobjMarketWatchControl.mintSortableColumn = mintSortableColumn
            mobjMarketWatchControl.mintSortableColumn = -1
            mobjMarketWatchControl.AutoSortTimer.Stop()
        ElseIf SortType = Constant.GridConstants.SortType.SortAll Then
            mobjMarketWatchControl.mintSortableColumn = -1
            mobjMarketWatchControl.AutoSortTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Applies saved colors, binds all cells, sets the search column and shows the grid; any
    ''' failure is wrapped and rethrown.
    ''' </summary>
    Public Function paint() As Boolean
        Try
            'do not load only while importing
            LoadUserSelectedColors()
            Me.FillCellData()
            mobjMarketWatchControl.SearchColumn = mstrSearchColumn
            mobjMarketWatchControl.ShowMW()

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "Error while painting ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Binds the cells of every security in mDatahash, then evaluates formulas for each MWRef; in
    ''' MANUAL sort mode AutoShort runs once per MWRef. mDatahash must not change during either
    ''' walk, because a Hashtable enumerator fails after its table is modified.
    ''' </summary>
    Public Function FillCellData() As Boolean
        Try
            Dim lenumMWRef As System.Collections.IEnumerator = mDatahash.Keys.GetEnumerator
            Dim lstrKey As String
            While lenumMWRef.MoveNext
                lstrKey = lenumMWRef.Current
                FillCellData(lstrKey)
            End While

            Dim lobjMWRef As MWRef
            If mDatahash IsNot Nothing AndAlso mDatahash.Count > 0 Then
                Dim llEmum = mDatahash.Values.GetEnumerator
                Do While llEmum.MoveNext
                    lobjMWRef = llEmum.Current
                    evaluateRowFormulas(lobjMWRef)
                    If lobjMWRef IsNot Nothing AndAlso SortType = Constant.GridConstants.SortType.MANUAL Then mobjMarketWatchControl.AutoShort()
                Loop
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & "PaintRows : ", ex)
        End Try
    End Function

    ''' <summary>
    ''' For each row linked to the MWRef whose key count equals MaxLegs, points the row's leg cells
    ''' at the MWRef's MWData objects. Given an MWRef, it binds every leg listed in its LegIDs;
    ''' given only a key, it binds the legs whose key equals that key. Afterwards the formula cells
    ''' of the affected rows, or of all rows when no MWRef was passed, are reset to "0.00" for
    ''' evaluateRowFormulas to fill.
    ''' </summary>
    Private Function FillCellData(ByVal pstrHTKeyTEM As String, Optional ByVal pobjMWRef As MWRef = Nothing) As Boolean
        'pstrHTKey = exchange,market,stocktoken
        Dim lstrHTKey As String
        Dim larrLegWiseCols() As MWColumn
        Dim larrMWDataLegWise() As MWData
        Dim lstrColName As String
        Dim lintColNameInDH As String
        Dim lintPosInMessage As String

        Try
            Dim larrMarketCellData()() As MWData = mobjMarketWatchControl.MWData_2D_Array
            Dim lobjMWRef As MWRef
            Dim lobjColumnHeader As MWColumn
            Dim larrMWRow() As MWRow
            Dim larrRows As ArrayList
            Dim larrLegIDs As ArrayList

            If Not pobjMWRef Is Nothing Then
                lobjMWRef = pobjMWRef
            Else
                lobjMWRef = mDatahash.Item(pstrHTKeyTEM)
            End If

            larrRows = lobjMWRef.Rows
            larrLegIDs = lobjMWRef.LegIDs
            larrMWRow = larrRows.ToArray(GetType(MWRow))

            For lintRowIndex As Short = 0 To larrMWRow.Length - 1

                Dim lobjRow As MWRow = larrMWRow(lintRowIndex)
                Dim larrKeys() As String = lobjRow.KeysTEM
                ' A row whose key count differs from MaxLegs is not bound; the user is shown its
                ' screen position instead.
                If MaxLegs = larrKeys.Length Then
                    For lintLegIndex As Short = 0 To larrKeys.Length - 1
                        lstrHTKey = larrKeys(lintLegIndex)
                        If pobjMWRef IsNot Nothing Then


                            For lintCount As Short = 0 To larrLegIDs.Count - 1
                                If larrLegIDs(lintCount) = lintLegIndex Then
                                    larrLegWiseCols = marrLegWiseCols(larrLegIDs(lintCount)).ToArray(GetType(MWColumn))

                                    larrMWDataLegWise = lobjMWRef.MWDataArray

                                    For lintColumnCount As Short = 0 To larrLegWiseCols.Length - 1   'looping for all columns per leg

                                        lobjColumnHeader = larrLegWiseCols(lintColumnCount)

                                        lintColNameInDH = lobjColumnHeader.Position ' reffering to the hashtable
                                        lintPosInMessage = lobjColumnHeader.PositionInMessage
                                        lstrColName = ""

                                        ' A column with a message position shares the MWRef's
                                        ' MWData object at that index, so later attribute updates
                                        ' appear in the grid without copying; if the index is past
                                        ' the array end, the cell keeps a blank MWData. Position
                                        ' -1 marks a label cell that holds the column name as
                                        ' text.
                                        If lintPosInMessage <> -1 Then
                                            If larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) Is Nothing Then larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = New MWData
                                            If larrMWDataLegWise.Length > Integer.Parse(lintPosInMessage) Then
                                                If larrMWDataLegWise(lintPosInMessage) Is Nothing Then larrMWDataLegWise(lintPosInMessage) = New MWData
                                                larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = larrMWDataLegWise(lintPosInMessage)
                                            End If

                                        Else
                                            lstrColName = lobjColumnHeader.Name
                                            larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = New MWData(lstrColName, DataType.TYPE_STRING_UNICODE)
                                        End If


                                    Next
                                End If
                            Next

                        ElseIf lstrHTKey = pstrHTKeyTEM Then

                            ' Same binding as above, applied to the one leg whose key matched.
                            larrLegWiseCols = marrLegWiseCols(lintLegIndex).ToArray(GetType(MWColumn))

                            larrMWDataLegWise = lobjMWRef.MWDataArray

                            For lintColumnCount As Short = 0 To larrLegWiseCols.Length - 1   'looping for all columns per leg

                                lobjColumnHeader = larrLegWiseCols(lintColumnCount)

                                lintColNameInDH = lobjColumnHeader.Position ' reffering to the hashtable
                                lintPosInMessage = lobjColumnHeader.PositionInMessage
                                lstrColName = String.Empty

                                If lintPosInMessage <> -1 Then
                                    If larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) Is Nothing Then larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = New MWData
                                    If larrMWDataLegWise.Length > Integer.Parse(lintPosInMessage) Then
                                        If larrMWDataLegWise(lintPosInMessage) Is Nothing Then larrMWDataLegWise(lintPosInMessage) = New MWData
                                        larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = larrMWDataLegWise(lintPosInMessage)
                                    End If

                                Else
                                    lstrColName = lobjColumnHeader.Name
                                    larrMarketCellData(lobjRow.PositionOnScreen)(lintColNameInDH) = New MWData(lstrColName, DataType.TYPE_STRING_UNICODE)
                                End If


                            Next

                        End If

                    Next
                Else
                    CommonDialog.MyMessage.Show("Please delete rows from database having row number " & lobjRow.PositionOnScreen & vbCrLf & "MaxLegs = " & MaxLegs & "lstrKeys.Length = " & larrKeys.Length, "", "MarketWatchHelper", CustomDialogIcons.Information)
                End If
            Next


            If pobjMWRef Is Nothing Then
                larrMWRow = mobjMarketWatchControl.MW_Rows_Array
            Else
                larrRows = pobjMWRef.Rows
                larrMWRow = larrRows.ToArray(GetType(MWRow))
            End If

            Dim lobjColumn As MWColumn
            For lintRowIndex As Short = 0 To larrMWRow.Length - 1
                For lintFormulaColumns As Short = 0 To mFormulaCols.Count - 1
                    lobjColumn = CType(mFormulaCols.Item(lintFormulaColumns), MWColumn)
                    ' Formula cells get a fresh "0.00" object each time, replacing any earlier
                    ' MWData.
                    larrMarketCellData(larrMWRow(lintRowIndex).PositionOnScreen)(lobjColumn.Position) = New MWData("0.00", CType(3, Constant.GridConstants.DataType))
                Next
            Next

            mobjMarketWatchControl.MWData_2D_Array = larrMarketCellData
        Catch ex As Exception
            Throw New Exception("Error in FillCellData ", ex)
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Repaints the cells of each row and leg linked to the MWRef, then that row's formula cells.
    ''' Numeric cells repaint when their current or previous state is a change (neither
    ''' CELL_NO_CHANGE nor NONE), and text label cells repaint only when their state is NONE.
    ''' Returns the result of the last RePaintCell call, or False if none ran.
    ''' </summary>
    Public Function PaintTick(ByRef pobjMWRef As MWRef) As Boolean

        Dim lblnRowPainted As Boolean = False
        Dim lintLegID As Short
        Dim lintColumnPos As Short
        Dim lintLegWiseCols As Short = 0
        Dim larrLegWiseCols() As MWColumn
        Dim lobjColumnHeader As MWColumn
        Dim lobjMWData As MWData
        Dim lintRowPos As Short
        Dim larrRows As ArrayList = pobjMWRef.Rows
        Dim larrLegIDs As ArrayList = pobjMWRef.LegIDs


        For lintRowIndex As Short = 0 To larrRows.Count - 1

            Dim lobjRow As MWRow = CType(larrRows.Item(lintRowIndex), MWRow) ' this is the particular row in which this leg is there in the screen
            ' LegIDs is read at the same index as Rows, so the two lists must stay paired.
            lintLegID = larrLegIDs(lintRowIndex)
            lintRowPos = lobjRow.PositionOnScreen
            larrLegWiseCols = marrLegWiseCols(lintLegID).ToArray(GetType(MWColumn))

            For lintColumnCount As Short = 0 To larrLegWiseCols.Length - 1   'looping for all columns per leg

                lobjColumnHeader = larrLegWiseCols(lintColumnCount)
                lintColumnPos = lobjColumnHeader.Position
                lobjMWData = mobjMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos)

                ' Cells of TYPE_DOUBLE and of type 4 are never repainted by this loop.
                If lobjMWData IsNot Nothing Then
                    'update the data only if the column is there in the reuisred position.
                    'preventing value geting overwriten by preeding columns symbol header name
                    If lobjMWData.Type <> DataType.TYPE_STRING_UNICODE AndAlso lobjMWData.Type <> CType(4, Constant.GridConstants.DataType) AndAlso lobjMWData.Type <> DataType.TYPE_DOUBLE Then 'for disabling the string type clashes on symbol column only in tdcommoncolumn 
                        If (lobjMWData.State <> CellState.CELL_NO_CHANGE AndAlso lobjMWData.State <> CellState.NONE) OrElse (lobjMWData.PreviousState <> CellState.CELL_NO_CHANGE AndAlso lobjMWData.PreviousState <> CellState.NONE) Then
                            lblnRowPainted = mobjMarketWatchControl.RePaintCell(lintRowPos, lintColumnPos)
                        End If
                    Else 'for symbol header only
                        If lobjMWData.Type = DataType.TYPE_STRING_UNICODE Then
                            If lobjMWData.State = CellState.NONE Then
                                lblnRowPainted = mobjMarketWatchControl.RePaintCell(lintRowPos, lintColumnPos)
                            End If
                        End If
                    End If
                End If 'End Of If isNothing block
            Next

            Dim lobjColumn As MWColumn

            For lintFormulaColumns As Short = 0 To mFormulaCols.Count - 1
                lobjColumn = CType(mFormulaCols.Item(lintFormulaColumns), MWColumn)
                lintColumnPos = lobjColumn.Position
                ' Formula cells must exist for every linked row, as FillCellData sets them up.
                lobjMWData = mobjMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos)
                If (lobjMWData.State <> CellState.CELL_NO_CHANGE AndAlso lobjMWData.State <> CellState.NONE) OrElse (lobjMWData.PreviousState <> CellState.CELL_NO_CHANGE AndAlso lobjMWData.PreviousState <> CellState.NONE) Then
                    'small bug of painting all fields when setting marketwatch in excel
                    lblnRowPainted = mobjMarketWatchControl.RePaintCell(lintRowPos, lintColumnPos)
                End If
            Next

        Next

        Return lblnRowPainted

    End Function

    ''' <summary>
    ''' Builds a text message for worksheet painting, one segment per linked row separated by "~":
    ''' "610|Market Watch - " with the name, the row position plus 2, then for each leg column a
    ''' "|", the column position plus 3, the value and a state code, then each formula column with
    ''' its unshifted position, value and code. A cell in state NONE gets nothing after its second
    ''' comma. On error, the text built so far is returned.
    ''' </summary>
    Public Function GetPaintExcelMessage(ByVal pstrMWName As String, ByRef pobjMWRef As MWRef) As String

        Dim lblnRowPainted As Boolean = False
        Dim lintLegID As Short
        Dim lintColumnPos As Short
        Dim lintLegWiseCols As Short = 0
        Dim larrLegWiseCols() As MWColumn
        Dim lobjColumnHeader As MWColumn
        Dim lobjMWData As MWData
        Dim lintRowPos As Short
        Dim larrRows As ArrayList
        Dim larrLegIDs As ArrayList
        Dim lstr As New StringBuilder


        Try
            larrRows = pobjMWRef.Rows
            larrLegIDs = pobjMWRef.LegIDs


            For lintRowIndex As Short = 0 To larrRows.Count - 1

                Dim lobjRow As MWRow = CType(larrRows.Item(lintRowIndex), MWRow) ' this is the particular row in which this leg is there in the screen
                lintLegID = larrLegIDs(lintRowIndex)
                lintRowPos = lobjRow.PositionOnScreen

                larrLegWiseCols = marrLegWiseCols(lintLegID).ToArray(GetType(MWColumn))

                If lintRowIndex > 0 Then
                    'Inserting tilde s in case of other row
                    lstr.Append("~")
                End If

                lstr.Append("610") '610 represents Painting in update paint message
                lstr.Append("|")
                lstr.Append("Market Watch - " & pstrMWName)
                lstr.Append("|")
                ' Example: row position 0, leg column 1 and value 10.5 in CELL_UP give the segment
                ' "610|Market Watch - X|2|4,10.5,4".
                lstr.Append(lintRowPos + 2)


                For lintColumnCount As Short = 0 To larrLegWiseCols.Length - 1   'looping for all columns per leg

                    lobjColumnHeader = larrLegWiseCols(lintColumnCount)
                    lintColumnPos = lobjColumnHeader.Position
                    lstr.Append("|")

                    lstr.Append(lintColumnPos + 3)
                    lstr.Append(",")
                    lstr.Append(getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).Value)
                    lstr.Append(",")

                    If getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_UP Then
                        lstr.Append(4)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_DOWN Then
                        lstr.Append(3)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_NO_CHANGE Then
                        lstr.Append(1)
                    End If

                Next

                For lintFormulaColumns As Short = 0 To mFormulaCols.Count - 1
                    Dim lobjColumn As MWColumn = CType(mFormulaCols.Item(lintFormulaColumns), MWColumn)
                    lintColumnPos = lobjColumn.Position
                    lstr.Append("|")
                    lstr.Append(lintColumnPos)
                    lstr.Append(",")
                    lstr.Append(getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).Value)
                    lstr.Append(",")
                    If getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_UP Then
                        lstr.Append(17)
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_DOWN Then
                        lstr.Append(3) ' Red Colour
                    ElseIf getMarketWatchControl.MWData_2D_Array(lintRowPos)(lintColumnPos).State = Constant.GridConstants.CellState.CELL_NO_CHANGE Then
                        lstr.Append(ColorTranslator.ToOle(Color.Black))
                    End If
                Next
            Next

        Catch ex As Exception
            Logger.WriteLog("Error while generating message for Excel Paint Tick in GetPaintExcelMessage " & ex.Message)

        End Try

        Return lstr.ToString()

    End Function

    ''' <summary>
    ''' Writes an integer into one worksheet cell as text: it unlocks the cell, sets the "@" text
    ''' format, stores the value and locks the cell again. If the call fails with an RPC-unavailable
    ''' message, the worksheet reference is cleared on this helper and on the control; other errors
    ''' are ignored.
    ''' </summary>
    Public Sub SetExcelData(ByVal pRow As Integer, ByVal pCol As Integer, ByVal pVal As Integer)
        Try
            mSheet = Me.mobjMarketWatchControl.getExcelWorkSheet()

            If Not mSheet Is Nothing Then

                mSheet.Cells(pRow, pCol).Locked = False

                mSheet.Cells(pRow, pCol).NumberFormat = "@"
                mSheet.Cells(pRow, pCol).Value = pVal
                mSheet.Cells(pRow, pCol).Locked = True

            End If

        Catch ex As Exception
            If ex.Message.ToString.Contains("The RPC server is unavailable") Then
                mSheet = Nothing
                Me.mobjMarketWatchControl.setExcelWorkSheet(mSheet)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Resizes the control's jagged cell array to MaxRow rows of MaxCol cells; ReDim Preserve keeps
    ''' existing cells, and new rows and cells start as Nothing. This runs before FillCellData so
    ''' rows added by FillRows have cell slots before binding.
    ''' </summary>
    Public Sub InitializeCellData()
        Dim lintColNo As Short
        Dim lintRowNo As Short

        lintRowNo = CShort(mobjMarketWatchControl.MaxRow)
        lintColNo = CShort(mobjMarketWatchControl.MaxCol)
        Dim larrMarketWatchData()() As MWData = mobjMarketWatchControl.MWData_2D_Array
        ReDim Preserve larrMarketWatchData(0 To lintRowNo - 1)

        For lintIndex0 As Short = 0 To lintRowNo - 1
            ReDim Preserve larrMarketWatchData(lintIndex0)(0 To lintColNo - 1)
        Next

        mobjMarketWatchControl.MWData_2D_Array = larrMarketWatchData

    End Sub

    ''' <summary>
    ''' Reads only the first line of the color file and copies the parsed colors and font onto the
    ''' control. Returns True on success; a missing file, a blank first line or any logged error
    ''' returns False. The Finally block closes the reader on every path, including the early
    ''' Return.
    ''' </summary>
    Public Function LoadUserSelectedColors() As Boolean
        If File.Exists(mstrMWColorFilePath) Then
            Dim lobjReader As System.IO.StreamReader = Nothing
            Try
                lobjReader = New System.IO.StreamReader(mstrMWColorFilePath)
                Dim lstrRaw As String = lobjReader.ReadLine()
                If lstrRaw Is Nothing = False AndAlso lstrRaw.Trim <> "" Then
                    Try
                        Dim lobjClsReadColors As New clsReadColors(lstrRaw)
                        mobjMarketWatchControl.RowSelectBGColor = lobjClsReadColors.RowSelectBGColor
                        mobjMarketWatchControl.CellSelectBGColor = lobjClsReadColors.CellSelectColor
                        mobjMarketWatchControl.BackColor = lobjClsReadColors.GridBGColor
                        mobjMarketWatchControl.GridBGColor = lobjClsReadColors.GridBGColor
                        mobjMarketWatchControl.GridFGColor = lobjClsReadColors.GridFGColor

                        mobjMarketWatchControl.CellUpFillBGColor = lobjClsReadColors.CellUpFillBGColor
                        mobjMarketWatchControl.CellUpBorderBGColor = lobjClsReadColors.CellUpBorderBGColor
                        mobjMarketWatchControl.CellUpFillFGColor = lobjClsReadColors.CellUpFillFGColor
                        mobjMarketWatchControl.CellUpBorderFGColor = lobjClsReadColors.CellUpBorderFGColor
                        mobjMarketWatchControl.CellUpFontColor = lobjClsReadColors.CellUpFontColor

                        mobjMarketWatchControl.CellDownFillFGColor = lobjClsReadColors.CellDownFillFGColor
                        mobjMarketWatchControl.CellDownBorderFGColor = lobjClsReadColors.CellDownBorderFGColor
                        mobjMarketWatchControl.CellDownFillBGColor = lobjClsReadColors.CellDownFillBGColor
                        mobjMarketWatchControl.CellDownBorderBGColor = lobjClsReadColors.CellDownBorderBGColor
                        mobjMarketWatchControl.CellDownFontColor = lobjClsReadColors.CellDownFontColor

                        mobjMarketWatchControl.CellNochangeFillBGColor = lobjClsReadColors.CellNochangeFillBGColor
                        mobjMarketWatchControl.CellNochangeBorderBGColor = lobjClsReadColors.CellNochangeBorderBGColor
                        mobjMarketWatchControl.CellNochangeFillFGColor = lobjClsReadColors.CellNochangeFillFGColor
                        mobjMarketWatchControl.CellNochangeBorderFGColor = lobjClsReadColors.CellNochangeBorderFGColor
                        mobjMarketWatchControl.CellNoChangeFontColor = lobjClsReadColors.CellNoChangeFontColor

                        mobjMarketWatchControl.GridFont = lobjClsReadColors.GridFont
                        mobjMarketWatchControl.GridLinesColor = lobjClsReadColors.GridLinesColor
                        Return True
                    Catch ex As Exception
                        ' The rethrown error is caught by the outer handler, logged, and turned
                        ' into a False result.
                        Throw New Exception("Error Reading Color Defaults : " & ex.Message)
                    End Try


                End If
            Catch ex As Exception
                Logger.WriteLog("Error in LoadUserSelectedColor " & ex.Message.ToString)
            Finally
                If lobjReader Is Nothing = False Then lobjReader.Close()
            End Try
        End If

        Return False

    End Function

#End Region

#Region "MarketWatch : Helper methods"

    ''' <summary>
    ''' Shared, so callers can report an add-row failure without an instance.
    ''' </summary>
    Public Shared Sub AddRowErrorOccured(ByVal pStrError As String)
        CommonDialog.MyMessage.Show(pStrError, "", "Error While Add Row", CustomDialogIcons.Error)
    End Sub

    ''' <summary>
    ''' Builds the key as token^exchange^market, so token 101, exchange 1 and market 2 give
    ''' "101^1^2", the same layout used for mDatahash keys.
    ''' </summary>
    Public Function getPrice(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Double
        Dim lstrKey As String
        lstrKey = PintToken & "^" & PintExchange & "^" & PintMarket
        Return getPrice(lstrKey, pblnIsBuy)
    End Function

    ''' <summary>
    ''' Returns 0 when mDatahash is empty or has no entry for the key; otherwise returns the MWRef's
    ''' buy or sell price, with errors wrapped and rethrown.
    ''' </summary>
    Public Function getPrice(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Double
        Dim ldblPrice As Double
        Try
            If mDatahash.Count > 0 Then
                Dim lobjMWRef As MWRef = mDatahash.Item(pstrKeyEMT)
                If Not IsNothing(lobjMWRef) Then
                    ldblPrice = lobjMWRef.getPrice(pblnIsBuy)
                End If
            Else
                ldblPrice = CDbl("0.00")
            End If
            Return ldblPrice
        Catch ex As Exception
            Throw New Exception("Error in getPrice:", ex)
        End Try
    End Function

    Public Function getPriceOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Double
        Return getPrice(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)
    End Function

    Public Function getQuantity(ByVal PintExchange As Integer, ByVal PintMarket As Integer, ByVal PintToken As Integer, ByVal pblnIsBuy As Boolean) As Integer
        Dim lstrKey As String
        lstrKey = PintToken & "^" & PintExchange & "^" & PintMarket
        Return getQuantity(lstrKey, pblnIsBuy)
    End Function

    ''' <summary>
    ''' Returns 0 when mDatahash is empty or lacks the key; lookup errors are wrapped and rethrown.
    ''' </summary>
    Public Function getQuantity(ByVal pstrKeyEMT As String, ByVal pblnIsBuy As Boolean) As Integer
        Dim lintQuantity As Integer = 0
        Try
            If mDatahash.Count > 0 Then
                Dim lobjMWRef As MWRef = mDatahash.Item(pstrKeyEMT)
                If Not IsNothing(lobjMWRef) Then
                    lintQuantity = lobjMWRef.getQuantity(pblnIsBuy)
                End If
            End If
            Return lintQuantity
        Catch ex As Exception
            Throw New Exception("Error in GetQuentity :", ex)
        End Try
    End Function

    Public Function getQuantityOfCurrentRow(ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal pblnIsBuy As Boolean) As Integer
        Return getQuantity(getCurrentKey(pintExchange, pintMarket), pblnIsBuy)
    End Function

    ''' <summary>
    ''' Splits each key of the current row on "^" and returns the first whose second and third parts
    ''' equal the exchange and market, so "101^1^2" matches exchange 1 and market 2. Returns Nothing
    ''' when there is no current row or no match.
    ''' </summary>
    Public Function getCurrentKey(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As String
        Dim larrKeys() As String = getCurrentKeys()
        If IsNothing(larrKeys) Then Return Nothing

        Dim larrFields() As String
        For lintIndex As Short = 0 To larrKeys.Length - 1
            larrFields = Split(larrKeys(lintIndex), "^")
            If CDbl(larrFields(1)) = pintExchange And CDbl(larrFields(2)) = pintMarket Then
                Return larrKeys(lintIndex)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses CurRow directly as an index into MW_Rows_Array. Returns Nothing when there is no
    ''' control, CurRow is negative, the array is empty or the slot is Nothing; a CurRow past the
    ''' array end throws.
    ''' </summary>
    Public Function getCurrentKeys() As String()
        Dim lintCurRow As Integer
        If mobjMarketWatchControl IsNot Nothing Then
            lintCurRow = mobjMarketWatchControl.CurRow
        Else
            Return Nothing
        End If

        If lintCurRow < 0 Then Return Nothing

        If mobjMarketWatchControl.MW_Rows_Array Is Nothing OrElse mobjMarketWatchControl.MW_Rows_Array.Length = 0 Then Return Nothing

        Dim lobjRow As MWRow = mobjMarketWatchControl.MW_Rows_Array(lintCurRow)
        If lobjRow Is Nothing Then Return Nothing

        Dim larrKeys() As String = lobjRow.KeysTEM
        Return larrKeys
    End Function

    Public Function getCurrentlySelectedLegsKey() As String
        If mobjMarketWatchControl Is Nothing Then Return Nothing

        ' An empty grid gives "-1", while Nothing is kept for a missing control.
        If mobjMarketWatchControl.MaxRow = 0 Then Return CStr(-1)

        Return mobjMarketWatchControl.GetCurrentKey()
    End Function

    ''' <summary>
    ''' Returns the first "^" part of each current key as an integer turned back into text, so
    ''' "0101^1^2" yields "101"; a non-numeric part makes CInt throw.
    ''' </summary>
    Public Function getCurrentTokens() As String()
        Dim lintTokens() As Integer
        Dim larrKeys() As String = getCurrentKeys()
        Dim larrFields() As String = Nothing
        lintTokens = Nothing

        If IsNothing(larrKeys) Then Return Nothing

        ReDim lintTokens(larrKeys.Length - 1)
        For lintIndex As Short = 0 To larrKeys.Length - 1
            larrFields = Split(larrKeys(lintIndex), "^")
            lintTokens(lintIndex) = CInt(larrFields(0))
        Next
        Return Array.ConvertAll(lintTokens, Function(t) CStr(t))
    End Function

    ''' <summary>
    ''' Returns 0 when there is no current row or no key matches the exchange and market.
    ''' </summary>
    Public Function getCurrentToken(ByVal pintExchange As Integer, ByVal pintMarket As Integer) As Integer
        Dim larrKeys() As String = getCurrentKeys()
        If IsNothing(larrKeys) Then Return 0

        Dim larrFields() As String = Nothing
        For lintIndex As Short = 0 To larrKeys.Length - 1
            larrFields = Split(larrKeys(lintIndex), "^")
            If CDbl(larrFields(1)) = pintExchange And CDbl(larrFields(2)) = pintMarket Then
                Return CInt(larrFields(0))
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Reads the sheet back from the control after setting it, so this helper's copy matches what
    ''' the control kept.
    ''' </summary>
    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        mobjMarketWatchControl.setExcelWorkSheet(pSheet)
        mSheet = mobjMarketWatchControl.getExcelWorkSheet()
    End Sub

    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function

    ''' <summary>
    ''' Reads the application back from the control after setting it, so this helper's copy matches
    ''' what the control kept.
    ''' </summary>
    Public Sub setExcelApplication(ByRef pExcel As Object)
        mobjMarketWatchControl.setExcelApplication(pExcel)
        mExcel = mobjMarketWatchControl.getExcelApplication()
    End Sub

    Public Function getExcelApplication() As Object
        Return mExcel
    End Function

#End Region

End Class
