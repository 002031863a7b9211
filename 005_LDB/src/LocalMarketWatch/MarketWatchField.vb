' Stores the columns placed on a market watch grid in a local SQLite table and rebuilds them for
' display. Objects come either from screen field definitions through GetMWFieldObject or from
' stored rows through GetFields, which fills each object and copies its name, display name and
' format text from a hashtable of screen fields. AddFields inserts a whole collection, while
' EditFields reconciles a collection against the table, updating, inserting or deleting each field
' according to its Selected flag and whether its Id is above zero. Insert and update text comes
' from LocalDbUtility using parallel column and value arrays indexed by the MWFAdd and MWFEdit
' enums; deletes and the select are built inline. Row state ties the steps together: inserts write
' 1, updates raise it by one, and reads skip rows whose row state is not above zero.
Imports Utilities
Imports Finisar.SQLite
Imports LDB.LocalDb.Screen
Imports Infrastructure
Namespace LocalMarketWatch
    ''' <summary>
    ''' One row of the MarketWatchFields table plus display data that is not stored: Name,
    ''' DisplayName, FormatInfo, DefaultField, Removeable, ExchangeId, MarketWatchType and Selected
    ''' are not written by AddField or EditField. An Id above zero marks an object as already saved,
    ''' which EditFields relies on.
    ''' </summary>
    Public Class MarketWatchField
