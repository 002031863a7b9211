' Reads and maintains a user list kept as the delimited text file Users.txt, using the Jet OLE DB
' text driver; the folder is taken from the shared FilePath setting, which must be set before any
' other call. Every reader first checks that the file exists and, if it does not, returns an empty
' value, zero or Nothing instead of opening a connection. Two search paths lead to the
' SearchedUsers event. FetchUsersForSmartSearch builds SQL from the shared SearchBy flags and
' gives it to a FetchUsers worker whose callback raises the event. FetchUsersForLinq filters the
' shared UserCollection cache that InitializeUserCollection loads.
Imports Utilities
Imports GUI
Imports Constants
Imports System.Text
Imports Infrastructure
Imports System.IO
Imports System.Threading
Imports Finisar.SQLite

Public Class User
    ''' <summary>
    ''' Same fields as USERS but in a different order, with FirstName and LastName before LoginId
    ''' and BackOfficeId, so the two enums cannot be swapped for each other.
    ''' </summary>
    Private Enum UserMsg
        UsId = 0
        FirstName = 1
        LastName = 2
        LoginId = 3
        BackOfficeId = 4
        USStatus = 5
        UsType = 6
        USCreatedAt = 7
        USIs_InstitutionClient = 8
        SIZE
    End Enum
    ''' <summary>
    ''' The values serve both as column ordinals in query results and as slots in the value arrays
    ''' built for insert and update, so the first eight must stay in the order the SELECT lists name
    ''' their columns.
    ''' </summary>
    Public Enum USERS
        USId = 0
        USLoginId = 1
        USBackOfficeID = 2
        USFirstName = 3
        USLastName = 4
        USStatus = 5
        UsType = 6
        USCreatedAt = 7
        USIs_InstitutionClient = 8
        'Added for pre trade
        OFSCategory = 9
        OFSCPCode = 10
        OFSCustodianCode = 11
        ''' <summary>
        ''' Equals 12, the number of fields above, and is used as the upper bound of the insert and
        ''' update arrays.
        ''' </summary>
        size
    End Enum

#Region "Public Delegate and Events"

    Public Delegate Sub LoginDetailsChangedEventHandler()
    ''' <summary>
    ''' Shared, so a handler attached anywhere hears every change of LoginDetails, whichever
    ''' instance it came from.
    ''' </summary>
    Public Shared Event LoginDetailsChanged As LoginDetailsChangedEventHandler

    Public Shared Property MaxUsersInDropDown As Long
    Public Delegate Sub SearchedUsersEventHandler(ByVal pstrUsers() As UserDetails)
    ''' <summary>
    ''' Raised per instance with an array of matching users, or with a one-element array holding
    ''' Nothing when there is nothing to search.
    ''' </summary>
    Public Event SearchedUsers As SearchedUsersEventHandler
#End Region
#Region " Variables "

    Private mstrErrorMessage As String
    ''' <summary>
    ''' Filled by GetDataFromFile with the raw USBackOfficeId field of each row, so an entry may be
    ''' DBNull rather than a string.
    ''' </summary>
    Private mobjSubUsersBackOfficeIds As New ArrayList
    Private mobjSubUsersLoginIds As New ArrayList
    ''' <summary>
    ''' Holds one UserDetails object per row, in the same order as the other three lists.
    ''' </summary>
    Private mobjSubUsersSmartDetailWithName As New ArrayList  'Stores the complete detail of a user
    ''' <summary>
    ''' Holds each row's USID as a string, in the same order as the other lists.
    ''' </summary>
    Private mobjSubUsersIds As New ArrayList
    ''' <summary>
    ''' Shared across all instances; assigned only through LoginDetails so that the change event
    ''' fires.
    ''' </summary>
    Private Shared mobjUserLoginDetails As UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' The three search flags are shared and start True; they shape only the SQL search in
    ''' FetchUsersForSmartSearch, not the in-memory FetchUsersForLinq filter.
    ''' </summary>
    Private Shared mblnSearchByLoginID As Boolean = True
    Private Shared mblnSearchByFirstName As Boolean = True
    Private Shared mblnSearchByLastName As Boolean = True
    ''' <summary>
    ''' Folder that holds Users.txt; the connection string uses it as the Jet data source and the
    ''' file name serves as the table name.
    ''' </summary>
    Private Shared mstrFilePath As String

    ''' <summary>
    ''' Reassigned by GetDataFromFile and GetDataWithBackOfficeId on each call and set back to
    ''' Nothing in their Finally blocks.
    ''' </summary>
    Private myConnection As OleDbConnection
    Private myCommand As OleDbCommand
    ''' <summary>
    ''' The worker running the latest smart search, kept so the next search can detach it and cancel
    ''' it.
    ''' </summary>
    Private mobjFetchUser As FetchUsers

    ''' <summary>
    ''' In-memory cache of every user row; it stays Nothing until InitializeUserCollection first
    ''' runs, and after that it is an empty list at worst.
    ''' </summary>
    Public Shared UserCollection As List(Of UserDetails)
    ''' <summary>
    ''' Lets FetchUsersForSmartSearch run FetchUsersAsynchronously through BeginInvoke.
    ''' </summary>
    Private Delegate Sub del_FetchUsers(ByVal pstrQuery As String)

#End Region

