' Shows exchange and market status rows fetched from the server in the inherited list view. The
' user checks one row, picks a new status for it from a floating list box over its status cell,
' and sends the change back with Edit. Load fills the list and builds the list box. MouseDown on
' the checked row's status cell places and shows the box, and a pick writes the text into the row
' and into mstrCurrentStatus. ItemCheck keeps a single row checked and, when that row's status was
' changed, asks whether to save before the check moves, saving through the Edit path with
' mblnItemChecked set.
Imports CommonDialog
Imports RecordSplitter
Imports Utilities
Imports GUI
Imports Constants
Imports InheritedList
Imports Vs2010Renderers.Controls
Imports Vs2010Renderers.Themes

Public Class frmStatus
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds the parsed reply of the latest server call; field (0, 0) is a result code where
    ''' nonzero means failure, and field (0, 1) carries the message shown either way.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    Private lbxStatus As ListBox
    ''' <summary>
    ''' Status text captured when a row was checked; mstrCurrentStatus follows the list box pick,
    ''' and a difference between the two is what makes ItemCheck offer to save.
    ''' </summary>
    Private mstrPreviousStatus As String
    Private mstrCurrentStatus As String
    Private Const INDEX_STATUS As Integer = 3
    ''' <summary>
    ''' Set while the form changes check states itself or saves from the prompt, so ItemCheck skips
    ''' its prompt and Edit skips the reload.
    ''' </summary>
    Private mblnItemChecked As Boolean

    Private Sub frmStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True

        DesignStatusListBox()
    End Sub
    ''' <summary>
    ''' Sends the checked row's exchange id, market id and numeric status to the edit servlet; only
    ''' the first three key and value slots are filled.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MyMessage.Show("Please Select a record to update", gstrMyTitle, Me.Text, CustomDialogIcons.INF)
            Exit Sub
        End If

        Dim sKeys(6), sValues(6) As String
        Dim strResponse As String
        Cursor = Cursors.WaitCursor
        sKeys(0) = StatusBean.f_ExId
        sKeys(1) = StatusBean.f_ExSegmentId
        sKeys(2) = StatusBean.f_Status

        ' The row's displayed exchange and market names are turned into ids, and the status text
        ' into its number through GetStatusValue.
        sValues(0) = gobjUtilityEMS.GetExchangeId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.EXCHANGE).Text)
        sValues(1) = gobjUtilityEMS.GetMarketId(ctlInheritedList.CheckedItems(0).SubItems(INDEX.MARKET).Text)
        sValues(2) = CStr(GetStatusValue(ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text))
        Try
            strResponse = GetDataFromServer(StatusBean.SERVLET_EDIT_STATUS, sKeys, sValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.ERR)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Cursor = Cursors.Default
        mobjRecordHelper = New RecordHelper(strResponse)
        ' A nonzero result code shows the server's message as an error and leaves the list and
        ' buttons as they are.
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.ERR)
            Exit Sub
        End If

        MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.INF)
        ' Saved from the check prompt, the list is not reloaded under the check in progress; the
        ' row already shows the saved status.
        If Not mblnItemChecked Then FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True
    End Sub
    ''' <summary>
    ''' Asks the list servlet with empty keys; on a zero result code the list is cleared and the
    ''' whole reply text is handed to it, and column 0 is then set to 20 pixels wide.
    ''' </summary>
    Private Sub FillListview()
        Dim sKeys(2), sValues(2) As String
        Dim strResponse As String = ""
        Cursor = Cursors.WaitCursor
        Try
            strResponse = GetDataFromServer(StatusBean.SERVLET_LIST_STATUS, sKeys, sValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, Me.Text, CStr(0))
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Cursor = Cursors.Default
        mobjRecordHelper = New RecordHelper(strResponse)
        If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.ERR)
            Exit Sub
        End If
        ctlInheritedList.Clear()
        ctlInheritedList.SetMessage(strResponse)

        ctlInheritedList.Columns(0).Width = 20
    End Sub

    ''' <summary>
    ''' Runs before the check state changes. If a row is already checked and its status text was
    ''' changed, Cancel undoes the new check, Yes saves through btnEdit_Click, and No puts the old
    ''' text back.
    ''' </summary>
    Private Sub ctlInheritedList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ctlInheritedList.ItemCheck
        If ctlInheritedList.CheckedItems.Count <> 0 Then
            If (mstrPreviousStatus <> "" Or mstrPreviousStatus IsNot Nothing) And (mstrPreviousStatus <> mstrCurrentStatus) _
            AndAlso Not mblnItemChecked Then
                Dim objResponse As CustomDialogResults
                objResponse = MyMessage.Show("Do you want to save the changes?", _
                                                gstrMyTitle, Me.Text, CustomDialogButtons.YesNoCancel, CustomDialogIcons.QMK)
                If objResponse = CustomDialogResults.Cancel Then
                    e.NewValue = CheckState.Unchecked
                    ctlInheritedList.Items(e.Index).Checked = False
                    Exit Sub
                ElseIf objResponse = CustomDialogResults.Yes Then
                    mblnItemChecked = True
                    btnEdit_Click(sender, EventArgs.Empty)
                    mblnItemChecked = False
                Else
                    ' On No, the checked row's status text goes back to
                    ' the value captured when it was checked.
                    For i As Integer = 0 To ctlInheritedList.Items.Count - 1
                        If ctlInheritedList.Items(i).Checked Then
                            ctlInheritedList.Items(i).SubItems(INDEX.STATUS).Text = mstrPreviousStatus
                        End If
                    Next
                End If
            End If
        End If

        ' Unchecks every other row so at most one stays checked; mblnItemChecked is raised so any
        ' ItemCheck fired by these unchecks skips the save prompt.
        For i As Integer = 0 To ctlInheritedList.Items.Count - 1
            If i = e.Index Then
                Continue For
            End If
            mblnItemChecked = True
            ctlInheritedList.Items(i).Checked = False
        Next
        mblnItemChecked = False
        ' The row now being toggled becomes the baseline, so previous and current match until the
        ' next list box pick.
        mstrPreviousStatus = ctlInheritedList.Items(e.Index).SubItems(INDEX.STATUS).Text
        mstrCurrentStatus = mstrPreviousStatus
        ' Edit is usable only while the new state is Checked, and Refresh only while it is not.
        btnEdit.Enabled = (e.NewValue = CheckState.Checked)
        btnRefresh.Enabled = Not btnEdit.Enabled
    End Sub

    ''' <summary>
    ''' Builds the hidden status picker once on load and places it in the list view's parent so
    ''' MouseDown can move it over a row.
    ''' </summary>
    Private Sub DesignStatusListBox()
        lbxStatus = New ListBox
        FillListBoxStatus()
        lbxStatus.BorderStyle = BorderStyle.FixedSingle
        lbxStatus.Name = "lbxStatus"
        ctlInheritedList.FullRowSelect = False
        ' The list box is hosted beside the list view, in front of it: Mono draws a list view's rows
        ' over any control put inside the list view.
        ctlInheritedList.Parent.Controls.Add(lbxStatus)
        lbxStatus.BringToFront()
        lbxStatus.Visible = False
    End Sub
    ''' <summary>
    ''' These texts are the ones GetStatusValue maps to numbers, so a pick can always be sent as a
    ''' number.
    ''' </summary>
    Private Sub FillListBoxStatus()
        lbxStatus.Items.Add(STATUS_PREOPEN)
        lbxStatus.Items.Add(STATUS_OPEN)
        lbxStatus.Items.Add(STATUS_OPENING)
        lbxStatus.Items.Add(STATUS_POSTCLOSE)
        lbxStatus.Items.Add(STATUS_DAYEND)
        lbxStatus.Items.Add(STATUS_CLOSE)
        lbxStatus.Items.Add(STATUS_POSTCLOSE)
    End Sub

    ''' <summary>
    ''' Maps a status display text to its numeric code; text matching no case returns 0, the Integer
    ''' default.
    ''' </summary>
    Private Shared Function GetStatusValue(ByVal pstrStatus As String) As Integer
        Dim intStatusValue As Integer
        Select Case pstrStatus
            Case STATUS_PREOPEN
                intStatusValue = STATUS_PREOPEN_VALUE
            Case STATUS_OPEN
                intStatusValue = STATUS_OPEN_VALUE
            Case STATUS_OPENING
                intStatusValue = STATUS_OPENING_VALUE
            Case STATUS_POSTCLOSE
                intStatusValue = STATUS_POSTCLOSE_VALUE
            Case STATUS_DAYEND
                intStatusValue = STATUS_DAYEND_VALUE
            Case STATUS_CLOSE
                intStatusValue = STATUS_CLOSE_VALUE
            Case STATUS_POSTCLOSE
                intStatusValue = STATUS_POSTCLOSE_VALUE
        End Select
        Return intStatusValue
    End Function

    ''' <summary>
    ''' Attached to the list box's SelectedIndexChanged; writes the pick into the checked row and
    ''' into mstrCurrentStatus, which makes the next check change prompt to save.
    ''' </summary>
    Private Sub SetSelectedStatus(ByVal sender As Object, ByVal e As EventArgs)
        ctlInheritedList.CheckedItems(0).SubItems(INDEX.STATUS).Text = CStr(lbxStatus.SelectedItem)
        mstrCurrentStatus = CStr(lbxStatus.SelectedItem)
        lbxStatus.Visible = False
    End Sub
    ''' <summary>
    ''' Only while a row is checked: sizes the picker to the status column, 100 pixels tall, and
    ''' shows it when the click lands strictly inside that row's status cell, otherwise hides it.
    ''' </summary>
    Private Sub ctlInheritedList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlInheritedList.MouseDown
        If ctlInheritedList.CheckedItems.Count > 0 Then
            Dim objitem As ListViewItem = ctlInheritedList.CheckedItems(0)
            Dim intRightXStart, intRightXEnd As Integer
            Dim intYStart, intYEnd As Integer
            intYStart = objitem.Bounds.Top 'Top = Y Start...
            intYEnd = objitem.Bounds.Bottom 'Bottom = Y End...

            ' The status column's left edge is the sum of the widths of the columns shown before
            ' it, e.g. 20 + 100 + 120 gives x = 240.
            intRightXStart = 0
            For Each objColumn As ColumnHeader In ctlInheritedList.Columns
                ' DisplayIndex is compared so that columns the user dragged into a new order are
                ' summed in the order they are shown.
                If objColumn.DisplayIndex < ctlInheritedList.Columns(INDEX.STATUS).DisplayIndex Then
                    intRightXStart += objColumn.Width
                End If
            Next

            intRightXEnd = intRightXStart + _
                        ctlInheritedList.Columns(INDEX.STATUS).Width

            lbxStatus.Width = intRightXEnd - intRightXStart

            lbxStatus.Height = 100

            ' The list box opens just below the checked row, lined up with the status column (a
            ' point of the list view's client area, moved into its host's).
            lbxStatus.Location() = lbxStatus.Parent.PointToClient(ctlInheritedList.PointToScreen(New Point(intRightXStart, objitem.Bounds.Bottom)))
            ' Strict comparisons, so a click exactly on a cell edge counts as outside and hides
            ' the box.
            If e.X > intRightXStart And _
              e.X < intRightXEnd And _
              e.Y > intYStart And _
              e.Y < intYEnd Then
                lbxStatus.Visible = True
                ' Removing first keeps one attachment however many times the box is shown; a
                ' second AddHandler would make each pick run SetSelectedStatus twice.
                RemoveHandler lbxStatus.SelectedIndexChanged, AddressOf SetSelectedStatus
                AddHandler lbxStatus.SelectedIndexChanged, AddressOf SetSelectedStatus
            Else
                lbxStatus.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both buttons are off during the fetch; afterwards only Refresh is re-enabled, and Edit waits
    ''' until a row is checked again.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        btnEdit.Enabled = False
        btnRefresh.Enabled = False
        FillListview()
        btnEdit.Enabled = False
        btnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Sub-item positions of the list view rows: 0 id, 1 exchange, 2 market, 3 status.
    ''' </summary>
    Public Enum INDEX
        ID
        EXCHANGE
        MARKET
        STATUS
    End Enum
End Class
