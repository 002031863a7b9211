' Saves one user's deposit settings: it validates the form's entry fields, then posts them to the
' server as two parallel arrays of parameter names and values. The user-level row fills slots 0 to
' 29, with names suffixed "0". When both deposit-level combo boxes have a selection past the
' first, each entry of mlblDepositType adds another 30-slot block at offset 30 * (i + 1), with its
' own numeric suffix. A row count, login id and back office id are appended last. The first field
' of the response then decides between showing the error text, or showing a success message,
' raising ConsurnedUser and closing the form.
Imports CommonDialog
Imports Constants
Imports Constants.General

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

#Region " Control Event Handlers "

    ''' <summary>
    ''' Builds and sends the request in a single pass. Any failed check calls Exit Sub before
    ''' GetDataFromServer runs, so a rejected entry never sends partial data, even when some array
    ''' slots were already filled.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ctl As Control
        Dim lintCount As Integer = 0
        Dim lintNameCount As Integer = 0
        ' Number of slots in one row block. Every row offset below is a multiple of 30, and the
        ' user-level row always takes offsets 0 to 29.
        Dim llngRowCount As Integer = 30
        Dim lstrResult() As String
        Dim intParameterCount As Integer

        Dim lstrParameterNamesAr As String()
        Dim lstrParameterValuesAr As String()
        Dim intCtrlCount As Integer = 0
        Dim i As Integer = 0
        Dim lstrOrderType As String
        Dim HTTPParameterValue As String
        Dim lintRows As Integer = 0
        Dim lintUDRowCount As Integer = 0
        Dim lstrDepositValues() As String
        Dim lintTotalRows As Integer

        Dim lstrResponse As String = ""
        Dim lstrPreviousUserDetail As String = ""
        Dim llngRowCountOfPreviousDetails As Integer = 0
        Dim lintUserRowCountOfPreviousDetails As Integer = 0

        ' Nothing can be saved without a back office id from the user selector control. A value of
        ' only spaces counts as empty because of the Trim.
        If ctlUSBackOfficeId.SubUserBackOfficeId.Trim().Length = 0 Then
            Call CommonDialog.MyMessage.Show("Please enter LoginId or BackOfficeId for the User ", gstrMyTitle, Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            Exit Sub
        End If

        ' The "at least one value" check runs only when adding. In edit mode the form may
        ' legitimately be cleared, for example to mark rows deleted.
        If mlngId = Constants.General.ADD_MODE Then

            'Atleast one entry should be there for a user
            For Each ctl In Controls
                ' Only the form's direct Controls are scanned, and a text box is recognised by
                ' comparing its full type name string with TYPE_TEXT_BOX.
                If (ctl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX) Then
                    lintCount = lintCount + 1
                    If (ctl.Text.Trim() = "") Then
                        lintNameCount = lintNameCount + 1
                    End If
                End If
            Next
            ' Equal counts mean every text box is blank. This includes a form with no text boxes
            ' at all, where both counts stay 0 and the save is still blocked.
            If lintCount = lintNameCount Then
                Call CommonDialog.MyMessage.Show("Please enter values for atleast one level entry in User Deposits.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                Exit Sub
            End If
        End If

        'Validation
        If (mtxtUserActualDepositAmount(0).Text.Length > 10 Or mtxtUserMTMFactor(0).Text.Length > 5 Or mtxtUserAdhocDeposit(0).Text.Length > 10 Or mtxtUserMultiplicationFactor(0).Text.Length > 5 Or mtxtUserMTMEffAmt(0).Text.Length > 10 Or mtxtUserDepositAmount(0).Text.Length > 10) Then
            Call CommonDialog.MyMessage.Show("Maxlength exceeded for values entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            Exit Sub
        End If

        ' A value matches only when it is exactly "-" after trimming. Text such as "-5" is not
        ' caught here and is later read by Val.
        If (mtxtUserActualDepositAmount(0).Text.Trim() = "-" Or mtxtUserMTMFactor(0).Text.Trim() = "-" Or mtxtUserAdhocDeposit(0).Text.Trim() = "-" Or mtxtUserMultiplicationFactor(0).Text.Trim() = "-" Or mtxtUserMTMEffAmt(0).Text.Trim() = "-") Then
            Call CommonDialog.MyMessage.Show("Please remove '-' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            Exit Sub
        End If

        ' Same rule for a lone "." so that Val does not silently turn a bare decimal point into 0.
        If (mtxtUserActualDepositAmount(0).Text.Trim() = "." Or mtxtUserMTMFactor(0).Text.Trim() = "." Or mtxtUserAdhocDeposit(0).Text.Trim() = "." Or mtxtUserMultiplicationFactor(0).Text.Trim() = "." Or mtxtUserMTMEffAmt(0).Text.Trim() = ".") Then
            Call CommonDialog.MyMessage.Show("Please remove '.' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in User Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            Exit Sub
        End If

        ' The cash/multiplier pairing is checked only for a user-level row marked for deletion. An
        ' unchecked delete box skips straight to building the request.
        If (mchkUserDelete(0).Checked) Then
            ' The block runs unless both controls are Nothing. If just one of them is Nothing, the
            ' Text reads below would fail.
            If (Not (mtxtUserMultiplicationFactor(0) Is Nothing And mtxtUserActualDepositAmount(0) Is Nothing)) Then
                If (mtxtUserMultiplicationFactor(0).Text.Trim() <> "" Or mtxtUserActualDepositAmount(0).Text.Trim() <> "") Then
                    ' Rejects exactly one of the two fields being filled, for example cash 500
                    ' with the multiplier blank.
                    If ((mtxtUserMultiplicationFactor(0).Text.Trim() = "" And mtxtUserActualDepositAmount(0).Text.Trim() <> "") Or (mtxtUserMultiplicationFactor(0).Text.Trim() <> "" And mtxtUserActualDepositAmount(0).Text.Trim() = "")) Then
                        Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                        ' Focus moves to whichever of the two fields is empty. Only one can be
                        ' empty in this branch.
                        If mtxtUserMultiplicationFactor(0).Text.Trim() = "" Then mtxtUserMultiplicationFactor(0).Focus()
                        If mtxtUserActualDepositAmount(0).Text.Trim() = "" Then mtxtUserActualDepositAmount(0).Focus()
                        Exit Sub
                    ElseIf ((CDbl(mtxtUserMultiplicationFactor(0).Text.Trim()) = 0 And mtxtUserActualDepositAmount(0).Text.Trim() <> "") Or (CDbl(mtxtUserMultiplicationFactor(0).Text.Trim()) <> 0 And mtxtUserActualDepositAmount(0).Text.Trim() = "")) Then
                        Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                        If CDbl(mtxtUserMultiplicationFactor(0).Text.Trim()) = 0 Then mtxtUserMultiplicationFactor(0).Focus()
                        If mtxtUserActualDepositAmount(0).Text.Trim() = "" Then mtxtUserActualDepositAmount(0).Focus()
                        Exit Sub
                    End If
                Else
                    ' Both fields are empty, which is also refused when delete is ticked.
                    Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at User level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                    Exit Sub
                End If
            End If
        End If


        ' In add mode, the id of the user picked in the selector goes into every row.
        lstrPreviousUserDetail = ctlUSBackOfficeId.SubSelectedUserID

        If (mlngId <> ADD_MODE) Then
            ' In edit mode the earlier server result supplies the row count and the user id. The
            ' count is the number of records after ROW_DATA_START, less one, and the id comes from
            ' the first data row.
            llngRowCountOfPreviousDetails = mobjPreviousRH.numberOfRecords() - ROW_DATA_START - 1
            lstrPreviousUserDetail = mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_UsId)
        End If

        ' Takes the larger of the form's deposit count and the earlier row count. For example, 4
        ' and 2 give 4. This count sizes the arrays below.
        If mintDepositCount > llngRowCountOfPreviousDetails Then lintUserRowCountOfPreviousDetails = mintDepositCount Else lintUserRowCountOfPreviousDetails = llngRowCountOfPreviousDetails

        ' Deposit level code: the security level times 10 when securities are shown, or 10 when
        ' only commodities apply, plus the commodity level. For example, security level 2 with
        ' commodity level 3 gives 23, and commodity level 3 alone gives 13.
        If mblnShowSecurities Then
            intCtrlCount = mintSecurityDepositLevel * 10
        ElseIf mintCommodityDepositLevel > 0 Then
            intCtrlCount = 10
        End If
        If mintCommodityDepositLevel > 0 Then intCtrlCount = intCtrlCount + mintCommodityDepositLevel

        ' The same order-type value is written into slot 3 of every row, user-level and level rows
        ' alike.
        lstrOrderType = GetOrderTypes(lbxOrderType)

        ' The upper bound is 30 slots per row plus 6, giving 30*n + 7 elements, and never fewer
        ' than the 30 slots of the user-level row. When no level rows follow, this length is kept
        ' as it is.
        ReDim lstrParameterNamesAr(Math.Max(llngRowCount * lintUserRowCountOfPreviousDetails + 6, llngRowCount - 1))
        ' The values array is sized exactly like the names array, so the name at index k always
        ' pairs with the value at k. For example, n = 0 gives Max(6, 29) = 29, which is thirty
        ' slots, and n = 4 gives an upper bound of 126.
        ReDim lstrParameterValuesAr(Math.Max(llngRowCount * lintUserRowCountOfPreviousDetails + 6, llngRowCount - 1))

        intParameterCount = 0
        ' Assigning 0 to a String stores "0", so every user-level parameter name ends in "0".
        ' Level rows later use "1", "2" and so on.
        HTTPParameterValue = 0
        ' The level code is reset here. The user-level row always sends level 0, and the loop
        ' below recomputes the code for each level row.
        intCtrlCount = 0

        ' The same 30 field names, in the same order, are used for every row block. Offsets inside
        ' a block, such as 8 for the deposit and 17 for the row state, must stay in step with the
        ' value assignments.
        lstrParameterNamesAr((intParameterCount) + 0) = UserDepositBean.f_Id + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 1) = UserDepositBean.f_UsId + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 2) = UserDepositBean.f_DepositLevel + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 3) = UserDepositBean.f_OrderType + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 4) = UserDepositBean.f_Category + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 5) = UserDepositBean.f_Exchange + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 6) = UserDepositBean.f_Market + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 7) = UserDepositBean.f_Segment + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 8) = UserDepositBean.f_Deposit + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 9) = UserDepositBean.f_Field1 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 10) = UserDepositBean.f_Field2 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 11) = UserDepositBean.f_Field3 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 12) = UserDepositBean.f_Field4 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 13) = UserDepositBean.f_CreatedBy + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 14) = UserDepositBean.f_CreatedAt + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 15) = UserDepositBean.f_LastUpdatedBy + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 16) = UserDepositBean.f_LastUpdatedAt + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 17) = UserDepositBean.f_RowState + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 18) = UserDepositBean.f_Amount1 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 19) = UserDepositBean.f_Amount2 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 20) = UserDepositBean.f_AdhocDeposit + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 21) = UserDepositBean.f_BankTransferAmount + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 22) = UserDepositBean.f_LedgerAmount + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 23) = UserDepositBean.f_NonCashComponent + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 24) = UserDepositBean.f_Amount3 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 25) = UserDepositBean.f_MarkToMarketFactor + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 26) = UserDepositBean.f_ValidTill + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 27) = UserDepositBean.f_Field5 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 28) = UserDepositBean.f_Field6 + HTTPParameterValue
        lstrParameterNamesAr((intParameterCount) + 29) = UserDepositBean.f_Field7 + HTTPParameterValue

        ' Only slots 1 to 3 are fixed for the user-level row. Category, exchange, market and
        ' segment stay unset because this row applies at no particular level.
        lstrParameterValuesAr((intParameterCount) + 1) = lstrPreviousUserDetail
        lstrParameterValuesAr((intParameterCount) + 2) = CStr(0)
        lstrParameterValuesAr((intParameterCount) + 3) = lstrOrderType

        ' Amounts are read with Val, rounded to two decimals, then scaled by AMOUNT_FACTOR. For
        ' example, "12.345" becomes 12.35 before scaling. Val gives 0 for blank text and reads
        ' only the leading digits of text such as "12abc", giving 12.
        If Not mtxtUserDepositAmount(0) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 8) = CStr(Math.Round(Val(mtxtUserDepositAmount(0).Text.Trim()), 2) * AMOUNT_FACTOR)

        If Not mtxtUserActualDepositAmount(0) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 18) = CStr(Math.Round(Val(mtxtUserActualDepositAmount(0).Text.Trim()), 2) * AMOUNT_FACTOR)
        ' The multiplier is scaled without rounding, so every decimal typed is kept.
        If Not mtxtUserMultiplicationFactor(0) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 19) = CStr(Val(mtxtUserMultiplicationFactor(0).Text.Trim()) * AMOUNT_FACTOR)
        If Not mtxtUserAdhocDeposit(0) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 20) = CStr(Math.Round(Val(mtxtUserAdhocDeposit(0).Text.Trim()), 2) * AMOUNT_FACTOR)
        If Not mtxtUserMTMFactor(0) Is Nothing Then
            ' A blank MTM multiplier is sent as -1 rather than 0. The blank test uses the
            ' untrimmed text, so a value of only spaces goes through Val and is sent as 0.
            If mtxtUserMTMFactor(0).Text = "" Then
                lstrParameterValuesAr((intParameterCount) + 25) = CStr(-1)
            Else
                lstrParameterValuesAr((intParameterCount) + 25) = CStr(Val(mtxtUserMTMFactor(0).Text.Trim()) * AMOUNT_FACTOR)
            End If

        End If
        If Not mtxtUserMTMEffAmt(0) Is Nothing Then
            ' A blank MTM limit is sent as -1 in the same way. A filled one is rounded, scaled and
            ' converted through CDec before becoming text.
            If mtxtUserMTMEffAmt(0).Text = "" Then
                lstrParameterValuesAr((intParameterCount) + 27) = CStr(-1)
            Else
                lstrParameterValuesAr((intParameterCount) + 27) = CStr(CDec(Math.Round(Val(mtxtUserMTMEffAmt(0).Text.Trim()), 2) * AMOUNT_FACTOR))
            End If
        End If
        ' The two add-adhoc check boxes are sent as 1 for checked and 0 for unchecked, in slots 28
        ' and 29.
        If Not mchkUserAddAdhoc(0) Is Nothing Then
            If mchkUserAddAdhoc(0).Checked Then
                lstrParameterValuesAr((intParameterCount) + 28) = CStr(1)
            Else
                lstrParameterValuesAr((intParameterCount) + 28) = CStr(0)
            End If
        End If
        If Not mchkUserAddAdhocToMTM(0) Is Nothing Then
            If mchkUserAddAdhocToMTM(0).Checked Then
                lstrParameterValuesAr((intParameterCount) + 29) = CStr(1)
            Else
                lstrParameterValuesAr((intParameterCount) + 29) = CStr(0)
            End If
        End If
        ' Row state 1 marks the row for deletion. An unchecked box leaves slot 17 unset.
        If mchkUserDelete(0).Checked Then
            lstrParameterValuesAr((intParameterCount) + 17) = CStr(1)
        End If
        ' From here on this variable counts the rows actually written. The user-level row is the
        ' first, and each level row adds one.
        lintUserRowCountOfPreviousDetails = 1

        ' Level rows are sent only when both combo boxes are past their first entry. Otherwise the
        ' request carries the user-level row alone.
        If cboDepositLevel.SelectedIndex > 0 And cboCommodityDepositLevel.SelectedIndex > 0 Then ' Other level

            ' The label array drives the loop. The text box and check box arrays are indexed in
            ' parallel with it, so all of them must have at least as many entries.
            For i = 0 To mlblDepositType.Length - 1
                lintUDRowCount = i + 1
                ' Level row i starts at slot 30 * (i + 1). For example, i = 0 starts at 30 and i =
                ' 2 starts at 90, and the names take suffixes "1" and "3".
                intParameterCount = lintUDRowCount * llngRowCount
                HTTPParameterValue = CStr(lintUDRowCount)

                ' The inputs do not change between iterations, so every level row gets the same
                ' level code worked out the same way as before the loop.
                If mblnShowSecurities Then
                    intCtrlCount = mintSecurityDepositLevel * 10
                ElseIf mintCommodityDepositLevel > 0 Then
                    intCtrlCount = 10
                End If
                If mintCommodityDepositLevel > 0 Then intCtrlCount = intCtrlCount + mintCommodityDepositLevel

                ' Each pass resizes both arrays to end at the current row's last slot. For
                ' example, i = 1 gives an upper bound of 89. After the loop the length is
                ' therefore exactly 30 * (rows + 1), whatever size the arrays started with.
                ReDim Preserve lstrParameterNamesAr(intParameterCount + 29)
                ReDim Preserve lstrParameterValuesAr(intParameterCount + 29)

                lstrParameterNamesAr((intParameterCount) + 0) = UserDepositBean.f_Id + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 1) = UserDepositBean.f_UsId + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 2) = UserDepositBean.f_DepositLevel + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 3) = UserDepositBean.f_OrderType + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 4) = UserDepositBean.f_Category + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 5) = UserDepositBean.f_Exchange + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 6) = UserDepositBean.f_Market + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 7) = UserDepositBean.f_Segment + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 8) = UserDepositBean.f_Deposit + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 9) = UserDepositBean.f_Field1 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 10) = UserDepositBean.f_Field2 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 11) = UserDepositBean.f_Field3 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 12) = UserDepositBean.f_Field4 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 13) = UserDepositBean.f_CreatedBy + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 14) = UserDepositBean.f_CreatedAt + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 15) = UserDepositBean.f_LastUpdatedBy + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 16) = UserDepositBean.f_LastUpdatedAt + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 17) = UserDepositBean.f_RowState + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 18) = UserDepositBean.f_Amount1 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 19) = UserDepositBean.f_Amount2 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 20) = UserDepositBean.f_AdhocDeposit + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 21) = UserDepositBean.f_BankTransferAmount + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 22) = UserDepositBean.f_LedgerAmount + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 23) = UserDepositBean.f_NonCashComponent + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 24) = UserDepositBean.f_Amount3 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 25) = UserDepositBean.f_MarkToMarketFactor + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 26) = UserDepositBean.f_ValidTill + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 27) = UserDepositBean.f_Field5 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 28) = UserDepositBean.f_Field6 + HTTPParameterValue
                lstrParameterNamesAr((intParameterCount) + 29) = UserDepositBean.f_Field7 + HTTPParameterValue

                lstrParameterValuesAr((intParameterCount) + 1) = lstrPreviousUserDetail
                lstrParameterValuesAr((intParameterCount) + 2) = CStr(intCtrlCount)
                lstrParameterValuesAr((intParameterCount) + 3) = lstrOrderType


                If Not mtxtDepositAmount(i) Is Nothing Then

                    ' The amount box's Tag holds pipe-separated fields for category, exchange,
                    ' market and segment. At least four fields are needed because indexes 0 to 3
                    ' are read.
                    lstrDepositValues = CStr(mtxtDepositAmount(i).Tag).Split("|")
                    ' The concatenation gives the string "77", which is compared numerically with
                    ' the level code. When the code is 77, the category rules are skipped and slot
                    ' 4 stays unset.
                    If intCtrlCount <> (CStr(7) + CStr(7)) Then
                        ' If the tag has no exchange and no market, its own category is sent as
                        ' is. For ZALVITRO, NSE or USE, the row counts as commodities only when the
                        ' market is the commodities market. For any other exchange, it counts as
                        ' commodities when the market is blank or the commodities market.
                        If lstrDepositValues(1) = "" And lstrDepositValues(2) = "" Then
                            lstrParameterValuesAr((intParameterCount) + 4) = lstrDepositValues(0)
                        ElseIf lstrDepositValues(1) = EX_ZALVITRO_VALUE Or lstrDepositValues(1) = EX_NSE_VALUE Or lstrDepositValues(1) = EX_USE_VALUE Then
                            If lstrDepositValues(2) = "" Then
                                lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_SECURITIES
                            ElseIf lstrDepositValues(2) = SELRANEX_COMMODITIES_VALUE Then
                                lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_COMMODITIES
                            Else
                                lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_SECURITIES
                            End If
                        ElseIf lstrDepositValues(2) = "" Then
                            lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_COMMODITIES
                        ElseIf lstrDepositValues(2) = SELRANEX_COMMODITIES_VALUE Then
                            lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_COMMODITIES
                        Else
                            lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_SECURITIES
                        End If

                        ' When both levels are at index 2, ZALVITRO and NSE rows take their category
                        ' from the tag's first field. A value of 1 means securities and 2 means
                        ' commodities. Any other value keeps the category worked out above.
                        If cboDepositLevel.SelectedIndex = 2 AndAlso cboCommodityDepositLevel.SelectedIndex = 2 Then
                            ' This holds 1 for a ZALVITRO or NSE exchange, and 0 otherwise.
                            Dim isValidExchange As Integer = If(lstrDepositValues(1) = EX_ZALVITRO_VALUE OrElse _
                                                                 lstrDepositValues(1) = EX_NSE_VALUE _
                                                                 , 1, 0)
                            ' The Integer And Boolean here is a bitwise And. 1 And True (-1) gives
                            ' 1, while either 0 or False gives 0, so the branch runs only for a
                            ' listed exchange with a non-empty first tag field.
                            If isValidExchange And Not String.IsNullOrEmpty(lstrDepositValues(0)) Then

                                ' The first tag field must be numeric text for CDbl.
                                If CDbl(lstrDepositValues(0)) = 1 Then
                                    lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_SECURITIES

                                ElseIf CDbl(lstrDepositValues(0)) = 2 Then
                                    lstrParameterValuesAr((intParameterCount) + 4) = CATEGORY_COMMODITIES

                                End If
                            End If
                        End If
                    End If


                    ' Exchange, market and segment are always copied from tag fields 1 to 3, even
                    ' when the category rules were skipped.
                    lstrParameterValuesAr((intParameterCount) + 5) = lstrDepositValues(1)
                    lstrParameterValuesAr((intParameterCount) + 6) = lstrDepositValues(2)
                    lstrParameterValuesAr((intParameterCount) + 7) = lstrDepositValues(3)

                    lstrParameterValuesAr((intParameterCount) + 8) = CStr(Math.Round(Val(mtxtDepositAmount(i).Text.Trim()), 2) * AMOUNT_FACTOR)
                End If

                ' This amount is written before the row's own checks. An Exit Sub below still
                ' sends nothing, because the request is posted only after the loop.
                If Not mtxtActualDepositAmount(i) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 18) = CStr(Math.Round(Val(mtxtActualDepositAmount(i).Text.Trim()), 2) * AMOUNT_FACTOR)

                ' These are the same length limits as for the user-level row: 10 characters for
                ' amounts and 5 for multipliers, measured on the untrimmed text.
                If mtxtActualDepositAmount(i).Text.Length > 10 Or mtxtMTMFactor(i).Text.Length > 5 Or mtxtAdhocDeposit(i).Text.Length > 10 Or mtxtMultiplicationFactor(i).Text.Length > 5 Or mtxtMTMEffAmt(i).Text.Length > 10 Or mtxtDepositAmount(i).Text.Length > 10 Then
                    Call CommonDialog.MyMessage.Show("Maxlength exceeded for values entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                    Exit Sub
                End If

                If (mtxtActualDepositAmount(i).Text.Trim() = "-" Or mtxtMTMFactor(i).Text.Trim() = "-" Or mtxtAdhocDeposit(i).Text.Trim() = "-" Or mtxtMultiplicationFactor(i).Text.Trim() = "-" Or mtxtMTMEffAmt(i).Text.Trim() = "-") Then
                    Call CommonDialog.MyMessage.Show("Please remove '-' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                    Exit Sub
                End If

                If (mtxtActualDepositAmount(i).Text.Trim() = "." Or mtxtMTMFactor(i).Text.Trim() = "." Or mtxtAdhocDeposit(i).Text.Trim() = "." Or mtxtMultiplicationFactor(i).Text.Trim() = "." Or mtxtMTMEffAmt(i).Text.Trim() = ".") Then
                    Call CommonDialog.MyMessage.Show("Please remove '.' entered in Cash Deposit/ Adhoc Amt/ Multiplier/ MTM Multiplier/ MTM Limit in Other Level Deposit Entry.", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                    Exit Sub
                End If

                ' These are the same pairing rules as for the user-level row, and they apply only
                ' to a level row marked for deletion. Focus moves to the offending field of that
                ' row.
                If (mchkDelete(i).Checked) Then
                    If (Not (mtxtActualDepositAmount(i) Is Nothing And mtxtMultiplicationFactor(i) Is Nothing)) Then
                        If (mtxtMultiplicationFactor(i).Text.Trim() <> "" Or mtxtActualDepositAmount(i).Text.Trim() <> "") Then
                            If ((mtxtMultiplicationFactor(i).Text.Trim() = "" And mtxtActualDepositAmount(i).Text.Trim() <> "") Or (mtxtMultiplicationFactor(i).Text.Trim() <> "" And mtxtActualDepositAmount(i).Text.Trim() = "")) Then
                                Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                                If mtxtMultiplicationFactor(i).Text.Trim() = "" Then mtxtMultiplicationFactor(i).Focus()
                                If mtxtActualDepositAmount(i).Text.Trim() = "" Then mtxtActualDepositAmount(i).Focus()
                                Exit Sub
                            ElseIf ((CDbl(mtxtMultiplicationFactor(i).Text.Trim()) = 0 And mtxtActualDepositAmount(i).Text.Trim() <> "") Or (CDbl(mtxtMultiplicationFactor(i).Text.Trim()) <> 0 And mtxtActualDepositAmount(i).Text.Trim() = "")) Then
                                Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                                If CDbl(mtxtMultiplicationFactor(i).Text.Trim()) = 0 Then mtxtMultiplicationFactor(i).Focus()
                                If mtxtActualDepositAmount(i).Text.Trim() = "" Then mtxtActualDepositAmount(i).Focus()
                                Exit Sub
                            End If
                        Else
                            Call CommonDialog.MyMessage.Show("Enter value for Cash Deposit/Multiplier at Other level Deposit", "", Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
                            Exit Sub
                        End If
                    End If
                End If

                ' Multipliers, adhoc amounts, MTM values and flags follow the same scaling and -1
                ' rules as the user-level row.
                If Not mtxtMultiplicationFactor(i) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 19) = CStr(Val(mtxtMultiplicationFactor(i).Text.Trim()) * AMOUNT_FACTOR)
                If Not mtxtAdhocDeposit(i) Is Nothing Then lstrParameterValuesAr((intParameterCount) + 20) = CStr(Math.Round(Val(mtxtAdhocDeposit(i).Text.Trim()), 2) * AMOUNT_FACTOR)
                If Not mtxtMTMFactor(i) Is Nothing Then
                    If (mtxtMTMFactor(i).Text = "") Then
                        lstrParameterValuesAr((intParameterCount) + 25) = CStr(-1)
                    Else
                        lstrParameterValuesAr((intParameterCount) + 25) = CStr(Val(mtxtMTMFactor(i).Text.Trim()) * AMOUNT_FACTOR)
                    End If
                End If
                If Not mtxtMTMEffAmt(i) Is Nothing Then
                    If (mtxtMTMEffAmt(i).Text = "") Then
                        lstrParameterValuesAr((intParameterCount) + 27) = CStr(-1)
                    Else
                        lstrParameterValuesAr((intParameterCount) + 27) = CStr(CDec(Math.Round(Val(mtxtMTMEffAmt(i).Text.Trim()), 2) * AMOUNT_FACTOR))
                    End If
                End If
                If Not mchkAddAdhoc(i) Is Nothing Then
                    If mchkAddAdhoc(i).Checked Then
                        lstrParameterValuesAr((intParameterCount) + 28) = CStr(1)
                    Else
                        lstrParameterValuesAr((intParameterCount) + 28) = CStr(0)
                    End If
                End If
                If Not mchkAddAdhocToMTM(i) Is Nothing Then
                    If mchkAddAdhocToMTM(i).Checked Then
                        lstrParameterValuesAr((intParameterCount) + 29) = CStr(1)
                    Else
                        lstrParameterValuesAr((intParameterCount) + 29) = CStr(0)
                    End If
                End If

                ' Row state 1 marks this level row for deletion. An unchecked box leaves slot 17
                ' unset.
                If Not mchkDelete(i) Is Nothing Then
                    If mchkDelete(i).Checked Then
                        lstrParameterValuesAr((intParameterCount) + 17) = CStr(1)
                    End If
                End If
            Next
            ' For example, three level labels give a row count of 4, so the request holds rows
            ' with suffixes 0 to 3.
            lintUserRowCountOfPreviousDetails = lintUserRowCountOfPreviousDetails + mlblDepositType.Length
        End If


        ' Both arrays are always resized together, so these two lengths are equal. The names are
        ' indexed by one and the values by the other.
        lintRows = lstrParameterValuesAr.Length
        lintTotalRows = lstrParameterNamesAr.Length

        ' Five slots are added after the row blocks, and the first three of them carry the
        ' trailing parameters.
        ReDim Preserve lstrParameterNamesAr(lstrParameterNamesAr.Length + 4)
        ReDim Preserve lstrParameterValuesAr(lstrParameterValuesAr.Length + 4)

        lstrParameterNamesAr(lintRows + 0) = UserConstants.PARAMROWCOUNT
        lstrParameterNamesAr(lintRows + 1) = UserBean.f_LoginId
        lstrParameterNamesAr(lintRows + 2) = UserBean.f_BackOfficeId

        ' The row count tells how many suffixed row blocks, 0 to count - 1, are present in the
        ' request.
        lstrParameterValuesAr(lintTotalRows + 0) = CStr(lintUserRowCountOfPreviousDetails)
        lstrParameterValuesAr(lintTotalRows + 1) = ctlUSBackOfficeId.SubUserLoginId
        lstrParameterValuesAr(lintTotalRows + 2) = ctlUSBackOfficeId.SubUserBackOfficeId

        Try
            ' Add and edit both post to the same servlet with identical arguments. The mode
            ' differs only in the user id and row count built above.
            If mlngId = Constants.General.ADD_MODE Then
                lstrResponse = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, lstrParameterNamesAr, lstrParameterValuesAr, False, Nothing, False, "")
            Else
                lstrResponse = GetDataFromServer(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, lstrParameterNamesAr, lstrParameterValuesAr, False, Nothing, False, "")
            End If
        Catch ex As Exception
            ' A failed request shows the exception text and returns, which leaves the form open
            ' with its entries intact.
            Call CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.STANDARDICON_ERROR)
            Exit Sub
        End Try
        ' The response is pipe-separated. Field 0 is compared with SUCCESS_FLAG, and on failure
        ' field 1 holds the message shown to the user.
        lstrResult = lstrResponse.Split("|")

        If lstrResult(0) <> Constants.General.SUCCESS_FLAG Then
            Call CommonDialog.MyMessage.Show(lstrResult(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
        Else
            If mlngId = Constants.General.ADD_MODE Then
                Call CommonDialog.MyMessage.Show("Successfully Added", gstrMyTitle, Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            Else
                Call CommonDialog.MyMessage.Show("Successfully Updated", gstrMyTitle, Me.Text, CustomDialogIcons.STANDARDICON_CRITICAL)
            End If
            ' Only a successful save notifies listeners with the trimmed user detail and then
            ' closes the form.
            RaiseEvent ConsurnedUser(ctlUSBackOfficeId.SubUserDetail.Trim())
            Me.Close()
        End If

    End Sub

#End Region


End Class