#Region "Public Properties "

    ''' <summary>
    ''' Write-only and shared, so it must be set once, before any query, for all instances.
    ''' </summary>
    Public Shared WriteOnly Property FilePath() As String
        Set(ByVal value As String)
            mstrFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' The setters on these four lists swap the whole list object; GetDataFromFile then appends to
    ''' whichever list is current.
    ''' </summary>
    Public Property SubUsersBackOfficeIds() As ArrayList
        Get
            Return mobjSubUsersBackOfficeIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersBackOfficeIds = Value
        End Set
    End Property
    Public Property SubUsersLoginIds() As ArrayList
        Get
            Return mobjSubUsersLoginIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersLoginIds = Value
        End Set
    End Property
    Public Property SubUserDetailsForSmartSearch() As ArrayList
        Get
            Return mobjSubUsersSmartDetailWithName
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersSmartDetailWithName = Value
        End Set
    End Property
    Public Property SubUsersIds() As ArrayList
        Get
            Return mobjSubUsersIds
        End Get
        Set(ByVal Value As ArrayList)
            mobjSubUsersIds = Value
        End Set
    End Property

    Public Shared Property LoginDetails() As UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUserLoginDetails
        End Get
        Set(ByVal Value As UtilitiesHelper.UtilityLoginDetails)
            ' Stores the value and then raises LoginDetailsChanged on every set, even when the
            ' same object is assigned again.
            mobjUserLoginDetails = Value
            RaiseEvent LoginDetailsChanged()
        End Set
    End Property

    Public ReadOnly Property ErrorMessage() As Integer
        Get
            Return CInt(mstrErrorMessage)
        End Get
    End Property

    ''' <summary>
    ''' Turns the USLOGINID prefix test on or off in the SQL search.
    ''' </summary>
    Public Shared Property SearchByLoginId() As Boolean
        Get
            Return mblnSearchByLoginID
        End Get
        Set(ByVal value As Boolean)
            mblnSearchByLoginID = value
        End Set
    End Property
    Public Shared Property SearchByFirstName() As Boolean
        Get
            Return mblnSearchByFirstName
        End Get
        Set(ByVal value As Boolean)
            mblnSearchByFirstName = value
        End Set
    End Property
    Public Shared Property SearchByLastName() As Boolean
        Get
            Return mblnSearchByLastName
        End Get
        Set(ByVal value As Boolean)
            mblnSearchByLastName = value
        End Set
    End Property

    Private _CurrentDMA_Broker As String
    ''' <summary>
    ''' When this is non-blank and BackOffice.IS_DMA is true, both searches switch to the DMA filter
    ''' and ignore the institutional-client arguments.
    ''' </summary>
    Public Property CurrentDMA_Broker() As String
        Get
            Return _CurrentDMA_Broker
        End Get
        Set(ByVal value As String)
            _CurrentDMA_Broker = value
        End Set
    End Property

