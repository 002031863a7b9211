' Reads user records from a per-user delimited text file, Users.txt, through the Jet OLE DB text
' driver and turns them into ClientMastersInfo objects held in a ClientMastersHash keyed by user
' ID. Constructing the controller sets the shared folder path, builds the status and type name
' tables, then loads every row into the shared collection. The shared query methods reuse that
' path and those tables, turning numeric status and type codes into display names when reading and
' names back into codes when filtering. Each query checks for the file first, opens its own
' connection and closes it in Finally, and errors are logged rather than rethrown.
#Region " Imports "
Imports System.Text

Imports Constants
Imports Infrastructure
Imports CommonDialog
#End Region


Public Class ClientMastersController

#Region " Class level constants "

#End Region

#Region " Class level variables "
    ''' <summary>
    ''' Shared result of the last full load, keyed by USID; replaced with a fresh empty table each
    ''' time GetClientMastersInfo finds the file, and returned as far as it was filled when that
    ''' load fails partway.
    ''' </summary>
    Public Shared mobjClientMastersCollection As ClientMastersHash

    Private mlngUserID As Long

    ''' <summary>
    ''' Display names indexed by numeric code, e.g. mstrUserStatusArray(USER_Status_Active) is
    ''' "ACTIVE"; both tables are filled only by the constructor, so the shared methods rely on a
    ''' controller having been created first.
    ''' </summary>
    Private Shared mstrUserTypeArray As String()
    Private Shared mstrUserStatusArray As String()

    ''' <summary>
    ''' Folder that holds Users.txt; being shared, each new controller overwrites it for every
    ''' caller.
    ''' </summary>
    Private Shared mstrFilePath As String

#End Region

#Region " Constructor "

    Public Sub New(ByVal plngUserID As Long)
        mlngUserID = plngUserID

        ' The folder name comes from the logged-in user's ID in gobjUtilityLoginDetails, not from
        ' plngUserID; the name tables must be built before GetClientMastersInfo because it maps
        ' codes through them.
        mstrFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId
        LoadStatusNames()
        LoadTypeNames()

        GetClientMastersInfo()
    End Sub

#End Region

