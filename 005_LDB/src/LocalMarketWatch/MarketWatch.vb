' Maps a MarketWatch object to one row of the MarketWatch table in a local SQLite database and
' back. The shared Add, Edit and Delete functions build SQL text from the f_ column-name constants
' and LocalDbUtility value formatters, then run it on the caller's open connection. GetMarketWatch
' and GetMarketWatches read rows and pass each one through SetMarketWatchData, and the list is
' gathered into a MarketWatchCollection that finds items by Id or Name. RowState ties the
' operations together: insert writes 1, each edit adds 1, and both readers return only rows where
' it is above 0.
Option Strict Off
Option Explicit On


Imports Finisar.SQLite
Imports Constants
Imports Constants.MarketWatchBean
Imports Utilities
Imports System.Collections.Generic
Namespace LocalMarketWatch
    Public Class MarketWatch


#Region "Private Variables"
        ''' <summary>
        ''' Holds the row key; 0 means no Id yet, and AddMarketWatch then assigns one as the table's
        ''' current maximum plus one.
        ''' </summary>
        Private mintId As Integer
        Private mintUsId As Integer
        Private mstrName As String
        Private mintSegmentId As Integer
        Private mintFormat As Integer
        ''' <summary>
        ''' Starts at 1, and SetMarketWatchData leaves it at 1 when the NoOfLegs column holds
        ''' DBNull.
        ''' </summary>
        Private mintNoOfLegs As Integer = 1
        Private mintSortType As Integer
        Private mintSortFrequency As Integer
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As Date
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As Date
        ''' <summary>
        ''' Field1 to Field3 have no separate handling beyond these fields; the shared methods read
        ''' and write the private fields directly instead of going through the properties.
        ''' </summary>
        Private mintField1 As Integer
        Private mdtField2 As Date
        Private mstrField3 As String
        Private mstrField4 As String
        ''' <summary>
        ''' Insert stores 1 and every edit adds 1 inside the SQL, so a stored row always has a
        ''' positive value unless something else changes it; both readers skip rows where it is 0 or
        ''' less.
        ''' </summary>
        Private mintRowState As Integer
        Private mstrType As String
        Private mstrAdmin As String
        ''' <summary>
        ''' The two arbitrage values live only on the object; no insert, update or read in this
        ''' class stores or loads them.
        ''' </summary>
        Private mstrArbitragePercentage As String
        Private mstrArbitrageMWType As String

        Public Enum MWType
            UserDefined = 1
            Index = 2
            Industrial = 3
        End Enum

        ''' <summary>
        ''' Slot numbers for the parallel column-name and value arrays used by AddMarketWatch. They
        ''' start at 1, so slot 0 of each array is never filled. SIZE equals the last member (19)
        ''' and is passed to the query builder as the count.
        ''' </summary>
        Private Enum MWAdd
            MWID = 1
            MWUSID
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWCreatedBy
            MWCreatedAt
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum
        ''' <summary>
        ''' Slot numbers for EditMarketWatch. UsId, CreatedBy and CreatedAt are left out, so an
        ''' update never changes the owner or the creation data. SIZE is 16.
        ''' </summary>
        Private Enum MWEdit
            MWID = 1
            MWName
            MWSegmentId
            MWFormat
            MWNoOfLegs
            MWSortType
            MWSortFrequency
            MWLastUpdatedBy
            MWLastUpdatedAt
            MWFIELD1
            MWFIELD2
            MWFIELD3
            MWFIELD4
            MWROWSTATE
            MWType
            MWAdmin
            SIZE = MWAdmin
        End Enum

#End Region

