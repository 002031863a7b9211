' Every read starts from LoadData, which builds the typed tables in NewDataSet and then reads the
' XML into them with IgnoreSchema, so column types and defaults come from code rather than from
' the file. Selects return rows copied into a cloned table, so callers can edit the result without
' touching the store. Every change goes through ChangeData, which keeps mobjLock held across load,
' change and write so two writers cannot interleave. Matches is the where-test used by select,
' update and delete alike.
Imports System.IO

''' <summary>
''' The store of NewsPlus: sectors (SectorMaster), feeds (RSSMaster), their news items
''' (ItemMaster) and market-watch items (WatchMaster), kept as a DataSet in ReadURL.XML beside the
''' program. Each call reads the file, and each change writes it back, under one lock.
''' Columns and values come as parallel lists; a row matches when each named column compares to
''' its value with the given operator.
''' </summary>
Public Class RSSDataAccessLayer

    Public Const DATA_FILE_NAME As String = "ReadURL.XML"
    ''' <summary>
    ''' Monitor locks are re-entrant, so ChangeData can call LoadData while holding this lock.
    ''' </summary>
    Private Shared ReadOnly mobjLock As New Object

    Public Shared ReadOnly Property DataFilePath As String
        Get
            ' BaseDirectory is the program's folder, not the current directory.
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DATA_FILE_NAME)
        End Get
    End Property

    Public Shared Function SelectDataFromTable(ByVal pstrTableName As String, Optional ByVal pobjColumns As ArrayList = Nothing, Optional ByVal pobjWhereColumns As ArrayList = Nothing, Optional ByVal pobjWhereValues As ArrayList = Nothing, Optional ByVal pstrOrderBy As String = "") As DataTable
        ' With Integer.MaxValue as the limit, the trimming loop never removes a row.
        Return SelectLimitedRecordFromTable(pstrTableName, Integer.MaxValue, pobjColumns, pobjWhereColumns, pobjWhereValues, pstrOrderBy)
    End Function

    ''' <summary>
    ''' At most pintLimit rows, taken after sorting by pstrOrderBy (for example "LastUpdateTime Desc").
    ''' </summary>
    Public Shared Function SelectLimitedRecordFromTable(ByVal pstrTableName As String, ByVal pintLimit As Integer, Optional ByVal pobjColumns As ArrayList = Nothing, Optional ByVal pobjWhereColumns As ArrayList = Nothing, Optional ByVal pobjWhereValues As ArrayList = Nothing, Optional ByVal pstrOrderBy As String = "") As DataTable
        ' pstrTableName must be one of the four tables built in NewDataSet; Tables returns Nothing
        ' for any other name.
        Dim lobjTable As DataTable = LoadData().Tables(pstrTableName)
        ' Clone copies only the schema, and ImportRow copies each matching row's values, so the
        ' result is detached from the loaded data.
        Dim lobjResult As DataTable = lobjTable.Clone()
        For Each lobjRow As DataRow In lobjTable.Rows
            ' Selects always filter with "=", and a where-list of Nothing keeps every row.
            If Matches(lobjRow, pobjWhereColumns, pobjWhereValues, "=") Then
                lobjResult.ImportRow(lobjRow)
            End If
        Next
        Dim lobjView As New DataView(lobjResult)
        ' A Nothing sort string becomes "", which keeps the file's row order.
        lobjView.Sort = If(pstrOrderBy, "")
        lobjResult = lobjView.ToTable()
        ' Rows are cut from the end after sorting, so 25 rows with limit 10 and "LastUpdateTime
        ' Desc" lose 15 rows and keep the 10 newest.
        While lobjResult.Rows.Count > pintLimit
            lobjResult.Rows.RemoveAt(lobjResult.Rows.Count - 1)
        End While
        If pobjColumns IsNot Nothing AndAlso pobjColumns.Count > 0 Then
            ' The projection keeps only the named columns, in the listed order; each name must
            ' exist in the table.
            lobjResult = lobjResult.DefaultView.ToTable(False, CType(pobjColumns.ToArray(GetType(String)), String()))
        End If
        Return lobjResult
    End Function

    Public Shared Sub InsertDataIntoTable(ByVal pstrTableName As String, ByVal pobjColumns As ArrayList, ByVal pobjValues As ArrayList)
        ChangeData(Function(pobjData)
                       ' NewRow fills columns from the defaults set in AddTable, so no ID is
                       ' generated here: an ID not given by the caller stays 0, and an unnamed
                       ' Date column stays DBNull.
                       Dim lobjRow As DataRow = pobjData.Tables(pstrTableName).NewRow()
                       For lintIndex = 0 To pobjColumns.Count - 1
                           ' Values are matched to columns by position, so pobjValues needs at
                           ' least as many entries as pobjColumns.
                           lobjRow(pobjColumns(lintIndex).ToString) = pobjValues(lintIndex)
                       Next
                       pobjData.Tables(pstrTableName).Rows.Add(lobjRow)
                       Return True
                   End Function)
    End Sub

    Public Shared Sub UpdateDataIntoTable(ByVal pstrTableName As String, ByVal pobjColumns As ArrayList, ByVal pobjValues As ArrayList, ByVal pobjWhereColumns As ArrayList, ByVal pobjWhereValues As ArrayList)
        ChangeData(Function(pobjData)
                       ' Every matching row is updated, and a where-list of Nothing updates all
                       ' rows.
                       For Each lobjRow As DataRow In pobjData.Tables(pstrTableName).Rows
                           If Matches(lobjRow, pobjWhereColumns, pobjWhereValues, "=") Then
                               For lintIndex = 0 To pobjColumns.Count - 1
                                   lobjRow(pobjColumns(lintIndex).ToString) = pobjValues(lintIndex)
                               Next
                           End If
                       Next
                       ' Returning True rewrites the file even when no row matched.
                       Return True
                   End Function)
    End Sub

    ''' <summary>
    ''' pstrOperator is " = " or " &lt; " (spaces around it are ignored).
    ''' </summary>
    Public Shared Sub DeleteRecords(ByVal pstrTableName As String, ByVal pobjWhereColumns As ArrayList, ByVal pobjWhereValues As ArrayList, ByVal pstrOperator As String)
        ChangeData(Function(pobjData)
                       Dim lobjRows As DataRowCollection = pobjData.Tables(pstrTableName).Rows
                       ' Walking backwards keeps RemoveAt from shifting rows that are not yet
                       ' checked.
                       For lintIndex = lobjRows.Count - 1 To 0 Step -1
                           ' With "<" every listed column must be below its value, so
                           ' LastUpdateTime with a cutoff date deletes the earlier rows.
                           If Matches(lobjRows(lintIndex), pobjWhereColumns, pobjWhereValues, pstrOperator) Then
                               lobjRows.RemoveAt(lintIndex)
                           End If
                       Next
                       Return True
                   End Function)
    End Sub

    ''' <summary>
    ''' The ItemMaster rows stored since SelectMaxID gave pintLastID (their ID is above it), oldest
    ''' first.
    ''' </summary>
    Public Shared Function SelectItemsAfter(ByVal pintLastID As Integer) As DataTable
        ' Sorting is by LastUpdateTime, not by ID; with pintLastID 40 only IDs 41 and up survive
        ' the loop below, in time order.
        Dim lobjItems As DataTable = SelectDataFromTable("ItemMaster", , , , "LastUpdateTime")
        For lintIndex = lobjItems.Rows.Count - 1 To 0 Step -1
            If CInt(lobjItems.Rows(lintIndex)("ID")) <= pintLastID Then
                lobjItems.Rows.RemoveAt(lintIndex)
            End If
        Next
        Return lobjItems
    End Function

    ''' <summary>
    ''' The highest value of the column, 0 for an empty table.
    ''' </summary>
    Public Shared Function SelectMaxID(ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Return MaxID(LoadData().Tables(pstrTableName), pstrColumnName)
    End Function

    Friend Shared Function MaxID(ByVal pobjTable As DataTable, ByVal pstrColumnName As String) As Integer
        ' Starting at 0 gives 0 for an empty table, and callers add 1 to get the next ID.
        Dim lintMax As Integer = 0
        For Each lobjRow As DataRow In pobjTable.Rows
            ' DBNull cells are skipped instead of failing the CInt conversion.
            If Not IsDBNull(lobjRow(pstrColumnName)) AndAlso CInt(lobjRow(pstrColumnName)) > lintMax Then
                lintMax = CInt(lobjRow(pstrColumnName))
            End If
        Next
        Return lintMax
    End Function

    ''' <summary>
    ''' Reads the store, lets pobjChange alter it, and writes it back when pobjChange returns True.
    ''' </summary>
    Friend Shared Sub ChangeData(ByVal pobjChange As Func(Of DataSet, Boolean))
        SyncLock mobjLock
            Dim lobjData As DataSet = LoadData()
            ' A change that returns False, such as StoreNewItems finding nothing new, leaves the
            ' file untouched.
            If pobjChange(lobjData) Then
                ' Only data is written; the types are restored on the next load from NewDataSet.
                lobjData.WriteXml(DataFilePath, XmlWriteMode.IgnoreSchema)
            End If
        End SyncLock
    End Sub

    Private Shared Function LoadData() As DataSet
        SyncLock mobjLock
            ' The schema is built before ReadXml so values load into typed columns; XML elements
            ' that match no table or column are ignored.
            Dim lobjData As DataSet = NewDataSet()
            ' With no file the tables stay empty, and the first change creates the file.
            If File.Exists(DataFilePath) Then
                lobjData.ReadXml(DataFilePath, XmlReadMode.IgnoreSchema)
            End If
            Return lobjData
        End SyncLock
    End Function

    Private Shared Function NewDataSet() As DataSet
        Dim lobjData As New DataSet("RSSData")
        AddTable(lobjData, "SectorMaster", {"ID", "SectorName"}, {GetType(Integer), GetType(String)})
        AddTable(lobjData, "RSSMaster", {"ID", "URL", "Title", "IsFavorite", "SectorID"}, {GetType(Integer), GetType(String), GetType(String), GetType(Integer), GetType(Integer)})
        AddTable(lobjData, "ItemMaster", {"ID", "SourceID", "Title", "URL", "Details", "LastUpdateTime", "IsRead"}, {GetType(Integer), GetType(Integer), GetType(String), GetType(String), GetType(String), GetType(Date), GetType(Integer)})
        AddTable(lobjData, "WatchMaster", {"ID", "Symbol", "CompnyName", "URL", "Title", "LastUpdateTime"}, {GetType(Integer), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Date)})
        Return lobjData
    End Function

    ''' <summary>
    ''' Text columns default to "" and number columns to 0, so a row inserted without them reads back
    ''' without DBNull.
    ''' </summary>
    Private Shared Sub AddTable(ByVal pobjData As DataSet, ByVal pstrName As String, ByVal pstrColumns As String(), ByVal pobjTypes As Type())
        Dim lobjTable As DataTable = pobjData.Tables.Add(pstrName)
        For lintIndex = 0 To pstrColumns.Length - 1
            Dim lobjColumn As DataColumn = lobjTable.Columns.Add(pstrColumns(lintIndex), pobjTypes(lintIndex))
            If pobjTypes(lintIndex) Is GetType(String) Then
                lobjColumn.DefaultValue = ""
            ElseIf pobjTypes(lintIndex) Is GetType(Integer) Then
                ' Date columns get no default and stay DBNull when not set.
                lobjColumn.DefaultValue = 0
            End If
        Next
    End Sub

    Private Shared Function Matches(ByVal pobjRow As DataRow, ByVal pobjColumns As ArrayList, ByVal pobjValues As ArrayList, ByVal pstrOperator As String) As Boolean
        ' Nothing means no filter; an empty list also matches every row, because the loop below
        ' never runs.
        If pobjColumns Is Nothing Then
            Return True
        End If
        For lintIndex = 0 To pobjColumns.Count - 1
            Dim lobjColumn As DataColumn = pobjRow.Table.Columns(pobjColumns(lintIndex).ToString)
            ' A DBNull cell never matches, whichever operator is used.
            If IsDBNull(pobjRow(lobjColumn)) Then
                Return False
            End If
            Dim lintCompare As Integer
            If lobjColumn.DataType Is GetType(String) Then
                ' The ordinal comparison is case-sensitive, so "abc" and "ABC" differ.
                lintCompare = String.CompareOrdinal(CStr(pobjRow(lobjColumn)), CStr(pobjValues(lintIndex)))
            Else
                ' The value is converted to the column's type first, so the string "5" compares as
                ' the Integer 5; a value that cannot convert throws.
                lintCompare = Comparer.Default.Compare(pobjRow(lobjColumn), Convert.ChangeType(pobjValues(lintIndex), lobjColumn.DataType))
            End If
            Dim lblnMatch As Boolean
            Select Case pstrOperator.Trim
                Case "="
                    lblnMatch = lintCompare = 0
                Case "<"
                    lblnMatch = lintCompare < 0
                Case Else
                    ' The operator is only checked inside the loop, so an unknown operator with an
                    ' empty or Nothing column list does not throw.
                    Throw New ArgumentException("Unknown operator " & pstrOperator)
            End Select
            If Not lblnMatch Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