#Region " Methods "


    ''' <summary>
    ''' Every query calls this first and, when it is False, shows a download prompt and returns
    ''' Nothing without opening a connection.
    ''' </summary>
    Private Shared Function DoseFileExists() As Boolean
        If System.IO.File.Exists(mstrFilePath & "/" & "Users.txt") Then
            DoseFileExists = True
        Else
            DoseFileExists = False
        End If
    End Function

    ''' <summary>
    ''' Wraps a column name in brackets for Jet SQL, doubling any closing bracket so the name cannot
    ''' end the quoting early, e.g. "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Shared Function QuoteColumnName(ByVal pstrColumnName As String) As String
        Return "[" & Replace(pstrColumnName, "]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value stays inside its '...' literal, e.g. "O'Neil" becomes
    ''' "O''Neil".
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal pstrValue As String) As String
        Return Replace(pstrValue, "'", "''")
    End Function

    ''' <summary>
    ''' Reloads every row of Users.txt into the shared collection and returns it; returns Nothing
    ''' only when the file is missing, and after an exception returns the shared collection as far
    ''' as it was filled.
    ''' </summary>
    Public Shared Function GetClientMastersInfo() As ClientMastersHash

        Dim oConnection As OleDb.OleDbConnection = Nothing
        Dim oCommand As OleDb.OleDbCommand
        Dim oReader As OleDb.OleDbDataReader = Nothing
        Dim objClientMastersInfo As ClientMastersInfo
        Dim mblnDoseFileExists As Boolean


        Try
            mblnDoseFileExists = DoseFileExists()

            If mblnDoseFileExists Then

                ' Both branches end with a fresh empty collection, so rows from an earlier load
                ' never survive a reload.
                If Not mobjClientMastersCollection Is Nothing Then
                    mobjClientMastersCollection = Nothing
                    mobjClientMastersCollection = New ClientMastersHash
                Else
                    mobjClientMastersCollection = New ClientMastersHash
                End If

                ' With the Jet text driver the Data Source is the folder and the file name acts as
                ' the table; HDR=YES makes the first line supply the column names that the
                ' UserBean field constants look up.
                oConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                oConnection.Open()
                oCommand = oConnection.CreateCommand
                Dim mstrSQL As String = "Select * from " & "Users.txt"
                oCommand.CommandText = mstrSQL
                oReader = oCommand.ExecuteReader
                If Not oReader Is Nothing Then
                    While oReader.Read
                        objClientMastersInfo = New ClientMastersInfo

                        ' Each field is copied only when not DBNull, so an empty field leaves the
                        ' property at its default, 0 for USID and Nothing for the strings.
                        If Not oReader(UserBean.f_Id) Is DBNull.Value Then
                            objClientMastersInfo.USID = oReader(UserBean.f_Id)
                        End If

                        If Not oReader(UserBean.f_LoginId) Is DBNull.Value Then
                            objClientMastersInfo.USLoginID = oReader(UserBean.f_LoginId)
                        End If

                        If Not oReader(UserBean.f_BackOfficeId) Is DBNull.Value Then
                            objClientMastersInfo.USBackOfficeID = oReader(UserBean.f_BackOfficeId)
                        End If

                        If Not oReader(UserBean.f_FirstName) Is DBNull.Value Then
                            objClientMastersInfo.FirstName = oReader(UserBean.f_FirstName)
                        End If

                        If Not oReader(UserBean.f_LastName) Is DBNull.Value Then
                            objClientMastersInfo.LastName = oReader(UserBean.f_LastName)
                        End If

                        If Not oReader(UserBean.f_Status) Is DBNull.Value Then
                            ' The stored status code is used as an index into the name table, so a
                            ' row whose status equals USER_Status_Suspended gets "SUSPENDED"
                            ' rather than the number.
                            objClientMastersInfo.USstatus = mstrUserStatusArray(oReader(UserBean.f_Status))

                        End If

                        If Not oReader(UserBean.f_Type) Is DBNull.Value Then
                            objClientMastersInfo.USType = mstrUserTypeArray(oReader(UserBean.f_Type))

                        End If

                        If Not oReader(UserBean.f_CreatedAt) Is DBNull.Value Then
                            objClientMastersInfo.USCreatedAt = oReader(UserBean.f_CreatedAt)
                        End If

                        ' Only the first row for a given ID is kept; later rows with the same ID,
                        ' including several rows with a blank ID that all get key 0, are dropped
                        ' without notice.
                        If mobjClientMastersCollection.ContainsKey(objClientMastersInfo.USID) = False Then
                            mobjClientMastersCollection.Add(objClientMastersInfo.USID, objClientMastersInfo)
                        End If

                    End While

                End If

                ' The Finally block still runs after this Return and closes the connection and
                ' reader.
                Return mobjClientMastersCollection
            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If

        Catch ex As Exception
            ' The exception is only logged; execution continues past Finally and returns the
            ' shared collection as far as it was filled.
            Logger.WriteLog("Error in ClientMasterForm forFunction GetClientMastersInfo: " & ex.Message)
        Finally
            If oConnection IsNot Nothing Then
                oConnection.Close()
                oConnection = Nothing
            End If

            If oReader IsNot Nothing Then
                oReader.Close()
                oReader = Nothing
            End If

            oCommand = Nothing
        End Try
        Return mobjClientMastersCollection
    End Function

    ''' <summary>
    ''' Returns the distinct non-null values of one column, sorted ascending, as strings; status and
    ''' type codes are turned into their names, so those lists follow code order rather than
    ''' alphabetical order. Returns Nothing when the file is missing or any error occurs.
    ''' </summary>
    Public Shared Function GetColumnDetailsInArray(ByVal pstrColumnName As String) As String()
        Dim pstrArray As String() = Nothing
        Dim oConnection As OleDb.OleDbConnection = Nothing
        Dim oCommand As OleDb.OleDbCommand
        Dim oReader As OleDb.OleDbDataReader = Nothing
        Dim mblnDoseFileExists As Boolean


        Try
            mblnDoseFileExists = DoseFileExists()

            If mblnDoseFileExists Then

                ' The column name is bracket-quoted in the SQL but read back from the reader below
                ' by its plain name.
                Dim mstrSQL As String = "Select  DISTINCT " & QuoteColumnName(pstrColumnName) & " from " & "Users.txt" & " ORDER BY " & QuoteColumnName(pstrColumnName) & " asc"

                oConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                          "Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                oConnection.Open()

                oCommand = oConnection.CreateCommand
                oCommand.CommandType = CommandType.Text
                oCommand.CommandText = mstrSQL
                oReader = oCommand.ExecuteReader

                Dim arlString As New ArrayList
                While oReader.Read
                    If Not oReader(pstrColumnName) Is DBNull.Value Then
                        ' Column names are compared case-insensitively, so "status" and "STATUS"
                        ' both pick the code-to-name mapping when they match UserBean.f_Status.
                        If UCase(pstrColumnName) = UCase(UserBean.f_Status) Then
                            arlString.Add(mstrUserStatusArray(oReader(pstrColumnName)))

                        ElseIf UCase(pstrColumnName) = UCase(UserBean.f_Type) Then

                            arlString.Add(mstrUserTypeArray(oReader(pstrColumnName)))

                        Else
                            ' Any other column is returned in its text form.
                            arlString.Add(CStr(oReader(pstrColumnName)))

                        End If

                    End If

                End While
                ' DBNull values were skipped, so the array can be shorter than the number of
                ' distinct values the query returned; no rows gives an empty array, not Nothing.
                pstrArray = arlString.ToArray(GetType(String))
                Return pstrArray

            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If

        Catch ex As Exception
            ' pstrArray is assigned only just before the successful Return, so after an error the
            ' final Return gives Nothing.
            Logger.WriteLog("Error in ClientMasterForm forFunction GetColumnDetailsInArray: " & ex.Message)
        Finally
            If oConnection IsNot Nothing Then
                oConnection.Close()
                oConnection = Nothing
            End If

            If oReader IsNot Nothing Then
                oReader.Close()
                oReader = Nothing
            End If

            oCommand = Nothing
        End Try
        Return pstrArray

    End Function

    ''' <summary>
    ''' Searches Users.txt with one prefix LIKE condition per non-blank argument and returns the
    ''' matches in a new collection keyed by USID, leaving the shared collection untouched;
    ''' all-blank arguments return every row. Returns Nothing when the file is missing or the query
    ''' fails.
    ''' </summary>
    Public Shared Function SearchClientMaster(ByVal pstrLoginId As String, ByVal pstrBackofficeId As String, ByVal pstrFirstName As String, ByVal pstrLastName As String, _
                                        ByVal pstrUSstatus As String, ByVal pstrUSType As String, ByVal pstrUSCreatedAt As String) As ClientMastersHash

        Dim objQuery As New StringBuilder
        Dim oConnection As OleDb.OleDbConnection = Nothing
        Dim oCommand As OleDb.OleDbCommand
        Dim oReader As OleDb.OleDbDataReader = Nothing
        Dim objClientMastersCollection As ClientMastersHash = Nothing
        Dim objClientMastersInfo As ClientMastersInfo
        Dim mblnDoseFileExists As Boolean

        Try
            mblnDoseFileExists = DoseFileExists()

            If mblnDoseFileExists Then

                objQuery.Append("SELECT *  FROM " & "Users.txt ")
                ' The always-true 1 = 1 lets every filter below be appended with a leading AND,
                ' whatever subset of arguments is given.
                objQuery.Append(" WHERE 1 = 1 ")

                If Not pstrLoginId Is Nothing AndAlso pstrLoginId.Trim.Length > 0 Then
                    ' Prefix match with quotes doubled: a login ID of "ab" adds a LIKE 'ab%' test
                    ' on the login column, while Nothing, empty or whitespace-only arguments add
                    ' no condition.
                    objQuery.Append(" AND " & UserBean.f_LoginId & " LIKE '" & EscapeSqlLiteral(pstrLoginId) & "%' ")
                End If
                If Not pstrBackofficeId Is Nothing AndAlso pstrBackofficeId.Trim.Length > 0 Then
                    objQuery.Append(" AND " & UserBean.f_BackOfficeId & " LIKE '" & EscapeSqlLiteral(pstrBackofficeId) & "%' ")
                End If
                If Not pstrFirstName Is Nothing AndAlso pstrFirstName.Trim.Length > 0 Then
                    objQuery.Append(" AND " & UserBean.f_FirstName & " LIKE '" & EscapeSqlLiteral(pstrFirstName) & "%' ")
                End If
                If Not pstrLastName Is Nothing AndAlso pstrLastName.Trim.Length > 0 Then
                    objQuery.Append(" AND " & UserBean.f_LastName & " LIKE '" & EscapeSqlLiteral(pstrLastName) & "%' ")
                End If
                If Not pstrUSstatus Is Nothing AndAlso pstrUSstatus.Trim.Length > 0 Then
                    ' The status name is translated back into its numeric code; an unknown name
                    ' adds the always-false 1 = 0 so the search returns no rows instead of
                    ' ignoring the filter. For example "in active" matches "IN ACTIVE", and the
                    ' code USER_Status_InActive, as text, becomes the LIKE prefix.
                    If GetUSstatusValue(pstrUSstatus).Length = 0 Then
                        objQuery.Append(" AND 1 = 0 ")
                    Else
                        objQuery.Append(" AND " & UserBean.f_Status & " LIKE '" & GetUSstatusValue(pstrUSstatus) & "%' ")
                    End If
                End If

                If Not pstrUSType Is Nothing AndAlso pstrUSType.Trim.Length > 0 Then
                    ' The type filter follows the same rule, using the index of the matching entry
                    ' in the type name table.
                    If GetUSTypeValue(pstrUSType).Length = 0 Then
                        objQuery.Append(" AND 1 = 0 ")
                    Else
                        objQuery.Append(" AND " & UserBean.f_Type & " LIKE '" & GetUSTypeValue(pstrUSType) & "%' ")
                    End If
                End If
                If Not pstrUSCreatedAt Is Nothing AndAlso pstrUSCreatedAt.Trim.Length > 0 Then
                    ' USCreatedAt is matched as text, so the argument must begin the stored value
                    ' exactly as it is written in the file.
                    objQuery.Append(" AND " & UserBean.f_CreatedAt & " LIKE '" & EscapeSqlLiteral(pstrUSCreatedAt) & "%' ")
                End If

                oConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                              "Data Source=" & mstrFilePath & "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                oConnection.Open()
                oCommand = oConnection.CreateCommand
                oCommand.CommandType = CommandType.Text
                oCommand.CommandText = objQuery.ToString
                oReader = oCommand.ExecuteReader

                ' Created only after the reader opened, so a failure before this point leaves the
                ' result Nothing.
                objClientMastersCollection = New ClientMastersHash

                While oReader.Read
                    objClientMastersInfo = New ClientMastersInfo

                    If Not oReader(UserBean.f_Id) Is DBNull.Value Then
                        objClientMastersInfo.USID = oReader(UserBean.f_Id)
                    End If

                    If Not oReader(UserBean.f_LoginId) Is DBNull.Value Then
                        objClientMastersInfo.USLoginID = oReader(UserBean.f_LoginId)
                    End If

                    If Not oReader(UserBean.f_BackOfficeId) Is DBNull.Value Then
                        objClientMastersInfo.USBackOfficeID = oReader(UserBean.f_BackOfficeId)
                    End If

                    If Not oReader(UserBean.f_FirstName) Is DBNull.Value Then
                        objClientMastersInfo.FirstName = oReader(UserBean.f_FirstName)
                    End If

                    If Not oReader(UserBean.f_LastName) Is DBNull.Value Then
                        objClientMastersInfo.LastName = oReader(UserBean.f_LastName)
                    End If

                    If Not oReader(UserBean.f_Status) Is DBNull.Value Then
                        objClientMastersInfo.USstatus = mstrUserStatusArray(oReader(UserBean.f_Status))

                    End If

                    If Not oReader(UserBean.f_Type) Is DBNull.Value Then
                        objClientMastersInfo.USType = mstrUserTypeArray(oReader(UserBean.f_Type))

                    End If

                    If Not oReader(UserBean.f_CreatedAt) Is DBNull.Value Then
                        objClientMastersInfo.USCreatedAt = oReader(UserBean.f_CreatedAt)
                    End If

                    ' As in the full load, the first row per ID wins and later duplicates are
                    ' skipped.
                    If objClientMastersCollection.ContainsKey(objClientMastersInfo.USID) = False Then
                        objClientMastersCollection.Add(objClientMastersInfo.USID, objClientMastersInfo)
                    End If

                End While


                Return objClientMastersCollection
            Else
                MyMessage.Show("Please Download The Users First.", gstrMyTitle, "View Client Master.", CustomDialogIcons.Information)
                Return Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ClientMasterForm for Function SearchClientMaster: " & ex.Message)
            ' Clearing the result makes the final Return give Nothing, the same value a missing
            ' file produces.
            objClientMastersCollection = Nothing
        Finally
            If oConnection IsNot Nothing Then
                oConnection.Close()
                oConnection = Nothing
            End If

            If oReader IsNot Nothing Then
                oReader.Close()
                oReader = Nothing
            End If

            oCommand = Nothing
        End Try
        Return objClientMastersCollection

    End Function

    ''' <summary>
    ''' The upper bound NO_OF_USER_STATUS + 1 gives NO_OF_USER_STATUS + 2 slots, and codes without a
    ''' name stay Nothing. This instance method writes the shared table, rebuilding it for every
    ''' controller.
    ''' </summary>
    Private Sub LoadStatusNames()
        ReDim mstrUserStatusArray(Constants.UserBean.NO_OF_USER_STATUS + 1)

        mstrUserStatusArray(Constants.UserBean.USER_Status_Active) = "ACTIVE"
        mstrUserStatusArray(Constants.UserBean.USER_Status_InActive) = "IN ACTIVE"
        mstrUserStatusArray(Constants.UserBean.USER_Status_Suspended) = "SUSPENDED"
    End Sub

    ''' <summary>
    ''' ReDim with 12 allocates indexes 0 through 12; only the five USER_TYPE slots get names and
    ''' the rest stay Nothing.
    ''' </summary>
    Private Sub LoadTypeNames()
        ReDim mstrUserTypeArray(12)

        mstrUserTypeArray(Constants.UserBean.USER_TYPE_NORMAL) = "NORMAL USER"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_EMPLOYEE) = "EMPLOYEE"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_ADMINISTRATOR) = "ADMIN"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_NRI) = "NRI"
        mstrUserTypeArray(Constants.UserBean.USER_TYPE_PROFILE) = "PROFILE"
    End Sub

    ''' <summary>
    ''' Case-insensitive linear search of the status name table that returns the matching index
    ''' converted to text, or an empty string when the name is blank, not found or the search
    ''' throws; SearchClientMaster treats that empty string as an unknown name.
    ''' </summary>
    Private Shared Function GetUSstatusValue(ByVal pstrUSstatusName As String) As String

        Try

            Dim i As Integer

            ' VB string comparison treats Nothing as equal to an empty string, so a Nothing
            ' argument also returns an empty string.
            If pstrUSstatusName <> String.Empty Then

                For i = 0 To mstrUserStatusArray.Length - 1

                    If UCase(mstrUserStatusArray(i)) = UCase(pstrUSstatusName) Then
                        ' The first matching index wins, and returning the Integer from a String
                        ' function converts it, e.g. index 2 becomes "2".
                        Return i
                    End If

                Next

                Return String.Empty

            End If

            Return String.Empty


        Catch ex As Exception
            Return String.Empty
        End Try

    End Function


    ''' <summary>
    ''' Same search as GetUSstatusValue over the type name table, so "admin" yields the
    ''' USER_TYPE_ADMINISTRATOR index as text.
    ''' </summary>
    Private Shared Function GetUSTypeValue(ByVal pstrUSTypeName As String) As String

        Try

            Dim i As Integer

            If pstrUSTypeName <> String.Empty Then

                For i = 0 To mstrUserTypeArray.Length - 1

                    If UCase(mstrUserTypeArray(i)) = UCase(pstrUSTypeName) Then
                        Return i
                    End If

                Next

                Return String.Empty

            End If

            Return String.Empty

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function


#End Region


End Class
