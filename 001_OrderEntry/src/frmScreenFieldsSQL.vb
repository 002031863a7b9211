' Lets a user choose which fields of a screen appear as columns, shown as checkable rows in
' lvwScreenFields, and stores each chosen column's position and width. LoadScreenFields prepares
' the parameter names and, for a preset ScreenId, calls LoadFields. LoadFields fetches a delimited
' record string, either from a local database through LocalDb.ScreenSQL or from the server through
' GetDataForStocks as FetchNSaveToLDB selects, and parses it with RecordHelper. SaveData turns the
' checked rows into numbered name/value pairs, optionally taking live order and widths from
' another ListView's headers, and sends them back by the same route. The parsed records, record
' count and checked count are shared between these steps, so SaveData relies on an earlier
' LoadFields, and PersistInformation runs both steps without showing the form.
Imports System.Text
Imports Utilities
Imports GUI
Imports CommonDialog

Public Class frmScreenFieldsSQL
    Inherits cmpForm

    ''' <summary>
    ''' Mirrors the native list-view column structure so SendMessage can fill it in place; the
    ''' member order and types define the layout passed to the control, so they must not be
    ''' reordered.
    ''' </summary>
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure

    ''' <summary>
    ''' Field positions inside each fetched record, also used as indexes into
    ''' mstrSaveParameterNames; USFROWSTATE is 14 and SIZE is 15. Records carry further fields past
    ''' these (15, 16 and 17), which are read by number below.
    ''' </summary>
    Private Enum UserScreenFields As Integer
        USFID = 0
        USFUSID
        USFModeId
        USFSCRID
        USFSFID
        USFPosition
        USFCreatedBy
        USFCreatedAt
        USFLastUpdatedBy
        USFLastUpdatedAt
        USFFIELD1
        USFFIELD2
        USFFIELD3
        USFFIELD4
        USFROWSTATE
        SIZE
    End Enum

    ''' <summary>
    ''' Holds -1 when no screen should be loaded. A new form starts at 0 unless ScreenId is set, so
    ''' the -1 checks pass and the lookup runs for id 0.
    ''' </summary>
    Private mlngScreenId As Long
    ''' <summary>
    ''' Only the first three slots are filled, with user, mode and screen id, before each fetch.
    ''' </summary>
    Private mstrFetchParameterNames() As String = New String(4) {}
    Private mstrFetchParameterValues() As String = New String(4) {}
    Private mstrSaveParameterNames() As String
    ''' <summary>
    ''' Parsed records of the last fetch. SaveData replaces them with the parsed save reply, so
    ''' IsRemovable and GetWidth read different data after a save.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Number of items checked when the list was loaded; SaveData keeps at least this many rows so
    ''' that rows shown at load and now cleared are still sent.
    ''' </summary>
    Private mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Record count from header field 2; it bounds the lookups in IsRemovable and GetWidth and
    ''' decides which save rows reuse fetched values.
    ''' </summary>
    Private mintNumberOfRecords As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mobjScreens As LocalDb.ScreenSQL
    Private mlngUserId As Long
    ''' <summary>
    ''' True routes both fetch and save through the local database; False uses the server, which
    ''' needs DataForStocks to be set first.
    ''' </summary>
    Private mblnFetchNSaveToLDB As Boolean
    Private mobjSQLLiteScreensCon As SqlClient.SqlConnection
    Private mobjSQLLiteUserScreenFieldsCon As SqlClient.SqlConnection


    Private Const LVM_FIRST = &H1000
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

    ''' <summary>
    ''' Used only to read a column's display order, which the managed ColumnHeader does not expose;
    ''' Auto lets the runtime pick the character set for pszText.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Public WriteOnly Property DataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            ' Setting this also takes the user id from the object, overwriting any earlier UserId
            ' value; set UserId afterwards to override it.
            mobjGetDataForStocks = Value
            If Not mobjGetDataForStocks Is Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be called before the first local fetch, since the ScreenSQL object is built once from
    ''' these connections and then reused.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SqlClient.SqlConnection, ByRef pobjUserScreenFieldsConnections As SqlClient.SqlConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections
    End Sub


    ''' <summary>
    ''' Fills the screen combo from lines of the form "id,name" in ScreenId.txt beside the
    ''' executable. Any failure, such as a missing file, a line without a comma or a non-numeric id,
    ''' ends reading silently and keeps the items added so far; the Finally block closes the file
    ''' either way.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim objSR As IO.StreamReader = Nothing
        Dim strScrNms As String = ""
        Dim strSpliters As String = ","
        Dim splitedString() As String

        Try
            objSR = New IO.StreamReader(Application.StartupPath & "\ScreenId.txt")
            While Not IsDBNull(strScrNms)
                strScrNms = objSR.ReadLine
                ' ReadLine returns Nothing at end of file, which is the real exit from the loop.
                If strScrNms Is Nothing Then Exit While
                splitedString = strScrNms.Split(CChar(strSpliters))
                cboScreenName.Items.Add(New ScreenIds(CLng(splitedString(0)), splitedString(1)))
            End While
        Catch objExp As Exception
        Finally
            If Not objSR Is Nothing Then
                objSR.Close()
                objSR = Nothing
            End If
        End Try
    End Sub

    Private Sub InitializeComponentCustom()
        'At Static time we will define the Display Value

        cboScreenName.DisplayMember = "Text"
    End Sub

    Private Sub frmScreenFieldsSQL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadScreenFields()

    End Sub

    ''' <summary>
    ''' Runs on form load and from PersistInformation. The combo file is read only while the combo
    ''' is empty, so repeat calls don't add duplicate screens.
    ''' </summary>
    Private Sub LoadScreenFields()
        Dim objScreenIds As ScreenIdsSQL
        ' VB array bounds are inclusive, so this gives one slot more than the constant, indexed by
        ' the UserScreenFields values.
        ReDim mstrSaveParameterNames(Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)

        If cboScreenName.Items.Count = 0 Then
            ReadScreenNames()
        End If
        mstrFetchParameterNames(0) = Constants.UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = Constants.UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = Constants.UserScreenFieldBean.f_ScrId


        '--------- For saving use Only -------------

        mstrSaveParameterNames(UserScreenFields.USFID) = Constants.UserScreenFieldBean.f_Id
        mstrSaveParameterNames(UserScreenFields.USFUSID) = Constants.UserScreenFieldBean.f_UsId
        mstrSaveParameterNames(UserScreenFields.USFModeId) = Constants.UserScreenFieldBean.f_ModeId
        mstrSaveParameterNames(UserScreenFields.USFSCRID) = Constants.UserScreenFieldBean.f_ScrId
        mstrSaveParameterNames(UserScreenFields.USFSFID) = Constants.UserScreenFieldBean.f_SfId
        mstrSaveParameterNames(UserScreenFields.USFPosition) = Constants.UserScreenFieldBean.f_Position
        mstrSaveParameterNames(UserScreenFields.USFCreatedBy) = Constants.UserScreenFieldBean.f_CreatedBy
        mstrSaveParameterNames(UserScreenFields.USFCreatedAt) = Constants.UserScreenFieldBean.f_CreatedAt
        mstrSaveParameterNames(UserScreenFields.USFLastUpdatedBy) = Constants.UserScreenFieldBean.f_LastUpdatedBy
        mstrSaveParameterNames(UserScreenFields.USFLastUpdatedAt) = Constants.UserScreenFieldBean.f_LastUpdatedAt
        mstrSaveParameterNames(UserScreenFields.USFFIELD1) = Constants.UserScreenFieldBean.f_Field1
        mstrSaveParameterNames(UserScreenFields.USFFIELD2) = Constants.UserScreenFieldBean.f_Field2
        mstrSaveParameterNames(UserScreenFields.USFFIELD3) = Constants.UserScreenFieldBean.f_Field3
        mstrSaveParameterNames(UserScreenFields.USFFIELD4) = Constants.UserScreenFieldBean.f_Field4
        mstrSaveParameterNames(UserScreenFields.USFROWSTATE) = Constants.UserScreenFieldBean.f_RowState

        '--------- Reset the Screen Name and Hide the GetScreen Fields Button ---------
        If Not mlngScreenId = -1 Then
            ' When a screen was preset, select it by id, lock the combo and the button so it can't
            ' be switched, and load its fields. If no item has that id, nothing is loaded and the
            ' list stays empty.
            For Each objScreenIds In cboScreenName.Items
                If objScreenIds.ScreenId = mlngScreenId Then
                    cboScreenName.Text = objScreenIds.ScreenName
                    cboScreenName.Enabled = False
                    btnGetScreenFields.Enabled = False
                    Call LoadFields()
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub btnGetScreenFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        Dim objScreenIds As ScreenIdsSQL
        '--------- Initialize the mlngScreenId ---------

        For Each objScreenIds In cboScreenName.Items
            ' There is no Exit For, so with duplicate names the last match wins; with no match the
            ' previous screen id stays and is reloaded.
            If objScreenIds.ScreenName = cboScreenName.Text Then
                mlngScreenId = objScreenIds.ScreenId
            End If
        Next

        LoadFields()
    End Sub


    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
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
        Set(ByVal value As Boolean)
            mblnFetchNSaveToLDB = value
        End Set
    End Property

    Private Sub LoadFields()
        Dim intCtr As Int32
        Dim pstrUserScreenField As String

        If Not mlngScreenId = -1 Then

            '--------- Intialize the Parameter Values ---------

            mstrFetchParameterValues(0) = CStr(mlngUserId)
            mstrFetchParameterValues(1) = CStr(Constants.ScreenConstants.MODE_THICK_CLIENT)
            mstrFetchParameterValues(2) = CStr(mlngScreenId)

            If FetchNSaveToLDB Then
                ' The ScreenSQL object is created on the first local fetch only, so it keeps the
                ' user and screen id given at that time even if ScreenId changes later.
                If mobjScreens Is Nothing Then
                    mobjScreens = New LocalDb.ScreenSQL(mlngUserId, mlngScreenId, mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                End If
                pstrUserScreenField = mobjScreens.GetPreEditUserScreenFields
            Else
                pstrUserScreenField = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If

            '--------- Initialize the Record Helper for the Returned ListView ---------

            mobjRecordHelper = New RecordSplitter.RecordHelper(pstrUserScreenField)

            '--------- Check the first field for Errors if it returns Error Display Error ---------

            If System.Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then 'Error

                ' Record 0 is a header: field 0 is an error code (above zero means failure), field
                ' 1 the message and field 2 the number of records that follow.
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.ERROR_ICON)
            Else
                lvwScreenFields.Items.Clear()
                ' Clear removes the columns too, so adding them again below does not duplicate
                ' them on a reload.
                lvwScreenFields.Clear()
                '--------- Add the Columns of the ListView ---------

                lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                ' Id and Width are zero-width hidden columns; SaveData and ItemCheck read them as
                ' SubItems 2 and 3, with SubItems 1 holding the display name.
                lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)

                '--------- Enabling the Check Boxes for the ListView ---------

                lvwScreenFields.CheckBoxes = True

                mintNumberOfShowRecords = 0

                ' Records 1 to the header count are the fields; each one becomes a row showing
                ' record field 15.
                For intCtr = 1 To System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))

                    '--------- Initializing the ListView Items ---------

                    lvwScreenFields.Items.Add("")
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCtr, 15))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCtr, UserScreenFields.USFSFID))
                    lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(intCtr, UserScreenFields.USFFIELD3))

                    ' A row starts checked when record field 17 is "Y" or field 16 is "N"; field
                    ' 16 "N" also makes IsRemovable return False, so such rows can't be unchecked.
                    ' Example: fields 16/17 = "Y"/"N" give an unchecked, removable row; "N"/"N"
                    ' gives a checked, fixed row.
                    If mobjRecordHelper.getField(intCtr, 17) = "Y" Or mobjRecordHelper.getField(intCtr, 16) = "N" Then
                        '--------- Check for Fixed Columns ---------

                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                    Else
                        lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                    End If
                Next
                mintNumberOfRecords = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one group of parameters per row, named with the row number appended (the Id name
    ''' followed by "0", then "1", and so on), and saves them. Rows follow the order of the checked
    ''' items, but row r reuses the values, including the Id, of fetched record r+1, so existing
    ''' records are overwritten in place with the newly chosen field. Returns the save reply, or
    ''' only its message when the reply's error code is above zero.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim intCtr As Integer
        Dim intFieldIndex As Integer
        Dim intRows As Integer
        Dim intNumberSelected As Integer
        Dim pstrParameterNames() As String
        Dim pstrParameterValues() As String

        Dim pstrSaveResult As String

        Dim blnSuccess As Boolean

        Dim pstrColumn As String
        Dim objColumn As ColumnHeader
        Dim objLVColumn As LV_COLUMN
        objLVColumn = New LV_COLUMN
        ' The mask tells the control which LV_COLUMN members to fill; only iOrder is read back.
        objLVColumn.mask = 32

        intCtr = Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS
        intNumberSelected = lvwScreenFields.CheckedItems.Count

        ' The row count n is the larger of the checked count now and at load. With C taken from
        ' the constant, each array has C*n+3 slots and the row count goes at index C*n.
        If intNumberSelected > mintNumberOfShowRecords Then
            ReDim pstrParameterNames(intCtr * intNumberSelected + 2)
            ReDim pstrParameterValues(intCtr * intNumberSelected + 2)
        Else
            ReDim pstrParameterNames(intCtr * mintNumberOfShowRecords + 2)
            ReDim pstrParameterValues(intCtr * mintNumberOfShowRecords + 2)
        End If

        ' Setup the Required Parameters.
        ' As it is a IN Place Updation, we cannot Alter the Order of the Id's of the ListView Items. They are set in stone and 
        ' they should be used in the same Order

        For intRows = 0 To lvwScreenFields.CheckedIndices.Count - 1
            For intFieldIndex = 0 To intCtr
                pstrParameterNames(intRows * intCtr + intFieldIndex) = mstrSaveParameterNames(intFieldIndex) & CStr(intRows)
                If mintNumberOfRecords > intRows Then
                    ' Rows past the fetched records get no copied values, so their Id stays empty.
                    pstrParameterValues(intRows * intCtr + intFieldIndex) = mobjRecordHelper.getField(intRows + 1, intFieldIndex)
                End If
            Next
            ' Fixed values overwrite the copied ones: user, thick-client mode, screen, a position
            ' equal to the row number and the stored width of the checked field.
            If intRows <= mintNumberOfRecords Then
                pstrParameterValues(intRows * intCtr + UserScreenFields.USFUSID) = CStr(mlngUserId)
                pstrParameterValues(intRows * intCtr + UserScreenFields.USFModeId) = CStr(Constants.ScreenConstants.MODE_THICK_CLIENT)
                pstrParameterValues(intRows * intCtr + UserScreenFields.USFSCRID) = CStr(mlngScreenId)
                pstrParameterValues(intRows * intCtr + UserScreenFields.USFPosition) = CStr(intRows)
                pstrParameterValues(intRows * intCtr + UserScreenFields.USFFIELD3) = CStr(GetWidth(lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRows)).SubItems(2).Text))
                ' An empty Id means no fetched record was reused, so the width comes from the
                ' row's hidden Width column instead.
                If pstrParameterValues(intRows * intCtr + 0).Trim.Length = 0 Then
                    pstrParameterValues(intRows * intCtr + UserScreenFields.USFFIELD3) = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRows)).SubItems(3).Text
                End If
            End If
            ' The field id always comes from the checked item while the Id came from the fetched
            ' record, which is how a record slot is reassigned to another field.
            pstrParameterValues(intRows * intCtr + UserScreenFields.USFSFID) = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRows)).SubItems(2).Text

            pstrColumn = lvwScreenFields.Items(lvwScreenFields.CheckedIndices(intRows)).SubItems(1).Text

            ' When a header collection is passed, the column with the same text supplies its
            ' current display order, which changes when columns are dragged, and its current
            ' width; any failure keeps the values set above.
            If Not pobjColumnHeader Is Nothing Then
                For Each objColumn In pobjColumnHeader
                    If objColumn.Text = pstrColumn Then
                        Try
                            blnSuccess = SendMessage(objColumn.ListView.Handle, LVM_GETCOLUMN, objColumn.Index, objLVColumn)
                            pstrParameterValues(intRows * intCtr + UserScreenFields.USFPosition) = CStr(objLVColumn.iOrder)
                            pstrParameterValues(intRows * intCtr + UserScreenFields.USFFIELD3) = CStr(objColumn.Width)
                        Catch objExp As Exception
                        End Try
                        Exit For
                    End If
                Next
            End If
        Next

        ' When fewer items are checked now than at load, the leftover rows are sent blank except
        ' for their record Id and the value at index C-1 from the fetched record, so those records
        ' are still addressed by the save.
        For intRows = lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            For intFieldIndex = 0 To intCtr
                pstrParameterNames(intRows * intCtr + intFieldIndex) = mstrSaveParameterNames(intFieldIndex) & CStr(intRows)
                pstrParameterValues(intRows * intCtr + intFieldIndex) = ""
            Next
            pstrParameterValues(intRows * intCtr) = mobjRecordHelper.getField(intRows + 1, UserScreenFields.USFID)
            pstrParameterValues(intRows * intCtr + intCtr - 1) = mobjRecordHelper.getField(intRows + 1, intCtr - 1)
        Next

        ' Length is C*n+3, so Length-3 is C*n, the slot just after the row groups.
        pstrParameterNames(pstrParameterNames.Length - 3) = Constants.ScreenConstants.PARAMROWCOUNT
        If intNumberSelected > mintNumberOfShowRecords Then
            pstrParameterValues(pstrParameterNames.Length - 3) = CStr(intNumberSelected)
        Else
            pstrParameterValues(pstrParameterNames.Length - 3) = CStr(mintNumberOfShowRecords)
        End If

        If FetchNSaveToLDB Then
            Try
                Dim strUserScreenRecords As New StringBuilder
                ' Serialises the values behind a header "0||n", where field 0 is a zero error code
                ' and field 2 the checked count, matching what LoadFields reads from record 0. A
                ' "~" goes before every 15th value to start a new record and "|" between the
                ' others, so value 15 begins the second record.
                strUserScreenRecords.Append("0||")
                strUserScreenRecords.Append(intNumberSelected)
                strUserScreenRecords.Append("~")

                For intCtr = 0 To pstrParameterValues.Length - 1
                    If intCtr > 0 AndAlso intCtr Mod 15 = 0 Then
                        strUserScreenRecords.Append("~")
                    ElseIf intCtr > 0 Then
                        strUserScreenRecords.Append("|")
                    End If
                    strUserScreenRecords.Append(pstrParameterValues(intCtr))
                Next
                mobjScreens.SetPreEditUserScreenFields(strUserScreenRecords.ToString)
                pstrSaveResult = "0|Column Settings Successfully Saved"
            Catch objExp As Exception
                pstrSaveResult = "1|Error while Saving to Local Database : " & objExp.Message
            End Try
        Else
            ' On the server path the reply is the server's own text, parsed below in the same way
            ' as the local one.
            pstrSaveResult = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, pstrParameterNames, pstrParameterValues, False, Nothing)
        End If

        Try
            ' On success the reply is returned whole, such as "0|Column Settings Successfully
            ' Saved"; a parse failure replaces it with the exception text.
            mobjRecordHelper = New RecordSplitter.RecordHelper(pstrSaveResult)
            If System.Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then 'Error
                pstrSaveResult = mobjRecordHelper.getField(0, 1)
            End If
        Catch objExp As Exception
            pstrSaveResult = "Error while Saving to Local Database : " & objExp.Message
        End Try

        Return pstrSaveResult
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim pstrSaveResult As String
        Dim objColumn As ListView.ColumnHeaderCollection = Nothing
        ' Passing Nothing skips the header lookup, so positions follow the checked order and
        ' widths come from the stored values.
        pstrSaveResult = SaveData(objColumn)
        CommonDialog.MyMessage.Show(pstrSaveResult, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.INFORMATION_ICON)
        ' The form closes after the message whether or not the save worked.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stops certain rows from being unchecked. For screens 5, 11 and 86 every change ends as
    ''' checked, so no row can be cleared there; for other screens only rows that IsRemovable
    ''' accepts may be cleared.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim fieldid As String
        fieldid = lvwScreenFields.Items(e.Index).SubItems(2).Text
        If mlngScreenId <> 5 AndAlso mlngScreenId <> 11 AndAlso mlngScreenId <> 86 Then
            If IsRemovable(fieldid) = False And e.NewValue = CheckState.Unchecked Then
                lvwScreenFields.Items(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' True only when the first record with this field id has field 16 equal to "Y"; an id that
    ''' isn't found returns False, so unknown rows can't be unchecked.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim intCtr As Int32

        For intCtr = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intCtr, UserScreenFields.USFSFID) = pstrFieldId Then
                If mobjRecordHelper.getField(intCtr, 16) = "Y" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Width stored in FIELD3 of the first record with this field id, or 0 if there is none; CInt
    ''' throws when the stored text isn't numeric.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Int32
        Dim intCtr As Int32
        For intCtr = 1 To mintNumberOfRecords
            If mobjRecordHelper.getField(intCtr, UserScreenFields.USFSFID) = pstrFieldId Then
                Return CInt(mobjRecordHelper.getField(intCtr, UserScreenFields.USFFIELD3))
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Saves the columns of another ListView, given by its header collection, without user
    ''' interaction: it reloads the fields for the preset ScreenId, then saves them with live order
    ''' and widths. A load failure returns a fixed message and nothing is saved.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Try
            LoadScreenFields()
        Catch objExp As Exception
            Return "Some Error Occured while Loading ScreenFields"
        End Try
        Return SaveData(pobjColumnHeader)
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the text between index 2 and the next "|" after it, so "0|abc|x" gives "abc"; "NULL"
    ''' in any letter case becomes " NO RECORDS CHANGED". If no later "|" exists, Substring gets a
    ''' negative length and the method returns an empty string.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Try
            Dim strMessage As String

            strMessage = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If strMessage.ToUpper = "NULL" Then
                strMessage = " NO RECORDS CHANGED"
            End If

            Return strMessage

        Catch objException As Exception
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Makes sure the screens connection is open. With no connection it opens one through
    ''' LocalDbUtilitySQL; with one that won't open it drops the reference, calls
    ''' modMDI.ConnectToSQLExpressScreens and still returns True. Only an exception yields False,
    ''' and in that case the field is cleared.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean
        Try
            If mobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtilitySQL.OpenDatabase(mobjSQLLiteScreensCon, Constants.General.DATABASE_SCREENS, False)
            Else
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                If Not mobjSQLLiteScreensCon.State = ConnectionState.Open Then
                    mobjSQLLiteScreensCon = Nothing
                    modMDI.ConnectToSQLExpressScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            mobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function

End Class
