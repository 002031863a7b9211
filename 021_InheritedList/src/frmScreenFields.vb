' Lets a user choose which columns a screen shows, in what order and how wide, and saves that
' choice. The screen id picks the path. For the NetPosition, TopGainers, TopLosers, Most_Active,
' MarketMovement and StrarMF ids, unless the local database is in use, rows come from the caller's
' live column headers and are written to a per-user text file of "name,position,width,flag"
' entries joined by "|". Every other screen fetches field records from the server or from
' LocalDb.ScreenSQL and sends an edited parameter array back. Both paths share one list view whose
' hidden sub-items carry id, width and selection flag, and the ItemCheck handler keeps these in
' step; callers set ScreenId, DataForStocks or UserId, FetchNSaveToLDB and, as needed, connections
' and column headers before the form loads or PersistInformation runs.
#Region "Imports"
Imports System.Text
Imports GUI
Imports Infrastructure
Imports Constants.UserScreenFieldBean
Imports Constants.ScreenConstants
Imports System.IO

' This is Module Screen Fields. It defines the format in which the particular screen would 
' be visible to the user.
' Steps Involved :
' 1) Retrieving Screen ID
' 2) Initialize the PreEditUserScreenFields
' 3) Store the data after editing the Screen. Inserts, Updates and Deletes
'    only those columns that the user has changed
#End Region

''' <summary>
''' Each row of lvwScreenFields keeps the same layout on every path: sub-item 1 is the display name,
''' 2 the field id or position, 3 the width as text and 4 the selection flag from IsColumnSelected,
''' where "0" means selected. Load, the save routines and the ItemCheck handler all index these
''' sub-items by number, so changing the column layout means changing every one of them.
''' </summary>
Public Class frmScreenFields
    Inherits cmpForm

#Region "Private Variables"
    ' /// Screen ID of the user
    Private mlngScreenId As Long

    ' /// Array containing the fetch parameters for preedituserscreenfields
    Private mstrFetchParameterNames As String() = New String(5) {}
    ''' <summary>
    ''' Parallel to the names array: slot i carries the value sent under name i. LoadFields fills
    ''' only slots 0 to 3 on each fetch, so the remaining slots stay Nothing.
    ''' </summary>
    Private mstrFetchParameterValues As String() = New String(5) {}

    ''' <summary>
    ''' Created by LoadScreenFields and read by SaveData to name each saved field; it is Nothing
    ''' until a load has run, so SaveData has to follow a load.
    ''' </summary>
    Private mstrSaveParameterNames As String()

    ''' <summary>
    ''' Parsed response of the last fetch: record 0 is a header whose field 0 is a status, field 1 a
    ''' message and field 2 the record count, and records from 1 on hold one screen field each.
    ''' SaveData replaces it with the parsed save response, so after a save it no longer holds the
    ''' fetched fields.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Number of rows loaded by the last fill; IsRemovable and GetWidth use it as the upper bound
    ''' of their record search.
    ''' </summary>
    Private mintNumberOfRecords As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks


    ''' <summary>
    ''' Created on the first local-database fetch with the user and screen ids of that moment and
    ''' reused afterwards, including by SaveData, which needs it to exist.
    ''' </summary>
    Private mobjScreens As LocalDb.ScreenSQL
    Dim mlngUserId As Long
    ''' <summary>
    ''' When True, fields are fetched from and saved to the local database for every screen, and the
    ''' per-user column files are bypassed.
    ''' </summary>
    Private mblnFetchNSaveToLDB As Boolean
    ''' <summary>
    ''' True while Load fills the list, so the ItemCheck handler leaves widths and flags alone on
    ''' the file-based screens while rows are still being built.
    ''' </summary>
    Dim mblnIsLoading As Boolean = False
    ''' <summary>
    ''' Column headers of the caller's live list view; GetColumnListFrmFile builds the rows from
    ''' them, reading each header's text, width and display order.
    ''' </summary>
    Private mobjColunmHeaderColl As ListView.ColumnHeaderCollection
    Private mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection
    ''' <summary>
    ''' Built in Load only for the NetPosition and StrarMF ids. When rows are built from the live
    ''' headers, a column named here that has zero width is still flagged Selected, though it is
    ''' shown unchecked.
    ''' </summary>
    Private mobjMandatoryCols4NetPos As ArrayList
    Private IsCalledFromButtonClick As Boolean

#End Region


#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' /// Initialize other components
        InitializeComponentCustom()

    End Sub
#End Region

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' Also copies the user id from the supplied object. Assigning Nothing keeps the earlier user
    ''' id, and a later UserId assignment overrides it.
    ''' </summary>
    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
            If Not IsNothing(mobjGetDataForStocks) Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Load for the file-based screens; when it is Nothing, GetColumnListFrmFile
    ''' falls back to LoadScreenFields.
    ''' </summary>
    Public WriteOnly Property ColumnsForNetPosition() As ListView.ColumnHeaderCollection
        Set(ByVal Value As ListView.ColumnHeaderCollection)
            mobjColunmHeaderColl = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the two connections. They reach LocalDb.ScreenSQL when LoadFields first creates
    ''' it, so this has to be called before the first local-database fetch.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub

    ''' <summary>
    ''' Fills the combo from ScreenId.txt in the start-up folder, one "id,name" per line. Read
    ''' errors are swallowed, so a missing file leaves the combo empty. A line without a comma
    ''' throws on index 1 and ends reading, so later lines are lost. A combo already filled is
    ''' left as it is.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim lstrScreenIds As String = ""
        Dim lstrSplitLine As String = ","
        Dim lobjStreamReader As StreamReader = Nothing
        If cboScreenName.Items.Count > 0 Then Exit Sub
        Try
            ' The id list is one shared file in the start-up folder, not one per user.
            lobjStreamReader = New StreamReader(Application.StartupPath + "\ScreenId.txt")
            ' A string read from the file is never DBNull, so the loop ends only when ReadLine
            ' returns Nothing at end of file or when an exception leaves it.
            While (Not IsDBNull(lstrScreenIds))
                lstrScreenIds = lobjStreamReader.ReadLine()
                If lstrScreenIds Is Nothing Then
                    Exit Sub
                End If
                Dim arrScreenId() As String

                ' Only the first two parts are used, so a name containing a comma is cut at that
                ' comma and anything after it is dropped.
                arrScreenId = lstrScreenIds.Split(lstrSplitLine)
                cboScreenName.Items.Add(New ScreenIds(arrScreenId(0), arrScreenId(1)))
            End While
        Catch ex As Exception

        Finally
            ' Runs on the early exit at end of file as well as after an error, so the reader is
            ' closed on every path.
            If lobjStreamReader IsNot Nothing Then
                lobjStreamReader.Close()
                lobjStreamReader = Nothing
            End If

        End Try

    End Sub

    Private Sub InitializeComponentCustom()

        cboScreenName.DisplayMember = "Text"

    End Sub
#End Region

