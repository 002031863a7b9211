' Reads and searches a comma-delimited user list, Users.txt, through the Jet OLE DB text driver.
' The folder held in the shared FilePath is the data source, the file acts as a table, and the
' file's first line holds the column names. Callers must set FilePath first, because the existence
' check and every connection build their paths from that shared field. Instance data comes out in
' three ways: GetDataFromFile appends into the ArrayLists exposed as properties,
' FetchUsersForSmartSearch queries the file on each call, and setting MaxUserInColl loads the
' dctUserColl dictionary that FetchUsersForLinq then filters in memory.
' GetMAXUserIdUnderThisOwner, GetMAXUserCountInUserFile and GetUserId are shared and touch no
' instance state.
Imports Utilities
Imports Infrastructure

Public Class User

#Region " Variable Declaration  "

    Private mstrErrorMessage As String

    ''' <summary>
    ''' Holds back office ids added by GetDataFromFile, one entry per accepted row, in the same
    ''' order as the other sub-user lists.
    ''' </summary>
    Private mobjSubUsersBackOfficeIds As New ArrayList

    ''' <summary>
    ''' Holds login ids added by GetDataFromFile in step with mobjSubUsersIds, so index i in each
    ''' list describes the same row.
    ''' </summary>
    Private mobjSubUsersLoginIds As New ArrayList

    ''' <summary>
    ''' Holds the full UserDetails objects built by GetDataFromFile, including those rebuilt from
    ''' raw lines for skipped rows.
    ''' </summary>
    Private mobjSubUsersSmartDetailWithName As New ArrayList

    Private mobjSubUsersIds As New ArrayList

    ''' <summary>
    ''' Holds the subset of loaded UserDetails whose institution-client column is exactly "Y".
    ''' </summary>
    Private mobjInstrumentClients As New ArrayList


    ''' <summary>
    ''' Shared across all instances, so ClearAllUsers clears the SubUserIds it holds for every
    ''' caller at once.
    ''' </summary>
    Private Shared mobjUserLoginDetails As UtilitiesHelper.UtilityLoginDetails


    ''' <summary>
    ''' Folder that holds Users.txt, shared by every instance and used in every connection string
    ''' and in the existence check.
    ''' </summary>
    Private Shared mstrFilePath As String
    ''' <summary>
    ''' Used only by FetchUsersForSmartSearch, which creates it per call and sets it back to Nothing
    ''' in its Finally block.
    ''' </summary>
    Private myConnection As OleDb.OleDbConnection
    Private myCommand As OleDb.OleDbCommand

    ''' <summary>
    ''' In-memory cache keyed by user id, filled by FillUserCollection and read by
    ''' FetchUsersForLinq; it stays Nothing until a fill gets past the row-count check.
    ''' </summary>
    Public dctUserColl As Dictionary(Of Long, UserDetails)

#End Region

#Region " enumMessage"


    ''' <summary>
    ''' Positions inside the value array passed to GetInsertQuery and GetUpdateQuery; size equals
    ''' 13, the number of columns written.
    ''' </summary>
    Enum USERS As Integer
        USId = 0
        USLoginId = 1
        USBackOfficeID = 2
        USFirstName = 3
        USLastName = 4
        USStatus = 5
        UsType = 6
        USCreatedAt = 7
        USIs_InstitutionClient = 8
        USParticipantCode = 9
        OFSCategory = 10
        OFSCPCode = 11
        OFSCustodianCode = 12
        size
    End Enum


    ''' <summary>
    ''' Its values match the column positions GetDataFromFile reads from a raw split line: 0 id, 1
    ''' first name, 2 last name, 3 login id, 4 back office id, 8 institution flag, 9 participant
    ''' code.
    ''' </summary>
    Private Enum UserMsg As Integer

        UsId = 0
        FirstName = 1
        LastName = 2
        LoginId = 3
        BackOfficeId = 4
        USStatus = 5
        UsType = 6
        USCreatedAt = 7
        USIs_InstitutionClient = 8
        USParticipantCode = 9
        SIZE = 10

    End Enum

#End Region

