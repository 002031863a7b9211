' Saves and loads market watch token rows in the MarketWatchTokens table of a local SQLite
' database, with one instance holding one row. Callers pass an open SQLiteConnection to the shared
' methods. These methods build SQL text, run it through a command on that connection, and report
' the outcome as a Boolean; the Boolean methods turn any caught exception into False. AddToken
' gives a row a new Id and row state 1, EditToken rewrites a row by its Id and increments its row
' state, and GetTokens loads one market watch's rows through SetTokenData. The delete and
' row-number methods change the table directly, matching rows by Id, market watch, token or row
' number.
Imports System.Windows.Forms
Imports System.Drawing
Imports CommonDialog

Imports Utilities.LocalDbUtility
Imports Constants.ApplicationConstants
Imports Constants
Imports Finisar.SQLite
Imports InheritedList
Namespace LocalMarketWatch
''' <summary>
''' Each instance mirrors one MarketWatchTokens row. Only the fields that have properties are filled
''' in by SetTokenData, so the creator, date and extra-field members of a loaded token keep their
''' default values.
''' </summary>
Public Class MarketWatchToken
    ''' <summary>
    ''' Row state of a stored token; GetTokens reads only tokens whose state is above 0.
    ''' </summary>
    Public Enum RowStates
        IsNewRow = 1
    End Enum

    ''' <summary>
    ''' Positions used by AddToken for its parallel column and value arrays. They start at 1, so
    ''' slot 0 of each array is never filled, and SIZE equals the last position.
    ''' </summary>
    Public Enum MWTAdd
        MWTID = 1
        MWTMWID = 2
        MWTRowNo = 3
        MWTLegId = 4
        MWTEXID = 5
        MWTSegmentId = 6
        MWTToken = 7
        MWNSEToken = 8
        MWBSEToken = 9
        MWTCreatedBy = 10
        MWTCreatedAt = 11
        MWTLastUpdatedBy = 12
        MWTLastUpdatedAt = 13
        MWTFIELD1 = 14
        MWTFIELD2 = 15
        MWTFIELD3 = 16
        MWTFIELD4 = 17
        MWTROWSTATE = 18

        ''' <summary>
        ''' SIZE is used as the array upper bound, giving 19 slots (0 to 18), and it is also passed
        ''' to GetInsertQuery.
        ''' </summary>
        SIZE = 18

    End Enum

    ''' <summary>
    ''' Positions used by EditToken. The created-by and created-at columns are left out, so an
    ''' update never changes them, and the remaining entries are renumbered down to 16.
    ''' </summary>
    Public Enum MWTEdit
        MWTID = 1
        MWTMWID = 2
        MWTRowNo = 3
        MWTLegId = 4
        MWTEXID = 5
        MWTSegmentId = 6
        MWTToken = 7
        MWNSEToken = 8
        MWBSEToken = 9
        MWTLastUpdatedBy = 10
        MWTLastUpdatedAt = 11
        MWTFIELD1 = 12
        MWTFIELD2 = 13
        MWTFIELD3 = 14
        MWTFIELD4 = 15
        MWTROWSTATE = 16

        ''' <summary>
        ''' With a bound of 16, EditToken's arrays have slots 0 to 16, and only slots 1 to 16 are
        ''' filled.
        ''' </summary>
        SIZE = 16

    End Enum

#Region " Data Members"
    Private mintId As Integer
    Private mintMarketWatchId As Integer
    Private mintRowNumber As Integer
    Private mintLegId As Integer
    Private mintExchangeId As Integer
    Private mintSegmentId As Integer
    Private mintToken As Integer
    Private mintNseToken As Integer
    Private mintZalvitroToken As Integer
    ''' <summary>
    ''' The members from here to mstrField4 have no property. AddToken and EditToken read them when
    ''' writing a row, but nothing shown in this class ever sets them.
    ''' </summary>
    Private mintCreatedBy As Integer
    Private mdtCreatedAt As Date
    Private mintLastUpdatedBy As Integer
    Private mdtLastUpdatedAt As Date
    Private mintField1 As Integer
    Private mdtField2 As Date
    Private mstrField3 As String
    Private mstrField4 As String
    Private mintRowState As Integer

#End Region

