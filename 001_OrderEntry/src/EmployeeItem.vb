''' <summary>
''' One user in the employee and group list boxes (frmEmployeeUsers, frmGroupUsers), built from a
''' user row of the server's list. The boxes show it through DisplayMember "Text".
''' </summary>
Public Class EmployeeItem

    Private mstrUSId As String
    Private mstrFName As String
    Private mstrLName As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String

    Public Sub New(ByVal pstrUSId As String, ByVal pstrFName As String, ByVal pstrLName As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String)
        mstrUSId = pstrUSId
        mstrFName = pstrFName
        mstrLName = pstrLName
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
    End Sub

    Public ReadOnly Property USId() As String
        Get
            Return mstrUSId
        End Get
    End Property

    Public ReadOnly Property FName() As String
        Get
            Return mstrFName
        End Get
    End Property

    Public ReadOnly Property LName() As String
        Get
            Return mstrLName
        End Get
    End Property

    Public ReadOnly Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
    End Property

    Public ReadOnly Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
    End Property

    ''' <summary>The login id, then the user's name: "ALICE - Alice Smith".</summary>
    Public ReadOnly Property Text() As String
        Get
            Return mstrLoginId & " - " & (mstrFName & " " & mstrLName).Trim
        End Get
    End Property

End Class
