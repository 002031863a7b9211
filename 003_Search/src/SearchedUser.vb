Option Explicit On

''' <summary>
''' searched user
''' </summary>
Public Class SearchedUser

#Region "Member Variables"

    ''' <summary>
    ''' This is a plain holder with no validation. Every field is Nothing until set, and ids are
    ''' kept as strings, so leading zeros survive.
    ''' </summary>
    Private mstrId As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrLoginId As String
    ''' <summary>
    ''' Kept apart from the login id. Nothing here ties the two values together or checks that both
    ''' are present.
    ''' </summary>
    Private mstrBackOfficeId As String

#End Region


#Region "Properties"

    ''' <summary>
    ''' Returns or sets the id of the user.
    ''' </summary>
    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal value As String)
            mstrId = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the first name of the user.
    ''' </summary>
    Public Property FirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal value As String)
            mstrFirstName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the last name of the user.
    ''' </summary>
    Public Property LastName() As String
        Get
            Return mstrLastName
        End Get
        Set(ByVal value As String)
            mstrLastName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the login id of the user.
    ''' </summary>
    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal value As String)
            mstrLoginId = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the back office id of the user.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal value As String)
            mstrBackOfficeId = value
        End Set
    End Property

#End Region

End Class
