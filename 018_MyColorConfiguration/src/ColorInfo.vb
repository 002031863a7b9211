' Each ColorInfo object holds one row of the COLORINFO table: a form number, text to match on, a
' comparison, back and fore colours, a font, a control name, a priority and three flags. The
' shared methods read and write these rows through either a SQLite or a SQL Server connection,
' with one overload for each connection type. Writes fill two parallel arrays, one of column names
' and one of values, both indexed by ColorInfoStructure, and pass them to query builders. Reads
' run a SELECT and fill a new object from each row with SetColorInfoData. Colours are stored as
' ARGB integers, fonts as "family,size,style" text, and new IDs come from GetMaxID just before the
' insert.
Imports System.Text
Imports Microsoft.VisualBasic
Imports Finisar.SQLite
Imports Infrastructure
Imports System
Imports System.Drawing
Imports System.Data.SqlClient

''' <summary>
''' Instances are plain property holders. All database work is in the shared methods below, which
''' take the connection as a parameter and keep no state between calls apart from the read-only
''' mobjTable.
''' </summary>
Public Class ColorInfo
	Private mintID As Integer
	Private _FormId As Integer
	Private _Description As String
	Private _ColumnIdentifier As String
	Private _CompareValue As String
	Private _ComparisonCondition As String
	''' <summary>
	''' BackColor and ForeColor are stored as Color.ToArgb integers and rebuilt with Color.FromArgb,
	''' so the alpha channel is kept too. Color.Red, for example, is stored as -65536.
	''' </summary>
	Private _BackColor As Color
	Private _ForeColor As Color
	''' <summary>
	''' The font is stored as text made by FontToString. Only family, size and style are kept, so
	''' other Font settings are not persisted.
	''' </summary>
	Private _Font As Font
    Private _ControlName As String
    Private _Priority As Integer
    ''' <summary>
    ''' This Boolean column is separate from the ColumnIdentifier text. It is read back with
    ''' Boolean.Parse, and a value that cannot be parsed leaves it False.
    ''' </summary>
    Private _ColumnId As Boolean
    ''' <summary>
    ''' GetColorInfo loads only rows whose ShowInfo column reads TRUE in any letter case, so rows
    ''' saved with this False are written but never loaded again.
    ''' </summary>
    Private _ShowInfo As Boolean
    Private _IsListView As Boolean

	'Field Enumeration Example' 
	Public Enum ColorInfoStructure
		''' <summary>
		''' The enum values are array positions, not column ordinals. They start at 1, so slot 0 of
		''' mobjTable and of every field and value array is left unused.
		''' </summary>
		Id = 1
		FormId = 2
		Description = 3
		ColumnIdentifier = 4
		CompareValue = 5
		CompareCondition = 6
		BackColor = 7
		ForeColor = 8
		Font = 9
		ControlName = 10
        Priority = 11
        ColumnId = 12
        ShowInfo = 13
        IsListView = 14
        ''' <summary>
        ''' SIZE equals the last member (14). Arrays declared with SIZE as upper bound therefore run
        ''' from 0 to 14, so a new column needs a new member, a matching entry at the end of
        ''' mobjTable, and SIZE moved to it.
        ''' </summary>
        SIZE = IsListView
    End Enum

	''' <summary>
	''' These values 0, 1 and 2 match the order of the three comma-separated parts written by
	''' FontToString and split apart again in StringToFont.
	''' </summary>
	Public Enum FontParameters
		FontFamilyName
		FontSize
		FontStyle
	End Enum




	''' <summary>
	''' Column names looked up by ColorInfoStructure value. The order must match the enum exactly,
	''' because both the insert and update arrays and the reader lookups in SetColorInfoData index
	''' into it.
	''' </summary>
	Private Shared mobjTable() As String = {"", "Id", "FormId", "Description", "ColumnIdentifier", "CompareValue", "CompareCondition", "BackColor", "ForeColor", "Font", "ControlName", "Priority", "ColumnId", "ShowInfo", "IsListView"}
    'Property Declaration' 
	Public Property ID As Integer
		Get
			Return mintID
		End Get
		Set(ByVal value As Integer)
			mintID = value
		End Set
	End Property


	Public Property FormId() As Integer
		Get
			Return _FormId
		End Get
		Set(ByVal Value As Integer)
			_FormId = Value
		End Set
	End Property

	Public Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal Value As String)
			_Description = Value
		End Set
	End Property

	Public Property ColumnIdentifier() As String
		Get
			Return _ColumnIdentifier
		End Get
		Set(ByVal Value As String)
			_ColumnIdentifier = Value
		End Set
	End Property

	Public Property CompareValue() As String
		Get
			Return _CompareValue
		End Get
		Set(ByVal Value As String)
			_CompareValue = Value
		End Set
	End Property

	Public Property ComparisonCondition() As String
		Get
			Return _ComparisonCondition
		End Get
		Set(ByVal Value As String)
			_ComparisonCondition = Value
		End Set
	End Property

	Public Property BackColor() As Color
		Get
			Return _BackColor
		End Get
		Set(ByVal Value As Color)
			_BackColor = Value
		End Set
	End Property

	Public Property ForeColor() As Color
		Get
			Return _ForeColor
		End Get
		Set(ByVal Value As Color)
			_ForeColor = Value
		End Set
	End Property

	Public Property Font() As Font
		Get
			Return _Font
		End Get
		Set(ByVal Value As Font)
			_Font = Value
		End Set
	End Property

	Public Property ControlName() As String
		Get
			Return _ControlName
		End Get
		Set(ByVal Value As String)
			_ControlName = Value
		End Set
	End Property

    Public Property Priority() As Integer
        Get
            Return _Priority
        End Get
        Set(ByVal Value As Integer)
            _Priority = Value
        End Set
    End Property

    Public Property ColumnId() As Boolean
        Get
            Return _ColumnId
        End Get
        Set(ByVal Value As Boolean)
            _ColumnId = Value
        End Set
    End Property
    Public Property ShowInfo() As Boolean
        Get
            Return _ShowInfo
        End Get
        Set(ByVal Value As Boolean)
            _ShowInfo = Value
        End Set
    End Property
    Public Property IsListView() As Boolean
        Get
            Return _IsListView
        End Get
        Set(ByVal Value As Boolean)
            _IsListView = Value
        End Set
    End Property
   
     ''' <summary>
     ''' ToString returns the description, so lists and combo boxes bound to ColorInfo objects show
     ''' that text.
     ''' </summary>
     Public Overrides Function ToString() As String
        Return Description
    End Function



	''' <summary>
	''' Updates each item of the collection with the single-row SQLite overload. The result of each
	''' row is not checked, so True only means the loop finished without an exception. A missing
	''' connection or collection skips the If block, and the function then returns the default
	''' Boolean, False.
	''' </summary>
	Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
		If Not pobjConnection Is Nothing _
		AndAlso Not pobjCollection Is Nothing Then
			Try
				Dim objColorInfo As ColorInfo
				For Each objColorInfo In pobjCollection
					' A row that fails returns False from the inner call and logs the error there.
					' The loop still goes on to the next item.
					EditInfo(pobjConnection, objColorInfo)
				Next
				Return True
			Catch objException As Exception
				Return False
			End Try
		End If
	End Function
    ''' <summary>
    ''' SQL Server form of the collection update, with the same rules: True once the loop ends, and
    ''' False by default when either argument is Nothing.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlConnection, ByVal pobjCollection As ColorInfoCollection) As Boolean
        If Not pobjConnection Is Nothing _
        AndAlso Not pobjCollection Is Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    EditInfo(pobjConnection, objColorInfo)
                Next
                Return True
            Catch objException As Exception
                Return False
            End Try
        End If
    End Function
	''' <summary>
	''' Builds an UPDATE for one row on SQLite. Every column, ID included, goes into the field and
	''' value arrays, and LocalDbUtility.GetUpdateQuery turns them into SQL text, given the ID
	''' position and SIZE. Any exception is logged and gives False, and a missing argument also
	''' gives False by default.
	''' </summary>
	Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
		If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
			Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            ' Upper bound SIZE gives slots 0 to 14, so each ColorInfoStructure value can be used
            ' directly as an index.
            Dim arrFieldList(ColorInfoStructure.SIZE) As String
            Dim arrValueList(ColorInfoStructure.SIZE) As String
			Try
				objCommand = pobjConnection.CreateCommand()
				' Each field slot takes its name from mobjTable at the same enum index, which
				' keeps the names and the values below lined up position by position.
				arrFieldList(ColorInfoStructure.ID) = mobjTable(ColorInfoStructure.ID)
				arrFieldList(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
				arrFieldList(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
				arrFieldList(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
				arrFieldList(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
				arrFieldList(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
				arrFieldList(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
				arrFieldList(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
				arrFieldList(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
				arrFieldList(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
				arrFieldList(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                arrFieldList(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                arrFieldList(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                arrFieldList(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)
				

				' ID and Priority go through GetSQLNumericValue. FormId and the Boolean flags go
				' through GetSQLStringValue, so those columns are written in the form that
				' function produces for text.
				arrValueList(ColorInfoStructure.ID) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID)
				arrValueList(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
				arrValueList(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
				arrValueList(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
				arrValueList(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
				arrValueList(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
				' ToArgb gives the colour as one signed 32-bit integer, which SetColorInfoData
				' reads back with CInt and Color.FromArgb.
				arrValueList(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
				arrValueList(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
				' FontToString reads Font.FontFamily directly, so an object whose Font is Nothing
				' throws here. The exception is caught below, so the row is not updated and False
				' is returned.
				arrValueList(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
				arrValueList(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
				arrValueList(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
				arrValueList(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
                arrValueList(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
                arrValueList(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)
				

				' ExecuteNonQuery runs below without the affected row count being read, so an
				' update whose ID matches no row still returns True.
				strQuery = LocalDbUtility.GetUpdateQuery("ColorInfo", arrFieldList, arrValueList, ColorInfoStructure.ID, ColorInfoStructure.SIZE)
				objCommand.CommandText = strQuery
				objCommand.ExecuteNonQuery()
				Return True
			Catch objException As Exception
				Logger.WriteLog("Error in Editinfo " + objException.Message)
				Return False
			Finally
				If Not objCommand Is Nothing Then
					objCommand = Nothing
				End If
			End Try
		End If
	End Function
    ''' <summary>
    ''' SQL Server form of the single-row update. The values are built with the same LocalDbUtility
    ''' helpers as the SQLite form, and only the query builder differs.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Dim strQuery As String
            Dim arrFieldList(ColorInfoStructure.SIZE) As String
            Dim arrValueList(ColorInfoStructure.SIZE) As String
            Try
                objCommand = pobjConnection.CreateCommand()
                arrFieldList(ColorInfoStructure.ID) = mobjTable(ColorInfoStructure.ID)
                arrFieldList(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                arrFieldList(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                arrFieldList(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                arrFieldList(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                arrFieldList(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                arrFieldList(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                arrFieldList(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                arrFieldList(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                arrFieldList(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                arrFieldList(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                arrFieldList(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                arrFieldList(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                arrFieldList(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)


                arrValueList(ColorInfoStructure.ID) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID)
                arrValueList(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
                arrValueList(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                arrValueList(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                arrValueList(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                arrValueList(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                arrValueList(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
                arrValueList(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
                arrValueList(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
                arrValueList(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                arrValueList(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
                arrValueList(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
                arrValueList(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
                arrValueList(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)


                ' The SQL Server builder takes an extra True argument after SIZE, which the SQLite
                ' builder does not take.
                strQuery = Utilities.LocalDbUtilitySQL.GetUpdateQuery("ColorInfo", arrFieldList, arrValueList, ColorInfoStructure.ID, ColorInfoStructure.SIZE, True)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objException As Exception
                Logger.WriteLog("Error in SQL Editinfo " + objException.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
	End Function

    ''' <summary>
    ''' Deletes the one SQLite row whose Id equals the object's ID. The ID is an Integer, so it is
    ''' joined into the SQL text as digits. The object itself and any collection holding it are left
    ''' as they are.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "Delete From ColorInfo Where Id = " & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                ' A delete that matches no row raises no error, so this returns True even when
                ' nothing was removed.
                objCommand.ExecuteNonQuery()
                Return True
            Catch objException As Exception
                Logger.WriteLog("Error in Editinfo " + objException.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' SQL Server form of DeleteInfo with the same query and the same result rules.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo) As Boolean
        If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "Delete From ColorInfo Where Id = " & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objException As Exception
                Logger.WriteLog("Error in SQL Editinfo " + objException.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
    End Function
	'Add Info by Passing the collection'
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjCollection As ColorInfoCollection, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        ' Inserts each item with the single-row overload, which sets each item's ID and appends it
        ' to pobjColorInfoColl. The per-item results are ignored, so an item that failed is simply
        ' missing from pobjColorInfoColl while this still returns True.
        If Not pobjConnection Is Nothing _
        AndAlso Not pobjCollection Is Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    ' The same pobjColorInfoColl is passed to every call, so it collects each item
                    ' that was inserted, in loop order.
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch objException As Exception
                Return False
            End Try
        End If
	End Function
    ''' <summary>
    ''' SQL Server form of the collection insert, with the same rules.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlConnection, ByVal pobjCollection As ColorInfoCollection, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If Not pobjConnection Is Nothing _
        AndAlso Not pobjCollection Is Nothing Then
            Try
                Dim objColorInfo As ColorInfo
                For Each objColorInfo In pobjCollection
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch objException As Exception
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Inserts one row on SQLite. The steps run in a fixed order: get the next ID, write it into
    ''' the object, build the INSERT, run it, then append the object to pobjColorInfoColl. The
    ''' append runs only after the insert succeeds, so the collection holds only rows that reached
    ''' the table.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Dim arrFieldList(ColorInfoStructure.SIZE) As String
            Dim arrValueList(ColorInfoStructure.SIZE) As String
            Try
                objCommand = pobjConnection.CreateCommand()
                arrFieldList(ColorInfoStructure.ID) = mobjTable(ColorInfoStructure.ID)
                arrFieldList(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                arrFieldList(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                arrFieldList(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                arrFieldList(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                arrFieldList(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                arrFieldList(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                arrFieldList(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                arrFieldList(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                arrFieldList(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                arrFieldList(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                arrFieldList(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                arrFieldList(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                arrFieldList(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                Dim intID As Integer = 0
                ' The new ID is Max(ID)+1, read in a separate statement before the insert. On an
                ' empty table GetMaxID gives 1, so the first row gets ID 1.
                intID = GetMaxID(pobjConnection)
                If intID <= 0 Then
                    Return False
                End If
                ' The ID is set on the caller's object before the insert runs. If the insert then
                ' throws, the object keeps this new ID even though no row has it.
                pobjColorInfo.ID = intID
                ' The integer is stored as its digit text, unlike ID in the update, which goes
                ' through GetSQLNumericValue.
                arrValueList(ColorInfoStructure.ID) = intID
                arrValueList(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
                arrValueList(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                arrValueList(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                arrValueList(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                arrValueList(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                arrValueList(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
                arrValueList(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
                arrValueList(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
                arrValueList(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                arrValueList(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
                arrValueList(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
                arrValueList(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
                arrValueList(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)

                ' Unlike the update, the builder gets no ID position here, only the arrays and
                ' SIZE.
                strQuery = LocalDbUtility.GetInsertQuery("ColorInfo", arrFieldList, arrValueList, ColorInfoStructure.SIZE)

                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                ' pobjColorInfoColl must already exist. If it is Nothing, this line throws after
                ' the row has been inserted, and the function returns False.
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch objException As Exception
                Logger.WriteLog("Error in Editinfo " + objException.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' SQL Server form of the single-row insert. It uses the same order of steps and the same ID
    ''' rule, and only the query builder differs.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlConnection, ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If Not pobjConnection Is Nothing AndAlso Not pobjColorInfo Is Nothing Then
            Dim objCommand As SqlCommand = Nothing
            Dim strQuery As String
            Dim arrFieldList(ColorInfoStructure.SIZE) As String
            Dim arrValueList(ColorInfoStructure.SIZE) As String
            Try
                objCommand = pobjConnection.CreateCommand()
                arrFieldList(ColorInfoStructure.ID) = mobjTable(ColorInfoStructure.ID)
                arrFieldList(ColorInfoStructure.FormId) = mobjTable(ColorInfoStructure.FormId)
                arrFieldList(ColorInfoStructure.Description) = mobjTable(ColorInfoStructure.Description)
                arrFieldList(ColorInfoStructure.ColumnIdentifier) = mobjTable(ColorInfoStructure.ColumnIdentifier)
                arrFieldList(ColorInfoStructure.CompareValue) = mobjTable(ColorInfoStructure.CompareValue)
                arrFieldList(ColorInfoStructure.CompareCondition) = mobjTable(ColorInfoStructure.CompareCondition)
                arrFieldList(ColorInfoStructure.BackColor) = mobjTable(ColorInfoStructure.BackColor)
                arrFieldList(ColorInfoStructure.ForeColor) = mobjTable(ColorInfoStructure.ForeColor)
                arrFieldList(ColorInfoStructure.Font) = mobjTable(ColorInfoStructure.Font)
                arrFieldList(ColorInfoStructure.ControlName) = mobjTable(ColorInfoStructure.ControlName)
                arrFieldList(ColorInfoStructure.Priority) = mobjTable(ColorInfoStructure.Priority)
                arrFieldList(ColorInfoStructure.ColumnId) = mobjTable(ColorInfoStructure.ColumnId)
                arrFieldList(ColorInfoStructure.ShowInfo) = mobjTable(ColorInfoStructure.ShowInfo)
                arrFieldList(ColorInfoStructure.IsListView) = mobjTable(ColorInfoStructure.IsListView)

                Dim intID As Integer = 0
                ' The new ID comes from Max(ID)+1 read before the insert, as in the SQLite
                ' overload. An empty table gives 1 here, so the first row gets ID 1.
                intID = GetMaxID(pobjConnection)
                If intID <= 0 Then
                    Return False
                End If
                pobjColorInfo.ID = intID
                arrValueList(ColorInfoStructure.ID) = intID
                arrValueList(ColorInfoStructure.FormId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId)
                arrValueList(ColorInfoStructure.Description) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                arrValueList(ColorInfoStructure.ColumnIdentifier) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                arrValueList(ColorInfoStructure.CompareValue) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                arrValueList(ColorInfoStructure.CompareCondition) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                arrValueList(ColorInfoStructure.BackColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb)
                arrValueList(ColorInfoStructure.ForeColor) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb)
                arrValueList(ColorInfoStructure.Font) = LocalDbUtility.GetSQLStringValue(FontToString(pobjColorInfo.Font))
                arrValueList(ColorInfoStructure.ControlName) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                arrValueList(ColorInfoStructure.Priority) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority)
                arrValueList(ColorInfoStructure.ColumnId) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId)
                arrValueList(ColorInfoStructure.ShowInfo) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo)
                arrValueList(ColorInfoStructure.IsListView) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView)

                ' The SQL Server builder is given the ID position and True where the SQLite call
                ' passes SIZE.
                strQuery = Utilities.LocalDbUtilitySQL.GetInsertQuery("ColorInfo", arrFieldList, arrValueList, ColorInfoStructure.ID, True)

                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                ' As in the SQLite overload, the object is appended only after ExecuteNonQuery
                ' returns without an error.
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch objException As Exception
                Logger.WriteLog("Error in SQL Editinfo " + objException.Message)
                Return False
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
    End Function
    ''' <summary>
    ''' Gives the next free ID on SQL Server by reading Max(ID)+1 as a scalar. A result of 0 means
    ''' failure, either no connection or an exception that was logged, and AddInfo checks for it
    ''' with intID &lt;= 0.
    ''' </summary>
    Public Shared Function GetMaxID(ByVal pobjConnection As SqlConnection) As Integer
        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objCommand As SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                ' With IDs 3 and 7 in the table this returns 8, so IDs freed by deletes are not
                ' reused. On an empty table Max is NULL, which is counted as 0, so this returns 1.
                strQuery = "SELECT Max(ID)+1 FROM COLORINFO"
                objCommand.CommandText = strQuery
                Dim objMaxID As Object = objCommand.ExecuteScalar()
                ' Max over an empty table returns NULL, which comes back as DBNull. It is mapped
                ' to 1 here because CInt would throw on DBNull.
                If IsDBNull(objMaxID) Then Return 1
                Return CInt(objMaxID)
            Catch objException As Exception
                Logger.WriteLog("Error in SQLGetcolorInfo " + objException.Message)
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
        ' Reached when the connection is Nothing or after the Catch has logged an error. Because
        ' valid IDs start at 1, 0 can stand for failure.
        Return 0
    End Function
	''' <summary>
	''' SQLite form of GetMaxID with the same query and the same results: 1 for an empty table, 0
	''' for failure.
	''' </summary>
	Public Shared Function GetMaxID(ByVal pobjConnection As SQLiteConnection) As Integer
		If Not pobjConnection Is Nothing Then
			Dim strQuery As String = ""
			Dim objCommand As SQLiteCommand = Nothing
			Try
				objCommand = pobjConnection.CreateCommand()
                ' Same rule as the SQL Server overload: IDs 3 and 7 give 8, and an empty table
                ' gives 1.
                strQuery = "SELECT Max(ID)+1 FROM COLORINFO" 
				objCommand.CommandText = strQuery
				Dim objMaxID As Object = objCommand.ExecuteScalar()
				If IsDBNull(objMaxID) Then Return 1
				Return CInt(objMaxID)
			Catch objException As Exception
				Logger.WriteLog("Error in SQLGetcolorInfo " + objException.Message)
			Finally
				If Not objCommand Is Nothing Then
					objCommand = Nothing
				End If
			End Try
		End If
		' 0 signals failure, so a caller must never use it as a row ID.
		Return 0
	End Function


	''' <summary>
	''' Loads the SQLite rows whose ShowInfo is true and returns them in reader order as a new
	''' collection. A missing connection gives an empty collection. Any error is logged, and the
	''' collection is returned with whatever rows were added before the failure.
	''' </summary>
	Public Shared Function GetColorInfo(ByVal pobjConnection As SQLiteConnection) As ColorInfoCollection
		Dim objColorInfoColl As New ColorInfoCollection()

		If Not pobjConnection Is Nothing Then
			Dim strQuery As String = ""
			Dim objSQLiteReader As SQLiteDataReader = Nothing
			Dim objCommand As SQLiteCommand = Nothing
			Try
				objCommand = pobjConnection.CreateCommand()
                ' UPPER on both sides makes the match ignore case, so stored values such as True,
                ' TRUE or true are all selected.
                strQuery = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"
				objCommand.CommandText = strQuery
				objSQLiteReader = objCommand.ExecuteReader()
				If Not objSQLiteReader Is Nothing Then
					Do While objSQLiteReader.Read
						Dim objColorInfo As New ColorInfo()
						' SetColorInfoData throws when a required column cannot be converted. That
						' ends the whole loop, not just this row, and the Catch below keeps the
						' rows already added.
						SetColorInfoData(objSQLiteReader, objColorInfo)
						objColorInfoColl.Add(objColorInfo)
						objColorInfo = Nothing
					Loop
				End If
			Catch objException As Exception
				Logger.WriteLog("Error in GetcolorInfo " + objException.Message)
			Finally
				If Not objCommand Is Nothing Then
					objCommand = Nothing
				End If
				If Not objSQLiteReader Is Nothing Then
					objSQLiteReader.Close()
					objSQLiteReader = Nothing
				End If
			End Try
		End If
		' The collection is created before any database work and is never Nothing, so callers can
		' loop over it without checking.
		Return objColorInfoColl
	End Function
    ''' <summary>
    ''' SQL Server form of GetColorInfo with the same filter and the same rules for partial results.
    ''' </summary>
    Public Shared Function GetColorInfo(ByVal pobjConnection As SqlConnection) As ColorInfoCollection
        Dim objColorInfoColl As New ColorInfoCollection()

        If Not pobjConnection Is Nothing Then
            Dim strQuery As String = ""
            Dim objSQLiteReader As SqlDataReader = Nothing
            Dim objCommand As SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand()
                strQuery = "SELECT * FROM COLORINFO WHERE UPPER(SHOWINFO) = UPPER('TRUE')"
                objCommand.CommandText = strQuery
                objSQLiteReader = objCommand.ExecuteReader()
                If Not objSQLiteReader Is Nothing Then
                    Do While objSQLiteReader.Read
                        Dim objColorInfo As New ColorInfo()
                        ' Because the reader here is a SqlDataReader, this calls the SqlDataReader
                        ' overload of SetColorInfoData.
                        SetColorInfoData(objSQLiteReader, objColorInfo)
                        objColorInfoColl.Add(objColorInfo)
                        objColorInfo = Nothing
                    Loop
                End If
            Catch objException As Exception
                Logger.WriteLog("Error in SQLGetcolorInfo " + objException.Message)
            Finally
                If Not objCommand Is Nothing Then
                    objCommand = Nothing
                End If
                If Not objSQLiteReader Is Nothing Then
                    objSQLiteReader.Close()
                    objSQLiteReader = Nothing
                End If
            End Try
        End If
        Return objColorInfoColl
    End Function
   
  
    ''' <summary>
    ''' Copies the current SQLite reader row into the object, looking up each column by the name in
    ''' mobjTable. ID, FormId, the colours, the font and Priority must convert or the exception goes
    ''' to the caller. The three Boolean flags are each read in their own Try, so a value that
    ''' cannot be parsed there leaves that flag False.
    ''' </summary>
    Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjColorInfo As ColorInfo)
        ' The object is passed ByRef, so when the caller passes Nothing, a new object is created
        ' here and handed back through the argument.
        If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo()
        ' The value is first read as a string by GetStringValue and then converted with CInt, so
        ' text that is not a whole number throws.
        pobjColorInfo.ID = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ID))))
        pobjColorInfo.FormId = CInt(LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId))))
        pobjColorInfo.Description = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
        pobjColorInfo.ColumnIdentifier = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
        pobjColorInfo.CompareValue = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
        pobjColorInfo.ComparisonCondition = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
        ' CInt on a NULL column throws, so a row with no colour stops the whole load in
        ' GetColorInfo.
        pobjColorInfo.BackColor = Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor))))
        pobjColorInfo.ForeColor = Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor))))
        ' A font string that is not exactly three comma-separated parts makes StringToFont return
        ' Nothing, which leaves Font as Nothing on the loaded object.
        pobjColorInfo.Font = StringToFont(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font))))
        pobjColorInfo.ControlName = LocalDbUtility.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
        ' Priority must hold an integer value. CStr of a NULL throws, and Integer.Parse throws on
        ' other text.
        pobjColorInfo.Priority = Integer.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority))))
        ' Boolean.Parse accepts True or False in any letter case, with surrounding spaces allowed.
        ' Any other text, or a NULL, is swallowed here and leaves the property at its default,
        ' False.
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId))))
        Catch ex As Exception
            
        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo))))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView))))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' SQL Server twin of the reader above. The string columns go through
    ''' Utilities.LocalDbUtilitySQL.GetStringValue, and the conversion and error rules are the same.
    ''' </summary>
    Private Shared Sub SetColorInfoData(ByRef pobjSQLiteReader As SqlDataReader, ByRef pobjColorInfo As ColorInfo)
        If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo()
        pobjColorInfo.ID = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ID))))
        pobjColorInfo.FormId = CInt(Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.FormId))))
        pobjColorInfo.Description = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.Description)))
        pobjColorInfo.ColumnIdentifier = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnIdentifier)))
        pobjColorInfo.CompareValue = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareValue)))
        pobjColorInfo.ComparisonCondition = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.CompareCondition)))
        pobjColorInfo.BackColor = Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.BackColor))))
        pobjColorInfo.ForeColor = Color.FromArgb(CInt(pobjSQLiteReader(mobjTable(ColorInfoStructure.ForeColor))))
        pobjColorInfo.Font = StringToFont(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Font))))
        pobjColorInfo.ControlName = Utilities.LocalDbUtilitySQL.GetStringValue(pobjSQLiteReader(mobjTable(ColorInfoStructure.ControlName)))
        pobjColorInfo.Priority = Integer.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.Priority))))
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ColumnId))))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.ShowInfo))))
        Catch ex As Exception

        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(CStr(pobjSQLiteReader(mobjTable(ColorInfoStructure.IsListView))))
        Catch ex As Exception

        End Try
    End Sub
	''' <summary>
	''' Encodes a font as family name, size and the numeric style joined by commas. Arial at 9.75
	''' points in bold and italic gives "Arial,9.75,3", because Bold is 1 and Italic is 2.
	''' StringToFont reverses this.
	''' </summary>
	Private Shared Function FontToString(ByVal pobjFont As Font) As String
		Dim strStringBuilder As New StringBuilder()
		strStringBuilder.Append(pobjFont.FontFamily.Name)
		strStringBuilder.Append(",")
		' The size is added as a Single in its own units, so the unit is not recorded.
		' StringToFont always rebuilds the font in points.
		strStringBuilder.Append(pobjFont.Size)
		strStringBuilder.Append(",")
		' The style flags are written as one integer, so combined styles need no separate parsing
		' later.
		strStringBuilder.Append(CType(pobjFont.Style, Integer))
		Return strStringBuilder.ToString()
	End Function

	''' <summary>
	''' Rebuilds a Font from FontToString text. It returns Nothing for Nothing, for empty text, or
	''' for anything that does not split into exactly three parts. Bad numbers in the size or style
	''' parts make the conversions throw.
	''' </summary>
	Private Shared Function StringToFont(ByVal pstrStringFont As String) As Font
		Dim objFontInfo As Font = Nothing

		If Not pstrStringFont Is Nothing AndAlso pstrStringFont <> "" Then
			Dim arrNewValue() As String = pstrStringFont.Split(","c)

			' A family name that contains a comma, or a size written with a comma decimal
			' separator, gives more than three parts, and the font is then not rebuilt.
			If arrNewValue.Length = 3 Then
				Dim objFontStyle As FontStyle = FontStyle.Regular
				' The stored number is the combined FontStyle flags and is used as is. Style text
				' that is not a number makes CDbl throw out of this function.
				objFontStyle = CType(CInt(CDbl(arrNewValue(2))), FontStyle)
				' The stored size is read as points, and character set 0 is passed.
				objFontInfo = New Font(arrNewValue(0), CSng(arrNewValue(1)), objFontStyle, GraphicsUnit.Point, CType(0, Byte))
				Return objFontInfo
			End If
		End If

		' Reached only when the input was empty or did not have three parts, so the result here is
		' always Nothing.
		Return objFontInfo
	End Function
    ''' <summary>
    ''' Tests whether a bold version of the given font can be built. The Font constructor throws
    ''' ArgumentException when the family has no bold style, and that becomes False. Other
    ''' exceptions are not caught and go to the caller.
    ''' </summary>
    Public Shared Function SupportBold(ByVal [font] As Font) As Boolean
        Try
            ' The test font is created only to see whether construction works. Using disposes it
            ' at once, and the True inside the block is returned after that.
            Using boldFont As New Font([font], FontStyle.Bold)
                Return True
            End Using
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same test as SupportBold, but for the regular style. Some families offer only other styles,
    ''' and for them the constructor throws ArgumentException, which gives False.
    ''' </summary>
    Public Shared Function SupportRegular(ByVal [font] As Font) As Boolean
        Try
            Using regFont As New Font([font], FontStyle.Regular)
                Return True
            End Using
        Catch ex As ArgumentException
            Return False
        End Try
    End Function
End Class