#Region " Property Definataion "

    ''' <summary>
    ''' Has to be set before any other member is used, since each file operation depends on it.
    ''' </summary>
    Public Shared WriteOnly Property FilePath() As String
        Set(ByVal pValue As String)
            mstrFilePath = pValue
        End Set
    End Property

    Public Property SubUsersBackOfficeIds() As ArrayList
        Get
            Return mobjSubUsersBackOfficeIds
        End Get
        Set(ByVal theArrayList As ArrayList)
            mobjSubUsersBackOfficeIds = theArrayList
        End Set
    End Property

    Public Property SubUsersLoginIds() As ArrayList
        Get
            Return mobjSubUsersLoginIds
        End Get
        Set(ByVal theArrayList As ArrayList)
            mobjSubUsersLoginIds = theArrayList
        End Set
    End Property

    Public Property SubUserDetailsForSmartSearch() As ArrayList
        Get
            Return mobjSubUsersSmartDetailWithName
        End Get
        Set(ByVal theArrayList As ArrayList)
            mobjSubUsersSmartDetailWithName = theArrayList
        End Set
    End Property

    Public Property SubUsersIds() As ArrayList
        Get
            Return mobjSubUsersIds
        End Get
        Set(ByVal theArrayList As ArrayList)
            mobjSubUsersIds = theArrayList
        End Set
    End Property


    Public Property InstitutionalClients() As ArrayList
        Get
            Return mobjInstrumentClients
        End Get
        Set(ByVal theArrayList As ArrayList)
            mobjInstrumentClients = theArrayList
        End Set
    End Property


    Public Shared Property LoginDetails() As UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjUserLoginDetails
        End Get
        Set(ByVal objLoginDetails As UtilitiesHelper.UtilityLoginDetails)
            mobjUserLoginDetails = objLoginDetails
        End Set
    End Property

    ''' <summary>
    ''' Returns the string field through an Integer property, so the value passes through VB's
    ''' implicit string-to-number conversion.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As Integer
        Get
            Return mstrErrorMessage
        End Get
    End Property

    Private mobjMaxUserInColl As Long
    ''' <summary>
    ''' The setter also triggers the dictionary load, so assigning this value is how a caller fills
    ''' dctUserColl.
    ''' </summary>
    Public Property MaxUserInColl() As Long
        Get
            Return mobjMaxUserInColl
        End Get
        Set(ByVal pValue As Long)
            ' The value is stored before FillUserCollection runs, because that method compares it
            ' against the file's row count.
            mobjMaxUserInColl = pValue
            FillUserCollection()
        End Set
    End Property

#End Region

