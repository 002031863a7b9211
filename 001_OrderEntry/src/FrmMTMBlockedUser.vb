' Shows the users the server reports as blocked by an MTM check and lets the operator act on them.
' Loading the form, the refresh button, or AutoRefresh sending a login id the list lacks all call
' getBlockedusers, which fires an asynchronous request; RefreshForm then receives the reply, moves
' to the form's thread and fills the list. The operator can unblock the checked users with a
' blocking delete request, open the net position window for one user, or square off the checked
' users. A square-off request is a batch of numbered name/value pairs, seven per record, ending
' with a record count and a SQUAREOFFALL flag. getNetPosForSquareOff and SquareOff build the same
' kind of batch, one record per position from a net-position reply.
Imports System.Text
Imports Infrastructure

Public Class FrmMTMBlockedUser
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Members are numbered 0 to 17 in the same order as the parameter names built in
    ''' getNetPosForSquareOff, with Account at the back-office id slot and SIZE equal to the count
    ''' of the others.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        StrikePrice
        SIZE
    End Enum

    ''' <summary>
    ''' Column positions read from each net-position reply row in SquareOff: token at 0, user id at
    ''' 24, admin user id at 25, exchange at 32, segment at 33 and market at 34.
    ''' </summary>
    Public Enum SquareOff_Parameters
        OETOKEN = 0
        OEUSID = 24
        OEADMINUSID = 25
        OEDestination = 32
        OEMarket = 34
        OESegment = 33
    End Enum

    Dim mstrFilterParam(6) As String
    Dim mstrNameParameters(19) As String
    Dim mstrValueParameters(19) As String

    Private Sub btnBlockedUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlockedUsers.Click
        getBlockedusers()

    End Sub

    ''' <summary>
    ''' Returns True as soon as the request is handed off, before any reply; the list is filled
    ''' later by RefreshForm through the delegate. False only means building or sending the request
    ''' threw, and the message is logged.
    ''' </summary>
    Private Function getBlockedusers() As Boolean

        Try
            ' Both arrays have three slots that are left as Nothing, so the list request carries
            ' no filter values.
            Dim lstrNameParameters(2) As String
            Dim lstrValueParameters(2) As String

            Dim objResponseDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf Me.RefreshForm)

            GetDataFromServer("ListMtmBlockUsers", lstrNameParameters, lstrValueParameters, False, objResponseDelegate, False, "")
            Return True

        Catch ex As Exception
            Logger.WriteLog("getBlockedusers getBlockedusers Exception" + ex.Message)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Callback for the blocked-user list request. A status of 0 in field (0,0) loads the whole
    ''' record set into the list; any other status shows field (0,1) as the error text. A parse
    ''' failure is logged and the cursor is still restored afterwards.
    ''' </summary>
    Public Sub RefreshForm(ByVal lstrResult As String)
        ' The reply comes on the request's thread; the list is filled on the form's own.
        If InvokeRequired Then
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm), lstrResult)
            Exit Sub
        End If

        ' The wait cursor stays on for the parse and list fill, and is reset after the Try so that
        ' an exception does not leave it set.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try

            Dim rec As New RecordSplitter.RecordHelper(lstrResult)

            Dim RowCount As Integer
            ' Data rows start two past ROW_DATA_START. Columns 5 to 7 are filled with "ALL" where
            ' blank, so the list never shows an empty value for them.
            For RowCount = Constants.General.ROW_DATA_START + 2 To rec.records.Length - 1
                If rec.getField(RowCount, 5) = "" Then
                    rec.setField(RowCount, 5, "ALL")
                End If
                If rec.getField(RowCount, 6) = "" Then
                    rec.setField(RowCount, 6, "ALL")
                End If
                If rec.getField(RowCount, 7) = "" Then
                    rec.setField(RowCount, 7, "ALL")
                End If
            Next

            If Convert.ToInt16(rec.getField(0, 0)) = 0 Then
                ctlInheritedList.SetMessage(rec)

            Else
                CommonDialog.MyMessage.Show(rec.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyError)
            End If
        Catch ex As Exception
            Logger.WriteLog("FrmMTMBlockedUser RefreshForm Exception = " & ex.Message)

        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Unblocking is one blocking request for all checked users. It returns nothing when the list
    ''' is empty, asks for at least one check, and then asks the operator to confirm.
    ''' </summary>
    Private Sub btnUnblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnblock.Click
        Dim lstrNameParameters(3) As String
        Dim lstrValueParameters(3) As String

        Dim strUSIDS As StringBuilder = Nothing
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Select user(s) to unblock", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        Try
            If CommonDialog.MyMessage.Show("Are you sure you want to Delete the selected Trading Right Record ?", gstrMyTitle, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Warning) = CommonDialog.CustomDialogResults.Yes Then

                If ctlInheritedList.CheckedItems.Count > 0 Then
                    strUSIDS = New StringBuilder
                    ' Column 1 of each checked row supplies the id sent for deletion, joined with
                    ' commas.
                    For Each clsitm As ListViewItem In Me.ctlInheritedList.CheckedItems
                        strUSIDS.Append(clsitm.SubItems(1).Text).Append(",")
                    Next
                End If

                lstrNameParameters(0) = Constants.TradingRights.f_Id
                ' Drops the trailing comma: ids 12 and 15 give "12,15," and are sent as "12,15".
                lstrValueParameters(0) = strUSIDS.ToString().Substring(0, strUSIDS.ToString().Length - 1)

                ' No delegate is passed, so the call waits and its returned text is parsed here
                ' directly.
                Dim objResult As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(GetDataFromServer("DeleteMtmTradingRight", lstrNameParameters, lstrValueParameters, False, Nothing, False, ""))
                ' On success the checked rows are removed locally rather than fetching the list
                ' again. On failure field (0,1) is shown as the error.
                If CInt(objResult.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show("Checked Users are unblocked", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

                    If ctlInheritedList.CheckedItems.Count > 0 Then
                        For Each clsitm As ListViewItem In Me.ctlInheritedList.CheckedItems
                            ctlInheritedList.Items.Remove(clsitm)
                        Next
                    End If
                Else
                    CommonDialog.MyMessage.Show(objResult.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MyError)
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MTMBlock usres On unblocked option" + ex.Message.ToString + " " + Date.Now.ToString)

        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub FrmMTMBlockedUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Exactly one checked user is required. Column 2 of that row is passed as the only argument to
    ''' OpenNetPosition, and all the other filters are Nothing.
    ''' </summary>
    Private Sub btnOpenPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPosition.Click

        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Select user to OpenPosition", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then
            CommonDialog.MyMessage.Show("More then one user is not allowed.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        Dim strUsid As String = String.Empty
        If ctlInheritedList.CheckedItems.Count > 0 Then

            For Each clsitm As ListViewItem In Me.ctlInheritedList.CheckedItems
                strUsid = clsitm.SubItems(2).Text

            Next
        End If

        ' An open net-position popup is reused if the popup collection holds one. Otherwise a new
        ' window is created, owned by the MDI main form when running as an MDI child.
        If gfrmPopupWinColl Is Nothing OrElse gfrmPopupWinColl("frmListNetPosition") Is Nothing Then
            Dim frmOpenPosition As New frmListNetPosition
            If gblnMDIChild AndAlso frmOpenPosition.Owner Is Nothing Then
                frmOpenPosition.Owner = gfrmMDIMain
            End If

            ' Errors from setting up or showing the new window are ignored, so the prefix, refresh
            ' and OpenNetPosition steps still run.
            Try
                frmOpenPosition.SetFormDetails()
                frmOpenPosition.Show()
            Catch
            End Try

            frmOpenPosition.SetPrefix(True)
            frmOpenPosition.RefreshControls()

            frmOpenPosition.OpenNetPosition(strUsid, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            frmOpenPosition.ctlInheritedList.Focus()

        Else
            DirectCast(gfrmPopupWinColl("frmListNetPosition"), frmListNetPosition).OpenNetPosition(strUsid, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each checked user becomes one numbered record of seven pairs, suffixed 0, 1, 2 and so on.
    ''' The batch is sent as a single blocking MTMSquareOffNew request, over the interactive
    ''' connection when gblnSendOrderOverInteractiveIP is set.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim strUsid As String = String.Empty
        Dim lstrExcahange As String = String.Empty
        Dim lstrMarket As String = String.Empty
        Dim lstrSymbol As String = String.Empty
        Dim ValueOfDoc As String

        Dim i As Integer = 0
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.CheckedItems.Count = 0 Then

            CommonDialog.MyMessage.Show("Select user to SquareOff", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub

        End If

        If ctlInheritedList.CheckedItems.Count > 1 Then

        End If
        If ctlInheritedList.CheckedItems.Count > 0 Then

            Dim mintSquareOff As Integer = 0
            Dim lstrNameParameters() As String
            Dim lstrValueParameters() As String

            For Each clsitm As ListViewItem In Me.ctlInheritedList.CheckedItems
                ' Columns 2, 6, 7 and 8 give the user id, exchange, market and symbol. The symbol
                ' is read but not sent.
                strUsid = clsitm.SubItems(2).Text.Trim()
                lstrExcahange = clsitm.SubItems(6).Text.Trim()
                lstrMarket = clsitm.SubItems(7).Text.Trim()
                lstrSymbol = clsitm.SubItems(8).Text.Trim()

                ' The first record makes 8 slots (0 to 7). Each later record adds 7 more, since
                ' Length + 7 as an upper bound gives Length + 8 slots.
                If lstrNameParameters Is Nothing Then 'REDIM PRESERVE fails if the array is Nothing
                    ReDim Preserve lstrNameParameters(7)
                    ReDim Preserve lstrValueParameters(7)
                Else
                    ReDim Preserve lstrNameParameters(lstrNameParameters.Length + 7)
                    ReDim Preserve lstrValueParameters(lstrValueParameters.Length + 7)
                End If

                ' The slot index i + mintSquareOff works out to 7*i plus the field's position.
                ' mintSquareOff gains 6 per record and i gains 1, so record 0 uses slots 0 to 6
                ' and record 1 uses slots 7 to 13.
                lstrNameParameters(i + mintSquareOff) = "OEDestination" & i
                ' The exchange and market names from the list are turned into ids before sending.
                lstrValueParameters(i + mintSquareOff) = gobjUtilityEMS.GetExchangeId(lstrExcahange)
                mintSquareOff += 1


                ' The token and segment names are sent with no value here, alongside SQUAREOFFALL
                ' set to Y further down.
                lstrNameParameters(i + mintSquareOff) = "OEToken" & i
                mintSquareOff += 1

                lstrNameParameters(i + mintSquareOff) = "OESegment" & i
                mintSquareOff += 1

                lstrNameParameters(i + mintSquareOff) = "OEMarket" & i
                lstrMarket = gobjUtilityEMS.GetMarketId(lstrMarket)
                lstrValueParameters(i + mintSquareOff) = lstrMarket
                mintSquareOff += 1

                lstrNameParameters(i + mintSquareOff) = "OEUSID" & i
                lstrValueParameters(i + mintSquareOff) = strUsid
                mintSquareOff += 1

                lstrNameParameters(i + mintSquareOff) = "OEADMINUSID" & i
                ' The admin user id is fixed at "2" and the transaction code at "2000" for every
                ' record.
                lstrValueParameters(i + mintSquareOff) = "2"
                mintSquareOff += 1

                lstrNameParameters(i + mintSquareOff) = "OETransactionCode" & i
                lstrValueParameters(i + mintSquareOff) = "2000"

                i += 1
            Next

            If lstrNameParameters IsNot Nothing Then

                ' Adds room for the two closing pairs. With one user, NUMBEROFRECORDS lands in
                ' slot 7 and SQUAREOFFALL in slot 8.
                ReDim Preserve lstrNameParameters(lstrNameParameters.Length + 4)
                ReDim Preserve lstrValueParameters(lstrValueParameters.Length + 4)

                lstrNameParameters(i + mintSquareOff) = "NUMBEROFRECORDS"
                lstrValueParameters(i + mintSquareOff) = i

                'To squareoff all the positions
                lstrNameParameters(i + mintSquareOff + 1) = "SQUAREOFFALL"
                lstrValueParameters(i + mintSquareOff + 1) = "Y"

                If gblnSendOrderOverInteractiveIP = True Then

                    ValueOfDoc = GetDataFromInteractiveServer("MTMSquareOffNew", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")

                Else

                    ValueOfDoc = GetDataFromServer("MTMSquareOffNew", lstrNameParameters, lstrValueParameters, False, Nothing, False, "")

                End If

                ' The reply is split on "|". A leading "1" shows the second piece as a warning;
                ' any other leading value shows nothing.
                Dim lstrtrader() As String = ValueOfDoc.Split("|")

                If (lstrtrader(0) = "1") Then

                    MessageBox_Show(Me, lstrtrader(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)

                End If

            Else
                MessageBox_Show(Me, "No Open Net Positions for SquareOff", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
            End If

        End If
    End Sub
    Private Sub FrmMTMBlockedUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getBlockedusers()
    End Sub

    ''' <summary>
    ''' Called with a login id. The list is fetched again only when no row's "Login Id" column
    ''' matches that id after trimming, so ids already shown cause no request.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pstrMessage As String)

        Dim intTotalColumns As Integer = Me.ctlInheritedList.Columns.Count

        Dim intIndexOfLoginId As Integer = Me.ctlInheritedList.GetColumnIndex("Login Id")
        Dim blnExists As Boolean
        blnExists = False
        For intInnerLoop As Short = 0 To Me.ctlInheritedList.Items.Count - 1
            If pstrMessage.Trim = Me.ctlInheritedList.Items(intInnerLoop).SubItems(intIndexOfLoginId).Text.Trim Then
                blnExists = True
            End If

        Next

        If Not blnExists Then
            getBlockedusers()
        End If
    End Sub


    ''' <summary>
    ''' Requests the net positions of one back-office user on one exchange and market, with
    ''' SquareOff as the callback. Only the exchange, market and back-office id values are set, and
    ''' the other named parameters go out empty. Returns True once the request is sent, not when the
    ''' square-off finishes.
    ''' </summary>
    Private Function getNetPosForSquareOff(ByVal lstruserbackofficeid As String, ByVal lstrexchange As String, ByVal lstrmarket As String) As Boolean

        Try

            Dim lstrNameParameters(20) As String
            Dim lstrValueParameters(20) As String

            lstrNameParameters(0) = "exchange"
            lstrNameParameters(1) = "market"
            lstrNameParameters(2) = "segment"
            lstrNameParameters(3) = "symbol"
            lstrNameParameters(4) = "series"
            lstrNameParameters(5) = "intraday"
            lstrNameParameters(6) = "instrumenttype"
            lstrNameParameters(7) = "optiontype"
            lstrNameParameters(8) = "USBackOfficeId"
            lstrNameParameters(9) = "group"
            lstrNameParameters(10) = "aggregate"
            lstrNameParameters(11) = "token"
            lstrNameParameters(12) = "broughtforward"
            lstrNameParameters(13) = "carryforward"
            lstrNameParameters(14) = "daysposition"
            lstrNameParameters(15) = "userId"
            lstrNameParameters(16) = "strikeprice"

            lstrValueParameters(0) = gobjUtilityEMS.GetExchangeId(lstrexchange)
            lstrValueParameters(1) = gobjUtilityEMS.GetMarketId(lstrmarket)

            lstrValueParameters(8) = lstruserbackofficeid
            Dim objResponseDelegateForOrder As HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf Me.SquareOff)
            GetDataFromServer("ListNetPosition", lstrNameParameters, lstrValueParameters, False, objResponseDelegateForOrder, True, "")
            Return True

        Catch ex As Exception
            Logger.WriteLog("getNetPosForSquareOff Exception" + ex.Message)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Turns a net-position reply into one SquareOff batch with a record for each row that has a
    ''' token, then sends it as a blocking request. Rows with a blank or missing token are skipped,
    ''' and the record number only advances for rows that are kept.
    ''' </summary>
    Public Sub SquareOff(ByVal lstrResults As String, ByVal pstrKey As String)
        Dim Tokens() As String
        Dim MyTokens() As String
        Dim intRecordCount As Integer = 0
        Dim intFieldCount As Integer
        Dim ValueOfDoc As String
        Dim dblBuyQty As String = ""
        Dim bytTran As Byte = 0
        Dim Aggregate As String = ""
        Dim MyBlankToken As String = ""
        Dim Myexchange As String = ""
        Dim mySegment As String = ""
        Dim i As Integer = 0

        Try
            Dim objSquareofHelper As New RecordSplitter.RecordHelper(lstrResults)
            '[0]      - 1 if Success, 0 if its not successful
            '[1]      - Empty if Successful, ErrorMessage if not successful
            '[2]      - Request ID || MessageType|Datetime|OrderNo|MyRef|ErrorMessage - refer to OrderConfirmation Document
            Dim rowindex As Integer

            ' Row indexes are offset by ROW_DATA_START when read, so the loop starts two rows into
            ' the data and stops one before the last record.
            For rowindex = 2 To objSquareofHelper.numberOfRecords() - 2


                If objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, 0) IsNot Nothing AndAlso objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, 0) <> "" Then

                    If Tokens Is Nothing Then 'REDIM PRESERVE fails if the array is Nothing
                        ReDim Preserve Tokens(7)
                        ReDim Preserve MyTokens(7)
                    Else
                        ' The growth rule is the same as in btnSquareOff_Click: 8 slots for the
                        ' first kept row, then 8 more for each later one.
                        ReDim Preserve Tokens(Tokens.Length + 7)
                        ReDim Preserve MyTokens(MyTokens.Length + 7)
                    End If

                    ' The slot index intRecordCount + intFieldCount equals 7 times the record
                    ' number plus the field's position, because intFieldCount starts at 0 and
                    ' gains 6 per record.
                    Tokens(intRecordCount + intFieldCount) = "OEDestination" & intRecordCount
                    Myexchange = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OEDestination)
                    MyTokens(intRecordCount + intFieldCount) = Myexchange
                    intFieldCount += 1


                    Tokens(intRecordCount + intFieldCount) = "OEToken" & intRecordCount
                    MyBlankToken = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OETOKEN)
                    MyTokens(intRecordCount + intFieldCount) = MyBlankToken
                    intFieldCount += 1

                    Tokens(intRecordCount + intFieldCount) = "OESegment" & intRecordCount
                    MyTokens(intRecordCount + intFieldCount) = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OESegment)
                    intFieldCount += 1

                    Tokens(intRecordCount + intFieldCount) = "OEMarket" & intRecordCount
                    MyTokens(intRecordCount + intFieldCount) = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OEMarket)
                    Aggregate = MyTokens(intRecordCount + intFieldCount)
                    intFieldCount += 1

                    Tokens(intRecordCount + intFieldCount) = "OEUSID" & intRecordCount
                    MyTokens(intRecordCount + intFieldCount) = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OEUSID)
                    intFieldCount += 1

                    Tokens(intRecordCount + intFieldCount) = "OEADMINUSID" & intRecordCount
                    MyTokens(intRecordCount + intFieldCount) = objSquareofHelper.getField(Constants.General.ROW_DATA_START + rowindex, SquareOff_Parameters.OEADMINUSID)
                    intFieldCount += 1

                    Tokens(intRecordCount + intFieldCount) = "OETransactionCode" & intRecordCount
                    ' Unlike the other fields, the transaction code is not taken from the reply
                    ' but fixed at "2000".
                    MyTokens(intRecordCount + intFieldCount) = "2000"

                    intRecordCount += 1
                End If
            Next

            If Tokens IsNot Nothing Then
                ReDim Preserve Tokens(Tokens.Length + 4)
                ReDim Preserve MyTokens(MyTokens.Length + 4)

                ' NUMBEROFRECORDS counts only the rows kept. SQUAREOFFALL is "N" because each
                ' position is listed on its own.
                Tokens(intRecordCount + intFieldCount) = "NUMBEROFRECORDS"
                MyTokens(intRecordCount + intFieldCount) = intRecordCount

                Tokens(intRecordCount + intFieldCount + 1) = "SQUAREOFFALL"
                MyTokens(intRecordCount + intFieldCount + 1) = "N"

                If gblnSendOrderOverInteractiveIP = True Then

                    ValueOfDoc = GetDataFromInteractiveServer("SquareOff", Tokens, MyTokens, False, Nothing, False, "")

                Else

                    ValueOfDoc = GetDataFromServer("SquareOff", Tokens, MyTokens, False, Nothing, False, "")

                End If

                ' The reply is read as in btnSquareOff_Click: a leading "1" shows the second "|"
                ' piece as a warning.
                Dim lstrtrader() As String = ValueOfDoc.Split("|")

                If (lstrtrader(0) = "1") Then

                    MessageBox_Show(Me, lstrtrader(1).ToString, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)

                    Exit Sub
                End If

            Else
                ' Shown when no row in the reply had a token, so no request is sent.
                MessageBox_Show(Me, "No Open Net Positions for SquareOff", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                Exit Sub
            End If


        Catch ex As Exception
            Logger.WriteLog("FrmMTMBlockedUser SquareOff Exception = " & ex.Message)

        End Try

    End Sub

End Class
