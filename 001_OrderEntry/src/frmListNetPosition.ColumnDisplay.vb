' Code-behind for the net position list form: square-off of chosen rows, activation and key
' handling, and column layout. Square-off gathers checked or selected rows into parallel name and
' value arrays with row-indexed names, sends them as a "SquareOff" request over one of two server
' routes, shows an error reply and reloads through the Find button. The three checkboxes fill
' mobjHideColList through the ShowHide methods. SetColumnDtlsFrmFile then reads a per-user file to
' set column order and width, and gives hidden columns zero width. So the hide list must be
' rebuilt before the file is applied, as chk_Click does.
#Region "Imports"

Imports GUI
Imports SearchControl
Imports System.IO
Imports InheritedList
Imports Infrastructure

#End Region 'Imports

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Declarations"


#End Region 'Declarations

#Region "Event Handlers"

    ''' <summary>
    ''' Squares off the chosen rows at market price. Name and value pairs go into two parallel
    ''' arrays at the same slot, so the server can match each name to its value. Only rows whose
    ''' first cell parses to a number above zero are sent, but each row still advances the slot
    ''' index.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
#Region "Variable Declarations"
        Dim strReply As String()
        Dim intCount As Integer, intFiledcount As Integer, intRecCnt As Integer = 0
        Dim intCnt As Integer
        Dim ilstItemCollection As IList
        Dim strSelect As String = "", strInputs As String()
        Dim strOEAuthenticationValues As String()
        Dim strRecs As String = ""
        Dim strResult As String
        Dim objListViewItem As System.Windows.Forms.ListViewItem
        Dim bintIndex As Byte = 0
        Dim strTradedQty As String
        Dim strUserid As String = ""
        Dim strExch As String = ""


#End Region 'Variable Declarations

        Try

            ' Started before any check, so its Tick runs EnableDisableButtons(True) and stops the
            ' timer even if this method exits early or the server reply is slow.
            SquareOffSelectedDisableTimer.Start()

            ' In checkbox mode the ticked rows are the selection, not the highlighted ones.
            If ctlInheritedList.CheckBoxes = True Then
                intCnt = ctlInheritedList.CheckedItems.Count
                ilstItemCollection = ctlInheritedList.CheckedItems
            Else
                intCnt = ctlInheritedList.SelectedItems.Count
                ilstItemCollection = ctlInheritedList.SelectedItems
            End If


            ' An empty first cell of the first row is taken to mean the list has no rows at all.
            If ctlInheritedList.GetItemAt(0, 0) <> "" Then
                If intCnt = 0 Then
                    MessageBox_Show(Me, "Please select orders to Squareoff", gstrMyTitle, Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox_Show(Me, "There is no order to Squareoff", gstrMyTitle, Text, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Room for up to eight slots per row plus four spare. With 2 rows this gives 21 slots,
            ' 0 to 20.
            ReDim strInputs(ilstItemCollection.Count * 8 + 4) 'Inputs for Server
            ReDim strOEAuthenticationValues(ilstItemCollection.Count * 8 + 4) 'Auth param Values
            intFiledcount = 0
            ' The confirmation can be turned off by the global flag, and then the request goes out
            ' straight away.
            If gblnDisableConfirmationPopUp = False Then
                If MessageBox_Show(Me, "Are you sure you want to SquareOff at Market Price ", gstrMyTitle, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Buttons stay disabled while the request is built and sent. Every Exit Sub above runs
            ' before this point, so no early return leaves them disabled.
            EnableDisableButtons(False)

            For intCount = 0 To ilstItemCollection.Count - 1
                With ctlInheritedList
                    objListViewItem = ilstItemCollection.Item(intCount)
                    ' CDbl throws on non-numeric text. The Catch then logs it, and no rows are
                    ' sent for that click.
                    If Not objListViewItem.SubItems(0).Text Is Nothing AndAlso objListViewItem.SubItems(0).Text.Trim <> "" AndAlso CDbl(objListViewItem.SubItems(0).Text.Trim) > 0 Then 'Send Only Fresh Order For Square Off

                        ' Columns are found by header text, compared without case, so their
                        ' position in the view does not matter. Each name gets the row index as a
                        ' suffix, for example "OEToken0" for the first row. Slot = intCount +
                        ' intFiledcount, and intFiledcount keeps growing across rows, so each
                        ' row's values follow the previous row's.
                        For bintIndex = 0 To .Columns.Count - 1
                            If (.Columns(bintIndex).Text.ToUpper = "Exch".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OEDestination" & intCount.ToString
                                strExch = objListViewItem.SubItems(bintIndex).Text
                                strOEAuthenticationValues(intCount + intFiledcount) = strExch
                                intFiledcount += 1
                            End If
                            If (.Columns(bintIndex).Text.ToUpper = "Select".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OEToken" & intCount.ToString
                                strSelect = objListViewItem.SubItems(bintIndex).Text
                                strOEAuthenticationValues(intCount + intFiledcount) = strSelect
                                intFiledcount += 1
                            End If
                            If (.Columns(bintIndex).Text.ToUpper = "Seg".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OESegment" & intCount.ToString
                                strOEAuthenticationValues(intCount + intFiledcount) = objListViewItem.SubItems(bintIndex).Text
                                intFiledcount += 1
                            End If
                            ' This value goes out as OEMarket and is also copied into strUserid.
                            ' If the UserId column is matched later in column order, it overwrites
                            ' strUserid.
                            If (.Columns(bintIndex).Text.ToUpper = "Selranex".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OEMarket" & intCount.ToString
                                strOEAuthenticationValues(intCount + intFiledcount) = objListViewItem.SubItems(bintIndex).Text
                                strUserid = strOEAuthenticationValues(intCount + intFiledcount)
                                intFiledcount += 1
                            End If
                            If (.Columns(bintIndex).Text.ToUpper = "UserId".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OEUSID" & intCount.ToString
                                strOEAuthenticationValues(intCount + intFiledcount) = objListViewItem.SubItems(bintIndex).Text
                                strUserid = strOEAuthenticationValues(intCount + intFiledcount)
                                intFiledcount += 1
                            End If
                            If (.Columns(bintIndex).Text.ToUpper = "Dealer ID".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "OEADMINUSID" & intCount.ToString
                                strOEAuthenticationValues(intCount + intFiledcount) = objListViewItem.SubItems(bintIndex).Text
                                intFiledcount += 1
                            End If
                            If (.Columns(bintIndex).Text.ToUpper = "Intra/CNC Flag".ToUpper) Then
                                strInputs(intCount + intFiledcount) = "INTRADELV" & intCount.ToString
                                strOEAuthenticationValues(intCount + intFiledcount) = objListViewItem.SubItems(bintIndex).Text
                                intFiledcount += 1
                            End If
                        Next

                        ' Each sent row ends with the transaction code "2000". intFiledcount is
                        ' not raised here, because the next row's intCount step moves past this
                        ' slot. Example: 7 matched columns in row 0 fill slots 0 to 6, the code
                        ' takes slot 7, and row 1 starts at 1 + 7 = 8.
                        strInputs(intCount + intFiledcount) = "OETransactionCode" & intCount.ToString
                        strOEAuthenticationValues(intCount + intFiledcount) = "2000"

                        ' Records build up as "exch|token|user~", with each newer row put in
                        ' front.
                        strTradedQty = strExch & "|" & strSelect & "|" & strUserid

                        strRecs = strTradedQty & "~" & strRecs
                        intRecCnt += 1

                    End If
                End With
            Next

            ' After the For loop intCount equals the row count. Example: 2 rows with 7 matched
            ' columns each give intFiledcount 14, so NUMBEROFRECORDS goes in slot 16 and
            ' SQUAREOFFALL in slot 17. A skipped row leaves its transaction-code slot empty.
            strInputs(intCount + intFiledcount) = "NUMBEROFRECORDS"
            strOEAuthenticationValues(intCount + intFiledcount) = intRecCnt.ToString

            strInputs(intCount + intFiledcount + 1) = "SQUAREOFFALL"
            strOEAuthenticationValues(intCount + intFiledcount + 1) = "N"

            ' The global flag picks the interactive server route or the normal one. The arguments
            ' are the same either way.
            If gblnSendOrderOverInteractiveIP = True Then
                strResult = GetDataFromInteractiveServer("SquareOff", strInputs, strOEAuthenticationValues, False, Nothing, False, "")
            Else
                strResult = GetDataFromServer("SquareOff", strInputs, strOEAuthenticationValues, False, Nothing, False, "")
            End If

            ' The reply is pipe-separated. A "1" in the first field shows the second field as a
            ' warning. A reply of "1" with no pipe throws on strReply(1), and the Catch logs it.
            strReply = strResult.Split("|"c)

            If strReply(0) = "1" Then
                MessageBox_Show(Me, strReply(1).ToString, gstrMyTitle, Text, MessageBoxIcon.Warning)
            End If
            ' Reloads the list by running the Find button's handler, so squared-off positions show
            ' their new state.
            btnFind.PerformClick()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmListNetPosition btnSquareOff_Click Exception = " & ex.Message)
        End Try


        ' Runs after both the Try and the Catch, so the buttons come back even when building or
        ' sending the request failed.
        EnableDisableButtons(True)

    End Sub

    ''' <summary>
    ''' Each activation records this form as the active popup. It clears the account when the global
    ''' flag asks for it, and shows or hides all three square-off buttons together from one flag.
    ''' </summary>
    Private Sub frmListNetPosition_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        gstrActivePopupWin = "frmListNetPosition"


        If gblnSetBlankBankOfficeId Then
            scNetPosition.SelectedAccount = ""
        End If

        ctlInheritedList.Focus()


        If gblnShowSquareOffInNetPosition = False Then

            btnPartialSquareOff.Visible = False
            btnSquareOff.Visible = False
            btnSquareoffAll.Visible = False
        Else

            btnPartialSquareOff.Visible = True
            btnSquareOff.Visible = True
            btnSquareoffAll.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Escape closes the form only when it has no multi-form owner and key books are not frozen.
    ''' When they are frozen, Escape switches to the next popup instead. Delete falls into the first
    ''' branch but triggers nothing. Ctrl+Tab switches popups, F5 toggles the search panel, and any
    ''' other key goes to the main window's key map, except Alt with the Menu key.
    ''' </summary>
    Private Sub frmListNetPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                If gblnFeezeKeyBooks = False Then
                    Try
                        ' Removed from the popup switch collection before closing, so switching
                        ' does not land on a closed form.
                        gfrmSwitchPopupWinColl.Remove(Me)
                        Me.Close()
                    Catch exp As Exception
                        Logger.WriteLog("frmListNetPosition_KeyDown " & exp.Message)
                    End Try
                Else
                    Try
                        ShiftBetweenPopupWindows(True)
                    Catch ex As Exception
                        Logger.WriteLog("frmListNetPosition_KeyDown1 " & ex.Message)
                    End Try
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' After the toggle, focus goes to the exchange box if the panel state flag is True,
            ' otherwise back to this form.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate = True Then
                scNetPosition.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf Not (e.Alt AndAlso e.KeyCode = Keys.Menu) Then
            gfrmMDIMain.CallKeyMappedFunction(e) 'for attaching the keymap functionality to the form
        End If

    End Sub

    ''' <summary>
    ''' List focus is skipped when the search panel is meant to open by default, so the panel keeps
    ''' focus.
    ''' </summary>
    Private Sub frmListNetPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        If gblnDefaultOpenSearchPanelInBooks = False Then
            ctlInheritedList.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Acts as a one-shot timer: the first tick re-enables the buttons and stops it.
    ''' </summary>
    Private Sub SquareOffALLDisableTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SquareOffALLDisableTimer.Tick
        EnableDisableButtons(True)
        SquareOffALLDisableTimer.Stop()

    End Sub
    ''' <summary>
    ''' The timer started by btnSquareOff_Click, stopped on its first tick after it re-enables the
    ''' buttons.
    ''' </summary>
    Private Sub SquareOffSelectedDisableTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SquareOffSelectedDisableTimer.Tick
        EnableDisableButtons(True)
        SquareOffSelectedDisableTimer.Stop()

    End Sub