#Region "Form Events"


    Private Sub frmScreenFields_FormClosing(ByVal sender As Object, _
ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ' /// This procedure gets the screen fields
    Public Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The mandatory lists are built before the rows because GetColumnListFrmFile consults them
        ' while deciding each row's flag.
        If mlngScreenId = 86 Then

            mobjMandatoryCols4NetPos = New ArrayList()
            mobjMandatoryCols4NetPos.Add("Select")
            mobjMandatoryCols4NetPos.Add("Symbol")
            mobjMandatoryCols4NetPos.Add("CMP")
            mobjMandatoryCols4NetPos.Add("LTP")
            mobjMandatoryCols4NetPos.Add("M2M+PL")
            mobjMandatoryCols4NetPos.Add("M2M")
            mobjMandatoryCols4NetPos.Add("P/L")
            mobjMandatoryCols4NetPos.Add("Del/CNC")
            mobjMandatoryCols4NetPos.Add("UserId")
            mobjMandatoryCols4NetPos.Add("Exch")
            mobjMandatoryCols4NetPos.Add("Selranex")
            mobjMandatoryCols4NetPos.Add("Seg")
            mobjMandatoryCols4NetPos.Add("B. Qty")
            mobjMandatoryCols4NetPos.Add("S. Qty.")
            mobjMandatoryCols4NetPos.Add("C/F Qty")
            mobjMandatoryCols4NetPos.Add("C/F Av Pr")
            mobjMandatoryCols4NetPos.Add("B. Val")
            mobjMandatoryCols4NetPos.Add("S. Val")
            mobjMandatoryCols4NetPos.Add("CMP Identifier")
            mobjMandatoryCols4NetPos.Add("Unique Identifier")
            mobjMandatoryCols4NetPos.Add("Dealer Id")
            mobjMandatoryCols4NetPos.Add("Intra/CNC Flag")
            mobjMandatoryCols4NetPos.Add("MarketLot")
            mobjMandatoryCols4NetPos.Add("Client Name")
        ElseIf mlngScreenId = 2000 Then

            mobjMandatoryCols4NetPos = New ArrayList()
            mobjMandatoryCols4NetPos.Add("SchemeCode")

        End If


        ' The NetPosition, MarketMovement, TopGainers, TopLosers, Most_Active and StrarMF ids
        ' build rows from the caller's live headers unless the local database is in use. Every
        ' other case, including those screens in local mode, fetches field records. The loading
        ' flag brackets both calls so the ItemCheck handler skips rows being filled on the
        ' file-based branch.
        If (mlngScreenId = 86 OrElse mlngScreenId = 911 OrElse mlngScreenId = 87 OrElse mlngScreenId = 88 OrElse mlngScreenId = 89 OrElse mlngScreenId = 90 OrElse mlngScreenId = 2000) AndAlso Not FetchNSaveToLDB Then
            mblnIsLoading = True
            GetColumnListFrmFile()
            mblnIsLoading = False
        Else
            mblnIsLoading = True
            LoadScreenFields()
            mblnIsLoading = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up the fetch and save parameter names, shows the screen's name in the combo, and hands
    ''' off to LoadFields. If the screen id is -1 or has no entry in the combo, LoadFields is not
    ''' called and the list is left as it was.
    ''' </summary>
    Private Sub LoadScreenFields(Optional ByVal pblnSetToDefault As Boolean = False)

        ' New String(n) {} makes n + 1 slots, indices 0 to n. SaveData reads every one of them,
        ' and indices 0 to 14 are filled below.
        mstrSaveParameterNames = New String(Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS) {}


        ' /// For converting the screen id to text
        ReadScreenNames()

        ' /// We Initialize the parameter names and values. 

        mstrFetchParameterNames(0) = f_UsId
        mstrFetchParameterNames(1) = f_ModeId

        mstrFetchParameterNames(2) = f_ScrId

        ' LoadFields chooses the SETDEFAULT value, "Y" or "N", on each call.
        mstrFetchParameterNames(3) = "SETDEFAULT"

        ' /// Initialize the parameters that wouldbe used to save the data
        mstrSaveParameterNames(0) = f_Id
        mstrSaveParameterNames(1) = f_UsId
        mstrSaveParameterNames(2) = f_ModeId
        mstrSaveParameterNames(3) = f_ScrId
        mstrSaveParameterNames(4) = f_SfId
        mstrSaveParameterNames(5) = f_Position
        mstrSaveParameterNames(6) = f_CreatedBy
        mstrSaveParameterNames(7) = f_CreatedAt
        mstrSaveParameterNames(8) = f_LastUpdatedBy
        mstrSaveParameterNames(9) = f_LastUpdatedAt
        mstrSaveParameterNames(10) = f_Field1
        mstrSaveParameterNames(11) = f_Field2
        mstrSaveParameterNames(12) = f_Field3
        mstrSaveParameterNames(13) = f_Field4
        mstrSaveParameterNames(14) = f_RowState

        Dim lobjScreenIds As ScreenIds

        If mlngScreenId <> -1 Then
            ' /// Represents the corresponding screen
            For Each lobjScreenIds In cboScreenName.Items

                If lobjScreenIds.ScreenId = mlngScreenId Then

                    ' /// Get the corresponding text
                    cboScreenName.Text = lobjScreenIds.ScreenName

                    ' Disabled once matched so the screen cannot be switched while its fields are
                    ' being edited.
                    cboScreenName.Enabled = False

                    ' /// Then we load the fields according to the name
                    LoadFields(pblnSetToDefault)

                    ' Only the first combo entry with this id is loaded.
                    Exit Sub

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Takes the id of the last combo entry whose name equals the combo text. If no entry matches,
    ''' the previous screen id is kept and its fields are reloaded.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lobjScreenIds As ScreenIds

        ' /// We go through each item in the combo box to get the screenid for the selected name
        For Each lobjScreenIds In cboScreenName.Items
            If lobjScreenIds.ScreenName = cboScreenName.Text Then
                mlngScreenId = lobjScreenIds.ScreenId
            End If
        Next

        ' /// We load the screen fields corresponding to this Screen Id
        LoadFields()
    End Sub

#End Region


#Region "Code related to Columns"

    ''' <summary>
    ''' Laid out field for field like the Win32 list-view column structure, so SendMessage can fill
    ''' it in place through the ByRef argument. After each call only iOrder, the column's display
    ''' order, is read.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure

    ''' <summary>
    ''' Stored as text in sub-item 4. Its Selected value is 0, the reverse of FileSelectUnselect, so
    ''' "0" in the list means selected while "0" in a column file means unselected.
    ''' </summary>
    Private Enum IsColumnSelected
        Selected = 0
        UnSelected = 1
    End Enum

    ''' <summary>
    ''' Order of the comma-separated parts of one column-file entry, as written by
    ''' SaveNetColumnListToFile and read by SetDefaultFromFile and IS_ColumnStructureSame.
    ''' </summary>
    Private Enum FileStructure
        ColumnName = 0
        Position = 1
        Width = 2
        SelectUnselect = 3
        OldPosition = 4
    End Enum


    Private Enum FileSelectUnselect
        Selected = 1
        Unselected = 0
    End Enum

    ''' <summary>
    ''' Screen ids. The literal ids tested across this form are 86 NetPosition, 87 TopGainers, 88
    ''' TopLosers, 89 and 90 the Most_Active pair, 911 MarketMovement and 2000 StrarMF.
    ''' </summary>
    Private Enum ScreenFieldsMapping
        ActivityLog = 8
        ZALVITRO_Auction_List = 107
        Bhav_Copy = 155
        Contract_margin = 70
        Formula_Master = 140
        Ip_Address = 6
        Index_Movement = 94
        LoginInfo = 92
        Most_Active_by_Value = 89
        Most_Active_by_Volume = 90
        Market_Movement = 91
        MarketWatch = 61
        Margin_Summary = 14
        Margin_Details = 16
        DRARINEX_Limit_Summary = 17
        NSE_Auction_List = 108
        NSE_Contracts = 80
        NetPosition = 86
        Orders = 11
        Right_Limits = 71
        Trades = 5
        TradingRights = 85
        TopGainers = 87
        TopLosers = 88
        TurnoverSummary = 13
        TurnoverDetails = 15
        UserDeposit = 72
        UserMarginDetails = 7
        UserStocks = 12
        UserAdminMessages = 145
        Order_Trade_Summary = 1004
        StrarMF = 2000
        MarketMovement = 911
        TradeWiseNetPosition = 861
        ExecutedOrderSummary = 11005
        OFSOrderbulkModify = 11006
    End Enum

    ''' <summary>
    ''' Index of each field both within a fetched record and within one row's block of save
    ''' parameters; SIZE is the count of saved fields.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID = 1
        USFModeId = 2
        USFSCRID = 3
        USFSFID = 4
        USFPosition = 5
        USFCreatedBy = 6
        USFCreatedAt = 7
        USFLastUpdatedBy = 8
        USFLastUpdatedAt = 9
        USFFIELD1 = 10
        USFFIELD2 = 11
        USFFIELD3 = 12
        USFFIELD4 = 13
        USFROWSTATE = 14
        SIZE = 15
    End Enum

    ''' <summary>
    ''' Shares its first indices with UserScreenFields, but Width is 12, the USFFIELD3 slot.
    ''' DisplayName, IsRemovable and IsDefault lie past the saved fields, so they are read from
    ''' fetched records but never sent back.
    ''' </summary>
    Private Enum UserScreenFieldsPosition
        ID = 0
        USID = 1
        Mode = 2
        SCRID = 3
        SFId = 4
        POSITION = 5
        CreatedBy = 6
        CreatedAt = 7
        UpdatedBy = 8
        UpdatedAt = 9
        Width = 12
        RowState = 14
        DisplayName = 15
        IsRemovable = 16
        IsDefault = 17
    End Enum

    ''' <summary>
    ''' Builds the rows from the caller's live column headers rather than from any fetch: one row
    ''' per header, in header index order, with the header's display order as the row id. Without
    ''' headers, or for the SCREEN_LIST_NETPOSITION id, it defers to LoadScreenFields. Errors are
    ''' only logged, which can leave the list partly filled.
    ''' </summary>
    Private Sub GetColumnListFrmFile()
        Try
            If Not mobjColunmHeaderColl Is Nothing AndAlso mlngScreenId <> Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then

                ReadScreenNames()   'Get the list of ScreenIds and Name

                Dim lobjScreenIds As ScreenIds

                ' /// Represents the corresponding screen
                For Each lobjScreenIds In cboScreenName.Items
                    If lobjScreenIds.ScreenId = mlngScreenId Then

                        ' /// Get the corresponding text
                        cboScreenName.Text = lobjScreenIds.ScreenName
                        cboScreenName.Enabled = False
                        Exit For

                    End If
                Next

                Dim lobjLVCOLUMN As LV_COLUMN
                lobjLVCOLUMN = New LV_COLUMN
                lobjLVCOLUMN.mask = &H20
                Dim lblnReturn As Boolean


                ' Clear on the list view removes its columns as well as its items, so the five
                ' columns are rebuilt. The last three have zero width and only carry data.
                lvwScreenFields.Items.Clear()
                lvwScreenFields.Clear()
                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Selected", 0, HorizontalAlignment.Left)
                lvwScreenFields.CheckBoxes = True
                lvwScreenFields.FullRowSelect = True
                Dim lobjColHeader As ColumnHeader
                For Each lobjColHeader In mobjColunmHeaderColl
                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(lobjColHeader.Text())
                    ' The structure is reused for every header. Each call asks the header's own
                    ' list view for that column's display order.
                    lblnReturn = SendMessage(lobjColHeader.ListView.Handle, LVM_GETCOLUMN, lobjColHeader.Index, lobjLVCOLUMN)
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(lobjLVCOLUMN.iOrder)
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(lobjColHeader.Width)

                    ' A column with width is checked and flagged Selected. A mandatory column with
                    ' zero width is flagged Selected but left unchecked, and any other column is
                    ' unchecked and flagged UnSelected. Checked is set before sub-item 4 exists,
                    ' so the ItemCheck handler, which writes sub-item 4, has to be kept out by
                    ' mblnIsLoading here.
                    If lobjColHeader.Width > 0 OrElse (Not mobjMandatoryCols4NetPos Is Nothing AndAlso mobjMandatoryCols4NetPos.Contains(lobjColHeader.Text)) Then
                        If lobjColHeader.Width > 0 Then
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        End If
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.Selected)

                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)

                    End If
                Next
                ' Every header became a row, so the record count is the header count.
                mintNumberOfRecords = mobjColunmHeaderColl.Count()
            Else
                LoadScreenFields()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In GetColumnListFrmFile : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the per-user column file for a screen as a single line. Without headers it writes
    ''' this form's rows with their positions and widths; with headers it writes the caller's live
    ''' list view instead, with every entry flagged 1. Returns "Successfully Saved", Nothing for a
    ''' Nothing file name, or an error text if anything throws. The user's folder must already
    ''' exist, since opening the stream does not create it.
    ''' </summary>
    Private Function SaveNetColumnListToFile(ByVal pstrFileName As String, Optional ByRef pobjColumnHeader As ListView.ColumnHeaderCollection = Nothing) As String
        Dim lobjFileStream As FileStream = Nothing
        Dim lobjSW As StreamWriter = Nothing
        Try

            If Not pstrFileName Is Nothing Then
                Dim lstrFullFilePath As String
                lstrFullFilePath = Application.StartupPath & "\" & mlngUserId & "\" & pstrFileName
                ' Deleting first makes the Append mode below write a fresh file rather than add a
                ' second line.
                If (File.Exists(lstrFullFilePath)) Then
                    File.Delete(lstrFullFilePath)
                End If
                lobjFileStream = New FileStream(lstrFullFilePath, FileMode.Append, FileAccess.Write)
                lobjSW = New StreamWriter(lobjFileStream)
                Dim lobjStringBuilder As New StringBuilder()
                Dim lintCount As Integer
                Dim lstrSelectionCode As String
                Dim lblnReturn As Boolean
                If pobjColumnHeader Is Nothing Then

                    For lintCount = 0 To lvwScreenFields.Items.Count - 1
                        lobjStringBuilder.Append(lvwScreenFields.Items(lintCount).SubItems(1).Text & ",")
                        lobjStringBuilder.Append(lvwScreenFields.Items(lintCount).SubItems(2).Text & ",") ' the column id holds the actual position of the column
                        ' If the column is to be displayed then add the width else there wud be 0 
                        If lvwScreenFields.Items(lintCount).SubItems(4).Text = IsColumnSelected.Selected OrElse AdditionalCheckForIsRemovable(lvwScreenFields.Items(lintCount).SubItems(1).Text) = False Then
                            lobjStringBuilder.Append(lvwScreenFields.Items(lintCount).SubItems(3).Text & ",")
                            lstrSelectionCode = FileSelectUnselect.Selected & "|"
                        Else
                            lobjStringBuilder.Append(FileSelectUnselect.Unselected & ",")
                            lstrSelectionCode = FileSelectUnselect.Unselected & "|"
                        End If
                        lobjStringBuilder.Append(lstrSelectionCode)
                    Next
                Else

                    Dim lobjLVCOLUMN As LV_COLUMN
                    lobjLVCOLUMN = New LV_COLUMN
                    lobjLVCOLUMN.mask = &H20

                    For Each lobjColumnHeader As ColumnHeader In pobjColumnHeader
                        lobjStringBuilder.Append(lobjColumnHeader.Text & ",")
                        lblnReturn = SendMessage(lobjColumnHeader.ListView.Handle, LVM_GETCOLUMN, lobjColumnHeader.Index, lobjLVCOLUMN)


                        ' The Select column is always written at position 0. Any other column
                        ' whose display order reads 0 is given the header count, which puts it
                        ' after all others: with five headers, such a column gets position 5.
                        If lobjColumnHeader.Text.Trim().ToUpper() <> "SELECT" Then
                            If lobjLVCOLUMN.iOrder <> 0 Then
                                lobjStringBuilder.Append(lobjLVCOLUMN.iOrder & ",")
                            Else
                                lobjStringBuilder.Append(pobjColumnHeader.Count() & ",")
                            End If

                        Else
                            lobjStringBuilder.Append("0,")
                        End If
                        lobjStringBuilder.Append(lobjColumnHeader.Width & ",")
                        lobjStringBuilder.Append("1|")

                    Next
                End If


                ' Drops the final "|". With no rows or headers the builder is empty, Remove is
                ' called with -1 and throws, and the method returns the error text.
                lobjStringBuilder.Remove((lobjStringBuilder.Length) - 1, 1)
                lobjSW.WriteLine(lobjStringBuilder.ToString())
                lobjSW.Close()
                lobjFileStream.Close()
                lobjStringBuilder.Length = 0
                Return "Successfully Saved"

            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return "Unable to save column details"
        Finally
            If lobjSW IsNot Nothing Then
                lobjSW.Close()
            End If
            If lobjFileStream IsNot Nothing Then
                lobjFileStream.Close()
            End If
        End Try
    End Function

#End Region


#Region "Exposed Variables"


    ' /// Screen ID of the user
    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            ' Read by Load to choose the path, so it has to be set before the form is shown; the
            ' loading routines treat -1 as no screen.
            mlngScreenId = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return mblnFetchNSaveToLDB
        End Get
        Set(ByVal Value As Boolean)
            ' Read again at save, persist and set-default time, so changing it after the rows are
            ' built switches the save path away from the one the rows came from.
            mblnFetchNSaveToLDB = Value
        End Set
    End Property


#End Region

#Region "Load Fields"
    ''' <summary>
    ''' Loading Fields for the Particular screen
    ''' </summary>
    Private Sub LoadFields(Optional ByVal pblnSetToDefault As Boolean = False)
        Dim lintCount As Integer
        Dim lstrResponse As String
        ' A screen id of -1 fetches nothing and leaves the list untouched.
        If mlngScreenId <> -1 Then


            ' /// Initialize the fetch parameters. Need to check screen id and fetch only those columns
            ' /// that are present for the particular screen.

            ' /// Get the datable containing the list of all the preedituserscreenfields entries corresp
            ' /// to this particular screen and user
            mstrFetchParameterValues(0) = mlngUserId
            ' The four values line up with the names set in LoadScreenFields: user, mode, screen
            ' and the SETDEFAULT flag.
            mstrFetchParameterValues(1) = MODE_THICK_CLIENT

            ' /// Screen Id
            mstrFetchParameterValues(2) = mlngScreenId

            If pblnSetToDefault Then
                mstrFetchParameterValues(3) = "Y"
            Else
                mstrFetchParameterValues(3) = "N"
            End If


            If FetchNSaveToLDB Then

                ' Built once, so a later change of screen or user id does not reach it.
                If mobjScreens Is Nothing Then
                    mobjScreens = New LocalDb.ScreenSQL(mlngUserId, mlngScreenId, mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                lstrResponse = mobjScreens.GetPreEditUserScreenFields(pblnSetToDefault)
            Else
                ' The server call sends the parameter arrays, while the local call takes only the
                ' default flag. Both results are parsed by the same RecordHelper below.
                lstrResponse = mobjGetDataForStocks.GetDataFromServer(URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
            ' /// Check whether the response returns any records.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                MessageBox.Show(Me.Parent, mobjRecordHelper.getField(0, 1), GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                lvwScreenFields.Items.Clear()
                lvwScreenFields.Clear()


                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Selected", 0, HorizontalAlignment.Left)
                lvwScreenFields.CheckBoxes = True
                lvwScreenFields.FullRowSelect = True

                ' The NetPosition id takes its rows from a column file instead of the fetched
                ' records, which are then used only for the status check.
                If mlngScreenId = 86 Then

                    SetDefaultFromFile(GetBookFileNameForScreen(mlngScreenId), pblnSetToDefault)

                Else

                    ' Record i becomes row i - 1, taking the display name, field id and width from
                    ' the record.
                    For lintCount = 1 To Convert.ToInt16(mobjRecordHelper.getField(0, 2))

                        lvwScreenFields.Items.Add("")
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.DisplayName))
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCount, UserScreenFields.USFSFID))
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.Width))
                        ' A field is flagged Selected when it is a default or cannot be removed,
                        ' and it is checked only if its width is not 0; for example, a
                        ' non-removable field of width 0 is flagged Selected but shown unchecked.
                        ' Anything else is flagged UnSelected and unchecked.
                        If (mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.IsDefault) = "Y" OrElse mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.IsRemovable) = "N") Then
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.Selected)
                            ' /// Only the columns having a width are checked
                            If (mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.Width) <> 0) Then
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True

                            Else
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                            End If

                            If Not pblnSetToDefault Then
                                mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                            End If

                        Else
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)
                            lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False

                        End If
                    Next
                    ' The header's record count, not the number of rows shown, bounds the later
                    ' searches in IsRemovable and GetWidth.
                    mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills rows from the first line of a column file: the shipped default in the start-up folder
    ''' when resetting, otherwise the user's copy. The position part of each entry is not copied
    ''' into the row, so row order alone decides it once btnSave renumbers the rows. A missing file
    ''' adds no rows and leaves the record count as it was.
    ''' </summary>
    Private Sub SetDefaultFromFile(ByVal pstrFileName As String, ByVal pblnIS_SettingToDefault As Boolean)
        Dim lstrReader As StreamReader = Nothing
        Try
            Dim lstrFullFilePath As String
            If pblnIS_SettingToDefault Then
                lstrFullFilePath = Application.StartupPath + "\" + pstrFileName
            Else
                lstrFullFilePath = Application.StartupPath & "\" & mlngUserId & "\" & pstrFileName
            End If
            If File.Exists(lstrFullFilePath) Then
                mintNumberOfRecords = 0
                lstrReader = New StreamReader(lstrFullFilePath)
                Dim lstrline As String

                Dim larrCloumns() As String
                Dim larrSingleColumnDetail() As String
                Dim lstrSingleLine As String

                lstrline = lstrReader.ReadLine()
                If Not lstrline Is Nothing AndAlso lstrline.Trim() <> "" Then

                    larrSingleColumnDetail = lstrline.Split("|")
                    If larrSingleColumnDetail.Length > 0 Then
                        For Each lstrSingleLine In larrSingleColumnDetail

                            ' Every entry is counted, including those with fewer than four parts
                            ' that are skipped below.
                            mintNumberOfRecords = mintNumberOfRecords + 1
                            larrCloumns = lstrSingleLine.Split(",")
                            If larrCloumns.Length >= 4 Then
                                lvwScreenFields.Items.Add("")
                                ' column name
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(larrCloumns(0).Trim())
                                ' The id stays empty; btnSave fills it with the row index before
                                ' writing the file.
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add("")
                                ' width
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(larrCloumns(2).Trim().ToUpper())
                                ' Checked is set before sub-item 4 is added. The ItemCheck
                                ' handler, which writes sub-item 4 for this screen, is kept out by
                                ' mblnIsLoading during Load and by its stack check during Set
                                ' Default.
                                lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True

                                ' Flag 1 gives Selected, checked only when the width is not 0. For
                                ' example, "Symbol,1,80,1" becomes a checked Selected row of width
                                ' 80, and "LTP,2,0,0" becomes an unchecked UnSelected row.
                                If larrCloumns(3).Trim() = 1 Then
                                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.Selected)
                                    If larrCloumns(2).Trim() = 0 Then
                                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                                    Else
                                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                                    End If
                                Else
                                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(IsColumnSelected.UnSelected)
                                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                                End If
                            End If
                        Next

                    End If
                End If


            End If
        Catch ex As Exception
            ' Errors are logged, and rows added before the error are kept.
            Logger.WriteLog("Error in SetDefaultFromFile." & ex.Message.ToString())
        Finally
            If lstrReader IsNot Nothing Then
                lstrReader.Close()
            End If
            lstrReader = Nothing
        End Try

    End Sub