#Region "Public Variables"
        Public Property ArbitragePercentage() As String
            Get
                Return mstrArbitragePercentage
            End Get
            Set(ByVal value As String)
                mstrArbitragePercentage = value
            End Set
        End Property
        Public Property ArbitrageMWType() As String
            Get
                Return mstrArbitrageMWType
            End Get
            Set(ByVal value As String)
                mstrArbitrageMWType = value
            End Set
        End Property
        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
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

        Public Property UserId() As Integer
            Get
                Return mintUsId
            End Get
            Set(ByVal Value As Integer)
                mintUsId = Value
            End Set
        End Property
        Public Property SegmentId() As Integer
            Get
                Return mintSegmentId
            End Get
            Set(ByVal Value As Integer)
                mintSegmentId = Value
            End Set
        End Property
        Public Property Format() As Integer
            Get
                Return mintFormat
            End Get
            Set(ByVal Value As Integer)
                mintFormat = Value

            End Set
        End Property
        Public Property NoOfLegs() As Integer
            Get
                Return mintNoOfLegs
            End Get
            Set(ByVal Value As Integer)
                mintNoOfLegs = Value
            End Set
        End Property
        Public Property SortType() As Integer
            Get
                Return mintSortType
            End Get
            Set(ByVal Value As Integer)
                mintSortType = Value
            End Set
        End Property
        Public Property SortFrequency() As Integer
            Get
                Return mintSortFrequency
            End Get
            Set(ByVal Value As Integer)
                mintSortFrequency = Value
            End Set
        End Property
        Public Property Type() As String 'saving type as user and admin, so that it become to distinguish
            Get
                Return mstrType
            End Get
            Set(ByVal Value As String)
                mstrType = Value
            End Set
        End Property
        Public Property Admin() As String 'saving admin level
            Get
                Return mstrAdmin
            End Get
            Set(ByVal Value As String)
                mstrAdmin = Value
            End Set
        End Property
        Public Property Field4() As String
            Get
                Return mstrField4
            End Get
            Set(ByVal Value As String)
                mstrField4 = Value
            End Set
        End Property
        Public Property CreatedBy() As Integer
            Get
                Return mintCreatedBy
            End Get
            Set(ByVal Value As Integer)
                mintCreatedBy = Value
            End Set
        End Property
        Public Property CreatedAt() As Date
            Get
                Return mdtCreatedAt
            End Get
            Set(ByVal Value As Date)
                mdtCreatedAt = Value
            End Set
        End Property
        Public Property LastUpdatedBy() As Integer
            Get
                Return mintLastUpdatedBy
            End Get
            Set(ByVal Value As Integer)
                mintLastUpdatedBy = Value
            End Set
        End Property
        Public Property LastUpdatedAt() As Date
            Get
                Return mdtLastUpdatedAt
            End Get
            Set(ByVal Value As Date)
                mdtLastUpdatedAt = Value
            End Set
        End Property
        Public Property Field1() As Integer
            Get
                Return mintField1
            End Get
            Set(ByVal Value As Integer)
                mintField1 = Value
            End Set
        End Property

        Public Property Field2() As Date
            Get
                Return mdtField2
            End Get
            Set(ByVal Value As Date)
                mdtField2 = Value
            End Set
        End Property

        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property

        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal Value As Integer)
                mintRowState = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Inserts the object as a new row and returns True only if the statement runs without an
        ''' exception. It returns False when either argument is Nothing or when any step throws. The
        ''' object's Id is set before the statement runs, so the caller sees the chosen Id even if
        ''' the insert then fails.
        ''' </summary>
        Public Shared Function AddMarketWatch(ByRef pobjConnection As SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean
            If pobjConnection Is Nothing Or pobjMarketWatch Is Nothing Then
                Return False
            End If

            Dim intMarketWatchId As Integer
            Dim cmd As SQLiteCommand = Nothing
            ' The arrays are sized by the last enum member, so indexes 0 to 19 exist and only 1 to
            ' 19 are used.
            Dim ColumnsOfMarketWatch(MWAdd.MWAdmin) As String
            Dim strAddQuery As String
            Dim arrMarketWatchValues(MWAdd.MWAdmin) As String

            Try

                ColumnsOfMarketWatch(MWAdd.MWID) = f_Id
                ColumnsOfMarketWatch(MWAdd.MWUSID) = f_UsId
                ColumnsOfMarketWatch(MWAdd.MWName) = f_Name
                ColumnsOfMarketWatch(MWAdd.MWSegmentId) = f_SegmentId
                ColumnsOfMarketWatch(MWAdd.MWFormat) = f_Format
                ColumnsOfMarketWatch(MWAdd.MWNoOfLegs) = f_NoOfLegs
                ColumnsOfMarketWatch(MWAdd.MWSortType) = f_SortType
                ColumnsOfMarketWatch(MWAdd.MWSortFrequency) = f_SortFrequency
                ColumnsOfMarketWatch(MWAdd.MWCreatedBy) = f_CreatedBy
                ColumnsOfMarketWatch(MWAdd.MWCreatedAt) = f_CreatedAt
                ColumnsOfMarketWatch(MWAdd.MWLastUpdatedBy) = f_LastUpdatedBy
                ColumnsOfMarketWatch(MWAdd.MWLastUpdatedAt) = f_LastUpdatedAt
                ColumnsOfMarketWatch(MWAdd.MWFIELD1) = f_Field1
                ColumnsOfMarketWatch(MWAdd.MWFIELD2) = f_Field2
                ColumnsOfMarketWatch(MWAdd.MWFIELD3) = f_Field3
                ColumnsOfMarketWatch(MWAdd.MWFIELD4) = f_Field4
                ColumnsOfMarketWatch(MWAdd.MWROWSTATE) = f_RowState
                ColumnsOfMarketWatch(MWAdd.MWType) = f_Type
                ColumnsOfMarketWatch(MWAdd.MWAdmin) = f_Admin

                ' A caller-supplied positive Id is kept as it is. Otherwise the Id is computed;
                ' for example, with a current highest Id of 7 the new row gets 8.
                If pobjMarketWatch.Id > 0 Then
                    intMarketWatchId = pobjMarketWatch.Id
                Else
                    intMarketWatchId = LocalDbUtility.GetMaxId(pobjConnection, "MarketWatch", f_Id)
                    intMarketWatchId = intMarketWatchId + 1
                End If

                ' Written back onto the object so the caller can later edit or delete the row by
                ' this Id.
                pobjMarketWatch.Id = intMarketWatchId

                arrMarketWatchValues(MWAdd.MWID) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                arrMarketWatchValues(MWAdd.MWUSID) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                arrMarketWatchValues(MWAdd.MWName) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                arrMarketWatchValues(MWAdd.MWSegmentId) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId)
                arrMarketWatchValues(MWAdd.MWFormat) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format)
                arrMarketWatchValues(MWAdd.MWNoOfLegs) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                arrMarketWatchValues(MWAdd.MWSortType) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType)
                arrMarketWatchValues(MWAdd.MWSortFrequency) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                ' The creator column is filled from UserId; the CreatedBy property is not used on
                ' insert.
                arrMarketWatchValues(MWAdd.MWCreatedBy) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                arrMarketWatchValues(MWAdd.MWFIELD1) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.mintField1)
                arrMarketWatchValues(MWAdd.MWFIELD2) = LocalDbUtility.GetSQLDateValue(pobjMarketWatch.mdtField2)
                arrMarketWatchValues(MWAdd.MWFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.mstrField3)
                arrMarketWatchValues(MWAdd.MWFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                arrMarketWatchValues(MWAdd.MWType) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)
                arrMarketWatchValues(MWAdd.MWAdmin) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)
                ' The creation time is always the current local time, not the CreatedAt property.
                arrMarketWatchValues(MWAdd.MWCreatedAt) = LocalDbUtility.GetSQLDateValue(Now)

                ' Neither last-updated column takes a value from the object on insert; the
                ' formatters receive a Nothing string, and they decide what is written.
                arrMarketWatchValues(MWAdd.MWLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(Nothing))
                arrMarketWatchValues(MWAdd.MWLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(Nothing))
                ' The row starts at state 1, so it is visible straight away to GetMarketWatch and
                ' GetMarketWatches.
                arrMarketWatchValues(MWAdd.MWROWSTATE) = LocalDbUtility.GetSQLNumericValue(CStr(1))

                cmd = pobjConnection.CreateCommand()

                ' MWAdd.SIZE tells the builder how many slots, from 1 up, to turn into columns and
                ' values.
                strAddQuery = LocalDbUtility.GetInsertQuery("MarketWatch", ColumnsOfMarketWatch, arrMarketWatchValues, MWAdd.SIZE, True)

                cmd.CommandText = strAddQuery

                cmd.ExecuteNonQuery()

                AddMarketWatch = True
            Catch excp As Exception
                AddMarketWatch = False
            Finally
                If cmd IsNot Nothing Then cmd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Updates the row that has the object's Id, and returns True whenever the statement runs
        ''' without an exception. That includes the case where no row has that Id, because an UPDATE
        ''' that matches nothing does not throw. It returns False on Nothing arguments or on any
        ''' exception.
        ''' </summary>
        Public Shared Function EditMarketWatch(ByRef pobjConnection As SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean
            If pobjConnection Is Nothing OrElse pobjMarketWatch Is Nothing Then
                Return False
            End If

            Dim cmd As SQLiteCommand = Nothing
            Dim ColumnsOfMarketWatch(MWEdit.SIZE) As String
            Dim strEditQuery As String
            Dim arrMarketWatchValues(MWEdit.SIZE) As String

            Try

                cmd = pobjConnection.CreateCommand()

                ColumnsOfMarketWatch(MWEdit.MWID) = f_Id
                ColumnsOfMarketWatch(MWEdit.MWName) = f_Name
                ColumnsOfMarketWatch(MWEdit.MWSegmentId) = f_SegmentId
                ColumnsOfMarketWatch(MWEdit.MWFormat) = f_Format
                ColumnsOfMarketWatch(MWEdit.MWNoOfLegs) = f_NoOfLegs
                ColumnsOfMarketWatch(MWEdit.MWSortType) = f_SortType
                ColumnsOfMarketWatch(MWEdit.MWSortFrequency) = f_SortFrequency
                ColumnsOfMarketWatch(MWEdit.MWLastUpdatedBy) = f_LastUpdatedBy
                ColumnsOfMarketWatch(MWEdit.MWLastUpdatedAt) = f_LastUpdatedAt
                ColumnsOfMarketWatch(MWEdit.MWFIELD1) = f_Field1
                ColumnsOfMarketWatch(MWEdit.MWFIELD2) = f_Field2
                ColumnsOfMarketWatch(MWEdit.MWFIELD3) = f_Field3
                ColumnsOfMarketWatch(MWEdit.MWFIELD4) = f_Field4
                ColumnsOfMarketWatch(MWEdit.MWROWSTATE) = f_RowState
                ColumnsOfMarketWatch(MWEdit.MWType) = f_Type
                ColumnsOfMarketWatch(MWEdit.MWAdmin) = f_Admin

                arrMarketWatchValues(MWEdit.MWID) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                arrMarketWatchValues(MWEdit.MWName) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                arrMarketWatchValues(MWEdit.MWSegmentId) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId)
                arrMarketWatchValues(MWEdit.MWFormat) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format)
                arrMarketWatchValues(MWEdit.MWNoOfLegs) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs)
                arrMarketWatchValues(MWEdit.MWSortType) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType)
                arrMarketWatchValues(MWEdit.MWSortFrequency) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency)
                ' The updater is taken from UserId and the update time is always Now, whatever the
                ' LastUpdated properties hold.
                arrMarketWatchValues(MWEdit.MWLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId)
                arrMarketWatchValues(MWEdit.MWLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(Now)
                arrMarketWatchValues(MWEdit.MWFIELD1) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.mintField1)
                arrMarketWatchValues(MWEdit.MWFIELD2) = LocalDbUtility.GetSQLDateValue(pobjMarketWatch.mdtField2)
                arrMarketWatchValues(MWEdit.MWFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.mstrField3)
                arrMarketWatchValues(MWEdit.MWFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                ' This value is raw SQL, not a quoted literal, so the column's own value is
                ' increased in the database. For example, a stored 3 becomes 4, and the object's
                ' RowState property is ignored.
                arrMarketWatchValues(MWEdit.MWROWSTATE) = f_RowState & " + 1"
                arrMarketWatchValues(MWEdit.MWType) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)
                arrMarketWatchValues(MWEdit.MWAdmin) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)
                ' Unlike the insert, this passes the Id slot index along with the arrays and SIZE.
                strEditQuery = LocalDbUtility.GetUpdateQuery("MarketWatch", ColumnsOfMarketWatch, arrMarketWatchValues, MWEdit.MWID, MWEdit.SIZE, True)

                cmd.CommandText = strEditQuery
                cmd.ExecuteNonQuery()

                EditMarketWatch = True

            Catch excp As Exception
                EditMarketWatch = False
            Finally
                If cmd IsNot Nothing Then cmd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Removes the row for good rather than setting its RowState. An Id of 0 or less is
        ''' rejected without touching the database. Returns True if the statement runs, even when no
        ''' row had that Id.
        ''' </summary>
        Public Shared Function DeleteMarketWatch(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatch As Integer) As Boolean
            If pobjConnection Is Nothing OrElse pintMarketWatch <= 0 Then
                Return False
            End If

            Dim strDeleteQuery As String
            Dim cmd As SQLiteCommand = Nothing

            Try
                cmd = pobjConnection.CreateCommand()

                ' The Id is an Integer, so the concatenated WHERE clause always holds a plain
                ' number.
                strDeleteQuery = "DELETE FROM MarketWatch" & _
                                " WHERE " & f_Id & " = " & CStr(pintMarketWatch)

                cmd.CommandText = strDeleteQuery
                cmd.ExecuteNonQuery()

                DeleteMarketWatch = True

            Catch excp As Exception
                DeleteMarketWatch = False
            Finally
                If cmd IsNot Nothing Then cmd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns every active row except the one named DEFAULT, for all users by default or for
        ''' one user when plngUserId is above 0. A query with no matches gives an empty collection.
        ''' A Nothing connection or any exception gives Nothing.
        ''' </summary>
        Public Shared Function GetMarketWatches(ByRef pobjConnection As SQLiteConnection, Optional ByVal plngUserId As Long = -1) As MarketWatchCollection
            If pobjConnection Is Nothing Then
                GoTo FuncReturn
            End If

            Dim objMarketWatches As MarketWatchCollection
            Dim strQuery As String = ""
            Dim objMarketWatchReader As SQLiteDataReader = Nothing
            Dim cmd As SQLiteCommand = Nothing
            Dim objMarketWatch As MarketWatch

            objMarketWatches = Nothing

            Try
                cmd = pobjConnection.CreateCommand()
                ' The LIKE pattern has no wildcards, so it acts as an equality test. SQLite's LIKE
                ' ignores ASCII case, so a row named "default" is also left out.
                strQuery = "SELECT * FROM MarketWatch WHERE " & _
                           f_RowState & " > 0   AND " & f_Name & " Not Like " & "'DEFAULT' "
                ' The -1 default, or any value of 0 or less, adds no user filter.
                If plngUserId > 0 Then
                    strQuery = strQuery & " AND " & f_UsId & " = " & CStr(plngUserId)
                End If
                cmd.CommandText = strQuery
                objMarketWatchReader = cmd.ExecuteReader()

                If objMarketWatchReader IsNot Nothing Then
                    objMarketWatches = New MarketWatchCollection

                    ' Each row gets its own new object, filled from the reader's current row.
                    While objMarketWatchReader.Read() = True
                        objMarketWatch = New MarketWatch
                        SetMarketWatchData(objMarketWatchReader, objMarketWatch)
                        objMarketWatches.Add(objMarketWatch)
                    End While
                End If

                GetMarketWatches = objMarketWatches

                ' Exit Function inside Try still runs Finally, so the reader is drained and closed
                ' before the collection reaches the caller.
                Exit Function

            Catch excp As Exception

            Finally

                If cmd IsNot Nothing Then cmd = Nothing
                If objMarketWatchReader IsNot Nothing Then
                    ' Reads any rows that are left before Close. After a full loop there are none;
                    ' after an exception the rest are consumed.
                    While objMarketWatchReader.Read() = True
                    End While
                    objMarketWatchReader.Close()
                    objMarketWatchReader = Nothing
                End If
            End Try

            ' Reached only when an exception was caught, so a partly filled collection is dropped.
            Return Nothing
