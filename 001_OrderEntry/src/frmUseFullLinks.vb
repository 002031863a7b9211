Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Useful links. Opened with an address (OpenWebReport) it shows that page in the embedded
''' browser. Opened without one it lists the links saved in UsefullLinks.txt ("name|address" a
''' line, written by frmAddingUsefullLink): a link opens in the browser below, Remove deletes it
''' from the file.
''' </summary>
Public Class frmUseFullLinks

    Private Const LINKS_FILE As String = "UsefullLinks.txt"
    Private mstrURL As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        pnlLinks.Visible = True
        LoadLinks()
    End Sub

    Public Sub New(ByVal pstrURL As String, ByVal pstrTitle As String)
        MyBase.New()
        InitializeComponent()
        pnlLinks.Visible = False
        mstrURL = If(pstrURL, "")
        If Not String.IsNullOrEmpty(pstrTitle) Then
            Me.MyText = pstrTitle
            Me.Text = pstrTitle
        End If
    End Sub

    Private Sub frmUseFullLinks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mstrURL.Trim.Length > 0 Then Navigate(mstrURL)
    End Sub

    Private Sub Navigate(ByVal pstrURL As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(pstrURL)
        Catch ex As Exception
            Logger.WriteLog("frmUseFullLinks.Navigate : " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the list from the links file; each entry keeps its whole "name|address" line.
    ''' </summary>
    Private Sub LoadLinks()
        lstLinks.Items.Clear()
        Dim lobjLinks As ArrayList = ReadUsefullLinks(LINKS_FILE)
        If lobjLinks Is Nothing Then Exit Sub
        For Each lstrLink As String In lobjLinks
            lstLinks.Items.Add(lstrLink)
        Next
    End Sub

    Private Shared Function AddressOfLink(ByVal pstrLink As String) As String
        Dim lintIndex As Integer = pstrLink.IndexOf("|"c)
        If lintIndex < 0 Then Return pstrLink.Trim
        Return pstrLink.Substring(lintIndex + 1).Trim
    End Function

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, lstLinks.DoubleClick
        If lstLinks.SelectedItem Is Nothing Then
            MyMessage.Show("Please select a link.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        Navigate(AddressOfLink(CStr(lstLinks.SelectedItem)))
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lstLinks.SelectedItem Is Nothing Then
            MyMessage.Show("Please select a link to remove.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        lstLinks.Items.Remove(lstLinks.SelectedItem)
        ' The file is written again with the links that are left.
        Dim lstrLinks(lstLinks.Items.Count - 1) As String
        For lintIndex As Integer = 0 To lstLinks.Items.Count - 1
            lstrLinks(lintIndex) = CStr(lstLinks.Items(lintIndex))
        Next
        WriteLinkToFile(LINKS_FILE, String.Join(vbCrLf, lstrLinks), False)
    End Sub

    Private Sub frmUseFullLinks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
