' Hosts a rights-and-limits control in a form. Callers supply the list through ListRightsLimits.
' On load, the form gives the control a reference to itself as parent, marks it as an MDI child
' and sets its profile visibility from gblnProfiles.
Imports UserConfiguration

Public Class frmRightsLimits
    Inherits GUI.cmpForm

    Private mstrCallerName As String
    Private mobjListRightsLimits As ListRightLimits

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property GetCallerName() As String
        Get
            Return Me.mstrCallerName
        End Get
        Set(ByVal Value As String)
            Me.mstrCallerName = Value
        End Set
    End Property

    Public ReadOnly Property RightsLimits() As RightsLimits
        Get
            RightsLimits = Me.ctlRightsLimits
        End Get
    End Property

    Public WriteOnly Property ListRightsLimits() As ListRightLimits
        Set(ByVal Value As ListRightLimits)
            ' Stores the list and passes the same reference on to the control. There is no getter,
            ' so callers must keep their own reference.
            Me.mobjListRightsLimits = Value
            Me.ctlRightsLimits.ListRightLimits = Me.mobjListRightsLimits
        End Set
    End Property

    Private Sub frmRightsLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlRightsLimits.GetParentForm = Me
        Me.ctlRightsLimits.IsMdiChild = True
        Me.ctlRightsLimits.ProfileVisible = gblnProfiles
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

End Class
