Imports GUI
Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Puts the server addresses of a comma-separated list in the order they are to be tried: the
''' addresses can be moved up and down, and OK hands back the list in the new order, the first
''' address being the one connected to first.
''' </summary>
Public Class frmSortIPs

    Private mstrSelectedIp As String = ""

    Public Sub New(ByVal pstrServerIPs As String)
        MyBase.New()
        InitializeComponent()
        mstrSelectedIp = If(pstrServerIPs, "")
        For Each lstrIp As String In mstrSelectedIp.Split(","c)
            If lstrIp.Trim.Length > 0 Then lstIPs.Items.Add(lstrIp.Trim)
        Next
        If lstIPs.Items.Count > 0 Then lstIPs.SelectedIndex = 0
    End Sub

    ''' <summary>The addresses in the chosen order, joined by commas.</summary>
    Public ReadOnly Property SelectedIp() As String
        Get
            Return mstrSelectedIp
        End Get
    End Property

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveSelected(1)
    End Sub

    Private Sub MoveSelected(ByVal pintStep As Integer)
        Dim lintIndex As Integer = lstIPs.SelectedIndex
        If lintIndex < 0 OrElse lintIndex + pintStep < 0 OrElse lintIndex + pintStep >= lstIPs.Items.Count Then Exit Sub
        Dim lobjItem As Object = lstIPs.Items(lintIndex)
        lstIPs.Items.RemoveAt(lintIndex)
        lstIPs.Items.Insert(lintIndex + pintStep, lobjItem)
        lstIPs.SelectedIndex = lintIndex + pintStep
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If lstIPs.Items.Count = 0 Then
            MyMessage.Show("There is no server address to sort.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Dim lstrIPs(lstIPs.Items.Count - 1) As String
        For lintIndex As Integer = 0 To lstIPs.Items.Count - 1
            lstrIPs(lintIndex) = CStr(lstIPs.Items(lintIndex))
        Next
        mstrSelectedIp = String.Join(",", lstrIPs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
