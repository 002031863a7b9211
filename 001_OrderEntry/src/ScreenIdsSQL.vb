''' <summary>
''' A list-view item that holds a screen's numeric id and name, and shows the name as its visible
''' text; the text is set only in the constructor, so changing ScreenName afterwards leaves the
''' displayed text unchanged.
''' </summary>
Public Class ScreenIdsSQL : Inherits ListViewItem
    Private mlngScreenId As Long
    Private mstrScreenName As String

    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Public Property ScreenName() As String
        Get
            Return mstrScreenName
        End Get
        Set(ByVal Value As String)
            mstrScreenName = Value
        End Set
    End Property

    Public Sub New(ByVal pScreenId As Long, ByVal pScreenName As String)
        mlngScreenId = pScreenId
        mstrScreenName = pScreenName
        Text = mstrScreenName
    End Sub
End Class
