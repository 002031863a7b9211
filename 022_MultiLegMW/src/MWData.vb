''' <summary>
''' One grid cell: its text, its data type and its tick state. Setting State keeps the state it
''' replaces in PreviousState, so a cell going back to no change is painted once more.
''' </summary>
Public Class MWData
    Private mstrValue As String = ""
    Private mobjState As Constant.GridConstants.CellState = Constant.GridConstants.CellState.NONE
    Private mobjPreviousState As Constant.GridConstants.CellState = Constant.GridConstants.CellState.NONE
    Private mobjType As Constant.GridConstants.DataType = Constant.GridConstants.DataType.Initialized
    Private mblnPromptAlert As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrValue As String, ByVal pobjType As Constant.GridConstants.DataType)
        Value = pstrValue
        mobjType = pobjType
    End Sub

    ''' <summary>Never Nothing: a Nothing value is kept as "".</summary>
    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal pstrValue As String)
            If pstrValue Is Nothing Then pstrValue = ""
            mstrValue = pstrValue
        End Set
    End Property

    Public Property State() As Constant.GridConstants.CellState
        Get
            Return mobjState
        End Get
        Set(ByVal pobjState As Constant.GridConstants.CellState)
            mobjPreviousState = mobjState
            mobjState = pobjState
        End Set
    End Property

    Public Property PreviousState() As Constant.GridConstants.CellState
        Get
            Return mobjPreviousState
        End Get
        Set(ByVal pobjState As Constant.GridConstants.CellState)
            mobjPreviousState = pobjState
        End Set
    End Property

    Public Property Type() As Constant.GridConstants.DataType
        Get
            Return mobjType
        End Get
        Set(ByVal pobjType As Constant.GridConstants.DataType)
            mobjType = pobjType
        End Set
    End Property

    ''' <summary>Set by MWRef.StartAlert; the grid draws the cell in the scrip-alert colour while set.</summary>
    Public Property PromptAlert() As Boolean
        Get
            Return mblnPromptAlert
        End Get
        Set(ByVal pblnPromptAlert As Boolean)
            mblnPromptAlert = pblnPromptAlert
        End Set
    End Property
End Class
