Imports GUI
Public Class frmListMTM
    Inherits GUI.cmpForm

    Public Delegate Sub FormClosing1EventHandler()
    Public Delegate Sub FormClosing2EventHandler()

    Public Event FormClosing1 As FormClosing1EventHandler
    Public Event FormClosing2 As FormClosing2EventHandler

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeCustomComponent()

    End Sub

    ''' <summary>
    ''' Raises both events without checking e.Cancel, so listeners run even if the close is
    ''' cancelled.
    ''' </summary>
    Private Sub frmListMTM_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' FormClosing1 listeners always run before FormClosing2 listeners.
        RaiseEvent FormClosing1()
        RaiseEvent FormClosing2()
    End Sub

    ''' <summary>
    ''' The hosted list takes this form as its parent form, as an MDI child.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        Me.ctlListMarkToMarket.GetParentForm = Me
        Me.ctlListMarkToMarket.IsMdiChild = True
    End Sub

End Class