#End Region
#Region "Shared Methods"

    ''' <summary>
    ''' Gates every query; it checks mstrFilePath joined to Users.txt with a forward slash, while
    ''' the connection strings use a backslash before the file name.
    ''' </summary>
    Private Shared Function DoseFileExists() As Boolean
        If (File.Exists(mstrFilePath + "/Users.txt")) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Builds an insert for one user from pstrValues, which is indexed by USERS (0 to 11). Both
    ''' local arrays have 13 slots; the loop fills slots 1 to 12, one above each USERS value, and
    ''' leaves slot 0 empty.
    ''' </summary>
    Private Shared Function GetInsertQuery(ByRef pstrValues() As String) As String
        'Inserting multiple users at once has not been implemented.
        Dim astrColumnName(User.USERS.size) As String
        Dim astrValues(User.USERS.size) As String
        ' The first eight column names come from UserBean constants; the four after them are
        ' literal header names in the text file.
        astrColumnName(User.USERS.USId + 1) = UserBean.f_Id
        astrColumnName(User.USERS.USLoginId + 1) = UserBean.f_LoginId
        astrColumnName(User.USERS.USBackOfficeID + 1) = UserBean.f_BackOfficeId
        astrColumnName(User.USERS.USFirstName + 1) = UserBean.f_FirstName
        astrColumnName(User.USERS.USLastName + 1) = UserBean.f_LastName
        astrColumnName(User.USERS.USStatus + 1) = UserBean.f_Status
        astrColumnName(User.USERS.UsType + 1) = UserBean.f_Type
        astrColumnName(User.USERS.USCreatedAt + 1) = UserBean.f_CreatedAt
        astrColumnName(User.USERS.USIs_InstitutionClient + 1) = "IS_InstitutionClient"
        astrColumnName(User.USERS.OFSCategory + 1) = "OFSCategory"
        astrColumnName(User.USERS.OFSCPCode + 1) = "OFSCPCode"
        astrColumnName(User.USERS.OFSCustodianCode + 1) = "OFSCustodianCode"


        ' Only USID is formatted as a numeric SQL value; every other field, including USCreatedAt,
        ' is formatted as a string literal.
        astrValues(User.USERS.USId + 1) = LocalDbUtility.GetSQLNumericValue(pstrValues(User.USERS.USId))
        astrValues(User.USERS.USLoginId + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USLoginId))
        astrValues(User.USERS.USBackOfficeID + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USBackOfficeID))
        astrValues(User.USERS.USFirstName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USFirstName))
        astrValues(User.USERS.USLastName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USLastName))
        astrValues(User.USERS.USStatus + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USStatus))
        astrValues(User.USERS.UsType + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.UsType))
        astrValues(User.USERS.USCreatedAt + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USCreatedAt))
        astrValues(User.USERS.USIs_InstitutionClient + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USIs_InstitutionClient))
        astrValues(User.USERS.OFSCategory + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCategory))
        astrValues(User.USERS.OFSCPCode + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCPCode))
        astrValues(User.USERS.OFSCustodianCode + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCustodianCode))


        ' Users.txt is the table name the Jet text driver maps to the file.
        Return LocalDbUtility.GetInsertQuery("Users.txt", astrColumnName, astrValues, User.USERS.size)
    End Function
    ''' <summary>
    ''' Same column and value layout as GetInsertQuery, with the same 1-based slots, so any change
    ''' to the column list must be made in both methods.
    ''' </summary>
    Private Shared Function GetUpdateQuery(ByRef pstrValues() As String) As String
        'Inserting multiple users at once has not been implemented.
        Dim astrColumnName(User.USERS.size) As String
        Dim astrValues(User.USERS.size) As String
        astrColumnName(User.USERS.USId + 1) = UserBean.f_Id
        astrColumnName(User.USERS.USLoginId + 1) = UserBean.f_LoginId
        astrColumnName(User.USERS.USBackOfficeID + 1) = UserBean.f_BackOfficeId
        astrColumnName(User.USERS.USFirstName + 1) = UserBean.f_FirstName
        astrColumnName(User.USERS.USLastName + 1) = UserBean.f_LastName
        astrColumnName(User.USERS.USStatus + 1) = UserBean.f_Status
        astrColumnName(User.USERS.UsType + 1) = UserBean.f_Type
        astrColumnName(User.USERS.USCreatedAt + 1) = UserBean.f_CreatedAt
        astrColumnName(User.USERS.USIs_InstitutionClient + 1) = "IS_InstitutionClient"
        astrColumnName(User.USERS.OFSCategory + 1) = "OFSCategory"
        astrColumnName(User.USERS.OFSCPCode + 1) = "OFSCPCode"
        astrColumnName(User.USERS.OFSCustodianCode + 1) = "OFSCustodianCode"


        astrValues(User.USERS.USId + 1) = LocalDbUtility.GetSQLNumericValue(pstrValues(User.USERS.USId))
        astrValues(User.USERS.USLoginId + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USLoginId))
        astrValues(User.USERS.USBackOfficeID + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USBackOfficeID))
        astrValues(User.USERS.USFirstName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USFirstName))
        astrValues(User.USERS.USLastName + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USLastName))
        astrValues(User.USERS.USStatus + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USStatus))
        astrValues(User.USERS.UsType + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.UsType))
        astrValues(User.USERS.USCreatedAt + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USCreatedAt))
        astrValues(User.USERS.USIs_InstitutionClient + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.USIs_InstitutionClient))
        astrValues(User.USERS.OFSCategory + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCategory))
        astrValues(User.USERS.OFSCPCode + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCPCode))
        astrValues(User.USERS.OFSCustodianCode + 1) = LocalDbUtility.GetSQLStringValue(pstrValues(User.USERS.OFSCustodianCode))


        ' Besides the arrays, the 1 and size arguments go to LocalDbUtility.GetUpdateQuery
        ' unchanged.
        Return LocalDbUtility.GetUpdateQuery("Users.txt", astrColumnName, astrValues, 1, User.USERS.size)
    End Function
    ''' <summary>
    ''' Deletes every row through the text driver and then clears the shared login details' sub-user
    ''' ids; a failure is logged and not rethrown.
    ''' </summary>
    Public Shared Sub ClearAllUsers()
        Dim lcmd As OleDbCommand
        Dim objConnection As OleDbConnection = Nothing
        ' With no file there is nothing to delete, so the sub-user ids are left as they are.
        If DoseFileExists() = False Then Exit Sub
        Try
            ' HDR=YES makes the driver read the first line as column headers, and FMT=Delimited
            ' makes it split the rows on the delimiter.
            objConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            objConnection.Open()
            lcmd = objConnection.CreateCommand()
            lcmd.CommandText = "Delete from Users.txt"
            lcmd.ExecuteNonQuery()

            ' Reached only when the delete runs without throwing, so a failed delete leaves
            ' SubUserIds untouched.
            mobjUserLoginDetails.SubUserIds = Nothing 'Added 20081011

        Catch ex As Exception
            Logger.WriteLog("Error while Clearing Users")
        Finally
            If (objConnection IsNot Nothing) Then
                objConnection.Close() : objConnection = Nothing
            End If
        End Try
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The SQLite connection argument is not read; the result comes wholly from the text file
    ''' through GetDataFromFile.
    ''' </summary>
    Public Function CheckForUsersWithOwnerId(ByVal pobjConnection As SQLiteConnection) As Boolean
        Return GetDataFromFile() 'Not used now
    End Function

    ''' <summary>
    ''' Loads every row of Users.txt into the four instance lists and returns True once at least one
    ''' row is added. It returns False for a missing or empty file, or when an error comes before
    ''' the first row.
    ''' </summary>
    Private Function GetDataFromFile() As Boolean
        Dim blnUserAdded As Boolean = False
        Dim myDataAdapter As OleDb.OleDbDataAdapter = Nothing
        Dim myRow As DataRow
        Dim objUserDetail As UserDetails
        Dim myDataset As New DataSet
        ' Returning here leaves the four lists untouched.
        If (DoseFileExists() = False) Then
            Return False
        End If
        ' IS_InstitutionClient sits at position 8 and ParticipantCode at 9, so the OFS fields fall
        ' at 10 to 12, not at the USERS values 9 to 11; for that reason the loop reads them by
        ' name.
        Dim strQuery As String = "Select USID,USLoginid,USBackOfficeId,USFirstName,USLastName,USStatus,USType,USCreatedAt,IS_InstitutionClient,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt"
        Try
            myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            myDataAdapter = New OleDbDataAdapter(strQuery, myConnection)
            ' Fill opens the connection itself and closes it afterwards, so there is no explicit
            ' Open call.
            myDataAdapter.Fill(myDataset, "Users")
            For i As Integer = 0 To myDataset.Tables(0).Rows.Count - 1
                myRow = myDataset.Tables(0).Rows(i)
                objUserDetail = New UserDetails()
                ' CStr throws on a DBNull USID or login id; the Catch then ends the loop, keeping
                ' the rows already added and returning True if there were any.
                objUserDetail.UserId = CStr(myRow(User.USERS.USId))
                objUserDetail.LoginId = CStr(myRow(User.USERS.USLoginId))
                objUserDetail.BackOfficeId = LocalDbUtility.GetStringValue(myRow(User.USERS.USBackOfficeID))
                objUserDetail.FirstName = LocalDbUtility.GetStringValue(myRow(User.USERS.USFirstName))
                objUserDetail.LastName = LocalDbUtility.GetStringValue(myRow(User.USERS.USLastName))
                objUserDetail.OFSCATEGORY = LocalDbUtility.GetStringValue(myRow("OFSCategory"))
                objUserDetail.OFSCPCODE = LocalDbUtility.GetStringValue(myRow("OFSCPCode"))
                objUserDetail.OFSCUSTODIANCODE = LocalDbUtility.GetStringValue(myRow("OFSCustodianCode"))

                ' ParticipantCode is copied only when it holds a value; otherwise the UserDetails
                ' default stays.
                If (myRow("ParticipantCode") IsNot Nothing AndAlso myRow("ParticipantCode") IsNot DBNull.Value) Then
                    objUserDetail.ParticipantCode = LocalDbUtility.GetStringValue(myRow("ParticipantCode"))
                End If

                ' Rows are appended to whatever the lists already hold, so the four lists grow
                ' together and share one index per user.
                mobjSubUsersIds.Add(CStr(myRow(User.USERS.USId))) 'This contains the usid values instead of owner id counter values
                mobjSubUsersBackOfficeIds.Add(myRow(User.USERS.USBackOfficeID))
                mobjSubUsersSmartDetailWithName.Add(objUserDetail)
                mobjSubUsersLoginIds.Add(myRow(User.USERS.USLoginId))
                blnUserAdded = True
            Next
            Return blnUserAdded
        Catch ex As Exception
            Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
            Return blnUserAdded
        Finally
            If Not myConnection Is Nothing Then
                myConnection.Close()
            End If
            myConnection = Nothing
            If Not myDataAdapter Is Nothing Then
                myDataAdapter.Dispose()
            End If
            If Not myDataset Is Nothing Then
                myDataset = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the first user whose back-office id, or the formatted login detail built by
    ''' UserDetails, equals the argument. It returns Nothing when the file is missing, nothing
    ''' matches or the query fails.
    ''' </summary>
    Public Function GetDataWithBackOfficeId(ByVal pstrBackOfficeId As String) As UserDetails
        Dim blnUserAdded As Boolean = False
        Dim lobjCMD As OleDbCommand = Nothing
        Dim lobjReader As OleDbDataReader
        Dim lobjUserDetail As UserDetails = Nothing
        ' Uppercasing comes before the file check, so a Nothing argument throws here instead of
        ' returning Nothing.
        pstrBackOfficeId = pstrBackOfficeId.ToUpper()
        If (DoseFileExists() = False) Then
            Return lobjUserDetail
        End If
        ' This list has no IS_InstitutionClient, so ParticipantCode is at position 8 and the OFS
        ' fields fall at 9 to 11, matching the USERS values used to read them below.
        Dim strQuery As String = "Select TOP 1 USID,USLoginid,USBackOfficeId,USFirstName,USLastName,USStatus,USType,USCreatedAt,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode" & _
                                 " from Users.txt where USBackOfficeId = ? OR " & UserDetails.GetFormattedLoginDetailWhereClause() & " = ?"
        Try
            myConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            myConnection.Open()

            lobjCMD = myConnection.CreateCommand()
            lobjCMD.CommandText = strQuery
            ' OLE DB binds ? placeholders by position, not by name, so these two AddWithValue
            ' calls must stay in the order of the placeholders in the query.
            lobjCMD.Parameters.AddWithValue("@BackOfficeId", pstrBackOfficeId.Trim.ToUpper)
            ' Unlike the first parameter, this one is uppercased but not trimmed; for example, "
            ' ab1 " is matched as "AB1" against USBackOfficeId but as " AB1 " against the login
            ' detail.
            lobjCMD.Parameters.AddWithValue("@LoginDetail", pstrBackOfficeId)
            lobjReader = lobjCMD.ExecuteReader()
            ' TOP 1 means that only the first matching row is read, even if more rows match.
            If (lobjReader.HasRows) Then
                lobjReader.Read()
                lobjUserDetail = New UserDetails()
                lobjUserDetail.UserId = CStr(lobjReader(User.USERS.USId))
                lobjUserDetail.LoginId = CStr(lobjReader(User.USERS.USLoginId))
                lobjUserDetail.BackOfficeId = LocalDbUtility.GetStringValue(lobjReader(User.USERS.USBackOfficeID))
                lobjUserDetail.FirstName = LocalDbUtility.GetStringValue(lobjReader(User.USERS.USFirstName))
                lobjUserDetail.LastName = LocalDbUtility.GetStringValue(lobjReader(User.USERS.USLastName))

                'Added for pretrade
                lobjUserDetail.OFSCATEGORY = LocalDbUtility.GetStringValue(lobjReader(User.USERS.OFSCategory))
                lobjUserDetail.OFSCPCODE = LocalDbUtility.GetStringValue(lobjReader(User.USERS.OFSCPCode))
                lobjUserDetail.OFSCUSTODIANCODE = LocalDbUtility.GetStringValue(lobjReader(User.USERS.OFSCustodianCode))


                If (lobjReader("ParticipantCode") IsNot Nothing AndAlso lobjReader("ParticipantCode") IsNot DBNull.Value) Then
                    lobjUserDetail.ParticipantCode = LocalDbUtility.GetStringValue(lobjReader("ParticipantCode"))
                End If
            End If
        Catch ex As Exception
            ' The Catch leaves lobjUserDetail as Nothing or as a partly filled object, depending
            ' on where the read failed, and that is what is returned.
            Logger.WriteLog("Error while fetching users & pstrBackOfficeId & from the textfile.. " & ex.Message)
        Finally
            If Not myConnection Is Nothing Then
                myConnection.Close()
            End If
            myConnection = Nothing
            If Not lobjCMD Is Nothing Then
                lobjCMD.Dispose()
            End If
        End Try
        Return lobjUserDetail
    End Function

    ''' <summary>
    ''' Builds a prefix-search SELECT of at most 25 rows and starts a FetchUsers worker on it.
    ''' Matches arrive later through SearchedUsers, and the return value is always True.
    ''' </summary>
    Public Function FetchUsersForSmartSearch(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Boolean
        Dim strQuery As String
        Dim lresultIAsync As IAsyncResult
        Dim bolNeedToSet As Boolean = False

        If (DoseFileExists() = True) Then
            Dim objStringBuilder As New StringBuilder()
            ' Uppercasing and doubling single quotes let the typed text sit inside the quoted LIKE
            ' literals below; for example, O'B becomes O''B.
            pstrCharactersPressed = pstrCharactersPressed.ToUpper()
            pstrCharactersPressed = pstrCharactersPressed.Replace("'", "''")

            ' For typed text "ab" with all three flags on, the condition becomes ( USLOGINID like
            ' 'AB%' OR UsFirstName like 'AB%' OR UsLastName like 'AB%' ).
            objStringBuilder.Append("Select Top 25 USID, USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt ")
            objStringBuilder.Append(" where ( ")

            ' bolNeedToSet records whether a condition has already been written, so OR is put only
            ' between conditions.
            If (mblnSearchByLoginID = True) Then
                objStringBuilder.Append(" USLOGINID like   '" & pstrCharactersPressed & "%'")
                bolNeedToSet = True
            End If

            If (mblnSearchByFirstName = True) Then
                If (bolNeedToSet = True) Then
                    objStringBuilder.Append(" OR ")
                End If
                objStringBuilder.Append(" UsFirstName like  " & " '" & pstrCharactersPressed & "%' ")
                bolNeedToSet = True
            End If

            If (mblnSearchByLastName = True) Then
                If (bolNeedToSet = True) Then
                    objStringBuilder.Append(" OR ")
                End If
                objStringBuilder.Append(" UsLastName like  " & " '" & pstrCharactersPressed & "%' ")
            End If
            objStringBuilder.Append(" ) ")

            ' Outside DMA mode, the institutional filter is added only when
            ' pblnCheckInstitutionalFlag is set, and pblnSearch_InstitutionalClients then picks Y
            ' or N.
            If String.IsNullOrWhiteSpace(CurrentDMA_Broker) OrElse (Not BackOffice.IS_DMA) Then
                If pblnCheckInstitutionalFlag Then
                    If pblnSearch_InstitutionalClients Then
                        objStringBuilder.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        objStringBuilder.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                End If

            Else ' We are in DMA Block with Multiple DMA_Brokers
                ' In DMA mode only institutional clients are searched, and the institutional
                ' arguments are ignored.
                objStringBuilder.Append(" and  IS_InstitutionClient = 'Y' ")
                ' Keeps only logins ending in -T plus the broker code; for example, broker ABC
                ' gives USLOGINID like '%-TABC'.
                objStringBuilder.Append(" and  USLOGINID like '%-T" + CurrentDMA_Broker.Replace("'", "''") + "' ")
            End If

            strQuery = objStringBuilder.ToString()
            ' The query runs on a thread-pool thread through BeginInvoke, and this thread polls it
            ' every 5 ms until it completes.
            Dim lobjDelegate As New del_FetchUsers(AddressOf FetchUsersAsynchronously)

            lresultIAsync = lobjDelegate.BeginInvoke(strQuery, Nothing, Nothing)
            While (lresultIAsync.IsCompleted = False)
                System.Threading.Thread.Sleep(5)
            End While

            ' EndInvoke rethrows any exception raised inside FetchUsersAsynchronously to this
            ' caller.
            lobjDelegate.EndInvoke(lresultIAsync)
        Else ' Clear ComboBox
            ' A one-element array holding Nothing tells listeners to clear their list.
            Dim lobjUserArray(0) As UserDetails
            RaiseEvent SearchedUsers(lobjUserArray)
        End If
        Return True

    End Function
    'Added CallBack mechanism
    Private Sub FetchUsersAsynchronously(ByVal pstrQuery As String)

        ' Detaching the handler before Cancel keeps a late result from the superseded search from
        ' being raised as if it belonged to the new one.
        If Not mobjFetchUser Is Nothing Then
            RemoveHandler mobjFetchUser.UsersSelectionFinished, AddressOf HandleUsersSelection
            mobjFetchUser.Cancel()
        End If

        ' A blank query starts no new worker, so mobjFetchUser keeps pointing at the cancelled
        ' one.
        If pstrQuery.Trim.Length > 0 Then
            mobjFetchUser = New FetchUsers(mstrFilePath, pstrQuery, AddressOf HandleUsersSelection)
        End If
    End Sub

    ''' <summary>
    ''' Callback given to each FetchUsers worker; it forwards the worker's array unchanged to
    ''' SearchedUsers listeners.
    ''' </summary>
    Private Sub HandleUsersSelection(ByVal pobjUsers() As UserDetails)
        RaiseEvent SearchedUsers(pobjUsers)
    End Sub
    'End of call back mechanism

#Region "Get Information from text file"
    ''' <summary>
    ''' Returns the largest user id in the file, or 0 when the file is missing, empty or unreadable;
    ''' for example, ids 3, 7 and 12 give 12.
    ''' </summary>
    Public Shared Function GetMAXUserIdUnderThisOwner() As Int64
        Dim lobjCMD As OleDbCommand
        Dim lobjConnection As OleDbConnection ' OleDbConnection
        Dim lstrSQL As String = String.Empty
        Dim lstrMAXID As String
        Dim lstrQuery As New StringBuilder
        lobjConnection = Nothing

        If Not DoseFileExists() Then
            Return 0
        End If

        Try
            ' Produces SELECT MAX(<UserBean.f_Id>) FROM Users.txt.
            lstrQuery.Append("SELECT MAX(").Append(UserBean.f_Id).Append(") FROM ").Append("Users.txt")

            lobjConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            lobjConnection.Open()
            lobjCMD = lobjConnection.CreateCommand()
            lobjCMD.CommandText = lstrQuery.ToString()
            Dim lobjValue As Object = lobjCMD.ExecuteScalar() 'ExecuteScalar() Returns the first column of the first row of the query results
            If (lobjValue Is DBNull.Value) Then ' If all records deleted then .. ExecuteScalar returns DBNull
                lstrMAXID = CStr(0)
            Else
                lstrMAXID = CStr(lobjValue)
            End If
        Catch ex As Exception
            ' Any query error gives 0, the same value as an empty or missing file.
            lstrMAXID = CStr(0)
        Finally
            If Not lobjConnection Is Nothing Then
                lobjConnection.Close()
                lobjConnection = Nothing
            End If
        End Try
        ' Int64.Parse runs outside the Try, on the text form of the MAX value or on "0".
        Return Int64.Parse(lstrMAXID)
    End Function
    ''' <summary>
    ''' Despite the MAX in its name, this returns the number of rows in Users.txt, with 0 for a
    ''' missing file or a failed query.
    ''' </summary>
    Public Shared Function GetMAXUserCountInUserFile() As Int64
        Dim lobjCMD As OleDbCommand
        Dim lobjConnection As OleDbConnection ' OleDbConnection
        Dim lstrSQL As String = String.Empty
        Dim lstrMAXID As String
        Dim lstrQuery As New StringBuilder
        lobjConnection = Nothing

        If Not DoseFileExists() Then
            Return 0
        End If

        Try
            ' COUNT(*) gives 0 on an empty file, so the DBNull check below acts only as a guard.
            lstrQuery.Append("SELECT COUNT(*) FROM ").Append("Users.txt")

            lobjConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            lobjConnection.Open()
            lobjCMD = lobjConnection.CreateCommand()
            lobjCMD.CommandText = lstrQuery.ToString()
            Dim lobjValue As Object = lobjCMD.ExecuteScalar() 'ExecuteScalar() Returns the first column of the first row of the query results
            If (lobjValue Is DBNull.Value) Then ' If all records deleted then .. ExecuteScalar returns DBNull
                lstrMAXID = CStr(0)
            Else
                lstrMAXID = CStr(lobjValue)
            End If
        Catch ex As Exception
            lstrMAXID = CStr(0)
        Finally
            If Not lobjConnection Is Nothing Then
                lobjConnection.Close()
                lobjConnection = Nothing
            End If
        End Try
        Return Int64.Parse(lstrMAXID)
    End Function


    ''' <summary>
    ''' Collects the distinct broker codes from the ends of the login ids, skipping the login equal
    ''' to psrAppLoginID. The codes keep the order in which they are first seen, and an empty array
    ''' is returned for a missing file.
    ''' </summary>
    Public Shared Function GetDistinctBrokerCodesForDMAUser(ByVal psrAppLoginID As String) As String()

        Dim brokerCodes As New List(Of String)

        If Not DoseFileExists() Then
            Return brokerCodes.ToArray
        End If

        Dim lstrUserLoginID As String = ""
        Dim index As Integer
        Dim brokerCode As String
        Dim lobjConnection As OleDbConnection = Nothing
        Dim lobjCMD As OleDbCommand = Nothing
        ' Every row is read, with no WHERE clause, so the whole file is scanned on each call.
        Dim strSQL As String = "Select USLOGINID from Users.txt"
        Dim lobjReader As OleDbDataReader = Nothing

        Try

            lobjConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            lobjConnection.Open()

            lobjCMD = lobjConnection.CreateCommand()
            lobjCMD.CommandText = strSQL
            lobjReader = lobjCMD.ExecuteReader()

            While lobjReader.Read()

                Try
                    lstrUserLoginID = CStr(lobjReader("USLOGINID"))

                    ' The exact, case-sensitive match on the caller's own login skips that login,
                    ' so its suffix is never collected.
                    If lstrUserLoginID = psrAppLoginID Then Continue While

                    index = lstrUserLoginID.LastIndexOf("-")
                    ' Skips the hyphen and the one character after it, then trims; for example,
                    ' CLIENT1-TABC has its hyphen at index 7, so Substring(9, 3) gives ABC.
                    brokerCode = lstrUserLoginID.Substring(index + 2, lstrUserLoginID.Length - (index + 2)).Trim

                    ' List.Contains compares case-sensitively, so ABC and abc would both be kept.
                    If Not brokerCodes.Contains(brokerCode) Then
                        brokerCodes.Add(brokerCode)
                    End If

                Catch ex As Exception
                    ' The per-row Try logs a malformed login, such as one too short for the
                    ' Substring, and continues with the next row.
                    Logger.WriteLog("Error while caching DistictBroker Code. Login =" + lstrUserLoginID + "   Exception=" + ex.Message.ToString)
                End Try
            End While

        Catch ex As Exception
            ' Exceptions whose message is exactly "Thread was being aborted" are not logged, and
            ' any codes collected before the failure are still returned.
            If ex.Message.ToString <> "Thread was being aborted" Then
                Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
            End If
        Finally
            If (lobjReader IsNot Nothing) Then
                lobjReader.Close()
            End If
            If (lobjConnection IsNot Nothing) Then
                lobjConnection.Close()
            End If
            If (lobjCMD IsNot Nothing) Then
                lobjCMD = Nothing
            End If
        End Try

        Return brokerCodes.ToArray
    End Function
