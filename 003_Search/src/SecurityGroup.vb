Option Explicit On

''' <summary>
''' One security group in the group list of the security group screen; the list shows its name.
''' The type is the user type of the group's owner, and the row state goes back to the server on
''' an edit.
''' </summary>
Public Class SecurityGroup
    Inherits System.Windows.Forms.ListViewItem

    Private mstrSecurityGroupId As String
    Private mstrSecurityGroupType As String
    Private mstrRowstate As String

    Public Sub New(ByVal pstrSecurityGroupId As String, ByVal pstrSecurityGroupName As String, ByVal pstrSecurityGroupType As String, ByVal pstrRowstate As String)
        mstrSecurityGroupId = pstrSecurityGroupId
        mstrSecurityGroupType = pstrSecurityGroupType
        mstrRowstate = pstrRowstate
        Me.Text = pstrSecurityGroupName
    End Sub

    Public ReadOnly Property SecurityGroupId() As String
        Get
            Return mstrSecurityGroupId
        End Get
    End Property

    Public Property SecurityGroupName() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public ReadOnly Property SecurityGroupType() As String
        Get
            Return mstrSecurityGroupType
        End Get
    End Property

    Public Property Rowstate() As String
        Get
            Return mstrRowstate
        End Get
        Set(ByVal value As String)
            mstrRowstate = value
        End Set
    End Property

End Class