#End Region

#Region "Save Data"
    ''' <summary>
    ''' Column information is serialised separately
    ''' </summary>
    ''' <returns></returns>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String

        ' Builds one flat parameter array with a block of NUMBER_OF_USERSCREENFIELD_PARAMETERS
        ' slots per saved row. It holds a block for each selected or mandatory row, then one for
        ' each earlier shown field that is no longer selected, then the row count. The fetched
        ' records in mobjRecordHelper are the baseline, so a load must come first. When headers
        ' are given, each row takes its position and width from the caller's live list view
        ' instead of the form's list.
        Dim lobjLVCOLUMN As LV_COLUMN
        Dim lblnReturn As Boolean
        lobjLVCOLUMN = New LV_COLUMN
        lobjLVCOLUMN.mask = &H20

        Dim lintCount As Integer
        Dim lintTempCount As Integer
        Dim lintTotalSelectedColumns As Integer
        Dim lintParamCount As Integer
        Dim lobjParams As UserScreenFields

        ' /// Stores the fields that have to be saved ( Insert, Update )
        Dim larrFields As ArrayList
        larrFields = New ArrayList()


        ' /// This hashtable contains the ids and RowStates of the items that need to be saved as Insert/Update/Remove
        Dim lobjHashTable As Hashtable
        lobjHashTable = New Hashtable()

        ' Collects, once per field id, the row state of each fetched field that is a default or
        ' non-removable and has a non-zero width; the search starts at record 0, the header.
        For lintCount = 0 To mobjRecordHelper.getRecords.Length - 1


            ' ///  Either we update or remove
            If (mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.IsDefault) = "Y" OrElse mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.IsRemovable) = "N") Then
                If (mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.Width) <> 0 AndAlso Not lobjHashTable.ContainsKey(mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.SFId))) Then

                    lobjHashTable.Add(mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.SFId), mobjRecordHelper.getField(lintCount, UserScreenFieldsPosition.RowState))

                End If

            End If

        Next

        lintParamCount = Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS

        lintTotalSelectedColumns = 0
        ' A row is saved if it is flagged Selected or is a column that may not be removed,
        ' whatever its check mark.
        For lintCount = 0 To lvwScreenFields.Items.Count - 1
            ' /// Check if the fields have been selected ( checked ), if they are then include them in
            ' /// the  fields and increase the number of selected fields
            If (lvwScreenFields.Items(lintCount).SubItems(4).Text = IsColumnSelected.Selected OrElse AdditionalCheckForIsRemovable(lvwScreenFields.Items(lintCount).SubItems(1).Text) = False) Then
                larrFields.Add(lvwScreenFields.Items(lintCount).SubItems(2).Text)
                lintTotalSelectedColumns = lintTotalSelectedColumns + 1
            End If
        Next


        ' The upper bound leaves room for a block per saved row and per possibly removed field,
        ' plus the row-count slot near the end. For example, if the constant is 15, the block
        ' length the local string below splits on, then 3 saved rows and 1 removed field give an
        ' upper bound of 62, that is 63 slots.
        Dim larrParameterNames((lobjHashTable.Count + larrFields.Count) * lintParamCount + 2) As String


        Dim larrParameterValues((lobjHashTable.Count + larrFields.Count) * lintParamCount + 2) As String


        ' /// We update all the values
        lintTempCount = 0

        For lintCount = 0 To lvwScreenFields.Items.Count - 1

            If (lvwScreenFields.Items(lintCount).SubItems(4).Text = IsColumnSelected.Selected _
                    OrElse AdditionalCheckForIsRemovable(lvwScreenFields.Items(lintCount).SubItems(1).Text) = False) Then
                Dim lintRecordIndex As Integer = lintCount + 1
                ' Finds the fetched record with this row's field id, starting after the header. If
                ' none matches, the record at the row's own position plus one is used.
                For lintRecord As Integer = 1 To mobjRecordHelper.getRecords.Length - 1
                    If mobjRecordHelper.getField(lintRecord, UserScreenFields.USFSFID) = lvwScreenFields.Items(lintCount).SubItems(2).Text Then
                        lintRecordIndex = lintRecord
                        Exit For
                    End If
                Next
                For lobjParams = UserScreenFields.USFID To lintParamCount

                    ' /// Set the fields
                    larrParameterNames(lintTempCount * lintParamCount + lobjParams) = mstrSaveParameterNames(lobjParams) & lintTempCount
                    ' Each list row reads the fetched record with its field id, and fields
                    ' not overwritten below keep that record's values. Names get the row number as
                    ' a suffix, so the third row's id is named f_Id & 2.
                    larrParameterValues(lintTempCount * lintParamCount + lobjParams) = mobjRecordHelper.getField(lintRecordIndex, lobjParams)
                Next

                ' The fetched values are then overwritten with the current user, mode and screen,
                ' the row's list index as position, and its width and field id from the list.
                ' Because position is the index among all rows, saved rows A at 0 and C at 2 with
                ' an unsaved row between them keep positions 0 and 2.
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFUSID) = mlngUserId
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFModeId) = MODE_THICK_CLIENT
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFSCRID) = mlngScreenId
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFPosition) = lintCount
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFieldsPosition.Width) = lvwScreenFields.Items(lintCount).SubItems(3).Text
                larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFSFID) = lvwScreenFields.Items(lintCount).SubItems(2).Text
                ' With the caller's headers, the header with this row's name supplies its display
                ' order and width. A row with a blank name gets position 0 and width 10, and a
                ' name with no matching header keeps the list values.
                If (Not pobjColumnHeader Is Nothing) Then
                    Dim lstrcolName As String = lvwScreenFields.Items(lintCount).SubItems(1).Text
                    If lstrcolName.Trim().Length <> 0 Then


                        For Each lobjColumnHeader As ColumnHeader In pobjColumnHeader
                            If lobjColumnHeader.Text = lstrcolName Then
                                Try
                                    lblnReturn = SendMessage(lobjColumnHeader.ListView.Handle, LVM_GETCOLUMN, lobjColumnHeader.Index, lobjLVCOLUMN)
                                    ' If reading the header throws, the values taken from the list
                                    ' stay and the header search ends.
                                    larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFPosition) = lobjLVCOLUMN.iOrder
                                    larrParameterValues(lintTempCount * lintParamCount + UserScreenFieldsPosition.Width) = lobjColumnHeader.Width
                                    Exit For
                                Catch ex As Exception
                                    Exit For
                                End Try

                            End If
                        Next
                    Else
                        larrParameterValues(lintTempCount * lintParamCount + UserScreenFields.USFPosition) = 0
                        larrParameterValues(lintTempCount * lintParamCount + UserScreenFieldsPosition.Width) = 10
                    End If
                End If


                ' /// next value
                lintTempCount = lintTempCount + 1
            End If


        Next

        Dim lobjEnumerator As IEnumerator
        lobjEnumerator = lobjHashTable.Keys.GetEnumerator

        Dim larrScreenFieldDetails As String()

        ' /// We remove all the columns that have been unselected by the user
        While lobjEnumerator.MoveNext()
            ' Fields that were shown before but are not saved now get a block carrying only their
            ' record id and row state. Their other values are blanked or left unset, and a
            ' non-removable one also gets width "0".
            If Not larrFields.Contains(lobjEnumerator.Current) Then
                larrScreenFieldDetails = GetScreenFieldDetail(lobjEnumerator.Current)

                For lobjParams = UserScreenFields.USFID To lintParamCount
                    larrParameterNames(lintTempCount * lintParamCount + lobjParams) = mstrSaveParameterNames(lobjParams) & lintTempCount
                    If Not larrScreenFieldDetails Is Nothing Then
                        If larrScreenFieldDetails(UserScreenFieldsPosition.IsRemovable) = "Y" AndAlso AdditionalCheckForIsRemovable(larrScreenFieldDetails(UserScreenFieldsPosition.DisplayName)) Then
                            larrParameterValues(lintTempCount * lintParamCount + lobjParams) = ""
                        End If
                    Else
                        larrParameterValues(lintTempCount * lintParamCount + lobjParams) = ""
                    End If
                Next

                If larrScreenFieldDetails(UserScreenFieldsPosition.IsRemovable) = "N" Then
                    larrParameterValues(lintTempCount * lintParamCount + UserScreenFieldsPosition.Width) = "0"
                End If

                larrParameterValues(lintTempCount * lintParamCount) = larrScreenFieldDetails(UserScreenFieldsPosition.ID)

                ' RowState lies in the last slot of the block, one before the block length.
                larrParameterValues(lintTempCount * lintParamCount + (lintParamCount - 1)) = lobjHashTable(lobjEnumerator.Current) ' RowState

                lintTempCount = lintTempCount + 1
            End If
        End While


        ' The row count goes three from the end, after the last block; the two slots after it stay
        ' Nothing.
        larrParameterNames(larrParameterNames.Length - 3) = Constants.ScreenConstants.PARAMROWCOUNT
        larrParameterValues(larrParameterNames.Length - 3) = lintTempCount

        Dim lstrResponse As String
        If FetchNSaveToLDB Then
            Try
                ' /// Convert the values into a string
                Dim larrList As ArrayList

                Dim lsbResponse As StringBuilder = New StringBuilder()
                ' Local mode mimics a fetch response: "0||", then the selected count as field 2,
                ' then all values with "~" before each index divisible by 15 and "|" elsewhere. So
                ' 32 values become "0||n~v0|...|v14~v15|...|v29~v30|v31". The row-count slot and
                ' the trailing empty slots are included.
                lsbResponse.Append("0||")
                lsbResponse.Append(lintTotalSelectedColumns)
                lsbResponse.Append("~")
                Dim lintParam As Integer
                For lintParam = 0 To larrParameterValues.Length - 1
                    If lintParam > 0 AndAlso lintParam Mod 15 = 0 Then
                        lsbResponse.Append("~")
                    ElseIf lintParam > 0 Then
                        lsbResponse.Append("|")
                    End If
                    lsbResponse.Append(larrParameterValues(lintParam))
                Next lintParam

                larrList = New ArrayList()
                ' A failure here is turned into a status-1 text, which is parsed below like a
                ' server reply.
                mobjScreens.SetPreEditUserScreenFields(lsbResponse.ToString)
                lstrResponse = "0|Column Settings Successfully Saved"
            Catch ex As Exception
                lstrResponse = "1|Error while Saving to Local Database : " & ex.Message
            End Try
        Else
            lstrResponse = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, larrParameterNames, larrParameterValues, False, Nothing)
        End If


        Try
            ' Both paths end here: the reply is parsed into mobjRecordHelper, replacing the
            ' fetched records, and only its message field is returned.
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
            lstrResponse = mobjRecordHelper.getField(0, 1)
        Catch ex As Exception
            lstrResponse = "Error while Saving to Local Database : " & ex.Message
        End Try
        Return lstrResponse
    End Function

    ''' <summary>
    ''' Returns the first record, header included in the search, whose field id equals the argument,
    ''' or Nothing when there is no match or nothing was fetched.
    ''' </summary>
    Private Function GetScreenFieldDetail(ByVal pstrScreenFieldId As String) As String()

        If Not mobjRecordHelper Is Nothing Then
            Dim lintCount As Integer


            For lintCount = 0 To mobjRecordHelper.getRecords.Length - 1
                If mobjRecordHelper.getField(lintCount, UserScreenFields.USFSFID) = pstrScreenFieldId Then
                    Return mobjRecordHelper.getRecord(lintCount)
                End If
            Next

        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' For the file-based screens outside local mode, rows are renumbered by list order and written
    ''' to the user's column file, so moving a row with Up or Down changes its saved position. Every
    ''' other case goes through SaveData without headers. The form closes after the message either
    ''' way.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        IsCalledFromButtonClick = True
        Dim lstrStatus As String = Nothing

        If mlngScreenId = 86 OrElse mlngScreenId = 911 OrElse mlngScreenId = 87 OrElse mlngScreenId = 88 OrElse mlngScreenId = 89 OrElse mlngScreenId = 90 OrElse mlngScreenId = 2000 Then
            If Not FetchNSaveToLDB Then
                Dim i As Integer
                For i = 0 To lvwScreenFields.Items.Count - 1
                    lvwScreenFields.Items(i).SubItems(2).Text = i
                Next
                lstrStatus = SaveColumnSettingsToLocalFile()
                GoTo Here
            End If
        End If
        lstrStatus = SaveData(Nothing)

    Here:
        ' SaveColumnSettingsToLocalFile returns Nothing for ids it has no file for, and that also
        ' ends up as the success text.
        If lstrStatus Is Nothing OrElse lstrStatus.Trim().Length = 0 Then
            lstrStatus = " Saved Successfully"
        End If
        MessageBox.Show(Me.Parent, lstrStatus, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()

    End Sub
    ''' <summary>
    ''' Saves the rows already in the list without showing a message, then closes the form and logs
    ''' success. Its id list leaves out MarketMovement, so that screen always goes through SaveData
    ''' here. The SaveData result, already a message, is parsed once more and its field 1 kept, but
    ''' the status is not shown.
    ''' </summary>
    Public Sub SaveColumnsWithoutopenForm()
        IsCalledFromButtonClick = True
        Dim lstrStatus As String = Nothing

        If mlngScreenId = 86 OrElse mlngScreenId = 87 OrElse mlngScreenId = 88 OrElse mlngScreenId = 89 OrElse mlngScreenId = 90 OrElse mlngScreenId = 2000 Then
            If Not FetchNSaveToLDB Then
                Dim i As Integer
                For i = 0 To lvwScreenFields.Items.Count - 1
                    lvwScreenFields.Items(i).SubItems(2).Text = i
                Next
                lstrStatus = SaveColumnSettingsToLocalFile()
                GoTo Here
            End If
        End If
        Dim lobjRecordHelper As RecordSplitter.RecordHelper


        lstrStatus = SaveData(Nothing)

        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrStatus)

        lstrStatus = lobjRecordHelper.getField(0, 1)
    Here:
        If lstrStatus Is Nothing OrElse lstrStatus.Trim().Length = 0 Then
            lstrStatus = " Saved Successfully"
        End If
        Me.Close()
        Logger.WriteLog("SaveColumnsWithoutopenForm : Saved Successfully")
    End Sub


    ''' <summary>
    ''' Maps each file-based screen id to its column file and writes it from the rows. These names
    ''' match GetBookFileNameForScreen, and any other id returns Nothing without writing.
    ''' </summary>
    Private Function SaveColumnSettingsToLocalFile() As String

        Dim lstrStatus As String = Nothing
        If mlngScreenId = 86 Then

            lstrStatus = SaveNetColumnListToFile("netpositioncollist.txt")

        ElseIf mlngScreenId = 87 Then
            lstrStatus = SaveNetColumnListToFile("ListTopGainercollist.txt")
        ElseIf mlngScreenId = 88 Then
            lstrStatus = SaveNetColumnListToFile("ListTopLosercollist.txt")
        ElseIf mlngScreenId = 89 Then
            lstrStatus = SaveNetColumnListToFile("ListActiveByValuecollist.txt")
        ElseIf mlngScreenId = 90 Then
            lstrStatus = SaveNetColumnListToFile("ListActiveByVolumecollist.txt")

        ElseIf mlngScreenId = 2000 Then
            lstrStatus = SaveNetColumnListToFile("ListStarMFrcollist.txt")

        ElseIf mlngScreenId = 911 Then
            lstrStatus = SaveNetColumnListToFile("ListMarketMovementcollist.txt")

        End If
        Return lstrStatus


    End Function

#End Region

#Region "ItemCheck Event Handler. Code for changing Row States of the editing items"

    ''' <summary>
    ''' Keeps sub-items 3 and 4 in step with the check mark. Fetched screens follow IsRemovable,
    ''' while the file-based screens follow AdditionalCheckForIsRemovable and act only when not
    ''' loading.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim lobjStackTrace As StackTrace
        lobjStackTrace = New StackTrace 'Create an instance

        ' Any check change raised while btnSetDefault_Click is on the call stack is ignored, so
        ' rows freshly loaded as defaults keep their widths and flags.
        If lobjStackTrace.ToString().IndexOf("btnSetDefault_Click") > 0 Then
            Exit Sub
        End If
        If mlngScreenId <> 911 AndAlso mlngScreenId <> 86 AndAlso mlngScreenId <> 87 AndAlso mlngScreenId <> 88 AndAlso mlngScreenId <> 89 AndAlso mlngScreenId <> 90 AndAlso mlngScreenId <> 2000 Then
            Dim lstrFieldId As String



            lstrFieldId = lvwScreenFields.Items(e.Index).SubItems(2).Text
            If Not IsRemovable(lstrFieldId) Then

                ' Non-removable field: unchecking sets width "0" (IsColumnSelected.Selected is 0)
                ' and flags it UnSelected. Checking a field whose width is "0" gives it width 80
                ' and flags it Selected, while checking one that has a width changes nothing.
                If e.NewValue = CheckState.Unchecked Then
                    lvwScreenFields.Items(e.Index).SubItems(3).Text = IsColumnSelected.Selected
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.UnSelected

                ElseIf lvwScreenFields.Items(e.Index).SubItems(3).Text = IsColumnSelected.Selected Then

                    lvwScreenFields.Items(e.Index).SubItems(3).Text = 80
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected


                End If

            Else

                ' Removable field: unchecking flags it UnSelected and sets its width to "0";
                ' checking flags it Selected and, if the width is "0", sets 80.
                If e.NewValue = CheckState.Unchecked Then
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.UnSelected
                    If lvwScreenFields.Items(e.Index).SubItems(3).Text <> IsColumnSelected.Selected Then
                        lvwScreenFields.Items(e.Index).SubItems(3).Text = IsColumnSelected.Selected

                    End If
                Else

                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected

                    If lvwScreenFields.Items(e.Index).SubItems(3).Text = IsColumnSelected.Selected Then
                        lvwScreenFields.Items(e.Index).SubItems(3).Text = 80
                    End If
                End If


            End If
        Else
            Dim lstrColumnName As String
            lstrColumnName = lvwScreenFields.Items(e.Index).SubItems(1).Text

            ' Checking gives width 75 and Selected. Unchecking a mandatory column gives width 0
            ' but keeps Selected, so it is still written with flag 1. Unchecking any other column
            ' keeps width 75 and flags it UnSelected, which the file writer turns into width 0.
            If Not mblnIsLoading Then
                If e.NewValue = CheckState.Checked Then

                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "75"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected
                ElseIf AdditionalCheckForIsRemovable(lstrColumnName) = False Then
                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "0"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.Selected
                Else
                    lvwScreenFields.Items(e.Index).SubItems(3).Text = "75"
                    lvwScreenFields.Items(e.Index).SubItems(4).Text = IsColumnSelected.UnSelected
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Records 1 to mintNumberOfRecords are searched, and an id that is not found counts as
    ''' not removable. A removable record must also pass AdditionalCheckForIsRemovable.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean

        Dim lintCounter As Integer

        ' The search stops at the first record carrying the id.
        For lintCounter = 1 To mintNumberOfRecords
            If (mobjRecordHelper.getField(lintCounter, UserScreenFields.USFSFID) = pstrFieldId) Then

                If (mobjRecordHelper.getField(lintCounter, UserScreenFieldsPosition.IsRemovable) = "Y") Then
                    Return AdditionalCheckForIsRemovable(mobjRecordHelper.getField(lintCounter, UserScreenFieldsPosition.DisplayName))

                Else
                    Return False
                End If

            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Returns the width field of the first record, from 1 up to one below mintNumberOfRecords,
    ''' that has the id, and 0 when none does.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim lintCounter As Integer

        For lintCounter = 1 To mintNumberOfRecords - 1
            If (mobjRecordHelper.getField(lintCounter, UserScreenFields.USFSFID) = pstrFieldId) Then

                Return mobjRecordHelper.getField(lintCounter, UserScreenFieldsPosition.Width)

            End If
        Next
        Return 0
    End Function
#End Region

#Region "Persist Information"
    ''' <summary>
    ''' Saves a screen's layout straight from the caller's live column headers. Fetched screens and
    ''' local mode reload the field records, which also rebuilds the list rows, then save through
    ''' SaveData with headers so positions and widths come from the live view. The file-based
    ''' screens write the headers to the user's column file, and a load failure returns a message
    ''' instead of saving.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        If (mlngScreenId <> 86 AndAlso mlngScreenId <> 911 AndAlso mlngScreenId <> 87 AndAlso mlngScreenId <> 88 AndAlso mlngScreenId <> 89 AndAlso mlngScreenId <> 90 AndAlso mlngScreenId <> 2000) OrElse (FetchNSaveToLDB) Then
            Try
                LoadScreenFields()
            Catch ex As Exception
                Return "Some Error Occured while Loading ScreenFields"
            End Try
            Return SaveData(pobjColumnHeader)

        Else

            Return SaveNetColumnListToFile(GetBookFileNameForScreen(mlngScreenId), pobjColumnHeader)

        End If
    End Function
#End Region

#Region "Get File Path for Screen"
    ''' <summary>
    ''' Gives the column file name for each file-based screen id. It is used both for the shipped
    ''' default in the start-up folder and for the user's copy under the user-id folder, and any
    ''' other id gives an empty string.
    ''' </summary>
    Public Shared Function GetBookFileNameForScreen(ByVal plngScreenId As Long) As String


        Dim lstrfile As String = ""
        If plngScreenId = 86 Then

            lstrfile = "netpositioncollist.txt"

        ElseIf plngScreenId = 87 Then
            lstrfile = "ListTopGainercollist.txt"
        ElseIf plngScreenId = 88 Then
            lstrfile = "ListTopLosercollist.txt"
        ElseIf plngScreenId = 89 Then
            lstrfile = "ListActiveByValuecollist.txt"
        ElseIf plngScreenId = 90 Then
            lstrfile = "ListActiveByVolumecollist.txt"
        ElseIf plngScreenId = 2000 Then
            lstrfile = "ListStarMFrcollist.txt"

        ElseIf plngScreenId = 911 Then
            lstrfile = "ListMarketMovementcollist.txt"
        End If

        Return lstrfile

    End Function
    ''' <summary>
    ''' Compares the user's saved column layout with the column names in record 1 of a response. It
    ''' reads the first line of the user's column file, first copying the shipped default there if
    ''' the user has none, and sorts the entries by position. Each entry flagged 1 whose name
    ''' appears in record 1, trimmed and compared case-insensitively, gets ",index" of that name
    ''' appended and goes into the caller's list. Returns True only when every response column is
    ''' matched, in the same order.
    ''' </summary>
    Public Shared Function IS_ColumnStructureSame(ByRef pobjResponse As RecordSplitter.RecordHelper, ByVal plngUserId As Long, ByVal plngScreenId As Long, ByRef pobjListOfSelectedColumns As List(Of String)) As Boolean
        Dim larrColumnDetails As String()
        Dim larrBookFieldList As String()
        Dim larrHeaderFields As String()
        Dim lobjbookfileReader As String()
        If Not File.Exists(Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId)) Then
            ' File.Copy does not create the user folder, so the folder must already exist.
            File.Copy(Application.StartupPath + "\" + GetBookFileNameForScreen(plngScreenId), Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId))
        End If
        lobjbookfileReader = System.IO.File.ReadAllLines(Application.StartupPath & "\" & plngUserId & "\" & GetBookFileNameForScreen(plngScreenId))
        Dim i As Short
        larrColumnDetails = lobjbookfileReader(0).Split("|")
        Dim lobjSortedColumns As Object
        ' CInt on field 1 means each entry needs a numeric position.
        lobjSortedColumns = (From lstrColumnDetails As String In larrColumnDetails Order By CInt(lstrColumnDetails.Split(","c)(1).ToString()) Select lstrColumnDetails)
        Dim lstr As String
        For Each lstr In lobjSortedColumns
            larrBookFieldList = lstr.Split(","c)
            If larrBookFieldList.Length >= 3 AndAlso larrBookFieldList(3) = FileSelectUnselect.Selected Then
                Dim lintcounter As Short = -999
                larrHeaderFields = pobjResponse.getRecord(1)
                For i = 0 To larrHeaderFields.Length - 1 Step 1
                    If larrBookFieldList(0).Trim().ToUpper() = larrHeaderFields(i).Trim().ToUpper() Then
                        lintcounter = i
                        Exit For
                    End If

                Next

                ' -999 marks a name not found in the response; such entries are left out of the
                ' list.
                If lintcounter <> -999 Then
                    pobjListOfSelectedColumns.Add(lstr & ","c & lintcounter)
                End If
            End If
        Next

        Dim lblnisColumnArrangmentSame As Boolean = True
        ' Example: file "Symbol,0,80,1|LTP,2,75,1|CMP,1,0,0" and response names Symbol and LTP
        ' sort to Symbol, CMP, LTP. CMP has flag 0 and is skipped, so the list holds
        ' "Symbol,0,80,1,0" and "LTP,2,75,1,1"; both counts are 2, the names match in order, and
        ' the result is True.
        If (pobjResponse.getRecord(1).Length <> pobjListOfSelectedColumns.Count()) Then
            lblnisColumnArrangmentSame = False
        Else
            For i = 0 To pobjListOfSelectedColumns.Count - 1 Step 1
                If pobjResponse.getRecord(1)(i).Trim().ToUpper() <> (pobjListOfSelectedColumns(i).Split(","c)(0).Trim().ToUpper()) Then
                    lblnisColumnArrangmentSame = False
                    Exit For
                End If
            Next
        End If

        Return lblnisColumnArrangmentSame
    End Function

    ''' <summary>
    ''' Returns the response unchanged when the layout already matches; otherwise it rebuilds the
    ''' response column by column in the saved order. Record 0 is copied with field 3 set to the
    ''' selected-column count. Four header rows follow (name, a marker chosen from width and name,
    ''' width, position), then one row per data record, read from records 5 onward using each
    ''' column's source index.
    ''' </summary>
    Public Shared Function ConvertResponseAsPerLocalSetting(ByVal pobjResponse As RecordSplitter.RecordHelper, ByVal plngUserId As Long, ByVal plngScreenId As Long, Optional ByVal pblnIsTotalLineIncluded As Boolean = False) As String

        Dim lintTotalColumnCount As Integer
        If pblnIsTotalLineIncluded Then
            ' Field 2 is the count of data records. With a total line the last record is handled
            ' separately, so the bound is one less.
            lintTotalColumnCount = pobjResponse.getField(0, 2) - 1
        Else
            lintTotalColumnCount = pobjResponse.getField(0, 2)
        End If

        Dim llstListOfSelectedColumns As List(Of String)
        llstListOfSelectedColumns = New List(Of String)

        Dim llstColumnWiseData() As List(Of String)
        Dim lsbTempData As System.Text.StringBuilder
        lsbTempData = New System.Text.StringBuilder
        If IS_ColumnStructureSame(pobjResponse, plngUserId, plngScreenId, llstListOfSelectedColumns) Then
            Return pobjResponse.GetActualData
        Else
            ' The array has one slot per selected column; an empty selection makes a zero-length
            ' array and skips the building below.
            llstColumnWiseData = New List(Of String)(llstListOfSelectedColumns.Count - 1) {}

            Dim larrColumnNames As String()
            larrColumnNames = pobjResponse.getRecord(0)
            larrColumnNames(3) = llstListOfSelectedColumns.Count
            lsbTempData.Append(String.Join("|", larrColumnNames) & "~")

            If llstListOfSelectedColumns.Count > 0 Then

                ' Each iteration fills only its own slot of the array, so columns can be built in
                ' parallel and still come out in the sorted order.
                Parallel.For(0, llstListOfSelectedColumns.Count, Sub(lintColumnIndex)
                                                                     Dim larrColumn As String() = llstListOfSelectedColumns(lintColumnIndex).Split(",")
                                                                     Dim llstCurrentColumnData As List(Of String)
                                                                     llstCurrentColumnData = New List(Of String)

                                                                     llstCurrentColumnData.Add(larrColumn(0))
                                                                     ' A column with positive width gets one of two
                                                                     ' markers, depending on whether it is the Select
                                                                     ' column; a zero-width column gets the third.
                                                                     If CInt(larrColumn(2)) > 0 Then
                                                                         If larrColumn(0) = "Select" Then
                                                                             llstCurrentColumnData.Add("SLNO")
                                                                         Else
                                                                             llstCurrentColumnData.Add("SRNO")
                                                                         End If
                                                                     Else
                                                                         llstCurrentColumnData.Add("HLAO")
                                                                     End If
                                                                     llstCurrentColumnData.Add(larrColumn(2))
                                                                     llstCurrentColumnData.Add(larrColumn(1))

                                                                     If Not pblnIsTotalLineIncluded Then
                                                                         For lintRowCount As Integer = 0 To lintTotalColumnCount - 1
                                                                             ' larrColumn(4) is the index appended by
                                                                             ' IS_ColumnStructureSame, so values come from the
                                                                             ' response column with the same name.
                                                                             llstCurrentColumnData.Add(pobjResponse.getField(lintRowCount + 5, larrColumn(4)))
                                                                         Next
                                                                     Else
                                                                         For lintRowCount As Integer = 0 To lintTotalColumnCount
                                                                             llstCurrentColumnData.Add(pobjResponse.getField(lintRowCount + 5, larrColumn(4)))
                                                                         Next
                                                                     End If
                                                                     llstColumnWiseData(lintColumnIndex) = llstCurrentColumnData
                                                                 End Sub)
                Dim lintHeaderRow As Short
                ' Entries 0 to 3 of each list are the name, marker, width and position, written as
                ' four header records.
                For lintHeaderRow = 0 To 3 Step 1
                    CreateMessageFromColumnWiseData(lintHeaderRow, llstColumnWiseData, lsbTempData)
                Next lintHeaderRow
                ' With field 2 = 10 and a total line, entries 4 to 12 are appended in order,
                ' and entry 13, the total, is appended last.
                If pblnIsTotalLineIncluded Then
                    For pintRowNo As Integer = 4 To lintTotalColumnCount + 3
                        CreateMessageFromColumnWiseData(pintRowNo, llstColumnWiseData, lsbTempData)
                    Next
                    ' For the net row
                    CreateMessageFromColumnWiseData(lintTotalColumnCount + 4, llstColumnWiseData, lsbTempData)
                Else
                    For pintRowNo As Integer = 4 To lintTotalColumnCount + 3
                        CreateMessageFromColumnWiseData(pintRowNo, llstColumnWiseData, lsbTempData)
                    Next

                End If

            End If

            ' Drops the final "~", either after the last row or after record 0 when no column was
            ' selected.
            lsbTempData.Remove(lsbTempData.Length - 1, 1) ' To remove last headline character

        End If

        Return lsbTempData.ToString
    End Function
    ''' <summary>
    ''' Appends one row across all columns. If the lists hold only the four header entries there are
    ''' no data records, and then no row is written at all, headers included. SyncLock keeps each
    ''' row whole if this is called from several threads.
    ''' </summary>
    Private Shared Sub CreateMessageFromColumnWiseData(ByVal pintRowNo As Integer, ByRef pobjColumnWiseData As List(Of String)(), ByRef pobjFullData As System.Text.StringBuilder)

        If pobjColumnWiseData(0).Count > 4 Then
            Dim lsbRowData As System.Text.StringBuilder
            lsbRowData = New System.Text.StringBuilder
            For lintColumnIndex As Int16 = 0 To pobjColumnWiseData.Length() - 1
                ' All lists have the same length, since each got the same number of data values,
                ' so one row index reads across every column.
                lsbRowData.Append(pobjColumnWiseData(lintColumnIndex)(pintRowNo))
                lsbRowData.Append("|")
            Next lintColumnIndex
            If lsbRowData.Length > 0 Then
                lsbRowData.Remove(lsbRowData.Length - 1, 1)
            End If
            SyncLock pobjFullData
                pobjFullData.Append(lsbRowData.ToString() & "~")
            End SyncLock
        End If
    End Sub


#End Region

#Region "AddListnerToNETFrameWork"
    ''' <summary>
    ''' Takes the structure ByRef so the native call can write iOrder back into the caller's
    ''' variable.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As System.IntPtr, ByVal Message As Int32, ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32
    End Function

    ''' <summary>
    ''' Message numbers are offsets from the list-view message base.
    ''' </summary>
    Private Const LVM_FIRST As Int32 = &H1000
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96
#End Region

#Region "Cancel Pressed"

    ''' <summary>
    ''' Closes without saving, so edits to the list are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        IsCalledFromButtonClick = True
        Me.Close()
    End Sub

#End Region

#Region "Get Message Status"

    ''' <summary>
    ''' Returns the text between index 2 and the next "|": "0|Saved OK|x" gives "Saved OK", and a
    ''' message equal to "NULL" in any case becomes " NO RECORDS CHANGED". Without a "|" after index
    ''' 2 the length goes negative, Substring throws, and "" is returned.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Dim lstrInfo As String
        Try
            lstrInfo = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)


            If lstrInfo.ToUpper = "NULL" Then
                lstrInfo = " NO RECORDS CHANGED"
            End If

            Return lstrInfo
        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region

#Region "Up Pressed"
    ''' <summary>
    ''' Moves the selected row up one place, but only from index 2 on, so rows 0 and 1 never move up
    ''' and row 0 stays first. Selecting row 3 reinserts it at 2 and keeps it selected.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If lvwScreenFields.SelectedItems.Count > 0 Then
                If (lvwScreenFields.SelectedItems(0).Index > 1) Then
                    Dim lintCount As Integer
                    Dim lobjSection As ListViewItem

                    lobjSection = lvwScreenFields.SelectedItems(0)
                    lintCount = lobjSection.Index

                    lvwScreenFields.Items.Remove(lobjSection)
                    lvwScreenFields.Items.Insert(lintCount - 1, lobjSection)
                    lvwScreenFields.Items(lintCount - 1).Focused = True
                    lvwScreenFields.Items(lintCount - 1).Selected = True

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me.Parent, "Exception while switching position." & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub
#End Region

#Region "Down Pressed"
    ''' <summary>
    ''' Moves the selected row down one place unless it is last or is row 0, so row 0 never moves
    ''' and, together with Up, always stays first.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If lvwScreenFields.SelectedItems.Count > 0 Then
                If (lvwScreenFields.SelectedItems(0).Index <> lvwScreenFields.Items.Count - 1) Then
                    If (lvwScreenFields.SelectedItems(0).Index > 0) Then
                        Dim lintCount As Integer
                        Dim lobjSection As ListViewItem

                        lobjSection = lvwScreenFields.SelectedItems(0)
                        lintCount = lobjSection.Index

                        ' The same item object is removed and reinserted, so its sub-items and
                        ' check state travel with it.
                        lvwScreenFields.Items.Remove(lobjSection)
                        lvwScreenFields.Items.Insert(lintCount + 1, lobjSection)
                        lvwScreenFields.Items(lintCount + 1).Focused = True
                        lvwScreenFields.Items(lintCount + 1).Selected = True


                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Me.Parent, "Exception while switching position." & ex.Message, GUI.Constants.MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
#End Region

#Region "Set Default Button Coding"
    ''' <summary>
    ''' Reloads with the SETDEFAULT flag "Y", or from the shipped column file for NetPosition, while
    ''' the ItemCheck handler ignores the changes through its stack check. Outside local mode, every
    ''' screen except NetPosition, TopGainers, TopLosers, the Most_Active pair and StrarMF then has
    ''' its checked rows moved to the top; MarketMovement is not excluded.
    ''' </summary>
    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        lvwScreenFields.Clear()
        LoadScreenFields(True)
        If Not mblnFetchNSaveToLDB AndAlso mlngScreenId <> 86 AndAlso mlngScreenId <> 87 AndAlso mlngScreenId <> 88 AndAlso mlngScreenId <> 89 AndAlso mlngScreenId <> 90 AndAlso mlngScreenId <> 2000 Then
            RearrangeListViewColumnsBasedOnSelection()
        End If

    End Sub

    ''' <summary>
    ''' Stable split: checked rows come first in their existing order, then unchecked ones, so A
    ''' checked, B unchecked, C checked becomes A, C, B. The same item objects are re-added after
    ''' Clear.
    ''' </summary>
    Private Sub RearrangeListViewColumnsBasedOnSelection()
        Dim lintCounter As Integer

        Dim llstColumnDetailSelected As List(Of ListViewItem)
        Dim llstColumnDetailUnselected As List(Of ListViewItem)

        llstColumnDetailSelected = New List(Of ListViewItem)
        llstColumnDetailUnselected = New List(Of ListViewItem)
        For lintCounter = 0 To lvwScreenFields.Items.Count - 1 Step 1
            If lvwScreenFields.Items(lintCounter).Checked = True Then
                llstColumnDetailSelected.Add(lvwScreenFields.Items(lintCounter))
            Else
                llstColumnDetailUnselected.Add(lvwScreenFields.Items(lintCounter))
            End If
        Next

        lvwScreenFields.Items.Clear()
        For lintCounter = 0 To llstColumnDetailSelected.Count - 1 Step 1
            lvwScreenFields.Items.Add(llstColumnDetailSelected(lintCounter))
        Next

        For lintCounter = 0 To llstColumnDetailUnselected.Count - 1 Step 1
            lvwScreenFields.Items.Add(llstColumnDetailUnselected(lintCounter))
        Next

        llstColumnDetailSelected = Nothing
        llstColumnDetailUnselected = Nothing
    End Sub
#End Region


#Region "AdditionalCheckForIsRemovable"
    ''' <summary>
    ''' Returns False for a display name that must always stay in the layout on the
    ''' SCREEN_LIST_ORDER, SCREEN_LIST_OFSORDER_BULKMODIFY, SCREEN_LIST_ExecutedOrderSummary,
    ''' SCREEN_LIST_NETPOSITION, SCREEN_LIST_TRADENETPOSITION, SCREEN_LIST_TRADES and
    ''' SCREEN_LIST_ACTIVITYLOG screens, and True for every other name or screen. Names are compared
    ''' exactly and case-sensitively, except the few that are trimmed or upper-cased.
    ''' </summary>
    Private Function AdditionalCheckForIsRemovable(ByVal pstrDisplayColumnName As String) As Boolean
        If mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_ORDER) OrElse mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_OFSORDER_BULKMODIFY) Then
            If pstrDisplayColumnName = "OEID" OrElse pstrDisplayColumnName = "OEToken" OrElse pstrDisplayColumnName = "Qty" OrElse pstrDisplayColumnName.Trim() = "Pending Qty" OrElse pstrDisplayColumnName = "Ex. Order No" OrElse pstrDisplayColumnName = "Value" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Segment" OrElse pstrDisplayColumnName = "Price" OrElse pstrDisplayColumnName = "Book" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName = "OENToken" OrElse pstrDisplayColumnName = "Buy/Sell" OrElse pstrDisplayColumnName.ToUpper() = "Trg Price".ToUpper() Then
                Return False
            End If
            Return True
        ElseIf mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_ExecutedOrderSummary) Then
            If pstrDisplayColumnName = "OEID" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName.Trim() = "Segment" OrElse pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse pstrDisplayColumnName = "Ord. No" OrElse pstrDisplayColumnName = "Pending Qty" OrElse pstrDisplayColumnName = "Price" OrElse pstrDisplayColumnName = "Executed Qty" OrElse pstrDisplayColumnName = "Avg. Trade Price" OrElse pstrDisplayColumnName = "Status" Then
                Return False
            End If
            Return True
        ElseIf mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) Then

            If pstrDisplayColumnName = "MPID" OrElse pstrDisplayColumnName = "Select" OrElse pstrDisplayColumnName = "Client" OrElse pstrDisplayColumnName = "Dealer" OrElse pstrDisplayColumnName = "CMP Identifier" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse _
                pstrDisplayColumnName = "Symbol" OrElse pstrDisplayColumnName = "B/F Qty" OrElse pstrDisplayColumnName = "B/F AV PR" OrElse pstrDisplayColumnName = "B/F VAL" OrElse pstrDisplayColumnName = "B. Qty" OrElse pstrDisplayColumnName = "Av B. Pr" OrElse pstrDisplayColumnName = "B. Val" OrElse pstrDisplayColumnName = "S. Qty." OrElse _
                pstrDisplayColumnName = "Av S. Pr" OrElse pstrDisplayColumnName = "S. Val" OrElse pstrDisplayColumnName = "C/F Qty" OrElse pstrDisplayColumnName = "C/F Av Pr" OrElse pstrDisplayColumnName = "C/F Val" OrElse pstrDisplayColumnName = "CMP" OrElse pstrDisplayColumnName = "LTP" OrElse _
                pstrDisplayColumnName = "M2M" OrElse pstrDisplayColumnName = "P/L" OrElse pstrDisplayColumnName = "M2M+PL" OrElse pstrDisplayColumnName = "UserId" OrElse pstrDisplayColumnName = "Dealer Id" OrElse pstrDisplayColumnName = "Del/CNC" OrElse _
                pstrDisplayColumnName = "Delv/CNC Flag" OrElse pstrDisplayColumnName = "Exchange" OrElse pstrDisplayColumnName = "Segment" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Client Name" OrElse pstrDisplayColumnName = "Selranex" OrElse pstrDisplayColumnName = "Seg" OrElse _
                pstrDisplayColumnName = "MarketLot" Then

                Return False
            End If
            Return True
        ElseIf mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_TRADENETPOSITION) Then
            If pstrDisplayColumnName = "Token" OrElse pstrDisplayColumnName = "Exchange" OrElse pstrDisplayColumnName = "Selranex" OrElse pstrDisplayColumnName = "Client" OrElse pstrDisplayColumnName = "B/F Qty" OrElse pstrDisplayColumnName = "B/F Val" OrElse _
               pstrDisplayColumnName = "Av B. Pr" OrElse pstrDisplayColumnName = "B. Qty" OrElse pstrDisplayColumnName = "Buy Value" OrElse pstrDisplayColumnName = "Av S. Pr" OrElse pstrDisplayColumnName = "S. Qty." OrElse pstrDisplayColumnName = "Sell Value" OrElse _
               pstrDisplayColumnName = "Day Net Av Pr" OrElse pstrDisplayColumnName = "Day Net Qty" OrElse pstrDisplayColumnName = "Day Net Value" OrElse pstrDisplayColumnName = "C/F Av Pr" OrElse _
               pstrDisplayColumnName = "C/F Qty" OrElse pstrDisplayColumnName = "C/F Val" OrElse pstrDisplayColumnName = "CMP" OrElse pstrDisplayColumnName = "Day M2M" OrElse pstrDisplayColumnName = "M2M" OrElse _
               pstrDisplayColumnName = "CMP Identifier" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse pstrDisplayColumnName = "Intra/CNC" Then
                Return False
            End If


        ElseIf mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_TRADES) Then
            ' The "User/Admin" entry only matches a name that ends in a carriage return and line
            ' feed.
            If pstrDisplayColumnName = "Trd No." OrElse pstrDisplayColumnName = "Qty" OrElse pstrDisplayColumnName = "Ord. No" OrElse pstrDisplayColumnName = "Symbol" OrElse pstrDisplayColumnName = "Value" OrElse pstrDisplayColumnName = "MarketLot" OrElse pstrDisplayColumnName = "Internal Ref. No." OrElse _
                      pstrDisplayColumnName = "Inst Type" OrElse pstrDisplayColumnName = "Segment" OrElse pstrDisplayColumnName = "Buy/Sell" OrElse pstrDisplayColumnName = "Exch" OrElse pstrDisplayColumnName = "Market" OrElse pstrDisplayColumnName = "Token" OrElse pstrDisplayColumnName = "TRID" OrElse pstrDisplayColumnName = "N Token" OrElse pstrDisplayColumnName = "Expiry Dt" OrElse pstrDisplayColumnName = "User/Admin" & vbCrLf OrElse pstrDisplayColumnName = "Broker" OrElse pstrDisplayColumnName = "Trader" OrElse pstrDisplayColumnName = "Strike Price" OrElse pstrDisplayColumnName = "Unique Identifier" OrElse pstrDisplayColumnName = "ClientId" OrElse pstrDisplayColumnName = "Remarks" OrElse pstrDisplayColumnName = "Intra/CNC" Then
                Return False
            End If
        ElseIf mlngScreenId = CLng(Constants.ScreenConstants.SCREEN_LIST_ACTIVITYLOG) Then
            If pstrDisplayColumnName = "Error" OrElse pstrDisplayColumnName = "User" Then
                Return False
            Else
                Return True
            End If
        Else
            Return True

        End If
        Return True
    End Function
#End Region


End Class