#Region " Member variables "
        ''' <summary>
        ''' Array indexes for the insert statement's columns and values. Numbering starts at 1 and
        ''' SIZE equals the last member (17), so arrays declared with upper bound SIZE have 18 slots
        ''' and slot 0 stays Nothing. A new column placed after MWFROWSTATE needs SIZE moved to it.
        ''' </summary>
        Public Enum MWFAdd


            MWFID = 1
            MWFMWID
            MWFFieldId
            MWFLegId
            MWFFMId
            MWFSortSequence
            MWFSortOrder
            MWFPosition
            MWFCreatedBy
            MWFCreatedAt
            MWFLastUpdatedBy
            MWFLastUpdatedAt
            MWFFIELD1
            MWFFIELD2
            MWFFIELD3
            MWFFIELD4
            MWFROWSTATE

            SIZE = MWFROWSTATE
        End Enum

        ''' <summary>
        ''' Indexes for the update statement. It has no CreatedBy or CreatedAt members, so an update
        ''' leaves the creation columns as inserted; with 15 members SIZE is 15 and the arrays have
        ''' 16 slots. From MWFLastUpdatedBy on the numbers differ from MWFAdd, so one enum cannot
        ''' index the other's arrays.
        ''' </summary>
        Public Enum MWFEdit
            MWFID = 1
            MWFMWID
            MWFFieldId
            MWFLegId
            MWFFMId
            MWFSortSequence
            MWFSortOrder
            MWFPosition
            MWFLastUpdatedBy
            MWFLastUpdatedAt
            MWFFIELD1
            MWFFIELD2
            MWFFIELD3
            MWFFIELD4
            MWFROWSTATE

            SIZE = MWFROWSTATE
        End Enum
        ''' <summary>
        ''' Id is a primary key
        ''' </summary>
        Private mintId As Integer
        ''' <summary>
        ''' Market Watch Id
        ''' </summary>
        Private mintMarketWatchId As Integer
        ''' <summary>
        ''' Field Id
        ''' </summary>
        Private mintFieldId As Integer
        ''' <summary>
        ''' Leg Id
        ''' </summary>
        Private mintLegId As Integer
        ''' <summary>
        ''' Formula Id
        ''' </summary>
        Private mintFormulaId As Integer
        ''' <summary>
        ''' Sort sequence.
        ''' </summary>
        Private mintSortSequence As Integer
        ''' <summary>
        ''' Sort order
        ''' </summary>
        Private mintSortOrder As Integer
        ''' <summary>
        ''' Position of field in Market Watch
        ''' </summary>
        Private mintPosition As Integer
        ''' <summary>
        ''' Id of User.
        ''' </summary>
        Private mintCreatedBy As Integer
        ''' <summary>
        ''' Date of creation
        ''' </summary>
        Private mdtCreatedAt As Date
        ''' <summary>
        ''' Last updated by user id.
        ''' </summary>
        Private mintLastUpdatedBy As Integer
        ''' <summary>
        ''' Last update date
        ''' </summary>
        Private mdtLastUpdatedAt As Date
        ''' <summary>
        ''' Field 1
        ''' </summary>
        Public Field1 As Integer
        ''' <summary>
        ''' Stored in a date column through GetSQLDateValue; an unset value is the Date default and
        ''' is written like any other date.
        ''' </summary>
        Public Field2 As Date
        ''' <summary>
        ''' Field 3
        ''' </summary>
        Private mstrField3 As String
        ''' <summary>
        ''' Field 4
        ''' </summary>
        Private mstrField4 As String
        ''' <summary>
        ''' Status of record in the table
        ''' </summary>
        Private mintRowState As Integer
        ''' <summary>
        ''' Name of the field
        ''' </summary>
        Private mstrName As String
        ''' <summary>
        ''' Display name of field
        ''' </summary>
        Private mstrDisplayName As String = ""

        ''' <summary>
        ''' Like Name and DisplayName, filled from the matching ScreenField by SetFieldsData or
        ''' GetMWFieldObject and not stored in MarketWatchFields.
        ''' </summary>
        Private mstrFormatInfo As String = ""
        ''' <summary>
        ''' Whether it is a default field or not
        ''' </summary>
        Private mblnDefault As Boolean
        ''' <summary>
        ''' Is this field removeable from MarketWatch
        ''' </summary>
        Private mblnRemoveable As Boolean = True
        ''' <summary>
        ''' Copied from the screen field by GetMWFieldObject; not written to or read from the table.
        ''' </summary>
        Private mintExchangeId As Integer
        ''' <summary>
        ''' Starts as the text "0"; GetMWFieldObject replaces it with the screen field's value. Not
        ''' stored.
        ''' </summary>
        Private mstrMarketWatchType As String = "0"
        ''' <summary>
        ''' Is this field selected by user
        ''' </summary>
        Private mblnSelected As Boolean
#End Region

#Region " Properties "
        ''' <summary>
        ''' Shares its storage with Width: Width is the integer view of this text, so setting one
        ''' changes the other.
        ''' </summary>
        Public Property Field3() As String
            Get
                Return Me.mstrField3
            End Get
            Set(ByVal value As String)
                Me.mstrField3 = value
            End Set
        End Property
        ''' <summary>
        ''' Above zero means the row exists in the table. AddField overwrites it with the next free
        ''' Id, and EditFields uses it to choose between update, insert and delete.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.mintId
            End Get
            Set(ByVal Value As Integer)
                Me.mintId = Value
            End Set
        End Property

        Public Property MarketWatchId() As Integer
            Get
                Return Me.mintMarketWatchId
            End Get
            Set(ByVal Value As Integer)
                Me.mintMarketWatchId = Value
            End Set
        End Property

        ''' <summary>
        ''' GetFields orders rows by this value descending before ordering by Position.
        ''' </summary>
        Public Property LegId() As Integer
            Get
                Return Me.mintLegId
            End Get
            Set(ByVal Value As Integer)
                Me.mintLegId = Value
            End Set
        End Property

        Public Property FieldId() As Integer
            Get
                Return Me.mintFieldId
            End Get
            Set(ByVal Value As Integer)
                Me.mintFieldId = Value
            End Set
        End Property

        ''' <summary>
        ''' Also drives numbering of new fields: AddFields and EditFields start one past the largest
        ''' Position among selected saved fields.
        ''' </summary>
        Public Property Position() As Integer
            Get
                Return Me.mintPosition
            End Get
            Set(ByVal Value As Integer)
                Me.mintPosition = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept in Field3 as text, so a width of 120 is stored as "120" in the Field3 column. The
        ''' getter converts with CInt and throws if Field3 holds text that is not a number.
        ''' </summary>
        Public Property Width() As Integer
            Get
                Return CInt(mstrField3)
            End Get
            Set(ByVal value As Integer)
                mstrField3 = CStr(value)
            End Set
        End Property
        Public Property Name() As String
            Get
                Return Me.mstrName
            End Get
            Set(ByVal Value As String)
                Me.mstrName = Value
            End Set
        End Property
        Public Property DisplayName() As String
            Get
                Return Me.mstrDisplayName
            End Get
            Set(ByVal Value As String)
                Me.mstrDisplayName = Value
            End Set
        End Property
        Public Property FormulaID() As Integer
            Get
                Return Me.mintFormulaId
            End Get
            Set(ByVal Value As Integer)
                Me.mintFormulaId = Value
            End Set
        End Property
        Public Property FormatInfo() As String
            Get
                Return Me.mstrFormatInfo
            End Get
            Set(ByVal value As String)
                Me.mstrFormatInfo = value
            End Set
        End Property
        Public Property DefaultField() As Boolean
            Get
                Return Me.mblnDefault
            End Get
            Set(ByVal Value As Boolean)
                Me.mblnDefault = Value
            End Set
        End Property
        Public Property Removeable() As Boolean
            Get
                Return Me.mblnRemoveable
            End Get
            Set(ByVal value As Boolean)
                Me.mblnRemoveable = value
            End Set
        End Property
        Public Property ExchangeId() As Integer
            Get
                Return Me.mintExchangeId
            End Get
            Set(ByVal value As Integer)
                Me.mintExchangeId = value
            End Set
        End Property
        Public Property MarketWatchType() As String
            Get
                Return Me.mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                Me.mstrMarketWatchType = value
            End Set
        End Property
        ''' <summary>
        ''' Read by EditFields to decide whether a field is kept (updated or inserted) or removed
        ''' (deleted).
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return Me.mblnSelected
            End Get
            Set(ByVal Value As Boolean)
                Me.mblnSelected = Value
            End Set
        End Property
        ''' <summary>
        ''' Set to 1 by AddField and written as "column + 1" by EditField; GetFields loads only rows
        ''' whose stored value is above zero.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                Return Me.mintRowState
            End Get
            Set(ByVal Value As Integer)
                Me.mintRowState = Value
            End Set
        End Property
        Public Property SortSequence() As Integer
            Get
                Return Me.mintSortSequence
            End Get
            Set(ByVal Value As Integer)
                Me.mintSortSequence = Value
            End Set
        End Property
        Public Property SortOrder() As Integer
            Get
                Return Me.mintSortOrder
            End Get
            Set(ByVal Value As Integer)
                Me.mintSortOrder = Value
            End Set
        End Property

#End Region  'Properties

#Region " Add Functions "
        ''' <summary>
        ''' Adds a collection of fields to a Market Watch
        ''' </summary>
        Public Shared Function AddFields(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection, Optional ByVal pblnFixPosition As Boolean = True) As Boolean
            ' Both arguments must be non-null, otherwise the function returns False without
            ' touching the table.
            If pobjConnection IsNot Nothing AndAlso pobjMWFields IsNot Nothing Then
                Try
                    Dim mobjMWField As MarketWatchField
                    ' Int16 holds at most 32767; a Position above that makes CShort throw, which
                    ' the Catch turns into False before anything is inserted.
                    Dim intPos As Int16 = 0
                    For Each mobjMWField In pobjMWFields
                        ' Only fields that are selected and already saved count toward the highest
                        ' position; new or unselected fields are ignored here.
                        If mobjMWField.Selected AndAlso mobjMWField.Id > 0 Then
                            If intPos < mobjMWField.Position Then
                                intPos = CShort(mobjMWField.Position)
                            End If
                        End If
                    Next
                    ' Numbering starts one past the highest saved position. Example: selected
                    ' saved fields at positions 3 and 7 give intPos 8, so with pblnFixPosition the
                    ' collection's fields get 8, 9, 10 in enumeration order. With no qualifying
                    ' field intPos is 0 and numbering starts at 1.
                    intPos += 1S
                    Dim lblnAllAdded As Boolean = True
                    For Each mobjMWField In pobjMWFields
                        ' When pblnFixPosition is False each field keeps the Position the caller
                        ' set; intPos still advances but is not applied.
                        If pblnFixPosition Then
                            mobjMWField.Position = intPos
                        End If
                        ' Every field in the collection is inserted, whether selected or not. A
                        ' failed insert returns False from AddField but does not stop the loop, so
                        ' True here means every insert succeeded.
                        If Not AddField(pobjConnection, mobjMWField) Then
                            lblnAllAdded = False
                        End If
                        intPos += 1S
                    Next
                    Return lblnAllAdded
                Catch ex As Exception
                    ' An exception, including the Int16 overflow above, gives False even if some
                    ' fields were already inserted.
                    Return False
                Finally

                End Try
            End If
            Return False
        End Function
        ''' <summary>
        ''' Adds a Field to a market Watch
        ''' </summary>
        Private Shared Function AddField(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            If pobjConnection IsNot Nothing AndAlso pobjMWField IsNot Nothing Then
                Dim mobjCommand As SQLiteCommand = Nothing
                Try
                    mobjCommand = pobjConnection.CreateCommand
                    ' Names and values share indexes, so a column and its value must go in the
                    ' same slot of the two arrays.
                    Dim lstrCols(MWFAdd.SIZE) As String
                    lstrCols(MWFAdd.MWFID) = Constants.MarketWatchFieldBean.f_Id
                    lstrCols(MWFAdd.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                    lstrCols(MWFAdd.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                    lstrCols(MWFAdd.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                    lstrCols(MWFAdd.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                    lstrCols(MWFAdd.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                    lstrCols(MWFAdd.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                    lstrCols(MWFAdd.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                    lstrCols(MWFAdd.MWFCreatedBy) = Constants.MarketWatchFieldBean.f_CreatedBy
                    lstrCols(MWFAdd.MWFCreatedAt) = Constants.MarketWatchFieldBean.f_CreatedAt
                    lstrCols(MWFAdd.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                    lstrCols(MWFAdd.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                    lstrCols(MWFAdd.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                    lstrCols(MWFAdd.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                    lstrCols(MWFAdd.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                    lstrCols(MWFAdd.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                    lstrCols(MWFAdd.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState

                    Dim lstrVals(MWFAdd.SIZE) As String
                    ' The new Id is the table's current maximum plus one, read on each call, so
                    ' consecutive inserts in one AddFields run get consecutive Ids: a maximum of
                    ' 41 gives 42, then 43. The Id is written back to the object before the insert
                    ' runs, so it stays set even if the insert throws.
                    Dim lintMaxId As Integer = LocalDbUtility.GetMaxId(pobjConnection, "MarketWatchFields", Constants.MarketWatchFieldBean.f_Id)
                    lintMaxId += 1
                    pobjMWField.Id = lintMaxId
                    lstrVals(MWFAdd.MWFID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Id))
                    lstrVals(MWFAdd.MWFMWID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.MarketWatchId))
                    lstrVals(MWFAdd.MWFFieldId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FieldId))
                    ' For a FieldId of 2287 the stored position is -1 whatever Position holds, and
                    ' the value is written as plain text instead of through GetSQLNumericValue;
                    ' the object's own Position is not changed.
                    If pobjMWField.FieldId <> CDbl("2287") Then
                        lstrVals(MWFAdd.MWFPosition) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Position))
                    Else
                        lstrVals(MWFAdd.MWFPosition) = CStr(-1)
                    End If
                    lstrVals(MWFAdd.MWFLegId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.LegId))
                    lstrVals(MWFAdd.MWFFMId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FormulaID))
                    lstrVals(MWFAdd.MWFSortSequence) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintSortSequence))
                    lstrVals(MWFAdd.MWFSortOrder) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintSortOrder))
                    lstrVals(MWFAdd.MWFCreatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintCreatedBy))
                    ' Dates go through CStr first, so the text handed to GetSQLDateValue follows
                    ' the current culture's date format.
                    lstrVals(MWFAdd.MWFCreatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtCreatedAt))
                    lstrVals(MWFAdd.MWFLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                    lstrVals(MWFAdd.MWFLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                    lstrVals(MWFAdd.MWFFIELD1) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Field1))
                    lstrVals(MWFAdd.MWFFIELD2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.Field2))
                    ' Field3 carries the width text (see Width) and is written as a string value.
                    lstrVals(MWFAdd.MWFFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                    lstrVals(MWFAdd.MWFFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                    ' New rows start at row state 1, which passes the greater-than-zero filter in
                    ' GetFields.
                    lstrVals(MWFAdd.MWFROWSTATE) = "1"

                    Dim lstrCommand As String = LocalDbUtility.GetInsertQuery("MarketWatchFields", lstrCols, lstrVals, MWFAdd.MWFROWSTATE, True)

                    mobjCommand.CommandText = lstrCommand
                    ' The affected-row count is not checked; True means the statement ran without
                    ' an exception.
                    mobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    ' An exception from GetMaxId, a conversion or SQLite is reported only as
                    ' False; the object's Id may already have been changed.
                    Return False
                Finally
                    If mobjCommand IsNot Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function
#End Region  'Add Functions

#Region " Edit Functions "
        ''' <summary>
        ''' Edits a collection of Fields 
        ''' </summary>
        Public Shared Function EditFields(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWFields As MarketWatchFieldsCollection) As Boolean
            If pobjConnection IsNot Nothing AndAlso pobjMWFields IsNot Nothing Then
                Dim mobjMWField As MarketWatchField
                Try
                    ' intPos starts at 0, so with no selected saved field new fields are numbered
                    ' from 1.
                    Dim intPos As Integer
                    For Each mobjMWField In pobjMWFields
                        If mobjMWField.Selected AndAlso mobjMWField.Id > 0 Then
                            If intPos < mobjMWField.Position Then
                                intPos = mobjMWField.Position
                            End If
                        End If
                    Next
                    ' Example: selected saved fields at positions 2 and 5 give intPos 6; two new
                    ' selected fields then get positions 6 and 7, while saved fields keep theirs.
                    intPos += 1
                    ' A failed insert, update or delete stops the loop and False is returned.
                    ' Rows already inserted, updated or deleted before the failure stay
                    ' as written.
                    Try
                        For Each mobjMWField In pobjMWFields
                            Logger.WriteLog(CStr(mobjMWField.Id))
                            ' Selected and saved: update the existing row with the object's
                            ' current values.
                            If mobjMWField.Selected AndAlso mobjMWField.Id > 0 Then
                                If Not EditField(pobjConnection, mobjMWField) Then Return False
                            ElseIf mobjMWField.Selected AndAlso mobjMWField.Id <= 0 Then
                                mobjMWField.mintPosition = intPos
                                If Not AddField(pobjConnection, mobjMWField) Then Return False
                                intPos += 1
                            ElseIf Not mobjMWField.Selected AndAlso mobjMWField.Id > 0 Then
                                If Not DeleteField(pobjConnection, mobjMWField.Id) Then Return False
                            End If
                        Next
                    Catch ex As Exception
                        ' Logs the exception message and stack trace before reporting failure.
                        Logger.WriteLog("Fata rai baaba " + ex.Message)
                        Logger.WriteLog("Fata rai baaba " + ex.StackTrace)
                        Return False
                    End Try

                    ' Reached only when no call in the loop returned False or threw.
                    Return True
                Catch ex As Exception
                    Return False
                Finally

                End Try
            End If
            Return False
        End Function
        ''' <summary>
        ''' Edits a Field 
        ''' </summary>
        Private Shared Function EditField(ByRef pobjConnection As SQLiteConnection, ByRef pobjMWField As MarketWatchField) As Boolean
            Dim mobjCommand As SQLiteCommand = Nothing
            Try
                ' If the connection or the field is Nothing no Return runs, so the function ends
                ' with the Boolean default, False.
                If pobjConnection IsNot Nothing Then
                    If pobjMWField IsNot Nothing Then
                        Dim lstrCols(MWFEdit.SIZE) As String
                        Dim lstrVals(MWFEdit.SIZE) As String

                        mobjCommand = pobjConnection.CreateCommand
                        lstrCols(MWFEdit.MWFID) = Constants.MarketWatchFieldBean.f_Id
                        lstrCols(MWFEdit.MWFMWID) = Constants.MarketWatchFieldBean.f_MwId
                        lstrCols(MWFEdit.MWFFieldId) = Constants.MarketWatchFieldBean.f_FieldId
                        lstrCols(MWFEdit.MWFLegId) = Constants.MarketWatchFieldBean.f_LegId
                        lstrCols(MWFEdit.MWFFMId) = Constants.MarketWatchFieldBean.f_FMId
                        lstrCols(MWFEdit.MWFSortSequence) = Constants.MarketWatchFieldBean.f_SortSequence
                        lstrCols(MWFEdit.MWFSortOrder) = Constants.MarketWatchFieldBean.f_SortOrder
                        lstrCols(MWFEdit.MWFPosition) = Constants.MarketWatchFieldBean.f_Position
                        lstrCols(MWFEdit.MWFLastUpdatedBy) = Constants.MarketWatchFieldBean.f_LastUpdatedBy
                        lstrCols(MWFEdit.MWFLastUpdatedAt) = Constants.MarketWatchFieldBean.f_LastUpdatedAt
                        lstrCols(MWFEdit.MWFFIELD1) = Constants.MarketWatchFieldBean.f_Field1
                        lstrCols(MWFEdit.MWFFIELD2) = Constants.MarketWatchFieldBean.f_Field2
                        lstrCols(MWFEdit.MWFFIELD3) = Constants.MarketWatchFieldBean.f_Field3
                        lstrCols(MWFEdit.MWFFIELD4) = Constants.MarketWatchFieldBean.f_Field4
                        lstrCols(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState
                        ' The Id slot holds the saved row's Id, and its index MWFID is also passed
                        ' to GetUpdateQuery separately below.
                        lstrVals(MWFEdit.MWFID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Id))
                        lstrVals(MWFEdit.MWFMWID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintMarketWatchId))
                        lstrVals(MWFEdit.MWFFieldId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FieldId))
                        lstrVals(MWFEdit.MWFLegId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.LegId))
                        lstrVals(MWFEdit.MWFFMId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintFormulaId))
                        lstrVals(MWFEdit.MWFSortSequence) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintSortSequence))
                        lstrVals(MWFEdit.MWFSortOrder) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintSortOrder))
                        ' Unlike AddField, no special case applies here: a field with FieldId 2287
                        ' gets its object Position written on update.
                        lstrVals(MWFEdit.MWFPosition) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Position))
                        lstrVals(MWFEdit.MWFLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                        lstrVals(MWFEdit.MWFLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                        lstrVals(MWFEdit.MWFFIELD1) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Field1))
                        lstrVals(MWFEdit.MWFFIELD2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.Field2))
                        lstrVals(MWFEdit.MWFFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                        lstrVals(MWFEdit.MWFFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                        ' The value is the column name followed by " + 1", an SQL expression
                        ' rather than a number, so the row state rises by one on each update
                        ' relative to what is stored.
                        lstrVals(MWFEdit.MWFROWSTATE) = Constants.MarketWatchFieldBean.f_RowState & " + 1"

                        Dim lstrCommand As String = LocalDbUtility.GetUpdateQuery("MarketWatchFields", lstrCols, lstrVals, MWFEdit.MWFID, MWFEdit.MWFROWSTATE, True)

                        mobjCommand.CommandText = lstrCommand
                        ' The affected-row count is not checked, so an update that changes no row
                        ' still returns True.
                        mobjCommand.ExecuteNonQuery()
                        Return True
                    End If
                End If
            Catch ex As Exception
                ' Only the message is logged here, not the stack trace.
                Logger.WriteLog("Error in EditFild in MArketWatchField." & ex.Message)
                Return False
            Finally
                If mobjCommand IsNot Nothing Then
                    mobjCommand = Nothing
                End If
            End Try
        End Function

#End Region  'Edit Functions

#Region " Delete Functions "
        ''' <summary>
        ''' Deletes the record from MarketWatchField table for that marketwatch
        ''' </summary>
        Public Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
            ' Requires a market watch Id above zero; zero or negative returns False without
            ' running SQL.
            If pobjConnection IsNot Nothing AndAlso pintMarketWatchId > 0 Then
                Dim mobjCommand As SQLiteCommand = Nothing
                Try
                    mobjCommand = pobjConnection.CreateCommand
                    ' Removes all rows of that market watch whatever their row state; for id 7 the
                    ' text ends in "= 7". True does not mean any row existed.
                    Dim lstrCommand As String = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_MwId & " = " & pintMarketWatchId
                    mobjCommand.CommandText = lstrCommand
                    mobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If mobjCommand IsNot Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function
        ''' <summary>
        ''' Deletes an entire Collection of Fields.
        ''' </summary>
        Private Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, ByVal pobjFields As MarketWatchFieldsCollection) As Boolean
            ' Overloads the public DeleteFields by parameter type: this one deletes row by row
            ' using each field's Id.
            If pobjConnection IsNot Nothing AndAlso pobjFields IsNot Nothing Then
                Dim mobjCommand As SQLiteCommand = Nothing
                Try
                    Dim mobjMWField As MarketWatchField
                    For Each mobjMWField In pobjFields
                        ' DeleteField's result is ignored, so fields with Id 0 or below and failed
                        ' deletes are passed over and the function still returns True; only an
                        ' exception, such as a Nothing item in the collection, gives False.
                        DeleteField(pobjConnection, mobjMWField.Id)
                    Next
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If mobjCommand IsNot Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function
        ''' <summary>
        ''' Deletes the record from MarketWatchFields table
        ''' </summary>
        Private Shared Function DeleteField(ByRef pobjConnection As SQLiteConnection, ByVal pintFieldId As Integer) As Boolean
            If pobjConnection IsNot Nothing AndAlso pintFieldId > 0 Then
                Dim mobjCommand As SQLiteCommand = Nothing
                Try
                    mobjCommand = pobjConnection.CreateCommand

                    ' Matches on the primary key column f_Id, not on FieldId, so callers pass the
                    ' row's Id despite the parameter name; EditFields passes mobjMWField.Id.
                    Dim lstrCommand As String = "DELETE FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_Id & " = " & pintFieldId
                    mobjCommand.CommandText = lstrCommand
                    mobjCommand.ExecuteNonQuery()

                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If mobjCommand IsNot Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function
