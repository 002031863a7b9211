''' <summary>
''' Plain data holder for one row of Users.txt, filled field by field by ClientMastersController;
''' status and type hold display names, and every other value is kept as read from the file.
''' </summary>
Public Class ClientMastersInfo
    Private mintUSID As Integer
    Private mstrUSLoginID As String
    Private mstrUSBackOfficeID As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrUSstatus As String
    Private mstrUSType As String
    Private mstrUSCreatedAt As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stays 0 when the row's ID field is empty, which is also the key such a row gets in
    ''' ClientMastersHash.
    ''' </summary>
    Public Property USID() As Integer
        Get
            Return mintUSID
        End Get
        Set(ByVal Value As Integer)
            mintUSID = Value
        End Set
    End Property

    Public Property USLoginID() As String
        Get
            Return mstrUSLoginID
        End Get
        Set(ByVal Value As String)
            mstrUSLoginID = Value
        End Set
    End Property
    Public Property USBackOfficeID() As String
        Get
            Return mstrUSBackOfficeID
        End Get
        Set(ByVal Value As String)
            mstrUSBackOfficeID = Value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal Value As String)
            mstrFirstName = Value
        End Set
    End Property
    Public Property LastName() As String
        Get
            Return mstrLastName
        End Get
        Set(ByVal Value As String)
            mstrLastName = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the display name such as "ACTIVE", not the numeric code stored in the file.
    ''' </summary>
    Public Property USstatus() As String
        Get
            Return mstrUSstatus
        End Get
        Set(ByVal Value As String)
            mstrUSstatus = Value
        End Set
    End Property

    Public Property USType() As String
        Get
            Return mstrUSType
        End Get
        Set(ByVal Value As String)
            mstrUSType = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text exactly as read, with no date parsing, so searches on it compare string
    ''' prefixes.
    ''' </summary>
    Public Property USCreatedAt() As String
        Get
            Return mstrUSCreatedAt
        End Get
        Set(ByVal Value As String)
            mstrUSCreatedAt = Value
        End Set
    End Property

End Class
