Option Explicit On

''' <summary>
''' Searched profile.
''' </summary>
Public Class SearchedProfile

#Region "Member Variables"

    ''' <summary>
    ''' Fields start as Nothing and the setters accept any string, including empty ones. The id is
    ''' text, so it is never parsed or range-checked here.
    ''' </summary>
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mstrProfileDesc As String

#End Region


#Region "Properties"

    ''' <summary>
    ''' Returns or sets the profile id.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal value As String)
            mstrProfileId = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the profile name.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal value As String)
            mstrProfileName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the profile description.
    ''' </summary>
    Public Property ProfileDescription() As String
        Get
            Return mstrProfileDesc
        End Get
        Set(ByVal value As String)
            mstrProfileDesc = value
        End Set
    End Property


#End Region

End Class
