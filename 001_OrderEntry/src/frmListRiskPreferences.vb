' Hosts the risk-preferences list control in a form, passes a record ID to it through
' SetIDToRiskLimit, and raises FormClosing1 and then FormClosing2 when the form closes.
Imports System.ComponentModel

Public Class frmListRiskPreferences

    Public Event FormClosing1()
    Public Event FormClosing2()

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent so the control already exists when it is configured.
        InitializeCustomComponent()
    End Sub

    Public WriteOnly Property SetIDToRiskLimit() As String
        Set(ByVal value As String)
            If ctlListRiskPreferences IsNot Nothing Then ctlListRiskPreferences.SetID = value
        End Set
    End Property

    Private Sub frmListRiskPreferences_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' The hosted list takes this form as its parent form, as an MDI child.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Me.ctlListRiskPreferences.GetParentForm = Me
        Me.ctlListRiskPreferences.IsMdiChild = True
    End Sub

End Class
