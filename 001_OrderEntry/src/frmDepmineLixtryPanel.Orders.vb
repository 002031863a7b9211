' Runs a debt-order entry form. AddOrder or EditOrder clears the controls, keeps the caller's
' order object in mobjDeptOrderEntry, sets Mode to 1 (new) or 2 (modify) and fills the fields from
' it. Pressing the buy/sell button runs ValidateOrder, which returns "Success" or the first
' failing message. Only on success are the controls copied into the order object and SaveOrder
' posts the parallel name and value arrays to the add or edit URL. GetNames and GetValues must
' stay aligned slot by slot, and both branch on Mode. OrderResponseArrived raises
' ForceFullOrderSent only when a reply's first field is not the success flag.
Imports System.Text
Imports Constants.General
Imports Constants.OrderBean
Imports Constants.OrderConstants
Imports Utilities
Imports RecordSplitter

Partial Public Class frmDepmineLixtryPanel
    Inherits GUI.cmpForm

#Region "Declarations"

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Mode 2 marks a modification, and the disabled controls keep symbol, ISIN, client, settlement
    ''' and negotiate fixed. ClearControls runs first so no text from an earlier order survives. The
    ''' segment-driven setup runs before PopulateControlOnEdit, so it comes before the saved values
    ''' are written into the controls.
    ''' </summary>
    Public Sub EditOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        ClearControls()
        mobjDeptOrderEntry = pobjDeptOrderEntry
        mobjDeptOrderEntry.Mode = 2
        EnableDisableControls(False)
        RePopulateContolsOnChangeOfSegment()
        PopulateControlOnEdit()
        SetControlForBuySellMode()

    End Sub

    ''' <summary>
    ''' Mode 1 marks a new order. The back-office control gets the login details only when they
    ''' exist. When the order has no DeptContract, the segment and contract population is skipped
    ''' and the symbol, ISIN and accrued interest fields stay blank.
    ''' </summary>
    Public Sub AddOrder(ByRef pobjDeptOrderEntry As OrderEntry.DeptOrderEntry)
        ClearControls()
        mobjDeptOrderEntry = pobjDeptOrderEntry
        mobjDeptOrderEntry.Mode = 1
        If gobjUtilityLoginDetails IsNot Nothing Then
            ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        End If
        EnableDisableControls(True)
        PopulateAutoFillTextBoxes(pobjDeptOrderEntry.Market)
        SetControlForBuySellMode()
        SetOrderRetention(cboGoodTillCancel.Text)
        If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.DeptContract IsNot Nothing Then
            RePopulateContolsOnChangeOfSegment()
            PopulateControl()
        End If
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' mblnLoadingComplete is held False while the fields are blanked and set True at the end, so
    ''' any handler that checks it can tell these writes from user edits. The good-till date resets
    ''' to the current moment and negotiation is switched off.
    ''' </summary>
    Private Sub ClearControls()
        mblnLoadingComplete = False
        txtSymbol.Text = ""
        txtISIN.Text = ""
        txtValue.Text = ""
        txtVolume.Text = ""
        txtPrice.Text = ""
        cboSettlementType.Text = ""
        txtDisclosedValue.Text = ""
        txtDisclosedVolume.Text = ""
        cboGoodTillCancel.Text = ""
        dtpGoodTillDate.Value = Date.Now
        txtAccruedInterest.Text = ""
        txtConsideration.Text = ""
        txtYield.Text = ""
        chkNegotiate.Checked = False
        txtNegotiateClients.Enabled = False
        mblnLoadingComplete = True
    End Sub

    ''' <summary>
    ''' Blanks only the amount and estimate fields. Symbol, ISIN, settlement type, retention and
    ''' client fields are kept.
    ''' </summary>
    Private Sub ClearControlsOnSymbolChange()
        mblnLoadingComplete = False
        txtValue.Text = ""
        txtVolume.Text = ""
        txtPrice.Text = ""
        txtDisclosedValue.Text = ""
        txtDisclosedVolume.Text = ""
        txtAccruedInterest.Text = ""
        txtConsideration.Text = ""
        txtYield.Text = ""
        mblnLoadingComplete = True
    End Sub

    Private Sub RePopulateContolsOnChangeOfSegment()
        FillSettlementTypeBasedOnSegment()
        SetControlBasedOnSegment()
    End Sub

    ''' <summary>
    ''' Copies symbol, ISIN and accrued interest from the order's contract, so DeptContract must not
    ''' be Nothing here.
    ''' </summary>
    Private Sub PopulateControl()
        txtSymbol.Text = mobjDeptOrderEntry.DeptContract.Symbol
        txtISIN.Text = mobjDeptOrderEntry.DeptContract.ISIN
        txtAccruedInterest.Text = mobjDeptOrderEntry.DeptContract.Accrued_Interest
    End Sub

    ''' <summary>
    ''' The volume shown is VolumeRemaining, not the original volume, so a modification starts from
    ''' what is left of the order.
    ''' </summary>
    Private Sub PopulateControlOnEdit()

        SelectSettlementType()
        cboMarket.Text = mobjDeptOrderEntry.Market
        PopulateControl()
        txtValue.Text = mobjDeptOrderEntry.Value
        txtVolume.Text = mobjDeptOrderEntry.VolumeRemaining
        txtPrice.Text = mobjDeptOrderEntry.Price
        ctlBackOfficeId.SetTxtBackOfficeId = mobjDeptOrderEntry.BackOfficeId
        cboClientType.Text = mobjDeptOrderEntry.ClientType
        chkAON.Checked = mobjDeptOrderEntry.AON
        txtDisclosedVolume.Text = mobjDeptOrderEntry.DisclosedVolume
        txtDisclosedValue.Text = mobjDeptOrderEntry.DisclosedValue
        cboGoodTillCancel.Text = mobjDeptOrderEntry.OrderRetentionStatus
        SetOrderRetention(cboGoodTillCancel.Text)
        If mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_DATE Then
            ' GoodTillDate is stored as seconds after 1970-01-01. For example, 86400 becomes
            ' 1970-01-02 00:00 and 122400 becomes 1970-01-02 10:00. Date and time retention use
            ' the same conversion.
            dtpGoodTillDate.Value = DateAdd(DateInterval.Second, mobjDeptOrderEntry.GoodTillDate, CDate("1970-01-01"))
        ElseIf mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_TIME Then
            dtpGoodTillDate.Value = DateAdd(DateInterval.Second, mobjDeptOrderEntry.GoodTillDate, CDate("1970-01-01"))
        End If
        ' Calls the volume handler directly with no sender, so its recalculation runs on the
        ' loaded volume as if the user had typed it.
        txtVolume_TextChanged(Nothing, Nothing)

        ' For segment "I" the value is rebuilt as volume times face value, overwriting the saved
        ' Value. For example, volume 5 with face value 1000 shows 5000. The disclosed value is
        ' rebuilt the same way when a disclosed volume exists.
        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            txtValue.Text = CDbl(txtVolume.Text) * Convert.ToDouble(mobjDeptOrderEntry.DeptContract.FaceValue)
            If Not (String.IsNullOrWhiteSpace(txtDisclosedVolume.Text)) Then
                txtDisclosedValue.Text = CDbl(txtDisclosedVolume.Text) * Convert.ToDouble(mobjDeptOrderEntry.DeptContract.FaceValue)
            End If

        End If


    End Sub


    ''' <summary>
    ''' Only these six controls are toggled. Price, volume, value, disclosed fields and retention
    ''' stay editable when an order is modified.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtSymbol.Enabled = pblnEnable
        txtISIN.Enabled = pblnEnable
        ctlBackOfficeId.Enabled = pblnEnable
        cboClientType.Enabled = pblnEnable
        cboSettlementType.Enabled = pblnEnable
        chkNegotiate.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' The side is compared without regard to case. Buy paints the form navy with white text and
    ''' sell paints it red with black text. Colours are reassigned only when the current back colour
    ''' differs. An indicator that is neither side leaves colours and caption unchanged. Mode 2
    ''' replaces the caption with Modify whatever the side. SuspendLayout and ResumeLayout batch the
    ''' repaint.
    ''' </summary>
    Private Sub SetControlForBuySellMode()
        SuspendLayout()
        If mobjDeptOrderEntry.BuySellIndicator.ToUpper() = BUY.ToUpper() Then
            If Me.BackColor.Name <> Color.Navy.Name Then
                Me.BackColor = Color.Navy
                Me.ForeColor = Color.White
                btnBuySell.ForeColor = Color.Black
            End If
            btnBuySell.Text = "&Buy"
        ElseIf mobjDeptOrderEntry.BuySellIndicator.ToUpper() = SELL.ToUpper() Then
            If (Me.BackColor.Name <> Color.Red.Name) Then
                Me.BackColor = Color.Red
                Me.ForeColor = Color.Black
                btnBuySell.ForeColor = Color.Black
            End If
            btnBuySell.Text = "&Sell"
        End If
        If mobjDeptOrderEntry.Mode = 2 Then
            btnBuySell.Text = "&Modify"
        End If
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Copies the controls into the order object just before saving. Destination, Exchange and
    ''' Source are always set to EX_ZALVITRO_VALUE and Market to SELRANEX_DEBT_VALUE, whatever
    ''' cboMarket shows.
    ''' </summary>
    Private Sub GetValuesFromControl()
        If mobjDeptOrderEntry IsNot Nothing Then
            mobjDeptOrderEntry.AON = chkAON.Checked
            mobjDeptOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserLoginId
            mobjDeptOrderEntry.ClientType = cboClientType.Text
            mobjDeptOrderEntry.Destination = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.DisclosedVolume = txtDisclosedVolume.Text
            mobjDeptOrderEntry.EstConsideration = txtConsideration.Text
            mobjDeptOrderEntry.EstYieldToMaturity = txtYield.Text
            mobjDeptOrderEntry.Exchange = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.Key = CurrentKey
            mobjDeptOrderEntry.LoginId = ctlBackOfficeId.SubUserLoginId
            mobjDeptOrderEntry.Market = SELRANEX_DEBT_VALUE
            mobjDeptOrderEntry.Price = txtPrice.Text
            mobjDeptOrderEntry.OrderRetentionStatus = cboGoodTillCancel.Text
            If mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_DATE Then
                ' Good-till-date keeps only the calendar day, while good-till-time keeps the clock
                ' time too. For example, 1970-01-02 10:00 gives 86400 for a date and 122400 for a
                ' time.
                mobjDeptOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate("1970-01-01"), dtpGoodTillDate.Value.Date)
            ElseIf mobjDeptOrderEntry.OrderRetentionStatus = GOOD_TILL_TIME Then
                mobjDeptOrderEntry.GoodTillDate = DateDiff(DateInterval.Second, CDate("1970-01-01"), dtpGoodTillDate.Value)
            ElseIf mobjDeptOrderEntry.OrderRetentionStatus = ORDER_TYPE_PF_KILL Then
                mobjDeptOrderEntry.ImmediateOrCancel = True
            End If
            If (cboSettlementType.Text = "T+0") Then
                mobjDeptOrderEntry.SettlementType = OrderEntry.Settlement.Settlement_T_0
            ElseIf (cboSettlementType.Text = "T+1") Then
                mobjDeptOrderEntry.SettlementType = OrderEntry.Settlement.Settlement_T_1
            ElseIf (cboSettlementType.Text = "T+2") Then
                mobjDeptOrderEntry.SettlementType = OrderEntry.Settlement.Settlement_T_2
            End If
            mobjDeptOrderEntry.Source = EX_ZALVITRO_VALUE
            mobjDeptOrderEntry.UserId = ctlBackOfficeId.SubSelectedUserID
            mobjDeptOrderEntry.Value = txtValue.Text

            ' This check reads the segment text box against "Institutional", not the contract's
            ' Segment code. It overwrites the disclosed volume with disclosed value divided by
            ' face value, for example 50000 / 1000 = 50.
            If Not String.IsNullOrWhiteSpace(txtDisclosedValue.Text) AndAlso txtSegment.Text.Trim().ToUpper() = "Institutional".Trim().ToUpper() Then
                mobjDeptOrderEntry.DisclosedValue = CDec(txtDisclosedValue.Text)
                mobjDeptOrderEntry.DisclosedVolume = CStr(mobjDeptOrderEntry.DisclosedValue / mobjDeptOrderEntry.DeptContract.FaceValue)
            End If

            ' Volume and VolumeRemaining both take the entered volume, so a modification resets
            ' the remaining quantity to what was typed.
            mobjDeptOrderEntry.Volume = txtVolume.Text
            mobjDeptOrderEntry.VolumeRemaining = txtVolume.Text
            mobjDeptOrderEntry.NegotitatingClients = txtNegotiateClients.Text

        End If

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order. The first failure moves focus to its control where one
    ''' applies and returns its message. "Success" comes back only when every check passes.
    ''' </summary>
    Private Function ValidateOrder() As String
        Dim strMessage As String

        strMessage = "Success"

        strMessage = UtilityValidateChar.ValidateVolume((txtVolume.Text), 9999999999, 1, 0, False)
        If (strMessage <> "Success") Then

            txtVolume.Focus()
            Return strMessage
        End If

        ' The disclosed volume is compared with the volume only when both boxes hold text. Both
        ' are parsed as Long.
        If (txtDisclosedVolume.Text.Trim.Length > 0) _
          AndAlso (txtVolume.Text.Trim.Length > 0) _
          AndAlso Long.Parse(txtDisclosedVolume.Text) > Long.Parse(txtVolume.Text) Then
            txtDisclosedVolume.Focus()
            Return "The Disclosed quantity cannot be greater than the actual quantity."
        End If

        strMessage = UtilityValidateChar.ValidatePrice(txtPrice.Text, 9999999999.0, 0.0, 4, False)
        If (strMessage.Trim().ToUpper() <> "Success".ToUpper()) Then
            txtPrice.Focus()
            Return strMessage
        End If


        ' Skipped when ActualTickSize is zero or less. Otherwise the price shifted by two decimal
        ' places, taken as a whole number, must divide evenly by the tick size. For example, 10125
        ' with tick 5 leaves 0 and passes, and 10123 leaves 3 and fails.
        If mobjDeptOrderEntry.DeptContract.ActualTickSize > 0 AndAlso _
           CLng(UtilityValidateChar.ShiftDecimalInText(txtPrice.Text, 2)) Mod mobjDeptOrderEntry.DeptContract.ActualTickSize <> 0 Then
            txtPrice.Focus()
            Return "Please enter a valid Price which is a multiple of " & mobjDeptOrderEntry.DeptContract.ActualTickSize & " paise"
        End If

        ' The disclosed value is compared only when both value boxes hold text.
        If Not (String.IsNullOrWhiteSpace(txtDisclosedValue.Text)) AndAlso Not (String.IsNullOrWhiteSpace((txtValue.Text))) AndAlso CDec(txtDisclosedValue.Text) > CDec(txtValue.Text) Then
            txtDisclosedValue.Focus()
            Return "The Disclosed Value cannot be greater than the Actual Value."
        End If

        ' For segment "I" the value must be at least the face value and a whole multiple of it.
        ' For example, with face value 1000, 500 fails the minimum, 2500 fails the multiple and
        ' 3000 passes.
        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            If CDec(txtValue.Text) < mobjDeptOrderEntry.DeptContract.FaceValue Then
                txtValue.Focus()
                Return "Value should be Greater Or Equal to the Face Value of the Contract (" & mobjDeptOrderEntry.DeptContract.FaceValue & ")"
            End If
            If CDbl(txtValue.Text) Mod Convert.ToDouble(mobjDeptOrderEntry.DeptContract.FaceValue) <> 0 Then
                txtValue.Focus()
                Return "Value should be in multiples of Face Value of the Contract (" & mobjDeptOrderEntry.DeptContract.FaceValue & ")"
            End If
        End If

        ' A client code is required. The three estimate checks that follow return a message
        ' without moving focus.
        If (String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserBackOfficeId)) Then
            ctlBackOfficeId.Focus()
            Return "Please Specify a Client Code"
        End If

        If (String.IsNullOrWhiteSpace(txtAccruedInterest.Text)) Then
            Return "Est Accured Interest Can Not Be Blank"
        End If

        If (String.IsNullOrWhiteSpace(txtConsideration.Text)) Then
            Return "Est Consideration Can Not Be Blank"
        End If

        If (String.IsNullOrWhiteSpace(txtYield.Text)) Then
            Return "Est Yield Can Not Be Blank"
        End If

        ' Negotiation needs at least some text naming the counterparties.
        If chkNegotiate.Checked AndAlso String.IsNullOrWhiteSpace(txtNegotiateClients.Text) Then
            Return "Please specify the Client Codes with whom you want to Negotiate your order else uncheck the Negotiate Option"
        End If

        ' Every check has passed at this point, so this returns the price validator's result.
        Return strMessage
    End Function

    ''' <summary>
    ''' The order object is filled only after validation passes, so a rejected click leaves it
    ''' untouched and shows the message instead.
    ''' </summary>
    Private Sub btnBuySell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuySell.Click
        Dim strMessage As String
        strMessage = ValidateOrder()
        If strMessage = "Success" Then
            GetValuesFromControl()
            SaveOrder()
        Else
            MessageBox_Show(Me, strMessage, gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Mode picks the add or edit URL. Any other mode sends nothing but still closes the form.
    ''' </summary>
    Private Sub SaveOrder()
        If mobjDeptOrderEntry.Mode = 1 Then
            GetDataFromServer(URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
        ElseIf mobjDeptOrderEntry.Mode = 2 Then
            GetDataFromServer(URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
        End If
        ' The sent notice is raised right after GetDataFromServer returns, without looking at any
        ' reply. The form then closes in every case.
        If gblnShowOrderSent Then
            If mobjDeptOrderEntry.BuySellIndicator = BUY Then
                RaiseEvent ForceFullOrderSent(GetFakeMessage(), BUY_VALUE)
            ElseIf mobjDeptOrderEntry.BuySellIndicator = SELL Then
                RaiseEvent ForceFullOrderSent(GetFakeMessage(), SELL_VALUE)
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the local confirmation text, for example exchange followed by " :  Order Submitted ".
    ''' Mode 2 gives the modification wording, and any other mode gives just the exchange and
    ''' separator.
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim objMessageBuilder As New StringBuilder
        objMessageBuilder.Append(mobjDeptOrderEntry.Exchange)
        objMessageBuilder.Append(" : ")
        If mobjDeptOrderEntry.Mode = 1 Then
            objMessageBuilder.Append(" Order Submitted ")
        ElseIf mobjDeptOrderEntry.Mode = 2 Then
            objMessageBuilder.Append(" Order Submitted For Modification ")
        End If
        Return objMessageBuilder.ToString()
    End Function

    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
        ' Field (0,0) carries the status flag and field (0,1) the message text. A success reply
        ' raises nothing here.
        If objRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then

            ' Side "1" is reported when "BUY" appears in the upper-cased
            ' message. Otherwise side "2" is reported.
            If objRecordHelper.getField(0, 1).Trim().ToUpper().IndexOf("BUY") >= 0 Then
                RaiseEvent ForceFullOrderSent(objRecordHelper.getField(0, 1), CStr(1))
            Else
                RaiseEvent ForceFullOrderSent(objRecordHelper.getField(0, 1), CStr(2))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds 40 slots (0 to 39). Slots 18, 30 and 37 to 39 are never set and stay Nothing.
    ''' GetValues fills the same indexes, so a new field must take the same slot in both.
    ''' </summary>
    Public Function GetNames() As String()
        Dim strNames(39) As String
        strNames(0) = f_Token
        strNames(1) = f_Destination
        strNames(2) = f_Market
        strNames(3) = f_Symbol
        strNames(4) = f_Volume
        strNames(5) = f_Price
        strNames(6) = f_DisclosedVolume
        strNames(7) = Constants.UserBean.f_BackOfficeId
        strNames(8) = f_BuySellIndicator
        strNames(9) = f_AlphaChar
        strNames(10) = f_ActualApproverId
        strNames(11) = f_VolumeRemaining
        strNames(12) = f_DisclosedVolumeRemaining
        strNames(13) = f_AdminUsId
        strNames(16) = f_Status
        strNames(17) = f_ProClientIndicator
        strNames(19) = f_GoodTillDate
        strNames(20) = f_GoodTillTime
        strNames(26) = f_DeptSegment
        strNames(27) = f_Value
        strNames(28) = f_DisclosedValue
        strNames(29) = f_AON
        strNames(31) = f_EstAccruedInterest
        strNames(32) = f_EstConsideration
        strNames(33) = f_EstYieldToMaturity
        strNames(34) = f_IntuitionalClient
        strNames(21) = PARAMORDERIOC
        strNames(35) = f_NegotiatingClients

        ' Only a modification sends the order's identity fields (slots 14, 15, 22 to 25 and 36). A
        ' new order sends empty names in those slots.
        If mobjDeptOrderEntry.Mode = 2 Then
            strNames(22) = f_TransactionCode
            strNames(23) = Constants.OrderBean.f_Id
            strNames(24) = f_OrderNumber
            strNames(36) = f_RowState
            strNames(25) = f_Source
            strNames(14) = Constants.UserBean.f_Id
            strNames(15) = Constants.UserBean.f_LoginId
        Else
            strNames(22) = ""
            strNames(23) = ""
            strNames(24) = ""
            strNames(36) = ""
            strNames(25) = ""
            strNames(14) = ""
            strNames(15) = ""
        End If
        Return strNames
    End Function

    ''' <summary>
    ''' Each slot pairs with the name at the same index in GetNames.
    ''' </summary>
    Private Function GetValues() As String()
        Dim strValues(39) As String
        strValues(0) = mobjDeptOrderEntry.DeptContract.Token
        strValues(1) = gobjUtilityEMS.GetExchangeId(mobjDeptOrderEntry.Destination)
        strValues(2) = gobjUtilityEMS.GetMarketId(mobjDeptOrderEntry.Market)
        strValues(3) = mobjDeptOrderEntry.DeptContract.Symbol
        strValues(4) = mobjDeptOrderEntry.Volume
        strValues(5) = mobjDeptOrderEntry.Price
        strValues(7) = mobjDeptOrderEntry.BackOfficeId
        strValues(6) = mobjDeptOrderEntry.DisclosedVolume
        If mobjDeptOrderEntry.BuySellIndicator = BUY Then
            strValues(8) = BUY_VALUE
        ElseIf mobjDeptOrderEntry.BuySellIndicator = SELL Then
            strValues(8) = SELL_VALUE
        End If
        ' Slot 9 takes the first two characters of the contract token, so the token must be at
        ' least two characters long.
        strValues(9) = mobjDeptOrderEntry.DeptContract.Token.ToString.Substring(0, 2)
        strValues(10) = ""
        strValues(11) = mobjDeptOrderEntry.VolumeRemaining
        strValues(12) = ""
        strValues(13) = CStr(mobjDeptOrderEntry.AdminUSID)
        strValues(16) = ""
        ' The pro/client indicator defaults to "1". OWN switches it to "2", replaces the
        ' back-office id with "BROKER" and tags the order "PRO". A client type matching none of
        ' the three leaves slot 34 as Nothing.
        strValues(17) = "1"
        If mobjDeptOrderEntry.ClientType = INSTITUTION Then
            strValues(34) = INSTITUTION
        ElseIf mobjDeptOrderEntry.ClientType = CLIENT Then
            strValues(34) = CLIENT
        ElseIf mobjDeptOrderEntry.ClientType = OWN Then
            strValues(17) = "2"
            strValues(7) = "BROKER"
            strValues(34) = "PRO"
        End If
        ' Slot 19 carries the retention status and slot 20 the good-till seconds computed in
        ' GetValuesFromControl.
        strValues(19) = mobjDeptOrderEntry.OrderRetentionStatus
        strValues(20) = CStr(mobjDeptOrderEntry.GoodTillDate)
        strValues(26) = mobjDeptOrderEntry.DeptContract.Segment
        strValues(27) = mobjDeptOrderEntry.Value
        strValues(28) = CStr(mobjDeptOrderEntry.DisclosedValue)
        strValues(29) = CStr(mobjDeptOrderEntry.AON)
        ' Accrued interest comes from the contract, not from the text box.
        strValues(31) = CStr(mobjDeptOrderEntry.DeptContract.Accrued_Interest)
        strValues(32) = CStr(mobjDeptOrderEntry.EstConsideration)
        strValues(33) = CStr(mobjDeptOrderEntry.EstYieldToMaturity)
        ' Negotiating clients are sent only while the checkbox is ticked.
        If (chkNegotiate.Checked = False) Then
            strValues(35) = ""
        Else
            strValues(35) = mobjDeptOrderEntry.NegotitatingClients
        End If

        If mobjDeptOrderEntry.ImmediateOrCancel Then
            strValues(21) = CStr(1)
        Else
            strValues(21) = CStr(0)
        End If

        ' For a modification, slot 15 (the login id name) carries BackOfficeId, and slot 14
        ' carries UserId.
        If mobjDeptOrderEntry.Mode = 2 Then
            strValues(22) = mobjDeptOrderEntry.TransactionCode
            strValues(23) = mobjDeptOrderEntry.OrderId
            strValues(24) = mobjDeptOrderEntry.OrderNumber
            strValues(36) = mobjDeptOrderEntry.RowState
            strValues(25) = mobjDeptOrderEntry.Source
            strValues(14) = mobjDeptOrderEntry.UserId
            strValues(15) = mobjDeptOrderEntry.BackOfficeId
        Else
            strValues(22) = ""
            strValues(23) = ""
            strValues(24) = ""
            strValues(36) = ""
            strValues(25) = ""
            strValues(14) = ""
            strValues(15) = ""
        End If
        Return strValues
    End Function

    ''' <summary>
    ''' Every resize snaps back to mobjSize, so the form keeps a fixed size.
    ''' </summary>
    Private Sub frmDepmineLixtryPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Size = mobjSize
    End Sub

    ''' <summary>
    ''' Ticking negotiate forces the first client type and blanks and locks the retention and
    ''' disclosed fields. Unticking clears the client list and unlocks the fields, but does not
    ''' restore the blanked values.
    ''' </summary>
    Private Sub chkNegotiate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNegotiate.CheckedChanged
        If (chkNegotiate.Checked = True) Then
            txtNegotiateClients.Enabled = True
            cboClientType.SelectedIndex = 0
            cboClientType.Enabled = False
            cboGoodTillCancel.Text = ""
            cboGoodTillCancel.Enabled = False
            txtDisclosedValue.Text = ""
            txtDisclosedVolume.Text = ""
            txtDisclosedValue.Enabled = False
            txtDisclosedVolume.Enabled = False
        Else
            txtNegotiateClients.Text = ""
            txtNegotiateClients.Enabled = False
            cboClientType.Enabled = True
            cboGoodTillCancel.Enabled = True
            txtDisclosedValue.Enabled = True
            txtDisclosedVolume.Enabled = True
        End If
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

    End Sub

    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Ignored in edit mode. OWN fills the back-office id with the logged-in user and locks its
    ''' panel. Any other type unlocks the panel and resets the control's display.
    ''' </summary>
    Private Sub cboClientType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClientType.SelectedIndexChanged
        If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.Mode <> 2 Then
            If cboClientType.Text.Trim().ToUpper() = OWN.ToUpper() Then
                ctlBackOfficeId.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserLoginId
                pnlBackOfficeId.Enabled = False
            Else
                pnlBackOfficeId.Enabled = True
                ctlBackOfficeId.ResetControlDisplay = True
            End If
        End If
    End Sub

#End Region

End Class
