''' <summary>
''' One grid column. A column record (as GetDataFromLocalDB writes it) is
''' Id|FieldId|LegId|Position|Name|Formula|Width|Alignment|MinWidth|DataType|PositionInMessage|SortOrder|SortSequence|RowState.
''' A column with formula text is computed from the legs; the others show field PositionInMessage
''' of their leg's broadcast record.
''' </summary>
Public Class MWColumn
    ''' <summary>
    ''' Each member's value is the index of its field in a split column record, from ID = 0 to
    ''' RowState = 13, so the member order must follow the record layout.
    ''' </summary>
    Public Enum HEADER
        ID
        FieldID
        LegID
        Position
        Name
        Formula
        Width
        Alignment
        MinWidth
        DataType
        PositionInMessage
        SortDirection
        SortSequence
        RowState
    End Enum

    Private mintId As Integer
    Private mintFieldId As Integer
    Private mintLegId As Integer
    Private mintPosition As Integer
    Private mstrName As String = ""
    Private mstrFormulaText As String = ""
    Private mintWidth As Integer
    Private mlngMinWidth As Long
    Private mobjAlignment As Constant.GridConstants.TextAlignment = Constant.GridConstants.TextAlignment.Left
    Private mobjType As Constant.GridConstants.DataType = Constant.GridConstants.DataType.Initialized
    ''' <summary>
    ''' Starts at -1, so a column built with the empty constructor has no message field until one is
    ''' assigned.
    ''' </summary>
    Private mintPositionInMessage As Integer = -1
    Private mobjSortDirection As Constant.GridConstants.SortDirection = Constant.GridConstants.SortDirection.None
    Private mintSortSequence As Integer
    Private mintRowState As Integer
    ''' <summary>
    ''' Not part of the column record; only the StartingPosition property sets it.
    ''' </summary>
    Private mintStartingPosition As Integer
    ''' <summary>
    ''' Starts at -1, and neither constructor assigns it, so only the Exchange property changes it.
    ''' </summary>
    Private mintExchange As Integer = -1

    Public Sub New()
    End Sub

    ''' <summary>
    ''' pobjLegNames holds the leg names read from the watch list; the exchange of the column's leg
    ''' is not among them, so Exchange stays -1 until set.
    ''' </summary>
    Public Sub New(ByVal parrHeader() As String, ByVal pobjLegNames As ArrayList)
        ' Every field goes through Field, so a short or Nothing record does not throw; missing
        ' entries read as "", and ToInt turns them into 0. For example, a 5-entry record fills ID
        ' through Name and leaves Width, MinWidth and SortSequence at 0.
        mintId = ToInt(Field(parrHeader, HEADER.ID))
        mintFieldId = ToInt(Field(parrHeader, HEADER.FieldID))
        mintLegId = ToInt(Field(parrHeader, HEADER.LegID))
        mintPosition = ToInt(Field(parrHeader, HEADER.Position))
        mstrName = Field(parrHeader, HEADER.Name)
        mstrFormulaText = Field(parrHeader, HEADER.Formula)
        mintWidth = ToInt(Field(parrHeader, HEADER.Width))
        ' The number is cast to the enum without checking that it names a member, so an unparsable
        ' entry gives the enum value 0.
        mobjAlignment = CType(ToInt(Field(parrHeader, HEADER.Alignment)), Constant.GridConstants.TextAlignment)
        mlngMinWidth = ToInt(Field(parrHeader, HEADER.MinWidth))
        ' A blank entry leaves the type Initialized, through the Case Else in SetType.
        SetType(Field(parrHeader, HEADER.DataType))
        ' A blank entry is kept apart from ToInt's 0, because 0 is a real index, the first field
        ' of the broadcast record.
        If Field(parrHeader, HEADER.PositionInMessage).Trim = "" Then
            mintPositionInMessage = -1
        Else
            mintPositionInMessage = ToInt(Field(parrHeader, HEADER.PositionInMessage))
        End If
        ' Like the alignment, the sort number is cast without a range check, and a blank entry
        ' gives value 0.
        mobjSortDirection = CType(ToInt(Field(parrHeader, HEADER.SortDirection)), Constant.GridConstants.SortDirection)
        mintSortSequence = ToInt(Field(parrHeader, HEADER.SortSequence))
        mintRowState = ToInt(Field(parrHeader, HEADER.RowState))
    End Sub

    Private Shared Function Field(ByVal parrHeader() As String, ByVal pintIndex As HEADER) As String
        ' Comparing the HEADER value with Length covers records shorter than RowState + 1 entries;
        ' a Nothing entry is read as "" as well.
        If parrHeader Is Nothing OrElse pintIndex >= parrHeader.Length OrElse parrHeader(pintIndex) Is Nothing Then Return ""
        Return parrHeader(pintIndex)
    End Function

    Private Shared Function ToInt(ByVal pstrValue As String) As Integer
        Dim ldblValue As Double
        ' The text is parsed as a Double in the invariant culture with NumberStyles.Any, then CInt
        ' rounds half to even: "12.5" gives 12, "13.5" gives 14, and "1,200" gives 1200. Text that
        ' does not parse gives 0. A parsed value outside the Integer range makes CInt throw an
        ' OverflowException.
        If Double.TryParse(pstrValue, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, ldblValue) Then Return CInt(ldblValue)
        Return 0
    End Function

    ''' <summary>
    ''' Takes a type number (a DataType value) or a type name: a DataType member name, or a plain
    ''' word such as STRING, INTEGER, FLOAT or DATE. Anything else leaves the type Initialized.
    ''' </summary>
    Public Sub SetType(ByVal pstrType As String)
        If pstrType Is Nothing Then pstrType = ""
        pstrType = pstrType.Trim
        ' A numeric string is taken as the enum value itself, without checking membership, so "7"
        ' sets DataType 7. IsNumeric also accepts "1.5", which CInt rounds to 2.
        If IsNumeric(pstrType) Then
            mobjType = CType(CInt(pstrType), Constant.GridConstants.DataType)
            Return
        End If
        ' Member names are tried before the plain words and compared without regard to case. For
        ' example, "tstring" matches tSTRING, and any member whose name equals one of the words
        ' below wins over that word.
        For Each lobjType As Constant.GridConstants.DataType In [Enum].GetValues(GetType(Constant.GridConstants.DataType))
            If String.Compare(lobjType.ToString, pstrType, True) = 0 Then
                mobjType = lobjType
                Return
            End If
        Next
        Select Case pstrType.ToUpper
            Case "STRING", "VARCHAR", "TEXT", "CHAR"
                mobjType = Constant.GridConstants.DataType.tSTRING
            ' Every whole-number word maps to TypeNumeric, not to a separate integer type.
            Case "INT", "INTEGER", "LONG", "NUMBER", "NUMERIC"
                mobjType = Constant.GridConstants.DataType.TypeNumeric
            Case "FLOAT", "DOUBLE", "REAL"
                mobjType = Constant.GridConstants.DataType.tFLOAT
            Case "DECIMAL"
                mobjType = Constant.GridConstants.DataType.tDECIMAL
            Case "DATE"
                mobjType = Constant.GridConstants.DataType.tDATE
            Case "DATETIME", "TIME"
                mobjType = Constant.GridConstants.DataType.typeDateTime
            ' An empty or unknown name lands here, so a call with a bad name also clears any type
            ' set earlier.
            Case Else
                mobjType = Constant.GridConstants.DataType.Initialized
        End Select
    End Sub

    Public Property ID() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal Value As Integer)
            mintId = Value
        End Set
    End Property

    Public Property FieldID() As Integer
        Get
            Return mintFieldId
        End Get
        Set(ByVal Value As Integer)
            mintFieldId = Value
        End Set
    End Property

    Public Property LegID() As Integer
        Get
            Return mintLegId
        End Get
        Set(ByVal Value As Integer)
            mintLegId = Value
        End Set
    End Property

    ''' <summary>The column's place in the grid (its index in MW_Columns_Array).</summary>
    Public Property Position() As Integer
        Get
            Return mintPosition
        End Get
        Set(ByVal Value As Integer)
            mintPosition = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as "", so callers can use string methods on Name without a null
            ' check.
            If Value Is Nothing Then Value = ""
            mstrName = Value
        End Set
    End Property

    ''' <summary>Blank for a leg column.</summary>
    Public Property FormulaText() As String
        Get
            Return mstrFormulaText
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as "" here too, so a blank FormulaText marks a leg column without
            ' a null check.
            If Value Is Nothing Then Value = ""
            mstrFormulaText = Value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return mintWidth
        End Get
        Set(ByVal Value As Integer)
            mintWidth = Value
        End Set
    End Property

    ''' <summary>Width of the widest text drawn in the column; a float column is not narrowed below it.</summary>
    Public Property MinWidth() As Long
        Get
            Return mlngMinWidth
        End Get
        Set(ByVal Value As Long)
            mlngMinWidth = Value
        End Set
    End Property

    Public Property Alignment() As Constant.GridConstants.TextAlignment
        Get
            Return mobjAlignment
        End Get
        Set(ByVal Value As Constant.GridConstants.TextAlignment)
            mobjAlignment = Value
        End Set
    End Property

    Public Property Type() As Constant.GridConstants.DataType
        Get
            Return mobjType
        End Get
        Set(ByVal Value As Constant.GridConstants.DataType)
            ' This setter stores the value as given and does not go through the name and number
            ' parsing in SetType.
            mobjType = Value
        End Set
    End Property

    ''' <summary>Field index in the leg's broadcast record; -1 for a column with no field.</summary>
    Public Property PositionInMessage() As Integer
        Get
            Return mintPositionInMessage
        End Get
        Set(ByVal Value As Integer)
            ' The value is stored without a range check; -1 is the value the constructor uses for
            ' a column with no message field.
            mintPositionInMessage = Value
        End Set
    End Property

    Public Property SortDirection() As Constant.GridConstants.SortDirection
        Get
            Return mobjSortDirection
        End Get
        Set(ByVal Value As Constant.GridConstants.SortDirection)
            mobjSortDirection = Value
        End Set
    End Property

    Public Property SortSequence() As Integer
        Get
            Return mintSortSequence
        End Get
        Set(ByVal Value As Integer)
            mintSortSequence = Value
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

    ''' <summary>X offset of the column's left edge in the grid.</summary>
    Public Property StartingPosition() As Integer
        Get
            Return mintStartingPosition
        End Get
        Set(ByVal Value As Integer)
            mintStartingPosition = Value
        End Set
    End Property

    Public Property Exchange() As Integer
        Get
            Return mintExchange
        End Get
        Set(ByVal Value As Integer)
            ' This property is the only code that moves Exchange away from its starting -1.
            mintExchange = Value
        End Set
    End Property
End Class
