Option Explicit On
''' <summary>
''' Carries the users a search returned. Collection is the Visual Basic one-based collection, and
''' the reference is stored as given.
''' </summary>
Public Class UserSearchEventArgs
    Inherits EventArgs

#Region "Member Variables"

    ''' <summary>
    ''' collection of objects of class searchuser.
    ''' </summary>
    Private mobjUsers As Collection


#End Region


#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pobjUsers">users</param>
    Public Sub New(ByVal pobjUsers As Collection)

        mobjUsers = pobjUsers

    End Sub

#End Region

#Region "public properties"

    ''' <summary>
    ''' Returns or sets the searched users.
    ''' </summary>
    Public Property Users() As Collection
        Get
            Return mobjUsers
        End Get
        Set(ByVal value As Collection)

            mobjUsers = value

        End Set
    End Property

#End Region

End Class