#End Region 'Event Handlers

#Region "Methods"

    ''' <summary>
    ''' ReDim with Columns.Count gives Count + 1 elements in VB, so each column index has a slot and
    ''' one is spare. Both arrays start out with the same widths.
    ''' </summary>
    Private Sub StoreColumnWidths()
        Try

            ReDim mintOriginalColumnWidths(ctlInheritedList.Columns.Count), mintColumnWidthsToSet(ctlInheritedList.Columns.Count)

            'Before hiding the unwanted columns, store the original column widths in mintOriginalColumnWidths array
            'and copy the same in mintColumnWidthsToSet array
            For Each ch As ColumnHeader In ctlInheritedList.Columns
                mintOriginalColumnWidths(ch.Index) = ch.Width
                mintColumnWidthsToSet(ch.Index) = ch.Width
            Next

        Catch ex As Exception
            Logger.WriteLog(" Error in StoreColumnWidths : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Widths are applied only when the array holds at least 25 entries, which means at least 24
    ''' columns. Exit Try leaves only the inner block, so layout is still resumed and the list
    ''' refreshed.
    ''' </summary>
    Private Sub SetColumnWidthsToListView()
        Try
            ctlInheritedList.SuspendLayout()
            Try
                If mintColumnWidthsToSet IsNot Nothing Then
                    If mintColumnWidthsToSet.Length < 25 Then
                        Exit Try
                    Else
                        For Each ch As ColumnHeader In ctlInheritedList.Columns
                            ch.Width = mintColumnWidthsToSet(ch.Index)
                        Next
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in SetColumnWidthsToListView1 : " & ex.Message)
            End Try
            ctlInheritedList.ResumeLayout()
            ctlInheritedList.Refresh()
        Catch ex As Exception
            Logger.WriteLog(" Error in SetColumnWidthsToListView : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The hide list is cleared and rebuilt from the three checkboxes each time, so an unticked box
    ''' that is ticked again no longer hides its columns.
    ''' </summary>
    Private Sub RefreshColumnWidths()

        mobjHideColList.Clear()

        ShowHideBroughtForward(chkBroughtForward.Checked)
        ShowHideDaysPosition(chkDaysPosition.Checked)
        ShowHideCarryForward(chkCarryForward.Checked)

    End Sub

    ''' <summary>
    ''' These names are checked against the exact header text by HideColumnsForCFBFSD and
    ''' SetColumnDtlsFrmFile, so a header rename must be matched here.
    ''' </summary>
    Private Sub ShowHideBroughtForward(ByVal pblnShow As Boolean)

        Try
            If Not pblnShow Then

                mobjHideColList.Add("B/F Qty")
                mobjHideColList.Add("B/F Av Pr")
                mobjHideColList.Add("B/F Val")

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideBroughtForward : " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Day position covers six columns, buy and sell quantity, average price and value, and all are
    ''' hidden together.
    ''' </summary>
    Private Sub ShowHideDaysPosition(ByVal pblnShow As Boolean)

        Try
            If Not pblnShow Then

                mobjHideColList.Add("B. Qty")
                mobjHideColList.Add("Av B. Pr")
                mobjHideColList.Add("B. Val")
                mobjHideColList.Add("S. Qty.")
                mobjHideColList.Add("Av S. Pr")
                mobjHideColList.Add("S. Val")

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideDaysPosition : " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Carry-forward columns are hidden as a group of three when the box is unticked.
    ''' </summary>
    Private Sub ShowHideCarryForward(ByVal pblnShow As Boolean)

        Try
            If Not pblnShow Then

                mobjHideColList.Add("C/F Qty")
                mobjHideColList.Add("C/F Av Pr")
                mobjHideColList.Add("C/F Val")

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideCarryForward : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only the first line of the per-user file is read. It holds "|"-separated entries of at least
    ''' four comma fields: header text, display order, width and so on. Example: "B/F Qty,2,70,x"
    ''' moves that column to display position 2 with width 70, or width 0 if it is in the hide list.
    ''' Matched header texts are kept in file order in mobjNetPosColHeaders.
    ''' </summary>
    Private Sub SetColumnDtlsFrmFile()
        Dim strFilePath As String, strReader As System.IO.StreamReader
        Dim strInputLine As String, strData As String()
        Dim blnRes As Boolean
        Dim strColDtls As ArrayList
        Dim strLineData As String
        Dim strSplitLineData As String()
        Dim objSelColHeader As ColumnHeader
        Dim lvcolumndet As LV_COLUMN
        Dim blnInUpdate As Boolean = False

        Try
            ' Each login user has a layout file under a folder named after the user ID, inside the
            ' startup folder.
            strFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & "netpositioncollist.txt"
            If System.IO.File.Exists(strFilePath) Then
                strReader = New System.IO.StreamReader(strFilePath)
                strInputLine = strReader.ReadLine

                If (strInputLine IsNot Nothing) AndAlso (strInputLine.Trim <> "") Then
                    strData = strInputLine.Split("|"c)

                    If strData.Length > 0 Then

                        strColDtls = New ArrayList()
                        ctlInheritedList.BeginUpdate()
                        blnInUpdate = True
                        For Each strLineData In strData
                            strSplitLineData = strLineData.Split(","c)
                            If strSplitLineData.Length >= 4 Then
                                For Each objSelColHeader In ctlInheritedList.Columns
                                    If strSplitLineData(0).Trim().ToUpper = objSelColHeader.Text.Trim.ToUpper Then
                                        lvcolumndet = New LV_COLUMN
                                        lvcolumndet.mask = LVCF_ORDER
                                        ' The order text is converted to a number when assigned
                                        ' here. Non-numeric text throws, and the Catch logs it.
                                        lvcolumndet.iOrder = strSplitLineData(1)
                                        ' Display order is set through the native list-view
                                        ' message, with only LVCF_ORDER in the mask, so other
                                        ' column fields stay as they are.
                                        blnRes = SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objSelColHeader.Index, lvcolumndet)
                                        If Not mobjHideColList.Contains(objSelColHeader.Text) Then

                                            objSelColHeader.Width = strSplitLineData(2)

                                        Else
                                            objSelColHeader.Width = 0
                                        End If
                                        strColDtls.Add(objSelColHeader.Text)
                                        Exit For

                                    End If
                                Next
                            End If

                        Next
                        ' The flag is cleared before EndUpdate, so the Finally block does not end
                        ' the update a second time.
                        blnInUpdate = False
                        ctlInheritedList.EndUpdate()
                        ctlInheritedList.Refresh()

                        mobjNetPosColHeaders = CType(strColDtls.ToArray(GetType(String)), String())

                    End If

                End If

                ' Setting the reader to Nothing keeps the Finally block from closing it again.
                strReader.Close()
                strReader = Nothing
            Else

                ' A missing user file is seeded from the default in the startup folder, then read
                ' again. This recurses once, because the file exists after the copy. If the
                ' default or the user folder is missing, Copy throws and the Catch logs it.
                File.Copy(Application.StartupPath & "\netpositioncollist.txt", strFilePath)
                SetColumnDtlsFrmFile()

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SetColumnDtlsFrmFile : " & ex.Message)
        Finally
            If blnInUpdate Then ctlInheritedList.EndUpdate()
            If strReader IsNot Nothing Then strReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Gives width 0 to any column whose header text is in the current hide list. It does nothing
    ''' when the list is empty.
    ''' </summary>
    Private Sub HideColumnsForCFBFSD()
        Dim colHdr As ColumnHeader

        If mobjHideColList IsNot Nothing AndAlso mobjHideColList.Count > 0 Then
            For Each colHdr In ctlInheritedList.Columns
                If mobjHideColList.Contains(colHdr.Text) Then colHdr.Width = 0
            Next
        End If

    End Sub

    ''' <summary>
    ''' Optionally reloads positions, then rebuilds the hide list before reapplying the file layout,
    ''' so newly unticked groups come out at width 0.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkBroughtForward.Click, chkDaysPosition.Click, chkCarryForward.Click

        If mblnRefreshNetPosOnCheckBoxClick Then
            ListNetPositions(True, True, "", "", "", Nothing, "")
        End If

        RefreshColumnWidths()
        SetColumnDtlsFrmFile()

    End Sub

    ''' <summary>
    ''' Column 3 holds the brought-forward quantity. A blank or zero value marks the row for
    ''' removal. The "= 0" test converts the text to a number, and non-numeric text throws here with
    ''' no Catch in this method.
    ''' </summary>
    Private Sub DontShowBForwardZeroQty()
        Dim intCount As Integer
        Dim arrListDelete As New ArrayList()
        Dim strBForwardQty As String

        For intCount = 0 To ctlInheritedList.GetItemCount - 1
            strBForwardQty = ctlInheritedList.GetItemAt(intCount, 3)
            If strBForwardQty.Trim.Length = 0 OrElse strBForwardQty = 0 Then
                'here we are making list of indexes of rows to be deleted.
                arrListDelete.Add(intCount)
            End If
        Next
        'here we are deleting the row from last to first so that the index will not get changed.
        arrListDelete.Reverse()
        ' Indexes were reversed, so the highest is removed first and lower indexes stay valid.
        For intCount = 0 To arrListDelete.Count - 1
            ctlInheritedList.RemoveObjectAt(arrListDelete(intCount))
        Next

    End Sub

    ''' <summary>
    ''' A row is removed only when both column 6 and column 9 are blank or zero. Example: 0 in
    ''' column 6 and 5 in column 9 keeps the row.
    ''' </summary>
    Private Sub DontShowDaysPositionWithZeroQty()
        Dim intCount As Integer
        Dim arrListDelete As New ArrayList()

        For intCount = 0 To ctlInheritedList.GetItemCount - 1
            If ctlInheritedList.GetItemAt(intCount, 6).Trim.Length = 0 OrElse ctlInheritedList.GetItemAt(intCount, 6) = 0 Then
                If ctlInheritedList.GetItemAt(intCount, 9).Trim.Length = 0 OrElse ctlInheritedList.GetItemAt(intCount, 9) = 0 Then
                    'here we are making list of indexes of rows to be deleted.
                    arrListDelete.Add(intCount)
                End If
            End If
        Next
        'here we are deleting the row from last to first so that the index will not get changed.
        arrListDelete.Reverse()
        For intCount = 0 To arrListDelete.Count - 1
            ctlInheritedList.RemoveObjectAt(arrListDelete(intCount))
        Next
    End Sub

    ''' <summary>
    ''' Fills 17 fixed slots, 0 to 16. Token sits at 11, not next to segment, and the last three
    ''' slots cover user ID, strike price and the three checkbox groups. Code that reads these by
    ''' index must use these exact positions.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(2) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(11) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(5) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(6) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(8) = Constants.UserBean.f_BackOfficeId
        mstrNameParameters(9) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(10) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = Constants.SearchConstants.PARAMUSERID
        mstrNameParameters(16) = Constants.SearchConstants.PARAMSTRIKEPRICE

    End Sub

    ''' <summary>
    ''' When a user ID is passed, the exchange and token passed in replace the search control's
    ''' exchange and the empty token. For the repo market the segment goes out empty, and the repo
    ''' symbol, type, maturity, tenure and settlement fill the places used for series, instrument,
    ''' expiry, strike and option type. The repo path with no user ID uses the ordinary symbol and
    ''' not the repo symbol.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "")

        If scNetPosition.SelectedMarketId = Constants.General.SELRANEX_REPO_VALUE Then
            If pstrUsID.Length > 0 Then
                SetListNetPositionValues(scNetPosition.SelectedAccount, pstrExch, scNetPosition.SelectedMarketId, "", pstrToken, scNetPosition.SelectedRepoSymbol, scNetPosition.SelectedSecurityType, scNetPosition.SelectedRepoType, scNetPosition.SelectedMaturityDate, scNetPosition.SelectedRepoTenure, scNetPosition.SelectedSettlementType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, cboReportType.SelectedIndex, Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked, pstrUsID)
            Else
                SetListNetPositionValues(scNetPosition.SelectedAccount, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, "", "", scNetPosition.SelectedSymbol, scNetPosition.SelectedSecurityType, scNetPosition.SelectedRepoType, scNetPosition.SelectedMaturityDate, scNetPosition.SelectedRepoTenure, scNetPosition.SelectedSettlementType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, cboReportType.SelectedIndex, Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked, "")
            End If
        Else
            If pstrUsID.Length > 0 Then
                SetListNetPositionValues(scNetPosition.SelectedAccount, pstrExch, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, pstrToken, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, cboReportType.SelectedIndex, Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked, pstrUsID)
            Else
                SetListNetPositionValues(scNetPosition.SelectedAccount, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, "", scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, cboReportType.SelectedIndex, Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked, "")
            End If
        End If
    End Sub

#End Region 'Methods

End Class