#Region " Properties "
    Public Property Id() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal value As Integer)
            mintId = value
        End Set
    End Property

    Public Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
        Set(ByVal value As Integer)
            mintMarketWatchId = value
        End Set
    End Property

    Public Property RowNumber() As Integer
        Get
            Return mintRowNumber
        End Get
        Set(ByVal value As Integer)
            mintRowNumber = value
        End Set
    End Property

    Public Property LegId() As Integer
        Get
            Return mintLegId
        End Get
        Set(ByVal value As Integer)
            mintLegId = value
        End Set
    End Property

    Public Property ExchangeId() As Integer
        Get
            Return mintExchangeId
        End Get
        Set(ByVal value As Integer)
            mintExchangeId = value
        End Set
    End Property

    Public Property SegmentId() As Integer
        Get
            Return mintSegmentId
        End Get
        Set(ByVal value As Integer)
            mintSegmentId = value
        End Set
    End Property

    Public Property Token() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal value As Integer)
            mintToken = value
        End Set
    End Property

    ''' <summary>
    ''' AddToken does not read this value, and SetTokenData does not fill it; the stored row state
    ''' is managed only by the SQL that AddToken and EditToken generate.
    ''' </summary>
    Public Property RowState() As Integer
        Get
            Return mintRowState
        End Get
        Set(ByVal value As Integer)
            mintRowState = value
        End Set
    End Property

    Public Property NSETOKEN() As Integer
        Get
            Return mintNseToken
        End Get
        Set(ByVal value As Integer)
            mintNseToken = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by mintZalvitroToken, which is saved to and loaded from the f_MwZalvitroToken column.
    ''' </summary>
    Public Property BSETOKEN() As Integer
        Get
            Return mintZalvitroToken
        End Get
        Set(ByVal value As Integer)
            mintZalvitroToken = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Inserts every token in the collection through AddToken, which gives each token a new Id. The
    ''' Boolean that AddToken returns is not checked, so a True result only means the loop finished
    ''' without an exception escaping.
    ''' </summary>
    Public Shared Function AddTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjTokens IsNot Nothing Then
            Try
                Dim lobjToken As MarketWatchToken

                For Each lobjToken In pobjTokens
                    AddToken(pobjConnection, lobjToken)
                Next

                Return True

            Catch ex As Exception
                Return False
            Finally

            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Inserts one row and stores the new Id on pobjToken. A token that already has an Id still
    ''' gets a fresh Id and a second row. Returns False, without setting an Id, if either argument
    ''' is Nothing or if anything in the try block throws.
    ''' </summary>
    Public Shared Function AddToken(ByRef pobjConnection As SQLiteConnection, ByRef pobjToken As MarketWatchToken) As Boolean
        If (pobjConnection IsNot Nothing AndAlso pobjToken IsNot Nothing) Then

            Dim lintNewId As Integer

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String
            ' Column names and SQL value text are kept in two arrays indexed by the same MWTAdd
            ' position, so each name lines up with its value.
            Dim lstrColumns(MWTAdd.SIZE) As String

            Dim lstrValues(MWTAdd.SIZE) As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrColumns(MWTAdd.MWTID) = MarketWatchTokenBean.f_Id
                lstrColumns(MWTAdd.MWTMWID) = MarketWatchTokenBean.f_MwId
                lstrColumns(MWTAdd.MWTRowNo) = MarketWatchTokenBean.f_RowNo
                lstrColumns(MWTAdd.MWTLegId) = MarketWatchTokenBean.f_LegId
                lstrColumns(MWTAdd.MWTEXID) = MarketWatchTokenBean.f_ExId
                lstrColumns(MWTAdd.MWTSegmentId) = MarketWatchTokenBean.f_SegmentId
                lstrColumns(MWTAdd.MWTToken) = MarketWatchTokenBean.f_Token
                lstrColumns(MWTAdd.MWNSEToken) = MarketWatchTokenBean.f_MwNseToken
                lstrColumns(MWTAdd.MWBSEToken) = MarketWatchTokenBean.f_MwZalvitroToken
                lstrColumns(MWTAdd.MWTCreatedBy) = MarketWatchTokenBean.f_CreatedBy
                lstrColumns(MWTAdd.MWTCreatedAt) = MarketWatchTokenBean.f_CreatedAt
                lstrColumns(MWTAdd.MWTLastUpdatedBy) = MarketWatchTokenBean.f_LastUpdatedBy
                lstrColumns(MWTAdd.MWTLastUpdatedAt) = MarketWatchTokenBean.f_LastUpdatedAt
                lstrColumns(MWTAdd.MWTFIELD1) = MarketWatchTokenBean.f_Field1
                lstrColumns(MWTAdd.MWTFIELD2) = MarketWatchTokenBean.f_Field2
                lstrColumns(MWTAdd.MWTFIELD3) = MarketWatchTokenBean.f_Field3
                lstrColumns(MWTAdd.MWTFIELD4) = MarketWatchTokenBean.f_Field4
                lstrColumns(MWTAdd.MWTROWSTATE) = MarketWatchTokenBean.f_RowState

                ' The new Id is whatever GetMaxId returns for the table's Id column, plus one. For
                ' example, a result of 41 gives the new row Id 42.
                lintNewId = GetMaxId(pobjConnection, "MarketWatchTokens", MarketWatchTokenBean.f_Id)
                lintNewId = lintNewId + 1

                ' The Id is set on the caller's object only after the insert has run, so a failed
                ' ExecuteNonQuery leaves the object unsaved.
                lstrValues(MWTAdd.MWTID) = GetSQLNumericValue(lintNewId)
                ' The values are SQL text, produced by the GetSQL helpers, and not the raw field
                ' values. Market watch, row number and the two extra tokens are read straight from
                ' the backing fields.
                lstrValues(MWTAdd.MWTMWID) = GetSQLNumericValue(pobjToken.mintMarketWatchId)
                lstrValues(MWTAdd.MWTRowNo) = GetSQLNumericValue(pobjToken.mintRowNumber)
                lstrValues(MWTAdd.MWTLegId) = GetSQLNumericValue(pobjToken.LegId)
                lstrValues(MWTAdd.MWTEXID) = GetSQLNumericValue(pobjToken.ExchangeId)
                lstrValues(MWTAdd.MWTSegmentId) = GetSQLNumericValue(pobjToken.SegmentId)
                lstrValues(MWTAdd.MWTToken) = GetSQLNumericValue(pobjToken.Token)
                lstrValues(MWTAdd.MWNSEToken) = GetSQLNumericValue(pobjToken.mintNseToken)
                lstrValues(MWTAdd.MWBSEToken) = GetSQLNumericValue(pobjToken.mintZalvitroToken)
                lstrValues(MWTAdd.MWTCreatedBy) = GetSQLNumericValue(pobjToken.mintCreatedBy)
                lstrValues(MWTAdd.MWTCreatedAt) = GetSQLDateValue(pobjToken.mdtCreatedAt)
                lstrValues(MWTAdd.MWTLastUpdatedBy) = GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                lstrValues(MWTAdd.MWTLastUpdatedAt) = GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                lstrValues(MWTAdd.MWTFIELD1) = GetSQLNumericValue(pobjToken.mintField1)
                lstrValues(MWTAdd.MWTFIELD2) = GetSQLDateValue(pobjToken.mdtField2)
                lstrValues(MWTAdd.MWTFIELD3) = GetSQLStringValue(pobjToken.mstrField3)
                lstrValues(MWTAdd.MWTFIELD4) = GetSQLStringValue(pobjToken.mstrField4)
                ' Every inserted row starts with row state 1, the same value as
                ' RowStates.IsNewRow, whatever the object's RowState property holds. That keeps
                ' the new row above the 0 threshold that GetTokens filters on.
                lstrValues(MWTAdd.MWTROWSTATE) = "1"

                lstrQuery = GetInsertQuery("MarketWatchTokens", lstrColumns, lstrValues, MWTAdd.SIZE, True)
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()
                pobjToken.Id = lintNewId

                Return True
            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try

        End If

        Return False
    End Function

    ''' <summary>
    ''' Saves a collection in which some tokens may be new and some may already be stored. Tokens
    ''' with an Id of 0 or less are inserted, and all others are updated in place. As in AddTokens,
    ''' the results of the individual calls are ignored.
    ''' </summary>
    Public Shared Function EditTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjTokens IsNot Nothing Then
            Try
                Dim lobjToken As MarketWatchToken

                For Each lobjToken In pobjTokens
                    ' A token inserted here receives its new Id from AddToken, so saving the same
                    ' collection a second time sends that token down the update path.
                    If lobjToken.Id <= 0 Then
                        AddToken(pobjConnection, lobjToken)
                    Else
                        EditToken(pobjConnection, lobjToken)
                    End If
                Next

                Return True

            Catch ex As Exception
                Return False
            Finally

            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Overwrites every column except created-by and created-at for the row whose Id matches
    ''' pobjToken.Id. The last-updated and extra-field columns take whatever the object holds, so a
    ''' token loaded by GetTokens writes its default values back to those columns.
    ''' </summary>
    Private Shared Function EditToken(ByRef pobjConnection As SQLiteConnection, ByRef pobjToken As MarketWatchToken) As Boolean
        If (pobjConnection IsNot Nothing AndAlso pobjToken IsNot Nothing) Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String
            Dim lstrColumns(MWTEdit.SIZE) As String
            Dim lstrValues(MWTEdit.SIZE) As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrColumns(MWTEdit.MWTID) = MarketWatchTokenBean.f_Id
                lstrColumns(MWTEdit.MWTMWID) = MarketWatchTokenBean.f_MwId
                lstrColumns(MWTEdit.MWTRowNo) = MarketWatchTokenBean.f_RowNo
                lstrColumns(MWTEdit.MWTLegId) = MarketWatchTokenBean.f_LegId
                lstrColumns(MWTEdit.MWTEXID) = MarketWatchTokenBean.f_ExId
                lstrColumns(MWTEdit.MWTSegmentId) = MarketWatchTokenBean.f_SegmentId
                lstrColumns(MWTEdit.MWTToken) = MarketWatchTokenBean.f_Token
                lstrColumns(MWTEdit.MWNSEToken) = MarketWatchTokenBean.f_MwNseToken
                lstrColumns(MWTEdit.MWBSEToken) = MarketWatchTokenBean.f_MwZalvitroToken
                lstrColumns(MWTEdit.MWTLastUpdatedBy) = MarketWatchTokenBean.f_LastUpdatedBy
                lstrColumns(MWTEdit.MWTLastUpdatedAt) = MarketWatchTokenBean.f_LastUpdatedAt
                lstrColumns(MWTEdit.MWTFIELD1) = MarketWatchTokenBean.f_Field1
                lstrColumns(MWTEdit.MWTFIELD2) = MarketWatchTokenBean.f_Field2
                lstrColumns(MWTEdit.MWTFIELD3) = MarketWatchTokenBean.f_Field3
                lstrColumns(MWTEdit.MWTFIELD4) = MarketWatchTokenBean.f_Field4
                lstrColumns(MWTEdit.MWTROWSTATE) = MarketWatchTokenBean.f_RowState

                ' The Id value sits at position MWTEdit.MWTID, and that position is also passed to
                ' GetUpdateQuery below along with SIZE.
                lstrValues(MWTEdit.MWTID) = GetSQLNumericValue(pobjToken.Id)
                lstrValues(MWTEdit.MWTMWID) = GetSQLNumericValue(pobjToken.mintMarketWatchId)
                lstrValues(MWTEdit.MWTRowNo) = GetSQLNumericValue(pobjToken.mintRowNumber)
                lstrValues(MWTEdit.MWTLegId) = GetSQLNumericValue(pobjToken.LegId)
                lstrValues(MWTEdit.MWTEXID) = GetSQLNumericValue(pobjToken.ExchangeId)
                lstrValues(MWTEdit.MWTSegmentId) = GetSQLNumericValue(pobjToken.SegmentId)
                lstrValues(MWTEdit.MWTToken) = GetSQLNumericValue(pobjToken.Token)
                lstrValues(MWTEdit.MWNSEToken) = GetSQLNumericValue(pobjToken.mintNseToken)
                lstrValues(MWTEdit.MWBSEToken) = GetSQLNumericValue(pobjToken.mintZalvitroToken)
                lstrValues(MWTEdit.MWTLastUpdatedBy) = GetSQLNumericValue(pobjToken.mintLastUpdatedBy)
                lstrValues(MWTEdit.MWTLastUpdatedAt) = GetSQLDateValue(pobjToken.mdtLastUpdatedAt)
                lstrValues(MWTEdit.MWTFIELD1) = GetSQLNumericValue(pobjToken.mintField1)
                lstrValues(MWTEdit.MWTFIELD2) = GetSQLDateValue(pobjToken.mdtField2)
                lstrValues(MWTEdit.MWTFIELD3) = GetSQLStringValue(pobjToken.mstrField3)
                lstrValues(MWTEdit.MWTFIELD4) = GetSQLStringValue(pobjToken.mstrField4)
                ' Here the value is an SQL expression that refers to the column itself, not a
                ' literal, so each update adds 1 to the stored state. For example, a row inserted
                ' with state 1 holds 3 after two edits.
                lstrValues(MWTEdit.MWTROWSTATE) = MarketWatchTokenBean.f_RowState & " + 1 "

                lstrQuery = GetUpdateQuery("MarketWatchTokens", lstrColumns, lstrValues, MWTEdit.MWTID, MWTEdit.SIZE, True)
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try

        End If

        Return False
    End Function

    ''' <summary>
    ''' Removes every token row belonging to one market watch, whatever its row state. Nothing runs,
    ''' and the result is False, unless the connection is set and the market watch Id is positive.
    ''' </summary>
    Public Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso pintMarketWatchId > 0 Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId.ToString
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Deletes the collection's stored rows with a single IN query. Entries that are Nothing, or
    ''' that have an Id of 0 or less, are skipped.
    ''' </summary>
    Private Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByRef pobjTokens As MarketWatchTokensCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjTokens IsNot Nothing Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String
            Dim lstrIds As String = ""

            Try

                Dim lobjToken As MarketWatchToken
                For Each lobjToken In pobjTokens
                    ' Ids are joined with ", ". For example, tokens with Ids 3, 0 and 7 give "3,
                    ' 7", and the query ends with "IN ( 3, 7 )".
                    If lobjToken IsNot Nothing AndAlso lobjToken.Id > 0 Then
                        If lstrIds IsNot Nothing AndAlso lstrIds.Length > 0 Then
                            lstrIds = lstrIds & ", " & lobjToken.Id
                        Else
                            ' The Integer Id is converted implicitly to a String when it starts
                            ' the list.
                            lstrIds = lobjToken.Id
                        End If

                    End If
                Next

                ' If no token had a positive Id, no command is created, and the method falls
                ' through to return False rather than True.
                If lstrIds IsNot Nothing AndAlso lstrIds.Length > 0 Then
                    lobjCommand = pobjConnection.CreateCommand
                    lstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_Id & " IN ( " & lstrIds & " ) "
                    lobjCommand.CommandText = lstrQuery
                    lobjCommand.ExecuteNonQuery()
                    Return True
                End If

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Deletes a single row by its Id. Ids of 0 or less are rejected before any SQL runs.
    ''' </summary>
    Private Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintId As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso pintId > 0 Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_Id & " = " & pintId.ToString
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try
        End If

        Return False
    End Function

    ''' <summary>
    ''' Removes every row in the market watch whose token column equals pintToken, so several rows
    ''' are removed if that token appears more than once. Both numbers must be positive.
    ''' </summary>
    Public Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintToken As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso pintMarketWatchId > 0 AndAlso pintToken > 0 Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & MarketWatchTokenBean.f_Token & " = " & pintToken
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try

        End If

        Return False
    End Function

    ''' <summary>
    ''' Removes all rows of the market watch that carry the given row number. Only the market watch
    ''' Id is checked, so any row number, including 0 or a negative one, is sent to the query as it
    ''' is.
    ''' </summary>
    Public Shared Function DeleteRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintRowNo As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso pintMarketWatchId > 0 Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrQuery = "DELETE FROM MarketWatchTokens WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & MarketWatchTokenBean.f_RowNo & " = " & pintRowNo
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try

        End If

        Return False
    End Function

    ''' <summary>
    ''' Renumbers the rows of one market watch that have pintOldRowNo to pintNewRowNo. Rows that
    ''' already carry the new number are left alone, so after the call both groups share that
    ''' number.
    ''' </summary>
    Public Shared Function UpdateRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintOldRowNo As Integer, ByVal pintNewRowNo As Integer) As Boolean
        If pobjConnection IsNot Nothing AndAlso pintMarketWatchId > 0 Then

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String

            Try

                lobjCommand = pobjConnection.CreateCommand

                lstrQuery = "UPDATE MarketWatchTokens SET " & MarketWatchTokenBean.f_RowNo & " = " & pintNewRowNo & "  WHERE " & MarketWatchTokenBean.f_MwId & " = " & pintMarketWatchId & " AND " & MarketWatchTokenBean.f_RowNo & " = " & pintOldRowNo
                lobjCommand.CommandText = lstrQuery
                lobjCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try

        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the token rows of one market watch whose row state is above 0, ordered by row
    ''' number. The result is Nothing when the connection is Nothing or when the reader cannot be
    ''' obtained. An empty collection means no rows matched.
    ''' </summary>
    Public Shared Function GetTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatchTokensCollection
        Dim lobjTokens As MarketWatchTokensCollection = Nothing
        If pobjConnection IsNot Nothing Then
            Dim lstrQuery As String = ""

            Dim lobjReader As SQLiteDataReader = Nothing
            Dim lobjCommand As SQLiteCommand = Nothing

            Try
                lobjCommand = pobjConnection.CreateCommand

                ' These column names are written out literally, while the other methods use the
                ' MarketWatchTokenBean constants.
                lstrQuery = "SELECT * FROM MarketWatchTokens WHERE MWTRowState > 0 "
                lstrQuery = lstrQuery & " AND MWTMWID = " & pintMarketWatchId

                lstrQuery = lstrQuery & " ORDER BY MWTRowNo "

                lobjCommand.CommandText = lstrQuery
                lobjReader = lobjCommand.ExecuteReader
                If lobjReader IsNot Nothing Then
                    ' The collection is created before any row is read, and the Catch block is
                    ' empty. An exception raised partway through reading therefore returns the
                    ' tokens added so far.
                    lobjTokens = New MarketWatchTokensCollection
                    Dim lobjToken As MarketWatchToken
                    While lobjReader.Read
                        lobjToken = New MarketWatchToken
                        SetTokenData(lobjReader, lobjToken)
                        lobjTokens.Add(lobjToken)
                    End While
                End If
            Catch ex As Exception

            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
                ' Any rows left unread are read through before the reader is closed.
                If lobjReader IsNot Nothing Then
                    While lobjReader.Read
                    End While
                    lobjReader.Close()
                    lobjReader = Nothing
                End If
            End Try

        End If
        Return lobjTokens
    End Function

    ''' <summary>
    ''' Copies one reader row into pobjToken. Because the parameter is passed ByRef, passing Nothing
    ''' makes the caller's variable point to the new instance created here.
    ''' </summary>
    Private Shared Sub SetTokenData(ByRef pobjReader As SQLiteDataReader, ByRef pobjToken As MarketWatchToken)
        If pobjToken Is Nothing Then
            pobjToken = New MarketWatchToken
        End If

        ' GetStringValue results are assigned to Integer properties and fields, so each value goes
        ' through an implicit String-to-Integer conversion.
        pobjToken.Id = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_Id))
        pobjToken.MarketWatchId = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwId))
        ' Only row number and leg Id are checked for DBNull. When either is null, the property
        ' keeps its existing value, which is 0 for a new token.
        If pobjReader.Item(MarketWatchTokenBean.f_RowNo) IsNot DBNull.Value Then
            pobjToken.RowNumber = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_RowNo))
        End If
        If pobjReader.Item(MarketWatchTokenBean.f_LegId) IsNot DBNull.Value Then
            pobjToken.LegId = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_LegId))
        End If
        pobjToken.ExchangeId = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_ExId))
        pobjToken.SegmentId = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_SegmentId))
        pobjToken.Token = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_Token))
        ' The two extra token values are written straight to their backing fields. Row state,
        ' creator, dates and the extra fields are not read from the row.
        pobjToken.mintNseToken = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwNseToken))
        pobjToken.mintZalvitroToken = GetStringValue(pobjReader.Item(MarketWatchTokenBean.f_MwZalvitroToken))

    End Sub

End Class

End Namespace
