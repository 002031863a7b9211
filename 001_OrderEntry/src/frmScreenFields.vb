' Lets a user choose which columns of a screen are shown, and saves that choice per user. Field
' settings come either from a server through GetDataForStocks or from a SQLite-backed
' LocalDb.Screen, depending on FetchNSaveToLDB, and RecordHelper parses them into a checkbox list.
' LoadScreenFields fills the parameter names and, when ScreenId matches a listed screen, calls
' LoadFields. SaveData then flattens the checked rows into numbered name/value arrays and sends
' them back by the same route. Callers set DataForStocks, plus the local connections when
' FetchNSaveToLDB is on, before the form loads or before PersistInformation runs.
Option Strict On
Option Explicit On

Imports DataForStocks
Imports RecordSplitter
Imports Finisar.SQLite
Imports System.Runtime.InteropServices
Imports LocalDb


Public Class frmScreenFields

    Inherits GUI.cmpForm

    ''' <summary>
    ''' Indexes of the fields in each fetched record row, and also slot offsets inside each row
    ''' block of the save arrays; SIZE is the field count, 15.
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
    ''' Screen whose fields are edited. When it matches an item in the combo at load time, the combo
    ''' is locked and fields load at once.
    ''' </summary>
    Private mlngScreenId As Long

    ''' <summary>
    ''' Only slots 0 to 2 (user, mode, screen) are filled, by LoadScreenFields and LoadFields.
    ''' </summary>
    Dim mstrFetchParameterNames(4) As String
    Dim mstrFetchParameterValues(4) As String
    ''' <summary>
    ''' Sized in LoadScreenFields to the save-parameter count plus one; SaveData appends a row
    ''' number to each name.
    ''' </summary>
    Dim mstrSaveParameterNames() As String

    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Number of rows checked when fields were last loaded; SaveData keeps at least this many rows
    ''' so that unchecked ones are still sent.
    ''' </summary>
    Dim mintNumberOfShowRecords As Integer
    ''' <summary>
    ''' Total record rows from the last load, bounding the lookups in IsRemovable and GetWidth.
    ''' </summary>
    Dim mintNumberOfRecords As Integer

    Private mobjGetDataForStocks As GetDataForStocks
    Private mobjScreens As LocalDb.Screen
    Private mlngScreensScreenId As Long
    Private mlngUserId As Long
    Private mblnFetchNSaveToLDB As Boolean
    Private mobjSQLLiteScreensCon As SQLiteConnection
    Private mobjSQLLiteUserScreenFieldsCon As SQLiteConnection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitializeComponentCustom()

    End Sub
    ''' <summary>
    ''' Also takes the user id from the supplied object; a later UserId assignment can still
    ''' override it.
    ''' </summary>
    Public WriteOnly Property DataForStocks() As GetDataForStocks
        Set(ByVal value As GetDataForStocks)
            mobjGetDataForStocks = value
            If mobjGetDataForStocks IsNot Nothing Then
                mlngUserId = mobjGetDataForStocks.UserId
            End If
        End Set

    End Property
    ''' <summary>
    ''' Only stores the connections; they reach LocalDb.Screen on the next LoadFields, so call this
    ''' before loading when FetchNSaveToLDB is on.
    ''' </summary>
    Public Sub SetLocalDatabaseConnections(ByRef pobjScreensConnection As SQLiteConnection, ByRef pobjUserScreenFieldsConnections As SQLiteConnection)
        mobjSQLLiteScreensCon = pobjScreensConnection
        mobjSQLLiteUserScreenFieldsCon = pobjUserScreenFieldsConnections

    End Sub

    ''' <summary>
    ''' Fills the combo from ScreenId.txt in the startup folder, one "id,name" pair per line.
    ''' </summary>
    Private Sub ReadScreenNames()
        Dim objStreamReader As System.IO.StreamReader = Nothing
        Dim lstrTokens() As String
        Dim strMessage As String = Nothing
        Dim strDelims As String = ","
        Try
            objStreamReader = New System.IO.StreamReader(Application.StartupPath & "\ScreenId.txt")
            ' The loop only ends through the Return below, when ReadLine gives Nothing at end of
            ' file.
            While Not (IsDBNull(strMessage))
                strMessage = objStreamReader.ReadLine
                If strMessage Is Nothing Then
                    Return
                End If
                lstrTokens = strMessage.Split(CChar(strDelims))
                ' A missing file, a line without a comma, or a non-numeric id lands in the empty
                ' Catch; items added before that point stay in the combo.
                Me.cboScreenName.Items.Add(New ScreenIds(CLng(lstrTokens(0)), lstrTokens(1)))
            End While
        Catch objException As Exception
        Finally
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
                objStreamReader = Nothing
            End If
        End Try
    End Sub
    Private Sub InitializeComponentCustom()
        cboScreenName.DisplayMember = "Text"

    End Sub

    Private Sub frmScreenFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadScreenFields()


    End Sub
    Private Sub LoadScreenFields()
        ' Reallocated on every call, so PersistInformation can run this again safely.
        ReDim mstrSaveParameterNames(Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS)
        ' Reads the file only once, so repeated loads do not add duplicate screens.
        If cboScreenName.Items.Count = 0 Then
            ReadScreenNames()
        End If
        mstrFetchParameterNames(0) = Constants.UserScreenFieldBean.f_UsId
        mstrFetchParameterNames(1) = Constants.UserScreenFieldBean.f_ModeId
        mstrFetchParameterNames(2) = Constants.UserScreenFieldBean.f_ScrId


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

        ' The combo text is matched by id, and LoadFields is called only on a match; an id not in
        ' the file leaves the list empty.
        If Me.mlngScreenId <> -1 Then
            Dim oScrId As ScreenIds
            For Each oScrId In Me.cboScreenName.Items
                If oScrId.ScreenId = Me.mlngScreenId Then
                    Me.cboScreenName.Text = oScrId.ScreenName
                    Me.cboScreenName.Enabled = False
                    Me.btnGetScreenFields.Enabled = False
                    LoadFields()
                    Return
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Maps the chosen name back to its id. If no item matches the typed text, the previous
    ''' ScreenId is kept.
    ''' </summary>
    Private Sub btnGetScreenFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetScreenFields.Click
        Dim objScrId As ScreenIds
        For Each objScrId In Me.cboScreenName.Items
            If objScrId.ScreenName = Me.cboScreenName.Text Then
                mlngScreenId = objScrId.ScreenId
            End If
        Next

        LoadFields()

    End Sub

    Public Property ScreenId() As Long
        Get
            Return (mlngScreenId)
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property
    Public Property UserId() As Long
        Get
            Return (mlngUserId)
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property
    Public Property FetchNSaveToLDB() As Boolean
        Get
            Return (mblnFetchNSaveToLDB)
        End Get
        Set(ByVal Value As Boolean)
            mblnFetchNSaveToLDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Row 0 of the response is a header: field 0 is a status code, field 1 a message, field 2 the
    ''' number of data rows that follow in rows 1 to count.
    ''' </summary>
    Private Sub LoadFields()

        Dim lintCounter As Integer
        Dim lstrData As String

        If Me.mlngScreenId <> -1 Then

            mstrFetchParameterValues(0) = CStr(Me.mlngUserId)
            mstrFetchParameterValues(1) = CStr(Constants.ScreenConstants.MODE_THICK_CLIENT)
            mstrFetchParameterValues(2) = CStr(Me.mlngScreenId)

            If FetchNSaveToLDB Then
                ' Created once per screen; later loads of the same screen reuse the user id it was built with.
                If mobjScreens Is Nothing OrElse mlngScreensScreenId <> mlngScreenId Then
                    mobjScreens = New LocalDb.Screen(mlngUserId, CInt(mlngScreenId), mobjSQLLiteScreensCon, mobjSQLLiteUserScreenFieldsCon)
                    mlngScreensScreenId = mlngScreenId
                End If
                lstrData = mobjScreens.GetPreEditUserScreenFields
            Else
                lstrData = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)
            End If

            mobjRecordHelper = New RecordHelper(lstrData)

            ' A positive status code means failure; the message is shown and the list keeps its
            ' previous contents.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                MessageBox_Show(Me, mobjRecordHelper.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Exclamation)
            Else

                Me.lvwScreenFields.Items.Clear()
                ' Clear also removes the columns, which is why all four are added again on each
                ' load.
                Me.lvwScreenFields.Clear()
                Me.lvwScreenFields.Columns.Add("", 20, HorizontalAlignment.Right)
                Me.lvwScreenFields.Columns.Add("Columns", lvwScreenFields.Width, HorizontalAlignment.Left)
                ' Id and Width have zero width, so they are hidden; SaveData and the ItemCheck
                ' handler read them back as subitems 2 and 3.
                Me.lvwScreenFields.Columns.Add("Id", 0, HorizontalAlignment.Left)
                Me.lvwScreenFields.Columns.Add("Width", 0, HorizontalAlignment.Left)

                Me.lvwScreenFields.CheckBoxes = True
                mintNumberOfShowRecords = 0

                For lintCounter = 1 To Convert.ToInt16(mobjRecordHelper.getField(0, 2))

                    lvwScreenFields.Items.Add("")
                    ' Field 15 lies past the saved fields and supplies the text shown for the
                    ' column.
                    Me.lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCounter, 15))
                    Me.lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCounter, UserScreenFields.USFSFID))
                    Me.lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).SubItems.Add(mobjRecordHelper.getField(lintCounter, UserScreenFields.USFFIELD3))


                    ' A row starts checked when field 17 is "Y" or when field 16 is "N". Field 16
                    ' "N" means IsRemovable returns False, so fields that cannot be removed always
                    ' start visible.
                    If mobjRecordHelper.getField(lintCounter, 17) = "Y" Or mobjRecordHelper.getField(lintCounter, 16) = "N" Then
                        Me.lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = True
                        mintNumberOfShowRecords = mintNumberOfShowRecords + 1
                    Else
                        Me.lvwScreenFields.Items(lvwScreenFields.Items.Count - 1).Checked = False
                    End If

                Next
                mintNumberOfRecords = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            End If

        End If

    End Sub
    ''' <summary>
    ''' Mirrors the Win32 LVCOLUMN layout, so SendMessage can fill it in place; mask picks which
    ''' members the control writes.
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
    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' LVM_FIRST + 95 is the Unicode form of LVM_GETCOLUMN, matching the Auto charset of the
    ''' declaration below.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    ''' <summary>
    ''' Returns a status text. On failure it is the error message from the response; otherwise it is
    ''' the raw response, for example "0|Column Settings Successfully Saved" on the local path. When
    ''' pobjColumnHeader is given, position and width come from that live grid instead of the
    ''' defaults.
    ''' </summary>
    Private Function SaveData(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Dim llngCount As Integer
        Dim lintCounter As Integer
        Dim lintNumberOfPrmtrs As Integer
        Dim lstrSCRLSTParemeters() As String
        Dim lstrSCRLSTValues() As String
        Dim lstrFieldMnemonic As String
        Dim lintFieldIndex As Integer
        Dim lstrColumn As String

        Dim lblnret As Boolean
        Dim objstructcolumn As LV_COLUMN
        objstructcolumn = New LV_COLUMN
        ' &H20 is LVCF_ORDER, so LVM_GETCOLUMN fills only iOrder, the column's current display
        ' position.
        objstructcolumn.mask = &H20

        lintNumberOfPrmtrs = Constants.UserScreenFieldBean.NUMBER_OF_USERSCREENFIELD_PARAMETERS


        llngCount = Me.lvwScreenFields.CheckedItems.Count

        ' The arrays hold the larger of the checked count and the count shown at load. Each row
        ' takes a block of N slots, with N the parameter count, plus trailing extra slots; for
        ' example, with N = 15 and 3 rows, the upper bound is 47.
        If llngCount > mintNumberOfShowRecords Then
            ReDim lstrSCRLSTParemeters(lintNumberOfPrmtrs * llngCount + 2)
            ReDim lstrSCRLSTValues(lintNumberOfPrmtrs * llngCount + 2)
        Else
            ReDim lstrSCRLSTParemeters(lintNumberOfPrmtrs * mintNumberOfShowRecords + 2)
            ReDim lstrSCRLSTValues(lintNumberOfPrmtrs * mintNumberOfShowRecords + 2)
        End If

        ' Checked rows are written in check order. Row k uses slots k*N onward, and its names get
        ' k as a suffix, so the first field of row 2 is named f_Id & "2".
        For lintCounter = 0 To Me.lvwScreenFields.CheckedIndices.Count - 1

            For lintFieldIndex = 0 To lintNumberOfPrmtrs
                lstrSCRLSTParemeters(lintCounter * lintNumberOfPrmtrs + lintFieldIndex) = Me.mstrSaveParameterNames(lintFieldIndex) & CStr(lintCounter)
                If mintNumberOfRecords > lintCounter Then
                    ' Values are copied by row position from record k+1, not by field id; the
                    ' lines below overwrite the fields that must reflect the current choice.
                    lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + lintFieldIndex) = mobjRecordHelper.getField(lintCounter + 1, lintFieldIndex)
                End If
            Next

            If lintCounter <= mintNumberOfRecords Then
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFUSID) = CStr(mlngUserId)
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFModeId) = CStr(Constants.ScreenConstants.MODE_THICK_CLIENT)
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFSCRID) = CStr(mlngScreenId)
                ' The default position is the order among checked items; a matching grid header
                ' replaces it further down.
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFPosition) = CStr(lintCounter)
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFFIELD3) = CStr(Me.GetWidth(lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintCounter)).SubItems(2).Text))
                ' A row with a blank id falls back to the Width subitem of the checked item.
                If lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs).Trim.Length = 0 Then
                    lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFFIELD3) = lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintCounter)).SubItems(3).Text
                End If

            End If

            ' The field id always comes from the checked item itself, whatever record row supplied
            ' the other values.
            lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFSFID) = lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintCounter)).SubItems(2).Text

            lstrFieldMnemonic = lvwScreenFields.Items(Me.lvwScreenFields.CheckedIndices(lintCounter)).SubItems(1).Text

            If Not pobjColumnHeader Is Nothing Then
                For Each objColumnHeader As ColumnHeader In pobjColumnHeader
                    If objColumnHeader.Text = lstrFieldMnemonic Then
                        Try
                            ' Any failure here keeps the default position and width already set
                            ' for the row.
                            lblnret = (SendMessage(objColumnHeader.ListView.Handle, LVM_GETCOLUMN, objColumnHeader.Index, objstructcolumn) <> 0)
                            lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFPosition) = CStr(objstructcolumn.iOrder)
                            lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + UserScreenFields.USFFIELD3) = CStr(objColumnHeader.Width)

                        Catch objException As Exception
                        End Try
                        Exit For
                    End If
                Next
            End If
        Next
        ' Rows that were shown at load but are no longer checked are sent with blank values,
        ' except the record id in the first slot and the last slot of the block.
        For lintCounter = lvwScreenFields.CheckedItems.Count To mintNumberOfShowRecords - 1
            For lintFieldIndex = 0 To lintNumberOfPrmtrs
                lstrSCRLSTParemeters(lintCounter * lintNumberOfPrmtrs + lintFieldIndex) = Me.mstrSaveParameterNames(lintFieldIndex) & CStr(lintCounter)
                lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + lintFieldIndex) = ""
            Next
            lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs) = mobjRecordHelper.getField(lintCounter + 1, UserScreenFields.USFID)
            lstrSCRLSTValues(lintCounter * lintNumberOfPrmtrs + lintNumberOfPrmtrs - 1) = mobjRecordHelper.getField(lintCounter + 1, lintNumberOfPrmtrs - 1)
        Next
        ' The row count goes into the first extra slot, index N*rows, named by PARAMROWCOUNT.
        lstrSCRLSTParemeters(lstrSCRLSTParemeters.Length - 3) = Constants.ScreenConstants.PARAMROWCOUNT
        If llngCount > mintNumberOfShowRecords Then
            lstrSCRLSTValues(lstrSCRLSTParemeters.Length - 3) = CStr(llngCount)
        Else
            lstrSCRLSTValues(lstrSCRLSTParemeters.Length - 3) = CStr(mintNumberOfShowRecords)
        End If

        If mblnFetchNSaveToLDB Then
            Try
                Dim lstrValues As New System.Text.StringBuilder
                ' The local store gets the same text layout the fetch returns: a "0||count~"
                ' header, then values joined by "|", with "~" before every 15th value to start a
                ' new row.
                lstrValues.Append("0||")
                lstrValues.Append(llngCount)
                lstrValues.Append("~")
                For lintCounter = 0 To lstrSCRLSTValues.Length - 1
                    ' For example, values 0 to 14 form the first row and value 15 starts the
                    ' second one after a "~".
                    If lintCounter > 0 AndAlso lintCounter Mod 15 = 0 Then
                        lstrValues.Append("~")
                    ElseIf lintCounter > 0 Then
                        lstrValues.Append("|")
                    End If
                    lstrValues.Append(lstrSCRLSTValues(lintCounter))
                Next

                mobjScreens.SetPreEditUserScreenFields(lstrValues.ToString)
                lstrColumn = "0|Column Settings Successfully Saved"
            Catch objException As Exception
                lstrColumn = "1|Error while Saving to Local Database : " & objException.Message
            End Try
        Else
            lstrColumn = mobjGetDataForStocks.GetDataFromServer(Constants.ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, lstrSCRLSTParemeters, lstrSCRLSTValues, False, Nothing)
        End If
        Try
            ' Both paths produce "code|message" text. A positive code reduces the result to the
            ' message alone.
            mobjRecordHelper = New RecordHelper(lstrColumn)
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) > 0 Then
                lstrColumn = mobjRecordHelper.getField(0, 1)
            End If
        Catch objException As Exception
            lstrColumn = "Error while Saving to Local Database : " & objException.Message
        End Try
        Return (lstrColumn)
    End Function
    ''' <summary>
    ''' Saves with default positions and widths, since no grid headers are passed, shows the result,
    ''' and closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click


        Dim lstrColumn As String
        lstrColumn = SaveData(Nothing)
        MessageBox_Show(Me, lstrColumn, gstrMyTitle, GUI.Constants.MY_TITLE, MessageBoxIcon.Information)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Subitem 2 is the hidden field id column.
    ''' </summary>
    Private Sub lvwScreenFields_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwScreenFields.ItemCheck
        Dim lstrFieldId As String

        lstrFieldId = Me.lvwScreenFields.Items(e.Index).SubItems(2).Text


        ' For screens 5, 11 and 86, every uncheck is undone; on other screens, only fields that
        ' IsRemovable rejects are kept checked.
        If (mlngScreenId <> 5 And mlngScreenId <> 11 And mlngScreenId <> 86) Then

            If Not IsRemovable(lstrFieldId) And e.NewValue = CheckState.Unchecked Then
                Me.lvwScreenFields.Items(e.Index).Checked = True
                e.NewValue = CheckState.Checked
            End If
        Else
            e.NewValue = CheckState.Checked
        End If

    End Sub

    ''' <summary>
    ''' Looks up the first record row with this field id; only field 16 equal to "Y" allows removal,
    ''' and an unknown id is treated as not removable.
    ''' </summary>
    Private Function IsRemovable(ByVal pstrFieldId As String) As Boolean
        Dim lintCounter As Integer


        For lintCounter = 1 To mintNumberOfRecords

            If mobjRecordHelper.getField(lintCounter, UserScreenFields.USFSFID) = pstrFieldId Then
                If mobjRecordHelper.getField(lintCounter, 16) = "Y" Then
                    Return True
                Else
                    Return False
                End If
            End If

        Next
        Return False

    End Function

    ''' <summary>
    ''' Returns the stored width (field FIELD3) of the first row with this field id, or 0 if none
    ''' matches. A non-numeric width makes CInt throw.
    ''' </summary>
    Private Function GetWidth(ByVal pstrFieldId As String) As Integer
        Dim lintCounter As Integer
        For lintCounter = 1 To mintNumberOfRecords

            If mobjRecordHelper.getField(lintCounter, UserScreenFields.USFSFID) = pstrFieldId Then
                Return CInt(mobjRecordHelper.getField(lintCounter, UserScreenFields.USFFIELD3))
            End If

        Next
        Return 0
    End Function
    ''' <summary>
    ''' Lets a caller save another grid's column order and widths without showing the form; ScreenId
    ''' and the data sources must be set first.
    ''' </summary>
    Public Function PersistInformation(ByRef pobjColumnHeader As ListView.ColumnHeaderCollection) As String
        Try
            LoadScreenFields()
        Catch objException As Exception
            Return "Some Error Occured while Loading ScreenFields"
        End Try
        Return SaveData(pobjColumnHeader)
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Takes the text between index 2 and the next "|". For example, "1|Bad id|x" gives "Bad id",
    ''' and "NULL" becomes a no-change notice; input that is too short or has no second pipe returns
    ''' an empty string.
    ''' </summary>
    Private Shared Function GetMessage(ByVal pstrMsg As String) As String
        Try
            Dim strError As String
            strError = pstrMsg.Substring(2, pstrMsg.IndexOf("|", 2) - 2)
            If strError.ToUpper = "NULL" Then
                strError = " NO RECORDS CHANGED"
            End If
            Return strError
        Catch objException As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Opens the screens database from the startup folder, or reopens a closed connection. If the
    ''' connection is still not open, it is discarded and the method calls itself to build a new
    ''' one; any exception clears it and returns False.
    ''' </summary>
    Private Function ConnectToSQLLiteScreens() As Boolean

        Try
            If mobjSQLLiteScreensCon Is Nothing Then
                mobjSQLLiteScreensCon = New SQLiteConnection
                mobjSQLLiteScreensCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_SCREENS & ".db;New=False;Synchronous=False"
                mobjSQLLiteScreensCon.Open()
            Else
                If mobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    mobjSQLLiteScreensCon.Open()
                End If
                If mobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    mobjSQLLiteScreensCon = Nothing
                    Return (ConnectToSQLLiteScreens())
                End If
            End If
            Return (True)
        Catch objException As Exception
            mobjSQLLiteScreensCon = Nothing
            Return (False)
        End Try

    End Function

End Class
