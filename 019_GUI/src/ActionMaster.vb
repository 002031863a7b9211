''' <summary>
''' Holds one action as three plain values: a 64-bit identifier, a name and a function name, each
''' read and written through a property with no checks. The three shared strings hold the text keys
''' "ActionId", "Name" and "FunctionName", one per property.
''' </summary>
Public Class ActionMaster

    Private mintActionID As Int64
    Private mstrActionName As String
    Private mstrFunctionName As String

    Private Shared ACTION_ID As String = "ActionId"
    Private Shared ACTION_NAME As String = "Name"
    Private Shared FUNCTION_NAME As String = "FunctionName"

#Region "Properties"

    Public Property ActionID() As Int64
        Get
            Return mintActionID
        End Get
        Set(ByVal value As Int64)
            mintActionID = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrActionName
        End Get
        Set(ByVal value As String)
            mstrActionName = value
        End Set
    End Property

    Public Property FunctionName() As String
        Get
            Return mstrFunctionName
        End Get
        Set(ByVal value As String)
            mstrFunctionName = value
        End Set
    End Property

#End Region

End Class