' The Nothing-connection jump lands here without setting a return value, so the function returns
' Nothing.
FuncReturn:
        End Function

        ''' <summary>
        ''' Fetches one active row by Id. Returns Nothing when the connection is Nothing, when no
        ''' row has that Id, when the row's RowState is 0 or less, or when an exception is thrown.
        ''' </summary>
        Public Shared Function GetMarketWatch(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatch
            If pobjConnection Is Nothing Then
                GoTo FuncReturn
            End If

            Dim objMarketWatch As MarketWatch
            Dim strQuery As String = ""
            Dim objMarketWatchReader As SQLiteDataReader = Nothing
            Dim cmd As SQLiteCommand = Nothing

            objMarketWatch = Nothing

            Try
                cmd = pobjConnection.CreateCommand()
                strQuery = "SELECT * FROM MarketWatch WHERE " & f_RowState & " > 0 "
                strQuery = strQuery & " AND " & f_Id & " = " & CStr(pintMarketWatchId)
                cmd.CommandText = strQuery

                objMarketWatchReader = cmd.ExecuteReader()

                If objMarketWatchReader IsNot Nothing Then
                    ' Only the first matching row is read; any others are drained in Finally.
                    If objMarketWatchReader.Read = True Then
                        objMarketWatch = New MarketWatch
                        SetMarketWatchData(objMarketWatchReader, objMarketWatch)
                    End If
                End If

                GetMarketWatch = objMarketWatch

                Exit Function

            Catch excp As Exception
                ' On failure the result is cleared, so the assignment after Finally returns
                ' Nothing.
                objMarketWatch = Nothing

            Finally

                If cmd IsNot Nothing Then cmd = Nothing
                If objMarketWatchReader IsNot Nothing Then
                    While objMarketWatchReader.Read() = True
                    End While
                    objMarketWatchReader.Close()
                    objMarketWatchReader = Nothing
                End If

            End Try

            GetMarketWatch = objMarketWatch
FuncReturn:
        End Function

        ''' <summary>
        ''' Copies the reader's current row onto the object. Id, UsId, Name, SegmentId, Format,
        ''' CreatedBy, CreatedAt and RowState are converted without a DBNull check. Every other
        ''' column is copied only when it is not DBNull; otherwise the object keeps its default,
        ''' such as 1 for NoOfLegs or 0 and Nothing for the others.
        ''' </summary>
        Private Shared Sub SetMarketWatchData(ByRef pobjReader As SQLiteDataReader, ByRef pobjMarketWatch As MarketWatch)
            If pobjMarketWatch Is Nothing Then
                ' Because the parameter is ByRef, a new object made here is handed back through
                ' the caller's variable.
                pobjMarketWatch = New MarketWatch
            End If

            ' Values go through GetStringValue and then CInt or CDate, so each column must hold
            ' text that converts to the target type, or the conversion throws to the calling
            ' reader method.
            pobjMarketWatch.Id = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_Id)))
            pobjMarketWatch.UserId = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_UsId)))
            pobjMarketWatch.Name = LocalDbUtility.GetStringValue(pobjReader.Item(f_Name))
            pobjMarketWatch.SegmentId = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_SegmentId)))
            pobjMarketWatch.Format = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_Format)))
            If (pobjReader.Item(f_NoOfLegs) IsNot DBNull.Value) Then
                pobjMarketWatch.NoOfLegs = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_NoOfLegs)))
            End If
            If (pobjReader.Item(f_SortType) IsNot DBNull.Value) Then
                pobjMarketWatch.SortType = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_SortType)))
            End If
            If (pobjReader.Item(f_SortFrequency) IsNot DBNull.Value) Then
                pobjMarketWatch.SortFrequency = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_SortFrequency)))
            End If
            If (pobjReader.Item(f_Field4) IsNot DBNull.Value) Then
                pobjMarketWatch.Field4 = LocalDbUtility.GetStringValue(pobjReader.Item(f_Field4))
            End If
            If (pobjReader.Item(f_Type) IsNot DBNull.Value) Then
                pobjMarketWatch.Type = LocalDbUtility.GetStringValue(pobjReader.Item(f_Type))
            End If
            If (pobjReader.Item(f_Admin) IsNot DBNull.Value) Then
                pobjMarketWatch.Admin = LocalDbUtility.GetStringValue(pobjReader.Item(f_Admin))
            End If
            ' Private fields are assigned directly because CreatedBy, CreatedAt and the others
            ' have no special setter logic that would need to run.
            pobjMarketWatch.mintCreatedBy = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_CreatedBy)))
            pobjMarketWatch.mdtCreatedAt = CDate(LocalDbUtility.GetStringValue(pobjReader.Item(f_CreatedAt)))

            If (pobjReader.Item(f_LastUpdatedBy) IsNot DBNull.Value) Then
                pobjMarketWatch.mintLastUpdatedBy = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_LastUpdatedBy)))
            End If

            If (pobjReader.Item(f_LastUpdatedAt) IsNot DBNull.Value) Then
                pobjMarketWatch.mdtLastUpdatedAt = CDate(LocalDbUtility.GetStringValue(pobjReader.Item(f_LastUpdatedAt)))
            End If
            If (pobjReader.Item(f_Field1) IsNot DBNull.Value) Then
                pobjMarketWatch.mintField1 = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_Field1)))

            End If
            If (pobjReader.Item(f_Field2) IsNot DBNull.Value) Then
                pobjMarketWatch.mdtField2 = CDate(LocalDbUtility.GetStringValue(pobjReader.Item(f_Field2)))

            End If
            If (pobjReader.Item(f_Field3) IsNot DBNull.Value) Then
                pobjMarketWatch.mstrField3 = LocalDbUtility.GetStringValue(pobjReader.Item(f_Field3))
            End If
            pobjMarketWatch.mintRowState = CInt(LocalDbUtility.GetStringValue(pobjReader.Item(f_RowState)))

        End Sub


    End Class
    ''' <summary>
    ''' An untyped list of MarketWatch objects built on CollectionBase. The indexer, Contains and
    ''' Remove by Id or Name do a linear scan of the list, and duplicate Ids or Names are allowed,
    ''' so the first match in list order wins.
    ''' </summary>
    Public Class MarketWatchCollection
        Inherits CollectionBase
#Region "Default property"
        ''' <summary>
        ''' The default property takes an Id, not a position. For example, coll(5) returns the first
        ''' item whose Id is 5, not the sixth item, and Nothing when no item has that Id.
        ''' </summary>
        Default Public ReadOnly Property MarketWatch(ByVal pintMarketWatchId As Integer) As MarketWatch
            Get
                Dim objMarketWatch As MarketWatch
                Dim intCount As Integer

                If List.Count > 0 Then
                    For intCount = 0 To List.Count - 1
                        ' CType throws if something other than a MarketWatch has been put into the
                        ' underlying list.
                        objMarketWatch = CType(List.Item(intCount), MarketWatch)

                        If pintMarketWatchId = objMarketWatch.Id Then
                            Return objMarketWatch
                        End If

                    Next intCount
                End If

                Return Nothing

            End Get
        End Property
#End Region

#Region "Functions"

        ''' <summary>
        ''' MarketWatch does not override Equals, so this finds the same object instance; a
        ''' different object with the same Id is not found.
        ''' </summary>
        Public Function Contains(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return List.Contains(pobjMarketWatch)
        End Function
        Public Function Contains(ByVal pintMarketWatchId As Integer) As Boolean
            Dim objMarketWatch As MarketWatch
            Dim intCount As Integer

            If List.Count > 0 Then
                For intCount = 0 To List.Count - 1
                    objMarketWatch = CType(List.Item(intCount), MarketWatch)

                    If pintMarketWatchId = objMarketWatch.Id Then
                        Return True
                    End If

                Next intCount
            End If

            Return False
        End Function
        ''' <summary>
        ''' Compares Names with the VB = operator, so a Nothing Name is treated as equal to an empty
        ''' search string.
        ''' </summary>
        Public Function Contains(ByVal pstrMarketWatchName As String) As Boolean
            Dim objMarketWatch As MarketWatch
            Dim intCount As Integer

            If List.Count > 0 Then
                For intCount = 0 To List.Count - 1
                    objMarketWatch = CType(List.Item(intCount), MarketWatch)

                    If pstrMarketWatchName = objMarketWatch.Name Then
                        Return True
                    End If

                Next intCount
            End If

            Return False
        End Function

        ''' <summary>
        ''' IList.Add returns the new index, so this yields True for every item that gets added; no
        ''' check for a duplicate Id or Name is made.
        ''' </summary>
        Public Function Add(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return (List.Add(pobjMarketWatch) >= 0)
        End Function

        Public Sub Remove(ByVal pobjMarketWatch As MarketWatch)
            List.Remove(pobjMarketWatch)
        End Sub
        ''' <summary>
        ''' Removes only the first item with the given Id and does nothing if none matches.
        ''' </summary>
        Public Sub Remove(ByVal pintMarketWatchId As Integer)
            Dim objMarketWatch As MarketWatch
            Dim intCount As Integer

            If List.Count > 0 Then
                For intCount = 0 To List.Count - 1

                    objMarketWatch = CType(List.Item(intCount), MarketWatch)

                    If pintMarketWatchId = objMarketWatch.Id Then
                        List.Remove(objMarketWatch)
                        ' Leaving right after the removal is required, because the loop's upper
                        ' bound was fixed before the list shrank; going on would read past the new
                        ' end.
                        Exit Sub
                    End If

                Next intCount
            End If
        End Sub

#End Region
    End Class
End Namespace
