#Region "Imports Directives"

Imports HTTPRequestHelper.HTTPHelper
Imports CommonDialog
Imports System.Configuration
Imports System.ComponentModel
Imports LoginBackOfficeIdControl
Imports System.Text
Imports Constants
Imports Constants.General
Imports Constants.ScreenConstants
Imports Infrastructure
Imports GUI
#End Region
Partial Public Class frmUserMarginDetail
    Inherits cmpForm
    Implements IBaseForm

#Region " Margins Fields Enum "
    ''' <summary>
    ''' These values index mstrNameParameters and mstrValueParameters. Both arrays have five slots,
    ''' and only slots 0 and 1 are filled.
    ''' </summary>
    Public Enum MarginDetail
        BackOfficeId = 0

        LoginId

        SIZE
    End Enum

    ''' <summary>
    ''' Where ShowDockableMsgPnl docks the search panel: All is the left edge, where every search
    ''' panel docks.
    ''' </summary>
    Public Enum FilterTypes
        All = Crownwood.Magic.Docking.State.DockLeft
    End Enum
#End Region
    Private mobjDetails As RecordSplitter.RecordHelper
    Private mstrMarginDetailsData() As String
    Private Const HEADER_LENGTH As Integer = 4
    Private mstrNameParameters(4) As String
    Private mstrValueParameters(4) As String
    Private mblnDockpnlstate As Boolean
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)
    Private Sub frmUserMarginDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set Backgroundimage for panels
        Dim configurationAppSettings As AppSettingsReader = New AppSettingsReader()
        ' The header image is used only if the file exists next to the executable.
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif") Then
            pnlHeader.BackgroundImage = New System.Drawing.Bitmap(System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif")
            pnlMarginHeader.BackgroundImage = New System.Drawing.Bitmap(System.Windows.Forms.Application.StartupPath & "\ColumnHeader.gif")
        End If
        SetNameParameters()
        ' This replaces the designer value so that saved column settings are stored under this
        ' screen.
        lvwMarginDetails.ScreenId = SCREEN_LIST_USERMARGINDETAILS

        Try
            ' If the IS_USE key is missing or cannot be read as a Boolean, the error is logged and
            ' the button stays visible.
            If configurationAppSettings.GetValue("IS_USE", GetType(System.Boolean)) Then
                btnDepositDetails.Visible = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while reading IS_USE from MarginDetails" + ex.Message)
        End Try
        ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
        If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
        ' A remembered id takes priority over the account prefix.
        If gstrLastSavedUserMarginUser.Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = gstrLastSavedUserMarginUser
        End If
        ctlBackOffice.Focus()
        ShowDockableMsgPnl(Me, pnlSearch, "My Margins", FilterTypes.All, pnldetails, dockmanger)
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ListMargin(True)
    End Sub
    ''' <summary>
    ''' Gets data for Margins
    ''' </summary>
    ''' <returns>True if the request was sent else False</returns>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            Dim delResp As ResponseReturned = New ResponseReturned(AddressOf RefreshForm)
            ' The request is asynchronous and RefreshForm receives the result. Refresh stays
            ' disabled until RefreshForm's Finally block re-enables it.
            GetDataFromServer("ListMarginPositionNew", mstrNameParameters, mstrValueParameters, False, delResp, False, "")
            '
            '  Disable the Refresh button
            btnRefresh.Enabled = False
            '
            ' Set the cursor to Wait cursor
            '
            Cursor = Cursors.WaitCursor
            ' True means only that the request was sent, not that data arrived.
            GetDataByCallingServlet = True
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.cdi_Error)
            btnRefresh.Enabled = True
            GetDataByCallingServlet = False
        End Try
    End Function
    ''' <summary>
    ''' Refreshes all the Deposit Details and margin details 
    ''' </summary>
    ''' <param name="pstrResult">Result string got by calling servlet</param>
    ''' <remarks></remarks>
    Private Sub RefreshForm(ByVal pstrResult As String)
        ' The server callback can arrive off the UI thread. The caller is held in the wait loop
        ' until the UI thread has finished, and EndInvoke passes on any exception raised there.
        If Me.InvokeRequired Then
            Dim res As IAsyncResult = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult)
            While Not res.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(res)
            Return
        End If

        SyncLock (Me)
            Try
                Dim mintrowsCount As Integer
                Dim strAdminMargin As String
                Dim strUserMargin As String
                Dim lstrDepositDetailsData() As String
                Dim lstrArrayheaderDetails() As String
                ' The cached rows are cleared first so that a rejected or short response leaves
                ' nothing from the previous user to filter.
                mstrMarginDetailsData = Nothing

                mobjDetails = New RecordSplitter.RecordHelper(pstrResult)
                ' The first field of the first record is a status code, and a value above 0 means
                ' the server rejected the request. Its message is in field 1, and both lists are
                ' cleared. The Finally block still re-enables Refresh.
                If CInt(mobjDetails.getField(0, 0)) > 0 Then
                    ' This is set before the Return because the cursor reset after the Try block
                    ' is skipped.
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(mobjDetails.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.cdi_Warning)
                    lvwDepositDetails.Items.Clear()
                    lvwMarginDetails.Items.Clear()
                    Return
                End If
                'Split the string for display purpose
                lstrDepositDetailsData = pstrResult.Split("~")
                If lstrDepositDetailsData.Length > 0 Then
                    lstrArrayheaderDetails = lstrDepositDetailsData(0).Split("|")
                    If lstrArrayheaderDetails.Length >= 3 Then
                        ' The deposit row count is read from the third "|" field of the first
                        ' record. If that record has fewer fields, the count stays 0.
                        mintrowsCount = CInt(lstrArrayheaderDetails(2))
                    End If
                    ' The response is split only when it holds at least the header records plus
                    ' the deposit rows. Otherwise both lists keep what they showed before, and
                    ' mstrMarginDetailsData stays Nothing, so selecting a deposit shows no margin
                    ' rows.
                    If lstrDepositDetailsData.Length >= mintrowsCount + HEADER_LENGTH Then
                        ' The Join end index is inclusive. With mintrowsCount = 3, the deposit
                        ' list gets records 0 to 7 and the margin list gets records 8 to the last
                        ' one.
                        strAdminMargin = Join(lstrDepositDetailsData, "~", 0, mintrowsCount + HEADER_LENGTH)
                        lvwDepositDetails.SetMessage(strAdminMargin)
                        strUserMargin = Join(lstrDepositDetailsData, "~", mintrowsCount + HEADER_LENGTH + 1, lstrDepositDetailsData.Length - 1)
                        lvwMarginDetails.SetMessage(strUserMargin)
                        ' The cached margin rows start at record mintrowsCount + 10 (13 when the
                        ' count is 3), so records 8 to 12 go to the margin list but are never
                        ' filtered or re-added.
                        strUserMargin = Join(lstrDepositDetailsData, "~", mintrowsCount + 8 + 2, lstrDepositDetailsData.Length - 1)
                        mstrMarginDetailsData = strUserMargin.Split("~")
                    End If
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.cdi_Error)
            Finally
                btnRefresh.Enabled = True
            End Try

            ' Reset the Cursor to default cursor
            Me.Cursor = Cursors.Default
        End SyncLock
    End Sub
    ''' <summary>
    ''' Joins the array of string from start index to the end index separated with pstrJoinString
    ''' </summary>
    ''' <param name="pstrArray">String Array to be joined</param>
    ''' <param name="pstrJoinString">String used for joining the array</param>
    ''' <param name="pintStartIndex">The start index</param>
    ''' <param name="pintEndIndex">The end index</param>
    ''' <returns>the joined string</returns>
    ''' <remarks>Shared Method</remarks>
    Private Shared Function Join(ByRef pstrArray() As String, ByVal pstrJoinString As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer) As String
        Dim strBuilder As New StringBuilder()
        ' If the end index is past the array, this returns an empty string. The separator is added
        ' only once the builder has text, so leading empty items leave no separator behind.
        If pstrArray.Length > pintEndIndex Then
            ' Travel from start index upto end index and append the array items to string.
            For count As Integer = pintStartIndex To pintEndIndex
                If strBuilder.Length > 0 Then
                    strBuilder.Append(pstrJoinString)
                End If
                strBuilder.Append(pstrArray(count))
            Next
        End If
        Return strBuilder.ToString()
    End Function
    ''' <summary>
    ''' Fetches the Margin Details for the specified BackOfficeId and LoginId
    ''' </summary>
    ''' <param name="pstrKeyIdentifier">The key to be matched from multiple accounts</param>
    ''' <param name="pstrKeyValue">Comma Separated values for Key to be matched.
    ''' </param>
    ''' <remarks></remarks>
    Private Sub FetchMarginDetails(ByVal pstrKeyIdentifier As String, ByVal pstrKeyValue As String)
        lvwMarginDetails.Items.Clear()
        '''''''''''''''''
        ' Validate that Key Identifier and Key values length is not 0
        ''''''''''''''''
        If Not (pstrKeyIdentifier Is Nothing OrElse pstrKeyIdentifier.Trim().Length() = 0 OrElse pstrKeyValue Is Nothing OrElse pstrKeyValue.Trim().Length() = 0 OrElse mstrMarginDetailsData Is Nothing) Then
            Dim strKeyToCheck As String = ""
            For count As Integer = 0 To mstrMarginDetailsData.Length() - 1
                strKeyToCheck = ""
                If mstrMarginDetailsData(count).Trim().Length > 0 Then
                    ' The key is the text before the first "|", minus its last character.
                    strKeyToCheck = mstrMarginDetailsData(count).Substring(0, mstrMarginDetailsData(count).IndexOf("|") - 1)

                    If (IsKeyProper(pstrKeyIdentifier, pstrKeyValue, strKeyToCheck)) Then
                        lvwMarginDetails.AddRow(mstrMarginDetailsData(count))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks if the Key and the KeyToCheck are equal
    ''' </summary>
    ''' <param name="pstrKeyIdentifier">Key Identifier for the column header 
    ''' (like y if the key ideitifier is BackOfficeId)
    ''' </param>
    ''' <param name="pstrKey">Key to be matched with the list of values for the specified
    '''  key identifier</param>
    ''' <param name="pstrKeyToCheck">The value to be checked</param>
    ''' <returns>True if matches else false</returns>
    ''' <remarks>Shared Method</remarks>
    Private Shared Function IsKeyProper(ByVal pstrKeyIdentifier As String, ByVal pstrKey As String, ByVal pstrKeyToCheck As String) As Boolean
        ' Each character of pstrKeyIdentifier controls the "^"-separated part at the same
        ' position. Only positions marked Y are compared, after trimming. For example, identifier
        ' "YN" with key "A^B" and value "A^C" gives True.
        Dim blnIsKeyProper As Boolean = False

        Dim strKey() As String = pstrKey.Split("^")
        Dim strKeyToCheck() As String = pstrKeyToCheck.Split("^")

        For count As Integer = 0 To pstrKeyIdentifier.ToCharArray().Length - 1
            If pstrKeyIdentifier.ToCharArray().GetValue(count).ToString().ToUpper() = YESNO_Y Then
                ' If Key Identifier is y (that is exact match)
                If strKey(count).Trim() = strKeyToCheck(count).Trim() Then
                    blnIsKeyProper = True
                Else
                    ' If the current values dont match, return false
                    blnIsKeyProper = False
                    Exit For
                End If
            End If
        Next
        ' This is False when the identifier has no Y at all, so such a deposit matches no margin
        ' rows.
        Return blnIsKeyProper
    End Function

    '<summary>
    'Handles the Keydown event of the Form
    '</summary>
    Private Sub frmUserMarginDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Delete is caught here so that it is never passed to the main window's key mapping, but
        ' it does nothing itself. Escape closes the form only when there is no multi-form owner
        ' and the key books are not frozen.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                If SetMultiFrmOnwer Is Nothing Then
                    'If Multileg is feezed then do not close the form on Escape on Any Child MDI or PoUp Window.
                    If gblnFeezeKeyBooks = False Then
                        Me.Close()
                        ShiftBetweenPopupWindowsOnEscape(True)
                    Else
                        'Set the focus to Service (check whether popup windows there or not)
                        ShiftBetweenPopupWindows(True)
                    End If
                End If
            End If
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' The search panel is toggled, and focus goes to the id box only when mblnDockpnlstate
            ' is True afterwards.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                ctlBackOffice.Focus()
            Else
                Me.Activate()
            End If

        ElseIf Not (e.Alt = True AndAlso e.KeyCode = Keys.Menu) Then
            gfrmMDIMain.CallKeyMappedFunction(e)
        End If
    End Sub

    Private Sub lvwDepositDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepositDetails.SelectedIndexChanged
        If Not (lvwDepositDetails.SelectedItems Is Nothing OrElse lvwDepositDetails.SelectedItems.Count = 0) Then
            ' Sub-item 1 holds the key identifier flags and sub-item 2 holds the "^"-separated key
            ' values.
            FetchMarginDetails(lvwDepositDetails.SelectedItems(0).SubItems(1).Text, lvwDepositDetails.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub

    Private Sub btnDepositDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepositDetails.Click

        Dim mlngDepositId As Long
        Dim lindex As Integer
        Dim mstrDeposit As String
        If lvwDepositDetails.Items.Count > 0 AndAlso Not lvwDepositDetails.SelectedItems Is Nothing AndAlso lvwDepositDetails.SelectedItems.Count > 0 Then
            ' The deposit id comes from the column whose trimmed header is "ID" in any case. If
            ' there is no such column, the button does nothing.
            lindex = GetIndexOfIdCoumn()
            'call a fucntion which will get the index of the ID Column
            If lindex < 0 Then
                Return
            End If
            mlngDepositId = lvwDepositDetails.SelectedItems(0).SubItems.Item(lindex).Text.Trim
        Else
            If lvwDepositDetails.Items.Count = 0 Then
                mstrDeposit = "No Deposit Details to Select."
            Else
                mstrDeposit = "Please Select a Deposit to view the details."
            End If
            MyMessage.Show(mstrDeposit, gstrMyTitle, Text, CustomDialogIcons.cdi_Warning)
            Return
        End If

        ' Call the Deposit Details form
        Try
            Dim objDepositDetail As New frmDepositDetails
            objDepositDetail.Owner = Me
            objDepositDetail.UserDepositId = mlngDepositId
            objDepositDetail.BackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' The list is re-fetched only after a successful transfer. It reuses the last value
            ' parameters instead of reading the control again.
            AddHandler objDepositDetail.OnTransferComplete, AddressOf RefreshAfterDepositTransfer
            objDepositDetail.Show()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CustomDialogIcons.cdi_Error)
        End Try
    End Sub

    ''' <summary>
    ''' gets the Index of the ID column in the Deposit Details List
    ''' </summary>
    ''' <returns>Index Of the Column</returns>
    ''' <remarks></remarks>
    Private Function GetIndexOfIdCoumn() As Integer
        Dim mintIndex As Integer
        mintIndex = -1
        'Iterates the Columns in the Listview and compares the header text with ID
        If Not lvwDepositDetails Is Nothing Then
            For Each objClmHeader As ColumnHeader In lvwDepositDetails.Columns
                If Not (objClmHeader.Text Is Nothing OrElse objClmHeader.Text.Trim.Length <= 0 OrElse objClmHeader.Text.Trim.ToUpper <> "ID") Then
                    mintIndex = objClmHeader.Index
                    Exit For
                End If
            Next
        End If
        Return mintIndex
    End Function
    ''' <summary>
    ''' Show the margin after closing the invoice of deposit&tranfer form
    ''' </summary>
    ''' <param name="pblnSuccess"></param>
    Private Sub RefreshAfterDepositTransfer(ByVal pblnSuccess As Boolean)
        If pblnSuccess Then
            GetDataByCallingServlet()
        End If
    End Sub

    Private Sub btnShowAllDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        lvwMarginDetails.Items.Clear()
        If Not mstrMarginDetailsData Is Nothing AndAlso mstrMarginDetailsData.Length > 0 Then
            For intCount As Integer = 0 To mstrMarginDetailsData.Length - 1
                lvwMarginDetails.AddRow(mstrMarginDetailsData(intCount))
            Next intCount
        End If
    End Sub

    Private Sub SetNameParameters()
        'Assigning name parameters
        mstrNameParameters(MarginDetail.BackOfficeId) = UserBean.f_BackOfficeId
        mstrNameParameters(MarginDetail.LoginId) = UserBean.f_LoginId
    End Sub
    ''' <summary>
    ''' Sets the Margin values from the controls to the member array
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValueParametersFromControl()
        ' This is remembered so that the next load of this form pre-fills the same id.
        gstrLastSavedUserMarginUser = ctlBackOffice.SubUserBackOfficeId
        SetMarginValues(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
    End Sub

    ''' <summary>
    ''' Sets the Margin values for the specified BackOfficeId and LoginId
    ''' </summary>
    ''' <param name="pstrBackOfficeId">BackOfficeId</param>
    ''' <param name="pstrLoginId">LoginId</param>
    ''' <remarks></remarks>
    Private Sub SetMarginValues(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        ' In margin screen, There will be atleast 1 account i.e user's account
        'hence there will be no login present.
        For ThisCount As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(ThisCount) = ""
        Next
        mstrValueParameters(MarginDetail.BackOfficeId) = pstrBackOfficeId
        mstrValueParameters(MarginDetail.LoginId) = pstrLoginId
    End Sub
#Region "IBaseForm Implementation"
    ''' <summary>
    ''' Sets the prefix in the Textbox if any
    ''' </summary>
    ''' <param name="pstrBackOfficeId">Set the value of Textbox in this reference</param>
    ''' <remarks></remarks>
    Public Sub SetPrefix(ByRef pstrBackOfficeId As String)
        If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then
            ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            pstrBackOfficeId = ctlBackOffice.SubUserBackOfficeId
        End If
    End Sub


    ''' <summary>
    ''' Opens the Form for specified BackOfficeId and LoginId
    ''' </summary>
    ''' <param name="pstrBackOfficeId">BackOfficeId</param>
    ''' <param name="pstrLoginId">LoginId</param>
    ''' <remarks>Everytime the popuwindow is brought out that time only this method is called.</remarks>
    Public Sub OpenMargin(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId
        ' When an account prefix exists, the textbox is reset to that prefix and pstrBackOfficeId
        ' is replaced by the id the control now reports.
        SetPrefix(pstrBackOfficeId)
        SetMarginValues(pstrBackOfficeId, pstrLoginId)
        ' False keeps the values just set from the arguments. It also leaves
        ' gstrLastSavedUserMarginUser unchanged.
        ListMargin(False)
    End Sub

    ''' <summary>
    '''  Gets the Margin data for the mstrValueParameters array and refreshes
    ''' the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True)

        If pblnGetValuesFromControl Then
            SetValueParametersFromControl()
        End If

        GetDataByCallingServlet()
    End Sub
    ''' <summary>
    ''' This function is called by Servlet interface to fetch propertites.
    ''' </summary>
    ''' <param name="pstrName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function
#End Region
    Private Sub frmUserMarginDetail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Visible = False
        ' The form is removed from the popup collection only while the main window is not closing.
        ' The key must match the name set in the Activated handler.
        If Not gblnMDIClosing AndAlso Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 AndAlso gfrmPopupWinColl.ContainsKey("frmUserMarginDetail") Then
            gfrmPopupWinColl.Remove("frmUserMarginDetail")
            gintActivePopUpTabIndex -= 1
            gstrActivePopupWin = ""
        End If
        ' The dock panel state is reset so the form starts from the same state the next time it
        ' opens.
        mblnDockpnlstate = False
        e.Cancel = False

    End Sub
    Private Sub frmUserMarginDetail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This marks the form as the active popup under the same key used in gfrmPopupWinColl.
        gstrActivePopupWin = "frmUserMarginDetail"
    End Sub

    ''' <summary>
    ''' After a column is resized or moved, the data is fetched again using the values currently in
    ''' the id control.
    ''' </summary>
    Private Sub lvwMarginDetails_ColumnResizePositionComplete() Handles lvwMarginDetails.ColumnResizePositionComplete
        ListMargin(True)
    End Sub

End Class
