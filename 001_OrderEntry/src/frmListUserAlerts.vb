' Runs all alert reads and writes on the shared SQLite connection under a lock on that connection.
' RefreshMe selects the user's live rows and formats them into the text reply the list control
' parses. DeleteAlert soft-deletes the alert and its detail rows, then notifies the alert
' controller. OpenItem opens an edit window whose AlertSaved event calls RefreshMe again.
' AddParameter is the shared helper that binds the named query values.
Imports System.Text
Imports Finisar.SQLite
Imports GUI
Imports Infrastructure
Imports CommonDialog

''' <summary>
''' Lists the logged-in user's alerts from the local alerts database (UserAlerts), opens
''' frmUserAlerts to add or edit one and deletes alerts (the alert window's Delete also comes here).
''' </summary>
Public Class frmListUserAlerts

    Public Sub New()
        InitializeComponent()
        mstrItemName = "an Alert"
    End Sub

    ''' <summary>
    ''' The column order fixes the SELECT order and the reader indexes. Index 0 must stay UAID for
    ''' the delete button, and 3 and 4 must stay exchange and segment for the name lookups.
    ''' mstrHeaders must stay in the same order.
    ''' </summary>
    Private Shared ReadOnly mstrColumns() As String = {"UAID", "UASymbol", "UAIndexName", "UAEXID", "UASegmentId", "UACount", "UAValidUpto", "UAInterval", "UAREMARKS"}
    Private Shared ReadOnly mstrHeaders() As String = {"Id", "Symbol", "Index", "Exchange", "Market", "Count", "Valid Upto", "Interval", "Remarks"}

    Private Sub frmListUserAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshMe()
    End Sub

    ''' <summary>
    ''' Reads the user's live alerts and shows them in the list, in the reply layout the list
    ''' control reads (status row, then names, types, widths and positions rows, then the rows).
    ''' </summary>
    Public Overrides Sub RefreshMe()
        Dim lobjRows As New StringBuilder
        Dim lintCount As Integer = 0
        ' With no connection the method returns and the list keeps what it showed.
        If gobjUserAlertConnection Is Nothing Then Exit Sub
        Try
            ' Locking the connection object keeps other threads that use the same connection from
            ' interleaving with this read.
            SyncLock gobjUserAlertConnection
                Using lobjCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                    ' Only rows with a row state above 0 are read, so alerts that DeleteAlert set
                    ' to 0 disappear from the list.
                    lobjCommand.CommandText = "SELECT " & String.Join(",", mstrColumns) & " FROM UserAlerts WHERE UAUSID = @UserId AND UAROWSTATE > 0 ORDER BY UAID"
                    AddParameter(lobjCommand, "@UserId", gobjUtilityLoginDetails.UserId)
                    Using lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader()
                        While lobjReader.Read()
                            Dim lstrFields(mstrColumns.Length - 1) As String
                            For lintIndex As Integer = 0 To mstrColumns.Length - 1
                                ' "|" and "~" separate fields and rows in the reply, so they are
                                ' replaced by spaces; "a|b" becomes "a b". Convert.ToString turns
                                ' a database null into "".
                                lstrFields(lintIndex) = Convert.ToString(lobjReader(lintIndex)).Replace("|", " ").Replace("~", " ")
                            Next
                            ' Exchange and market are shown by name.
                            lstrFields(3) = gobjUtilityEMS.GetExchangeString(lstrFields(3))
                            ' The segment id column is shown under the "Market" header, using the
                            ' market name lookup.
                            lstrFields(4) = gobjUtilityEMS.GetMarketString(lstrFields(4))
                            ' Each row is prefixed with "~", which makes it the next record after
                            ' the header rows.
                            lobjRows.Append("~").Append(String.Join("|", lstrFields))
                            lintCount += 1
                        End While
                    End Using
                End Using
            End SyncLock
            ' Every column gets type "SLA", width 90 and a 1-based position, so the nine columns
            ' sit at positions 1 to 9.
            Dim lstrTypes(mstrColumns.Length - 1), lstrWidths(mstrColumns.Length - 1), lstrPositions(mstrColumns.Length - 1) As String
            For lintIndex As Integer = 0 To mstrColumns.Length - 1
                lstrTypes(lintIndex) = "SLA"
                lstrWidths(lintIndex) = "90"
                lstrPositions(lintIndex) = CStr(lintIndex + 1)
            Next
            ' For example, with 2 alerts the reply starts "0||2|9~Id|Symbol|...". That is the
            ' status 0, an empty field, the row count and the column count, followed by the header
            ' rows and the data rows.
            ctlInheritedList.SetMessage("0||" & lintCount & "|" & mstrColumns.Length & "~" & String.Join("|", mstrHeaders) & "~" & String.Join("|", lstrTypes) & "~" & String.Join("|", lstrWidths) & "~" & String.Join("|", lstrPositions) & lobjRows.ToString)
        Catch ex As Exception
            ' A failure is logged, and SetMessage is not reached when the read fails, so the list
            ' keeps its earlier contents.
            Logger.WriteLog("frmListUserAlerts.RefreshMe : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the alert and its conditions deleted (row state 0) and stops watching it.
    ''' </summary>
    Public Shared Sub DeleteAlert(ByVal pstrAlertId As String)
        Dim llngAlertId As Long
        ' With no connection, or an id that does not parse as a Long, nothing is deleted.
        If gobjUserAlertConnection Is Nothing OrElse Not Long.TryParse(pstrAlertId, llngAlertId) Then Exit Sub
        Try
            SyncLock gobjUserAlertConnection
                Using lobjCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                    ' The row is kept with state 0, not removed; RefreshMe's state > 0 filter is
                    ' what hides it.
                    lobjCommand.CommandText = "UPDATE UserAlerts SET UAROWSTATE = 0 WHERE UAID = @AlertId"
                    AddParameter(lobjCommand, "@AlertId", llngAlertId)
                    lobjCommand.ExecuteNonQuery()
                    ' The same command is reused with new text, and the @AlertId parameter added
                    ' above stays attached to it.
                    lobjCommand.CommandText = "UPDATE UserAlertDetail SET UADROWSTATE = 0 WHERE UADUAID = @AlertId"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End SyncLock
            ' The controller is told only after both updates succeed; an exception skips the
            ' notification.
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.AlertDeleted(llngAlertId)
        Catch ex As Exception
            Logger.WriteLog("frmListUserAlerts.DeleteAlert : " & ex.Message)
        End Try
    End Sub

    Friend Shared Sub AddParameter(ByVal pobjCommand As SQLiteCommand, ByVal pstrName As String, ByVal pobjValue As Object)
        ' The parameter is created through the command, so its type matches the command's
        ' provider.
        Dim lobjParameter As System.Data.Common.DbParameter = pobjCommand.CreateParameter()
        lobjParameter.ParameterName = pstrName
        lobjParameter.Value = pobjValue
        pobjCommand.Parameters.Add(lobjParameter)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select an Alert to Delete.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Column 0 of the first selected row is UAID, the id DeleteAlert expects.
        DeleteAlert(ctlInheritedList.SelectedItems(0).SubItems(0).Text)
        RefreshMe()
    End Sub

    Protected Overrides Sub OpenItem(ByVal pstrAlertId As String)
        Try
            ' Each open creates a new window. Its AlertSaved event re-reads the list, and
            ' ListUserAlertsForm gives it the way back to this list.
            Dim lobjAlert As New frmUserAlerts
            lobjAlert.UserAlertId = pstrAlertId
            lobjAlert.ListUserAlertsForm = Me
            AddHandler lobjAlert.AlertSaved, AddressOf RefreshMe
            ' Under the MDI main window the alert window is owned by it, so it stays above the
            ' main window.
            If gblnMDIChild Then lobjAlert.Owner = gfrmMDIMain
            lobjAlert.Show()
        Catch ex As Exception
            Logger.WriteLog("frmListUserAlerts.OpenAlert : " & ex.Message)
        End Try
    End Sub

End Class
