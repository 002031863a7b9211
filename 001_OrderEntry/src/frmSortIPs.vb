Imports GUI
Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Puts the server addresses of a comma-separated list in the order they are to be tried: Sort
''' orders them by the time a connection to each takes (unreachable ones last), the addresses can
''' also be moved up and down, and OK hands back the list in the new order, the first address
''' being the one connected to first.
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

    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
        Dim lobjTimes As New List(Of KeyValuePair(Of String, Long))
        Try
            Me.Cursor = Cursors.WaitCursor
            For Each lobjItem As Object In lstIPs.Items
                lobjTimes.Add(New KeyValuePair(Of String, Long)(CStr(lobjItem), ConnectTime(CStr(lobjItem))))
            Next
            ' A stable sort keeps the given order among equal times and among unreachable ones.
            Dim lobjSorted As List(Of KeyValuePair(Of String, Long)) = lobjTimes.OrderBy(Function(p) p.Value).ToList()
            lstIPs.Items.Clear()
            For Each lobjPair As KeyValuePair(Of String, Long) In lobjSorted
                lstIPs.Items.Add(lobjPair.Key)
            Next
            If lstIPs.Items.Count > 0 Then lstIPs.SelectedIndex = 0
        Catch ex As Exception
            Logger.WriteLog("frmSortIPs.btnSort_Click : " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Milliseconds a TCP connection to "[scheme://]host[:port][/path]" takes (port 80 when none is
    ''' given); Long.MaxValue when it fails or takes over two seconds.
    ''' </summary>
    Private Shared Function ConnectTime(ByVal pstrAddress As String) As Long
        Dim lstrHost As String = pstrAddress.Trim
        Dim lintPort As Integer = 80
        Dim lintIndex As Integer = lstrHost.IndexOf("://")
        If lintIndex >= 0 Then lstrHost = lstrHost.Substring(lintIndex + 3)
        lstrHost = lstrHost.Split("/"c)(0)
        lintIndex = lstrHost.LastIndexOf(":"c)
        If lintIndex > 0 Then
            If Not Integer.TryParse(lstrHost.Substring(lintIndex + 1), lintPort) Then lintPort = 80
            lstrHost = lstrHost.Substring(0, lintIndex)
        End If
        Try
            Using lobjClient As New Net.Sockets.TcpClient
                Dim lobjWatch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
                Dim lobjResult As IAsyncResult = lobjClient.BeginConnect(lstrHost, lintPort, Nothing, Nothing)
                If lobjResult.AsyncWaitHandle.WaitOne(2000) AndAlso lobjClient.Connected Then
                    lobjClient.EndConnect(lobjResult)
                    Return lobjWatch.ElapsedMilliseconds
                End If
            End Using
        Catch ex As Exception
            Logger.WriteLog("frmSortIPs.ConnectTime " & pstrAddress & " : " & ex.Message)
        End Try
        Return Long.MaxValue
    End Function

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