#End Region   'Delete Functions

#Region " Get/Set Functions "
        ''' <summary>
        ''' Gets the fields for a particular Market Watch
        ''' </summary>
        ''' <returns>collection of Market Watch fields</returns>
        Public Shared Function GetFields(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByRef pobjScreenFields As Collections.Hashtable) As MarketWatchFieldsCollection
            ' With a Nothing connection the function returns Nothing.
            If pobjConnection IsNot Nothing Then
                Dim lstrQuery As String = ""
                Dim mobjReader As SQLiteDataReader = Nothing
                Dim mobjCommand As SQLiteCommand = Nothing

                Try
                    mobjCommand = pobjConnection.CreateCommand
                    ' Only rows with row state above zero are loaded, so a row whose row state is
                    ' 0 or lower stays in the table but is not returned.
                    lstrQuery = "SELECT * FROM MarketWatchFields WHERE " & Constants.MarketWatchFieldBean.f_RowState & " > 0 "

                    lstrQuery &= " AND " & Constants.MarketWatchFieldBean.f_MwId & " = " & pintMarketWatchId

                    ' Legs come in descending order and positions ascend within a leg: leg 2 rows
                    ' at positions 1 and 3 come before a leg 1 row at position 1. The leg column
                    ' is named literally here rather than through the constants.
                    lstrQuery &= " ORDER BY MWFLegId desc , " & Constants.MarketWatchFieldBean.f_Position

                    mobjCommand.CommandText = lstrQuery
                    mobjReader = mobjCommand.ExecuteReader
                    If mobjReader IsNot Nothing Then
                        ' The collection exists once the reader is open, so a market watch with no
                        ' rows gives an empty collection. An exception before this point returns
                        ' Nothing; one during the loop returns the rows read so far, since the
                        ' Catch swallows it and the function value already holds the collection.
                        GetFields = New MarketWatchFieldsCollection
                        While mobjReader.Read
                            Dim mobjMwField As MarketWatchField = New MarketWatchField
                            ' SetFieldsData fills the object and also attaches screen field names
                            ' when pobjScreenFields is given.
                            SetFieldsData(mobjReader, mobjMwField, pobjScreenFields)
                            GetFields.Add(mobjMwField)
                        End While
                    End If
                Catch ex As Exception
                Finally
                    If mobjCommand IsNot Nothing Then
                        mobjCommand = Nothing
                    End If
                    If mobjReader IsNot Nothing Then
                        Do While mobjReader.Read
                            ' Read to the end before closing
                        Loop
                        mobjReader.Close()
                        mobjReader = Nothing
                    End If
                End Try
            End If
        End Function
        ''' <summary>
        ''' Set data for Market Watch Fields
        ''' </summary>
        Private Shared Sub SetFieldsData(ByRef pobjReader As SQLiteDataReader, ByRef pobjField As MarketWatchField, ByRef pobjScreenFields As Collections.Hashtable)
            ' pobjField is ByRef, so a Nothing argument is replaced and the caller's variable
            ' receives the new object.
            If pobjField Is Nothing Then
                pobjField = New MarketWatchField
            End If
            ' Id, market watch Id, field Id, creator, creation date and row state are converted
            ' without a DBNull check; the other columns are checked first.
            pobjField.mintId = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Id)))
            pobjField.mintMarketWatchId = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_MwId)))
            pobjField.mintFieldId = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_FieldId)))
            ' Nullable columns are read only when not DBNull; on null the member keeps its current
            ' value, which for a new object is its type's default.
            If pobjReader(Constants.MarketWatchFieldBean.f_LegId) IsNot DBNull.Value Then
                pobjField.mintLegId = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_LegId)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_FMId) IsNot DBNull.Value Then
                pobjField.mintFormulaId = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_FMId)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_SortSequence) IsNot DBNull.Value Then
                pobjField.mintSortSequence = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_SortSequence)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_SortOrder) IsNot DBNull.Value Then
                pobjField.mintSortOrder = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_SortOrder)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_Position) IsNot DBNull.Value Then
                pobjField.mintPosition = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Position)))
            End If
            pobjField.mintCreatedBy = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_CreatedBy)))
            pobjField.mdtCreatedAt = CDate(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_CreatedAt)))
            If pobjReader(Constants.MarketWatchFieldBean.f_LastUpdatedBy) IsNot DBNull.Value Then
                pobjField.mintLastUpdatedBy = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_LastUpdatedBy)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_LastUpdatedAt) IsNot DBNull.Value Then
                pobjField.mdtLastUpdatedAt = CDate(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_LastUpdatedAt)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_Field1) IsNot DBNull.Value Then
                pobjField.Field1 = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Field1)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_Field2) IsNot DBNull.Value Then
                pobjField.Field2 = CDate(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Field2)))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_Field3) IsNot DBNull.Value Then
                pobjField.mstrField3 = LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Field3))
            End If
            If pobjReader(Constants.MarketWatchFieldBean.f_Field4) IsNot DBNull.Value Then
                pobjField.mstrField4 = LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_Field4))
            End If
            ' The row state read here is the stored one, which EditField raises by one per update.
            pobjField.mintRowState = CInt(LocalDbUtility.GetStringValue(pobjReader(Constants.MarketWatchFieldBean.f_RowState)))

            ' When no screen field table is passed, Name, DisplayName and FormatInfo keep their
            ' defaults (Name Nothing, the other two empty strings).
            If pobjScreenFields IsNot Nothing Then
                ' Hashtable keys compare by boxed type, so the table must be keyed by Long values;
                ' an Integer key with the same number would not match. A missing key gives Nothing
                ' and leaves the three display properties unchanged.
                Dim mobjScreenField As ScreenField = CType(pobjScreenFields(Long.Parse(CStr(pobjField.FieldId))), ScreenField)
                If mobjScreenField IsNot Nothing Then
                    pobjField.Name = mobjScreenField.Name
                    pobjField.DisplayName = mobjScreenField.DisplayName
                    pobjField.FormatInfo = mobjScreenField.FormatInfo
                End If
            End If
        End Sub
        ''' <summary>
        ''' Creates a Market Watch Field from a screen field
        ''' </summary>
        Public Shared Function GetMWFieldObject(ByRef pobjScreenField As ScreenField, ByVal pintLegId As Integer) As MarketWatchField
            ' Returns Nothing when the screen field is Nothing.
            If pobjScreenField IsNot Nothing Then
                GetMWFieldObject = New MarketWatchField
                ' Id is not set here and stays 0, so EditFields treats the object as new: inserted
                ' if selected, skipped if not.
                GetMWFieldObject.FieldId = pobjScreenField.SFId
                GetMWFieldObject.Position = pobjScreenField.Position
                GetMWFieldObject.LegId = pintLegId
                ' Goes through the Width setter, so the screen field width ends up as text in
                ' Field3.
                GetMWFieldObject.Width = pobjScreenField.Width
                GetMWFieldObject.Name = pobjScreenField.Name
                GetMWFieldObject.DisplayName = pobjScreenField.DisplayName
                GetMWFieldObject.FormatInfo = pobjScreenField.FormatInfo
                GetMWFieldObject.mblnDefault = pobjScreenField.IsDefault()
                GetMWFieldObject.mblnRemoveable = pobjScreenField.IsRemovable()
                GetMWFieldObject.mintExchangeId = pobjScreenField.ExchangeId
                GetMWFieldObject.MarketWatchType = pobjScreenField.MarketWatchType
                ' Default screen fields start selected, so EditFields inserts them on its next
                ' call.
                GetMWFieldObject.Selected = pobjScreenField.IsDefault()
                ' MarketWatchId starts at 0 and AddField writes whatever MarketWatchId holds, so
                ' the caller sets it before saving.
                GetMWFieldObject.mintMarketWatchId = 0
                GetMWFieldObject.mintFormulaId = 0
                GetMWFieldObject.mintSortSequence = 0
                GetMWFieldObject.mintSortOrder = 0
                GetMWFieldObject.mintCreatedBy = 0
                ' Creation time is taken when the object is built, not when it is inserted.
                GetMWFieldObject.mdtCreatedAt = Now
                ' Row state 0 is only in memory; AddField writes 1 regardless.
                GetMWFieldObject.mintRowState = 0
            End If
        End Function
#End Region

    End Class
End Namespace
