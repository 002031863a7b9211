Imports GUI
Imports Infrastructure

''' <summary>
''' Shows the fields of an order about to be sent, one name and value a row. The rows whose index
''' is in the changed list (a modification) are shown in bold red.
''' </summary>
Public Class frmOrderDetails

    Private ReadOnly mstrNames() As String
    Private ReadOnly mstrValues() As String
    Private ReadOnly mintChanged() As Integer

    Public Sub New(ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintChanged() As Integer)
        MyBase.New()
        InitializeComponent()
        mstrNames = pstrNames
        mstrValues = pstrValues
        mintChanged = pintChanged
        FillDetails()
    End Sub

    Private Sub FillDetails()
        Try
            lvwOrderDetails.Items.Clear()
            If mstrNames Is Nothing Then Exit Sub
            For lintIndex As Integer = 0 To mstrNames.Length - 1
                ' Slots without a name carry nothing to show.
                If String.IsNullOrEmpty(mstrNames(lintIndex)) Then Continue For
                Dim lobjItem As New ListViewItem(mstrNames(lintIndex))
                Dim lstrValue As String = ""
                If mstrValues IsNot Nothing AndAlso lintIndex < mstrValues.Length AndAlso mstrValues(lintIndex) IsNot Nothing Then lstrValue = mstrValues(lintIndex)
                lobjItem.SubItems.Add(lstrValue)
                If mintChanged IsNot Nothing AndAlso Array.IndexOf(mintChanged, lintIndex) >= 0 Then
                    lobjItem.UseItemStyleForSubItems = True
                    lobjItem.ForeColor = Color.Red
                    lobjItem.Font = New Font(lvwOrderDetails.Font, FontStyle.Bold)
                End If
                lvwOrderDetails.Items.Add(lobjItem)
            Next
        Catch ex As Exception
            Logger.WriteLog("frmOrderDetails.FillDetails : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sizes the window to its rows and columns once it is shown.
    ''' </summary>
    Public Sub SetSize()
        Try
            colName.Width = -2
            colValue.Width = -2
            If colValue.Width < 120 Then colValue.Width = 120
            Dim lintRowHeight As Integer = 18
            If lvwOrderDetails.Items.Count > 0 Then lintRowHeight = lvwOrderDetails.GetItemRect(0).Height
            Me.ClientSize = New Size(colName.Width + colValue.Width + 8, (lvwOrderDetails.Items.Count + 2) * lintRowHeight + btnClose.Height + 16)
        Catch ex As Exception
            Logger.WriteLog("frmOrderDetails.SetSize : " & ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmOrderDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
