' Hosts a risk-preferences control in a form. The list given to ListRiskPreferences is passed on
' to the control. The Load handler points the control back at this form, flags it as an MDI child
' and takes profile visibility from the global gblnProfiles.
Imports UserConfiguration

Public Class frmRiskPreferences
    Inherits GUI.cmpForm

    Private mstrCallerName As String
    Private mobjListRiskPreferences As ListRiskPreferences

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

    Public ReadOnly Property RiskPreferences() As RiskPreferences
        Get
            RiskPreferences = Me.ctlRiskPreferences
        End Get
    End Property

    Public WriteOnly Property ListRiskPreferences() As ListRiskPreferences
        Set(ByVal Value As ListRiskPreferences)
            ' The form keeps the list only to pass it to the control.
            Me.mobjListRiskPreferences = Value
            Me.ctlRiskPreferences.ListRiskPreferences = Me.mobjListRiskPreferences
        End Set
    End Property

    Private Sub frmRiskPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlRiskPreferences.GetParentForm = Me
        Me.ctlRiskPreferences.IsMdiChild = True
        ' Profile visibility is read from gblnProfiles once, at load. This form does not apply
        ' later changes to the flag.
        Me.ctlRiskPreferences.ProfileVisible = gblnProfiles
    End Sub

    Public Sub ParentFormClosing()
        Me.Close()
    End Sub

End Class