#End Region

#End Region
#Region "Struture and methods Added for enhancement of caching"

    ''' <summary>
    ''' Rebuilds the shared UserCollection cache from Users.txt, one UserDetails per readable row;
    ''' rows that fail to convert are logged and skipped.
    ''' </summary>
    Public Shared Sub InitializeUserCollection()
        ' The new empty list is assigned before the file check, so a missing file or a failed
        ' query leaves an empty cache rather than Nothing or the old data.
        UserCollection = New List(Of UserDetails)
        If Not DoseFileExists() Then
            Logger.WriteLog("Error in Initialize UserCollection. Users File Dose Not Exists.")
            Return
        End If

        Dim strQuery As String
        Dim lobjStringBuilder As New StringBuilder()
        ' Read by ordinal: 0 USID, 1 login, 2 back-office id, 3 first name, 4 last name, 5
        ' ParticipantCode, 6 IS_INSTITUTIONCLIENT and 7 to 9 the OFS fields, so the select list
        ' and the indexes below must change together.
        lobjStringBuilder.Append("Select USID, USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,IS_INSTITUTIONCLIENT,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt ")
        strQuery = lobjStringBuilder.ToString()


        Dim lobjConnection As OleDbConnection = Nothing
        Dim lobjCMD As OleDbCommand = Nothing
        Dim lobjReader As OleDbDataReader = Nothing
        Dim lobjUserDetail As UserDetails
        Try

            lobjConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
            lobjConnection.Open()

            lobjCMD = lobjConnection.CreateCommand()
            lobjCMD.CommandText = strQuery
            lobjReader = lobjCMD.ExecuteReader()
            While lobjReader.Read
                lobjUserDetail = New UserDetails()
                Try
                    ' CStr throws on a DBNull USID or login, which sends the row to the per-row
                    ' Catch.
                    lobjUserDetail.UserId = CStr(lobjReader(0))
                    lobjUserDetail.LoginId = CStr(lobjReader(1))
                    lobjUserDetail.BackOfficeId = LocalDbUtility.GetStringValue(lobjReader(2))
                    lobjUserDetail.FirstName = LocalDbUtility.GetStringValue(lobjReader(3))
                    lobjUserDetail.LastName = LocalDbUtility.GetStringValue(lobjReader(4))
                    lobjUserDetail.OFSCATEGORY = LocalDbUtility.GetStringValue(lobjReader(7))
                    lobjUserDetail.OFSCPCODE = LocalDbUtility.GetStringValue(lobjReader(8))
                    lobjUserDetail.OFSCUSTODIANCODE = LocalDbUtility.GetStringValue(lobjReader(9))

                    If (lobjReader("ParticipantCode") IsNot Nothing AndAlso lobjReader("ParticipantCode") IsNot DBNull.Value) Then
                        lobjUserDetail.ParticipantCode = LocalDbUtility.GetStringValue(lobjReader("ParticipantCode"))
                    End If

                    If (lobjReader("IS_INSTITUTIONCLIENT") IsNot Nothing AndAlso lobjReader("IS_INSTITUTIONCLIENT") IsNot DBNull.Value) Then
                        Dim lstrValue As String = LocalDbUtility.GetStringValue(lobjReader("IS_INSTITUTIONCLIENT"))
                        ' Only an exact "N" gives False; any other non-null value, such as "Y" or
                        ' "n", gives True, and a null leaves the UserDetails default.
                        If (lstrValue = "N") Then
                            lobjUserDetail.Is_InstitutionClient = False
                        Else
                            lobjUserDetail.Is_InstitutionClient = True
                        End If
                    End If

                    UserCollection.Add(lobjUserDetail)

                Catch ex As Exception
                    ' lobjUserDetail is created before the Try, so this is always true here, and
                    ' the log shows whatever UserId was set before the failure.
                    If lobjUserDetail IsNot Nothing Then
                        Logger.WriteLog("Skipping Record for USID =" & lobjUserDetail.UserId & "  ;because of  exception " & ex.Message)
                    End If
                End Try
            End While
        Catch ex As Exception
            ' As in GetDistinctBrokerCodesForDMAUser, messages of "Thread was being aborted" are
            ' not logged; rows added before the failure stay in the cache.
            If ex.Message.ToString <> "Thread was being aborted" Then
                Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
            End If
        Finally
            If (lobjReader IsNot Nothing) Then
                lobjReader.Close()
            End If
            If (lobjConnection IsNot Nothing) Then
                lobjConnection.Close()
            End If
            If (lobjCMD IsNot Nothing) Then
                lobjCMD = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' In-memory counterpart of FetchUsersForSmartSearch: it filters UserCollection on a prefix of
    ''' login, first or last name and raises SearchedUsers directly, with no 25-row limit and
    ''' without the shared SearchBy flags.
    ''' </summary>
    Public Function FetchUsersForLinq(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Boolean

        ' A cache that is Nothing or empty is treated like a missing file in the SQL path, and
        ' listeners receive the one-element clearing array.
        If UserCollection IsNot Nothing AndAlso UserCollection.Count > 0 Then

            ' The typed text is uppercased, and StartsWith ignores case, so stored values
            ' match in any case.
            pstrCharactersPressed = pstrCharactersPressed.ToUpper

            ' Declared without a type, so the array is late bound and its Length is resolved at
            ' run time.
            Dim lobjUserArray
            ' The DMA branch keeps institutional clients whose login ends with -T plus
            ' CurrentDMA_Broker, compared case-sensitively; for example, broker ABC matches
            ' X1-TABC but not X1-tabc.
            If (String.IsNullOrWhiteSpace(CurrentDMA_Broker) OrElse (Not BackOffice.IS_DMA)) Then

                ' Without the institutional check, every cached user whose login, first name or
                ' last name starts with the typed text is returned.
                If Not pblnCheckInstitutionalFlag Then
                    ' Take(UserCollection.Count) keeps every match, so the result size is bounded
                    ' only by the cache.
                    lobjUserArray = (From lobjUserDetail As UserDetails In UserCollection _
                                     Where (lobjUserDetail.LoginId.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.FirstName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.LastName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase)) _
                                     Select lobjUserDetail).Take(UserCollection.Count).AsParallel.ToArray
                Else

                    ' The Y/N choice follows InitializeUserCollection's mapping, where only "N"
                    ' counts as not institutional.
                    If pblnSearch_InstitutionalClients Then

                        lobjUserArray = (From lobjUserDetail As UserDetails In UserCollection _
                                         Where (lobjUserDetail.Is_InstitutionClient AndAlso (lobjUserDetail.LoginId.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.FirstName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.LastName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase))) _
                                         Select lobjUserDetail).Take(UserCollection.Count).AsParallel.ToArray
                    Else
                        'Is_InstitutionClient is false 
                        lobjUserArray = (From lobjUserDetail As UserDetails In UserCollection _
                                         Where (Not lobjUserDetail.Is_InstitutionClient) AndAlso (lobjUserDetail.LoginId.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.FirstName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.LastName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase)) _
                                         Select lobjUserDetail).Take(UserCollection.Count).AsParallel.ToArray
                    End If
                End If
            Else
                ' We are in DMA Block with Multiple DMA_Brokers
                lobjUserArray = (From lobjUserDetail As UserDetails In UserCollection _
                                         Where (lobjUserDetail.Is_InstitutionClient AndAlso lobjUserDetail.LoginId.EndsWith("-T" + Me.CurrentDMA_Broker) AndAlso (lobjUserDetail.LoginId.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.FirstName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase) OrElse lobjUserDetail.LastName.StartsWith(pstrCharactersPressed, StringComparison.OrdinalIgnoreCase))) _
                                         Select lobjUserDetail).Take(UserCollection.Count).AsParallel.ToArray

            End If


            ' With no matches nothing is raised, so listeners keep their previous list instead of
            ' being cleared.
            If (lobjUserArray.Length > 0) Then
                RaiseEvent SearchedUsers(lobjUserArray)
            End If
        Else
            Dim lobjUserArray(0) As UserDetails
            RaiseEvent SearchedUsers(lobjUserArray)
        End If

        ' Always True, whether or not anything matched.
        Return True
    End Function

#End Region

End Class
