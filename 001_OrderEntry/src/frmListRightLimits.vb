' Wraps the right-limits list control in a form: both write-only properties pass a value on to the
' control only when it exists, and closing the form raises FormClosing1 and then FormClosing2.
Imports System.ComponentModel

Public Class frmListRightLimits

    Public Event FormClosing1()
    Public Event FormClosing2()

    Public Sub New()
        InitializeComponent()
        ' Must come after InitializeComponent, which creates the control that this step
        ' configures.
        InitializeCustomComponent()
    End Sub

    Public WriteOnly Property SetIDToRightLimit() As String
        Set(ByVal value As String)
            If ctlListRightLimits IsNot Nothing Then ctlListRightLimits.SetID = value
        End Set

    End Property

    Public WriteOnly Property IsOpenRightLimit() As String
        Set(ByVal value As String)
            If ctlListRightLimits IsNot Nothing Then ctlListRightLimits.DefaultOpenSelectedID(value)
        End Set
    End Property

    Private Sub frmListRightLimits_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' The hosted list takes this form as its parent form, as an MDI child.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Me.ctlListRightLimits.GetParentForm = Me
        Me.ctlListRightLimits.IsMdiChild = True
    End Sub

End Class