#Region " Memeber Functions "


    ''' <summary>
    ''' The check uses a forward slash, while connections append a backslash to the same folder;
    ''' Windows accepts either separator.
    ''' </summary>
    Private Shared Function DoseFileExists() As Boolean

        If System.IO.File.Exists(mstrFilePath & "/Users.txt") Then
            'File exists do other ops here
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds an insert statement for Users.txt from one row's raw values, quoting each value
    ''' through LocalDbUtility so it can go into SQL text.
    ''' </summary>
    Private Shared Function GetInsertQuery(ByRef pstrValues() As String) As String

        ' Both arrays are declared with upper bound 13 and index 0 left empty, so field k sits at
        ' position k and lines up with USERS value k-1.
        Dim lstrFldNames(13) As String
        Dim lstrFldValues(13) As String

        lstrFldNames(1) = Constants.UserBean.f_Id
        lstrFldNames(2) = Constants.UserBean.f_LoginId
        lstrFldNames(3) = Constants.UserBean.f_BackOfficeId
        lstrFldNames(4) = Constants.UserBean.f_FirstName
        lstrFldNames(5) = Constants.UserBean.f_LastName
        lstrFldNames(6) = Constants.UserBean.f_Status
        lstrFldNames(7) = Constants.UserBean.f_Type
        lstrFldNames(8) = Constants.UserBean.f_CreatedAt
        lstrFldNames(9) = "IS_InstitutionClient"
        lstrFldNames(10) = "ParticipantCode"
        lstrFldNames(11) = "OFSCategory"
        lstrFldNames(12) = "OFSCPCode"
        lstrFldNames(13) = "OFSCustodianCode"

        ' The id alone goes through the numeric formatter; every other column is formatted as a
        ' string, including the created-at value.
        lstrFldValues(1) = LocalDbUtility.GetSQLNumericValue(pstrValues(USERS.USId))
        lstrFldValues(2) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLoginId))
        lstrFldValues(3) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USBackOfficeID))
        lstrFldValues(4) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USFirstName))
        lstrFldValues(5) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLastName))
        lstrFldValues(6) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USStatus))
        lstrFldValues(7) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.UsType))
        lstrFldValues(8) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USCreatedAt))
        lstrFldValues(9) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USIs_InstitutionClient))
        lstrFldValues(10) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USParticipantCode))
        ' Literal indices 10, 11 and 12 equal USERS.OFSCategory, OFSCPCode and OFSCustodianCode,
        ' so the array must carry at least 13 entries or this line throws.
        lstrFldValues(11) = LocalDbUtility.GetSQLStringValue(pstrValues(10))
        lstrFldValues(12) = LocalDbUtility.GetSQLStringValue(pstrValues(11))
        lstrFldValues(13) = LocalDbUtility.GetSQLStringValue(pstrValues(12))

        ' The 13 passed here is the number of filled positions in the arrays.
        Return LocalDbUtility.GetInsertQuery("Users.txt", lstrFldNames, lstrFldValues, 13, True)

    End Function

    ''' <summary>
    ''' Uses the same field and value layout as GetInsertQuery; the extra argument 1 below matches
    ''' the position of the id field in the arrays.
    ''' </summary>
    Private Shared Function GetUpdateQuery(ByRef pstrValues() As String) As String

        Dim lstrFldNames(13) As String
        Dim lstrFldValues(13) As String

        lstrFldNames(1) = Constants.UserBean.f_Id
        lstrFldNames(2) = Constants.UserBean.f_LoginId
        lstrFldNames(3) = Constants.UserBean.f_BackOfficeId
        lstrFldNames(4) = Constants.UserBean.f_FirstName
        lstrFldNames(5) = Constants.UserBean.f_LastName
        lstrFldNames(6) = Constants.UserBean.f_Status
        lstrFldNames(7) = Constants.UserBean.f_Type
        lstrFldNames(8) = Constants.UserBean.f_CreatedAt
        lstrFldNames(9) = "IS_InstitutionClient"
        lstrFldNames(10) = "ParticipantCode"
        lstrFldNames(11) = "OFSCategory"
        lstrFldNames(12) = "OFSCPCode"
        lstrFldNames(13) = "OFSCustodianCode"


        lstrFldValues(1) = LocalDbUtility.GetSQLNumericValue(pstrValues(USERS.USId))
        lstrFldValues(2) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLoginId))
        lstrFldValues(3) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USBackOfficeID))
        lstrFldValues(4) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USFirstName))
        lstrFldValues(5) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USLastName))
        lstrFldValues(6) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USStatus))
        lstrFldValues(7) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.UsType))
        lstrFldValues(8) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USCreatedAt))
        lstrFldValues(9) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USIs_InstitutionClient))
        lstrFldValues(10) = LocalDbUtility.GetSQLStringValue(pstrValues(USERS.USParticipantCode))
        lstrFldValues(11) = LocalDbUtility.GetSQLStringValue(pstrValues(10))
        lstrFldValues(12) = LocalDbUtility.GetSQLStringValue(pstrValues(11))
        lstrFldValues(13) = LocalDbUtility.GetSQLStringValue(pstrValues(12))

        Return LocalDbUtility.GetUpdateQuery("Users.txt", lstrFldNames, lstrFldValues, 1, 13, True)

    End Function


    ''' <summary>
    ''' Deletes every data row from Users.txt through the text driver and then clears the sub-user
    ''' ids held in the shared login details.
    ''' </summary>
    Public Shared Sub ClearAllUsers()

        Dim mcmdUser As OleDb.OleDbCommand
        Dim mConnection As New OleDb.OleDbConnection

        Try

            If DoseFileExists() Then

                ' The folder, not the file, is the Data Source; HDR=YES makes the driver read
                ' column names from the file's first line.
                mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")

                mConnection.Open()
                mcmdUser = mConnection.CreateCommand()
                mcmdUser.CommandText = "Delete from Users.txt"
                mcmdUser.ExecuteNonQuery()

                ' Runs only after the delete succeeds; an exception in the delete jumps to the
                ' Catch, so the ids are left as they were.
                mobjUserLoginDetails.SubUserIds = Nothing

            End If

        Catch ex As Exception
            'log Error
            Infrastructure.Logger.WriteLog("Error while Clearing Users.txt")
        Finally
            ' mConnection is created with New when declared, so it is never Nothing here, and
            ' Close also runs when the file is missing and no connection was opened.
            If mConnection IsNot Nothing Then
                mConnection.Close()
                mConnection = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when at least one row loads fully; as a side effect it appends rows to the
    ''' sub-user lists.
    ''' </summary>
    Public Function CheckForUsersWithOwnerId() As Boolean
        Return GetDataFromFile()
    End Function

    ''' <summary>
    ''' Reads up to 100 rows into the sub-user lists. Rows lacking a login id or back office id are
    ''' then rebuilt from the raw text lines. Nothing here clears the lists first, so each call
    ''' appends to what earlier calls added.
    ''' </summary>
    Private Function GetDataFromFile() As Boolean

        Dim blnRet As Boolean = False

        Dim mConnection As OleDb.OleDbConnection = Nothing
        Dim adp As OleDb.OleDbDataAdapter = Nothing
        Dim tblUsers As DataTable = New DataTable

        If DoseFileExists() Then

            ' Columns are selected by name, so their order here sets the drRow.Item indices used
            ' below and is independent of the physical column order in the file.
            Dim strQuery As String = "Select Top 100 UsId,USLoginid,USBackOfficeId,USFirstName,USLastName,USStatus,USType,USCreatedAt,IS_InstitutionClient,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt"

            Try

                mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                ' Fill opens and closes the connection itself, so no explicit Open call is needed.
                adp = New OleDb.OleDbDataAdapter(strQuery, mConnection)
                adp.Fill(tblUsers)
                Dim lstrFieldValuesSkippedUsers As New ArrayList
                Dim drRow As DataRow
                Dim userdetail As Utilities.UserDetails

                ' Each row has its own Try, so a failing row is logged and the loop moves on to
                ' the next one.
                For i As Integer = 0 To tblUsers.Rows.Count - 1
                    Try
                        drRow = tblUsers.Rows(i)
                        userdetail = New Utilities.UserDetails
                        userdetail.UserId = drRow.Item(0)
                        ' A null login id records the user id and throws on purpose; the inner
                        ' Catch swallows it, which skips the rest of this row. A second null for
                        ' an id already recorded does not throw, and the row carries on.
                        If drRow.Item(1) IsNot DBNull.Value Then
                            userdetail.LoginId = drRow.Item(1)
                        Else
                            If Not lstrFieldValuesSkippedUsers.Contains(userdetail.UserId) Then
                                lstrFieldValuesSkippedUsers.Add(userdetail.UserId)
                                Throw New Exception("Intenitionally raised to continue the loop :)")
                            End If
                        End If

                        ' Same skip rule as for the login id: the first null back office id for a
                        ' user id records it and abandons the row.
                        If drRow.Item(2) IsNot DBNull.Value Then
                            userdetail.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(drRow.Item(2))
                        Else
                            If Not lstrFieldValuesSkippedUsers.Contains(userdetail.UserId) Then
                                lstrFieldValuesSkippedUsers.Add(userdetail.UserId)
                                Throw New Exception("Intenitionally raised to continue the loop :)")
                            End If
                        End If
                        userdetail.FirstName = Utilities.LocalDbUtility.GetStringValue(drRow.Item(3))
                        userdetail.LastName = Utilities.LocalDbUtility.GetStringValue(drRow.Item(4))
                        userdetail.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(drRow.Item(10))
                        userdetail.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(drRow.Item(11))
                        userdetail.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(drRow.Item(12))

                        ' Looked up by column name rather than position; DBNull leaves
                        ' ParticipantCode at its default.
                        If drRow("ParticipantCode") IsNot Nothing Then
                            If drRow("ParticipantCode") IsNot DBNull.Value Then
                                userdetail.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(drRow("ParticipantCode"))
                            End If
                        End If

                        ' The three id lists are appended together so their indices stay aligned;
                        ' a CStr failure on a null here throws before the detail object is added.
                        Me.mobjSubUsersIds.Add(CStr(drRow.Item(0)))
                        Me.mobjSubUsersBackOfficeIds.Add(CStr(drRow.Item(2)))
                        Me.mobjSubUsersLoginIds.Add(CStr(drRow.Item(1)))

                        Me.mobjSubUsersSmartDetailWithName.Add(userdetail)
                        If drRow("IS_InstitutionClient") IsNot Nothing Then
                            If drRow("IS_InstitutionClient") IsNot DBNull.Value Then
                                ' Only an exact "Y" counts as an institution client; "y", "N" or
                                ' empty all leave the user out of that list.
                                If (drRow("IS_InstitutionClient") = "Y") Then
                                    Me.mobjInstrumentClients.Add(userdetail)
                                End If
                            End If
                        End If
                        ' Set for each fully processed row, so one good row is enough for the
                        ' method to return True.
                        blnRet = True
                    Catch ex As Exception
                        Logger.WriteLog("")
                    End Try
                Next

                Dim tr As System.IO.StreamReader = Nothing
                Try
                    ' The raw file is read only when some row was skipped, so this fallback costs
                    ' nothing in the common case.
                    If lstrFieldValuesSkippedUsers.Count > 0 Then
                        tr = New IO.StreamReader(mstrFilePath & "\Users.txt")
                        Dim lstrArray() As String
                        Dim str As String
                        Dim objUsrdtls As Utilities.UserDetails

                        ' The header line is read as well; it is processed only if its first field
                        ' is found in the skipped list.
                        While tr.Peek <> -1

                            str = tr.ReadLine()
                            ' The line is split on every comma, so a quoted value that contains a
                            ' comma shifts every later index.
                            lstrArray = str.Split(",")

                            str = lstrArray(0)

                            ' The comparison uses ArrayList.Contains, which calls Equals, so the
                            ' raw string id must equal the stored UserId value both in type and in
                            ' content.
                            If (lstrFieldValuesSkippedUsers.Contains(str)) Then

                                objUsrdtls = New Utilities.UserDetails
                                objUsrdtls.UserId = lstrArray(0)
                                ' Raw positions follow the file's physical order given by UserMsg:
                                ' login at 3, back office at 4, names at 1 and 2.
                                objUsrdtls.LoginId = lstrArray(3)
                                objUsrdtls.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(lstrArray(4))
                                objUsrdtls.FirstName = Utilities.LocalDbUtility.GetStringValue(lstrArray(1))
                                objUsrdtls.LastName = Utilities.LocalDbUtility.GetStringValue(lstrArray(2))
                                ' Positions 10 to 12 are read without a length check; a line with
                                ' fewer than 13 fields throws, and the outer Catch stops the
                                ' fallback for all remaining lines.
                                objUsrdtls.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(lstrArray(10))
                                objUsrdtls.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(lstrArray(11))

                                objUsrdtls.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(lstrArray(12))

                                ' Length - 1 >= 9 means at least 10 fields; participant code is
                                ' set only then. For a line "5,A,B,a1,BO1" (5 fields), this step
                                ' and the flag check below are both skipped.
                                If lstrArray.Length - 1 >= 9 Then
                                    objUsrdtls.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(lstrArray(9))
                                End If
                                Me.mobjSubUsersIds.Add(lstrArray(0))
                                Me.mobjSubUsersBackOfficeIds.Add(lstrArray(4))
                                mobjSubUsersSmartDetailWithName.Add(objUsrdtls)
                                Me.mobjSubUsersLoginIds.Add(lstrArray(3))
                                ' At least 9 fields are needed before position 8, the institution
                                ' flag, is compared with "Y".
                                If lstrArray.Length - 1 >= 8 Then
                                    If lstrArray(8) = "Y" Then
                                        Me.mobjInstrumentClients.Add(objUsrdtls)
                                    End If
                                End If
                            End If
                        End While
                    End If

                Catch ex As Exception
                    Logger.WriteLog("Error while fetching skipped users from the textfile.. " & ex.Message)
                    ' A failure in the fallback keeps whatever the database pass already loaded
                    ' and reports its result.
                    Return blnRet
                Finally
                    If tr IsNot Nothing Then
                        tr.Close()
                        tr = Nothing
                    End If
                End Try
                ' Returns from inside the outer Try; the outer Finally still runs and closes the
                ' connection and disposes the adapter.
                Return blnRet

            Catch ex As Exception
                'log Error
                Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
                Return blnRet
            Finally
                If mConnection IsNot Nothing Then

                    mConnection.Close()

                End If
                mConnection = Nothing

                If adp IsNot Nothing Then
                    adp.Dispose()
                End If
                If tblUsers IsNot Nothing Then
                    tblUsers = Nothing
                End If
            End Try
        End If

        ' Reached only when Users.txt does not exist, so the result is False and the lists are
        ' left unchanged.
        Return blnRet
    End Function

    ''' <summary>
    ''' Searches the file on every call with a four-branch prefix match on back office id, login id,
    ''' first name and last name, filtered by the institution flag when pblnCheckInstitutionalFlag
    ''' is True. Returns distinct UserDetails, Nothing on error, or a one-element array holding
    ''' Nothing when the file is missing.
    ''' </summary>
    Public Function FetchUsersForSmartSearch(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Utilities.UserDetails()

        Dim adp As OleDb.OleDbDataAdapter = Nothing

        Dim lobjds As New DataSet
        Dim lstrUserDetailWithName As New ArrayList
        Dim objUsrdtls As Utilities.UserDetails
        Dim lblnCheckDuplicateCriteria As New Hashtable
        If DoseFileExists() Then
            Dim lstrQuery As New System.Text.StringBuilder

            ' Only the column is upper-cased with UCASE, so callers must pass upper-case text for
            ' letters to match.
            lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(UsBackOfficeId) like   ? ")
            ' pblnSearch_InstitutionalClients matters only when this flag is True; otherwise both
            ' 'Y' and 'N' rows are returned.
            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            ' UNION removes rows that are identical across branches, so a user matching both login
            ' id and first name appears once.
            lstrQuery.Append(" Union ")

            lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(USLOGINID) like   ? ")
            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            lstrQuery.Append(" Union ")

            lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where UCASE(UsFirstName) like   ? ")
            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            lstrQuery.Append(" Union ")

            lstrQuery.Append(" Select UsId,USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode  from Users.txt where  UCASE(USLastName) like   ? ")
            If pblnCheckInstitutionalFlag Then
                If pblnSearch_InstitutionalClients Then
                    lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                Else
                    lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                End If
            End If

            ' The ORDER BY applies to the combined UNION result, so the output is sorted by back
            ' office id.
            lstrQuery.Append(" ORDER BY USBackOfficeid ")


            Try

                myConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")

                adp = New OleDb.OleDbDataAdapter(lstrQuery.ToString, myConnection)
                ' OLE DB parameters bind by position, not by name, so exactly four values are
                ' added to fill the four ? markers in order. For "AB", every branch gets "AB%", a
                ' prefix match.
                For lintParam As Integer = 1 To 4
                    adp.SelectCommand.Parameters.AddWithValue("@Search" & lintParam, pstrCharactersPressed & "%")
                Next
                ' The adapter opens and closes myConnection itself; the Finally block still closes
                ' it in case Fill fails partway.
                adp.Fill(lobjds, "Users")

                Dim drRow As DataRow

                For i As Integer = 0 To lobjds.Tables(0).Rows.Count - 1

                    drRow = lobjds.Tables(0).Rows(i)
                    objUsrdtls = New UserDetails
                    objUsrdtls.UserId = drRow.Item(0)
                    ' Assigned straight from the row without a DBNull check; a null login id
                    ' throws, and the Catch returns Nothing for the whole call.
                    objUsrdtls.LoginId = drRow.Item(1)
                    objUsrdtls.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(drRow.Item(2))
                    objUsrdtls.FirstName = Utilities.LocalDbUtility.GetStringValue(drRow.Item(3))
                    objUsrdtls.LastName = Utilities.LocalDbUtility.GetStringValue(drRow.Item(4))
                    objUsrdtls.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(drRow.Item(6))
                    objUsrdtls.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(drRow.Item(7))
                    objUsrdtls.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(drRow.Item(8))

                    If drRow("ParticipantCode") IsNot Nothing Then
                        If drRow("ParticipantCode") IsNot DBNull.Value Then
                            objUsrdtls.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(drRow("ParticipantCode"))
                        End If
                    End If

                    ' A second check on top of UNION: the Hashtable is keyed by ToString of the
                    ' detail, so any rows with the same ToString text are kept only once, the
                    ' first in sort order.
                    If Not lblnCheckDuplicateCriteria.Contains(objUsrdtls.ToString) Then
                        lblnCheckDuplicateCriteria.Add(objUsrdtls.ToString, objUsrdtls)
                        lstrUserDetailWithName.Add(objUsrdtls)
                    End If

                Next

                ' No match yields a zero-length array here, unlike the missing-file path below.
                Return CType(lstrUserDetailWithName.ToArray(GetType(UserDetails)), UserDetails())

            Catch ex As Exception
                'log Error
                Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
                ' Callers must handle three shapes: a filled or empty array, Nothing after an
                ' error, and a one-element array holding Nothing.
                Return Nothing
            Finally
                If myConnection IsNot Nothing Then

                    myConnection.Close()

                End If
                myConnection = Nothing

                If adp IsNot Nothing Then
                    adp.Dispose()
                End If
                If lobjds IsNot Nothing Then
                    lobjds = Nothing
                End If
            End Try
        End If
        ' Reached only when Users.txt is missing; the array has one element, which is Nothing, so
        ' its length is 1.
        Dim arrUsers(0) As Utilities.UserDetails
        Return arrUsers
    End Function

    ''' <summary>
    ''' Returns the largest user id in the file, or 0 when the file is missing, empty or unreadable.
    ''' </summary>
    Public Shared Function GetMAXUserIdUnderThisOwner() As Long

        Dim lstrQuery As New System.Text.StringBuilder
        Dim mcmdUser As OleDb.OleDbCommand
        Dim mConnection As OleDb.OleDbConnection = Nothing
        Dim lstrMaxId As String

        If DoseFileExists() Then

            Try

                ' Builds "SELECT MAX(<id field>) FROM Users.txt" with the id column name taken
                ' from Constants.UserBean.
                lstrQuery.Append("SELECT MAX(").Append(Constants.UserBean.f_Id).Append(") ").Append("FROM ").Append("Users.txt")

                mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                mConnection.Open()
                mcmdUser = mConnection.CreateCommand()
                mcmdUser.CommandText = lstrQuery.ToString
                Dim lstrId As Object = mcmdUser.ExecuteScalar()

                ' MAX over zero rows gives DBNull, which becomes "0" so the Long.Parse below
                ' succeeds.
                If lstrId Is DBNull.Value Then
                    lstrMaxId = "0"
                Else
                    lstrMaxId = CStr(lstrId)
                End If

            Catch ex As Exception
                lstrMaxId = "0"
            Finally
                If mConnection IsNot Nothing Then

                    mConnection.Close()
                    mConnection = Nothing
                End If

            End Try
            ' The parse runs outside the Try, so the conversion to Long is not covered by the
            ' Catch.
            Return Long.Parse(lstrMaxId)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Counts the data rows in Users.txt; the header line is not counted because HDR=YES. Returns 0
    ''' when the file is missing or the query fails.
    ''' </summary>
    Public Shared Function GetMAXUserCountInUserFile() As Long

        Dim lstrQuery As New System.Text.StringBuilder
        Dim mcmdUser As OleDb.OleDbCommand
        Dim mConnection As OleDb.OleDbConnection = Nothing
        Dim lstrCount As String

        If DoseFileExists() Then

            Try
                lstrQuery.Append("SELECT COUNT(*) ").Append("FROM ").Append("Users.txt")

                mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                mConnection.Open()
                mcmdUser = mConnection.CreateCommand()
                mcmdUser.CommandText = lstrQuery.ToString
                Dim lstrId As Object = mcmdUser.ExecuteScalar()

                If lstrId Is DBNull.Value Then
                    lstrCount = "0"
                Else
                    lstrCount = CStr(lstrId)
                End If

            Catch ex As Exception
                lstrCount = "0"
            Finally
                If mConnection IsNot Nothing Then

                    mConnection.Close()
                    mConnection = Nothing
                End If

            End Try
            Return Long.Parse(lstrCount)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Loads every row into dctUserColl, keyed by user id, unless the file holds more rows than
    ''' MaxUserInColl allows. The MaxUserInColl setter calls it with default arguments, so the
    ''' filter branch is not taken from there.
    ''' </summary>
    Private Sub FillUserCollection(Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False)

        ' Acts as a cap: with MaxUserInColl = 500 and 800 rows, it exits and dctUserColl stays as
        ' it was, possibly Nothing; with 800 and 500 rows, the load continues.
        If MaxUserInColl < GetMAXUserCountInUserFile() Then
            Exit Sub
        End If

        If dctUserColl Is Nothing Then
            dctUserColl = New Dictionary(Of Long, UserDetails)
        End If

        ' Reloads only when the cached count differs from the file's row count. The count is
        ' queried again here, which opens a second connection.
        If dctUserColl.Count <> GetMAXUserCountInUserFile() Then

            If DoseFileExists() Then
                Dim lstrQuery As New System.Text.StringBuilder

                lstrQuery.Append("Select USID, USLOGINID,USBackOfficeId,USFirstName,USLastName,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode from Users.txt ")

                If pblnCheckInstitutionalFlag Then
                    lstrQuery.Append(" where ( ")
                    If pblnSearch_InstitutionalClients Then
                        lstrQuery.Append(" and  IS_InstitutionClient = 'Y' ")
                    Else
                        lstrQuery.Append(" and  IS_InstitutionClient = 'N' ")
                    End If
                    lstrQuery.Append(" ) ")
                End If

                Dim lstrSQLQuery As String = lstrQuery.ToString

                If lstrSQLQuery.Trim.Length > 0 Then

                    Dim mConnection As OleDb.OleDbConnection = Nothing
                    Dim lCmd As OleDb.OleDbCommand = Nothing
                    Dim dr As OleDb.OleDbDataReader = Nothing

                    Try

                        mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                        mConnection.Open()

                        lCmd = mConnection.CreateCommand()
                        lCmd.CommandText = lstrSQLQuery


                        ' A forward-only reader streams rows one at a time instead of filling a
                        ' DataTable.
                        dr = lCmd.ExecuteReader
                        While dr.Read

                            Dim lUser As New UserDetails

                            Try

                                ' dr(0) is assigned as it comes; a value that cannot convert to
                                ' UserId's type throws, and the per-row Catch drops that row.
                                lUser.UserId = dr(0)
                                lUser.LoginId = dr(1)
                                lUser.BackOfficeId = Utilities.LocalDbUtility.GetStringValue(dr(2))
                                lUser.FirstName = Utilities.LocalDbUtility.GetStringValue(dr(3))
                                lUser.LastName = Utilities.LocalDbUtility.GetStringValue(dr(4))
                                lUser.OFSCATEGORY = Utilities.LocalDbUtility.GetStringValue(dr(6))
                                lUser.OFSCPCODE = Utilities.LocalDbUtility.GetStringValue(dr(7))
                                lUser.OFSCUSTODIANCODE = Utilities.LocalDbUtility.GetStringValue(dr(8))


                                If dr("ParticipantCode") IsNot Nothing Then
                                    If dr("ParticipantCode") IsNot DBNull.Value Then
                                        lUser.ParticipantCode = Utilities.LocalDbUtility.GetStringValue(dr("ParticipantCode"))
                                    End If
                                End If

                                ' Dictionary.Add throws on a duplicate key. The empty Catch drops
                                ' that row, so an id repeated in the file, or already cached from
                                ' an earlier load, keeps its first entry.
                                dctUserColl.Add(lUser.UserId, lUser)
                            Catch ex As Exception

                            End Try

                        End While

                    Catch ex As Exception
                        ' Compares the exact message text; every other failure is logged and
                        ' leaves dctUserColl with whatever rows were read so far.
                        If ex.Message.ToString <> "Thread was being aborted" Then
                            Logger.WriteLog("Error while fetching users from the textfile.. " & ex.Message)
                        End If

                    Finally

                        If dr IsNot Nothing Then
                            dr.Close()
                        End If

                        If mConnection IsNot Nothing Then
                            mConnection.Close()
                        End If

                        If lCmd IsNot Nothing Then
                            lCmd = Nothing
                        End If

                    End Try

                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Filters the cached dctUserColl in memory by prefix on login id, first name or last name;
    ''' back office id is not searched. pblnSearch_InstitutionalClients and
    ''' pblnCheckInstitutionalFlag are not used in the filter.
    ''' </summary>
    Public Function FetchUsersForLinq(ByVal pstrCharactersPressed As String, Optional ByVal pblnSearch_InstitutionalClients As Boolean = False, Optional ByVal pblnCheckInstitutionalFlag As Boolean = False) As Utilities.UserDetails()

        If dctUserColl IsNot Nothing Then
            ' VB Like treats "*" as any run of characters, so "Jo" & "*" matches "John" and "Jo".
            ' Characters such as ?, # and [ in the typed text act as pattern symbols.
            Dim larrUsersAfterLINQ As ArrayList = New ArrayList((From lcls In dctUserColl Where (lcls.Value.LoginId Like pstrCharactersPressed & "*" Or lcls.Value.FirstName Like pstrCharactersPressed & "*" Or lcls.Value.LastName Like pstrCharactersPressed & "*") Select lcls.Value).ToList())

            ' An empty match list goes to the fallback below rather than returning a zero-length
            ' array.
            If larrUsersAfterLINQ.Count > 0 Then
                Return CType(larrUsersAfterLINQ.ToArray(GetType(UserDetails)), UserDetails())
            End If
        End If

        ' Returned when nothing matches or dctUserColl is still Nothing: one element, which is
        ' Nothing.
        Dim arrUsers(0) As Utilities.UserDetails
        Return arrUsers
    End Function

    ''' <summary>
    ''' Returns the user id for a back office id matched without regard to case, or "" when the file
    ''' is missing or the query fails.
    ''' </summary>
    Public Shared Function GetUserId(ByVal pstrUserBackOfficeId As String) As String
        If DoseFileExists() Then
            Dim mConnection As OleDb.OleDbConnection = Nothing
            Try

                mConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mstrFilePath & "\" & ";Extended Properties=""text;HDR=YES;FMT=Delimited""")
                mConnection.Open()
                Dim mcmdUser As OleDb.OleDbCommand
                mcmdUser = mConnection.CreateCommand()
                Dim lstrSQLQuery As String = "Select Usid From Users.txt where UCASE( UsBackOfficeId ) = ?"
                mcmdUser.CommandText = lstrSQLQuery
                ' The input is trimmed and upper-cased to match UCASE on the column; a Nothing
                ' argument throws inside the Try, so the method returns "".
                mcmdUser.Parameters.AddWithValue("@BackOfficeId", pstrUserBackOfficeId.Trim.ToUpper)

                ' ExecuteScalar returns the first column of the first matching row, so with
                ' duplicate back office ids only one id comes back; with no match it returns
                ' Nothing.
                Return mcmdUser.ExecuteScalar()

            Catch ex As Exception
                Return ""
            Finally

                If mConnection IsNot Nothing Then

                    mConnection.Close()
                    mConnection = Nothing
                End If

            End Try
        End If
        Return ""
    End Function

#End Region


End Class
