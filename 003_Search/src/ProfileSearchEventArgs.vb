Option Explicit On
''' <summary>
''' Carries the profiles a search returned. The one-based Visual Basic Collection is stored as
''' given, and Nothing is accepted.
''' </summary>
Public Class ProfileSearchEventArgs
    Inherits EventArgs

#Region "Member Variables"

    ''' <summary>
    ''' collection of profiles.
    ''' </summary>
    Private mobjProfiles As Collection

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pobjProfiles"> profiles</param>
    Public Sub New(ByVal pobjProfiles As Collection)

        mobjProfiles = pobjProfiles

    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' returns or sets the profiles.
    ''' </summary>
    Public Property Profiles() As Collection
        Get
            Return mobjProfiles
        End Get
        Set(ByVal value As Collection)

            mobjProfiles = value

        End Set
    End Property

#End Region

End Class
