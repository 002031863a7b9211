Imports GUI

Partial Public Class frmListContractMargin
    Inherits cmpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        InitializeCustomComponent()

    End Sub

    Private Sub frmListContractMargin_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' FormClosing1 listeners always run before FormClosing2 listeners.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' Neither event carries arguments, so listeners cannot cancel the close.
    ''' </summary>
    Public Event FormClosing1()
    Public Event FormClosing2()
    ''' <summary>
    ''' The hosted list takes this form as its parent form, as an MDI child.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Me.ctlListContractMargin.GetParentForm = Me
        Me.ctlListContractMargin.IsMdiChild = True
    End Sub

End Class
