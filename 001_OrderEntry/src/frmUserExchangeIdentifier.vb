' Maintains a user's exchange-identifier records through server calls: it lists them with filters,
' loads one for editing, saves an edited or new record, and deletes the selected one. Find sends
' the filter values to the list URL and loads the reply into ctlExchangeIdentifier. Edit fetches
' the selected row into mobjEditRH and copies it into the controls. Save writes the controls back
' into that record when mobjEditRH is set, and otherwise builds a new seven-field request, so
' mobjEditRH is the state that chooses between edit and add. The NNF exchange id is a fixed-width
' string that MakeDataForExchIdentifier builds from, or splits into, the pin, branch, terminal,
' program and vendor boxes, using a layout chosen from the exchange combo's text.
Imports CommonDialog

Public Class frmUserExchangeIdentifier

#Region "Member Variables"

    ''' <summary>
    ''' A single search form is reused for every click; Load subscribes ReceiveSelectedUser to its
    ''' SelectionFinished event once.
    ''' </summary>
    Private mobjFrmUserSearch As New Search.frmUserSearch
    ''' <summary>
    ''' Indexed by SearchParameters; btnFind_Click overwrites slots 0 to 6 on every search, so the
    ''' values persist between searches until then.
    ''' </summary>
    Private mstrSearchParameterNames(9) As String
    Private mstrSearchParameterValues(9) As String
    ''' <summary>
    ''' Nothing means Save adds a new record. Otherwise it holds the record that Edit loaded, which
    ''' Save modifies and posts back. Load, Add, Cancel and Find all reset it to Nothing.
    ''' </summary>
    Private mobjEditRH As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Read once in Load from the IS_BOLTPlus app setting and left False if reading fails; only the
    ''' market handler consults it, while the exchange handler reads the global gblnIS_BOLTPlus
    ''' instead.
    ''' </summary>
    Private mblnIs_BotlPlus As Boolean
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Slot positions in the add request built by btnSave_Click; SIZE equals the seven field slots
    ''' 0 to 6.
    ''' </summary>
    Enum ExchangeParameters
        UserId = 0
        Exchange = 1
        Market = 2
        Segment = 3
        NnfExchangeId = 4
        TraderId = 5
        BrokerId = 6
        SIZE = 7
    End Enum

    ''' <summary>
    ''' Slot positions in the search arrays filled by btnFind_Click; SIZE equals the seven slots 0
    ''' to 6.
    ''' </summary>
    Enum SearchParameters
        LoginID = 0
        BrokerID = 1
        TraderID = 2
        Exchange = 3
        Segment = 4
        Market = 5
        ExchangerIdentifierID = 6
        SIZE = 7
    End Enum

    ''' <summary>
    ''' These match the designer MaxLength values. BRCODE 4 is the ZALVITRO/USE length, and the other
    ''' exchanges use BRCODE - 1.
    ''' </summary>
    Private Enum FIELDLENGTHS
        ''' <summary>
        ''' Minimum pin length accepted by Save, and the pin width used when the NNF id is split
        ''' back into boxes.
        ''' </summary>
        PINCODE = 6
        ''' <summary>
        ''' Exchanges other than ZALVITRO/USE derive their 3-character branch width as BRCODE - 1.
        ''' </summary>
        BRCODE = 4
        TERMINALID = 3
        PROGRAMCODE = 1
        VENDERCODE = 3
    End Enum

#End Region

#Region "Methods"

    ''' <summary>
    ''' Opens the search form non-modally in single-select mode; the chosen user comes back
    ''' asynchronously through ReceiveSelectedUser.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Clear()
        If gblnMDIChild Then
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If
        mobjFrmUserSearch.Show()
    End Sub

    ''' <summary>
    ''' Copies the LoginId of the item at index 1 into txtUserId when the event carries at least one
    ''' user. Whatever the result, it then hides the sender through a late-bound call and makes this
    ''' form visible again.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing Then
            If Not e.Users Is Nothing Then
                If e.Users.Count > 0 Then
                    Dim objSearchedUser As Search.SearchedUser = CType(e.Users.Item(1), Search.SearchedUser)
                    txtUserId.Text = objSearchedUser.LoginId
                End If
            End If
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        Me.Visible = True
    End Sub


    ''' <summary>
    ''' Attaches numeric-only key filtering to the four code boxes, reads the config flag, fills the
    ''' three combos and selects the default exchange. It then starts in add mode with focus on the
    ''' user id.
    ''' </summary>
    Private Sub frmUserExchangeIdentifier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


#Region "Event Handlers"
        AddHandler txtPincode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBrCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTerminalID.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrgCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
#End Region
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        Dim objAppS As Configuration.AppSettingsReader = New Configuration.AppSettingsReader
        Try
            ' A missing or non-Boolean IS_BOLTPlus value throws here; it is only logged, and
            ' mblnIs_BotlPlus keeps its default False.
            mblnIs_BotlPlus = CType(objAppS.GetValue("IS_BOLTPlus", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("IS_BOLTPlus dose not exists in the config file." + ex.Message)
        End Try
        ' The combos are filled before the default exchange is selected, because SetExchangeId
        ' selects among the items these calls add.
        gobjUtilityEMS.FillExchangeCombo(cmbExchange, True)
        gobjUtilityEMS.FillMarketCombo(cmbMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cmbSegment, True, False)
        gobjUtilityEMS.SetExchangeId(cmbExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))
        ctlExchangeIdentifier.ScreenId = Constants.ScreenConstants.SCREEN_LIST_USEREXCHANGEIDENTIFIER
        mobjEditRH = Nothing
        txtUserId.Focus()

    End Sub

    ''' <summary>
    ''' Validates the fields in a fixed order, stopping at the first failure with a message and
    ''' focus on that box. It then either posts an edit of mobjEditRH or posts a new record, and
    ''' afterwards clears the fields and re-runs Find.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strSegmentId As String
        Dim strResponse As String
        Dim strResponseSplit() As String
        Dim strParameterNames(9) As String
        Dim strParameterValues(9) As String
        strExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchange)
        strMarketId = gobjUtilityEMS.GetMarketId(cmbMarket)
        strSegmentId = gobjUtilityEMS.GetSegmentId(cmbSegment)
        If txtUserId.Text = "" Then
            MyMessage.Show("Please enter the User id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtUserId.Select()
            Exit Sub
        End If
        If txtBrokerId.Text = "" Then
            MyMessage.Show("Please enter the Broker Id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtBrokerId.Select()
            Exit Sub
        End If
        If txtTraderID.Text = "" Then
            MyMessage.Show("Please enter the Trader Id", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTraderID.Select()
            Exit Sub
        End If
        If txtPincode.Text = "" Then
            MyMessage.Show("Please enter the Pin Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub
        End If
        ' A 5-character pin such as "12345" is rejected; only the lower bound is checked here.
        If txtPincode.Text.Length < FIELDLENGTHS.PINCODE Then
            MyMessage.Show("Please enter the Valid Pin Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtPincode.Select()
            Exit Sub
        End If
        ' The branch code must be exactly 4 characters for ZALVITRO/USE, and other exchanges may
        ' not use 4. For example, "1234" with NSE reaches the third branch and asks for 3 digits,
        ' while "12" with NSE passes because the second branch only rejects ZALVITRO/USE.
        If txtBrCode.Text = "" Then
            MyMessage.Show("Please enter the Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtBrCode.Select()
            Exit Sub
        ElseIf txtBrCode.Text.Length < FIELDLENGTHS.BRCODE Then
            If cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then
                MyMessage.Show("Please enter the 4 digits Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        ElseIf txtBrCode.Text.Length = FIELDLENGTHS.BRCODE Then
            If (cmbExchange.Text <> Constants.General.EX_ZALVITRO) AndAlso (cmbExchange.Text <> Constants.General.EX_USE) Then
                MyMessage.Show("Please enter the 3 digits Branch Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtBrCode.Select()
                Exit Sub
            End If
        End If
        If txtTerminalID.Text = "" Then
            MyMessage.Show("Please enter the Terminal ID", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub
        End If
        ' Only a minimum of 3 characters is checked for the terminal id.
        If txtTerminalID.Text.Length < FIELDLENGTHS.TERMINALID Then
            MyMessage.Show("Please enter the 3 digit Terminal ID", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtTerminalID.Select()
            Exit Sub
        End If
        ' This compares the exchange id, not the combo text, against the NCDEX value; NCDEX ids
        ' are built without a program code.
        If strExchangeId <> Constants.General.EX_NCDEX_VALUE Then
            If txtPrgCode.Text = "" Then
                MyMessage.Show("Please enter the Program Code", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                txtPrgCode.Select()
                Exit Sub
            End If
        End If
        ' Edit mode: the request is the loaded record's own column-name row and first data row,
        ' not the ExchangeParameters layout.
        If Not mobjEditRH Is Nothing Then
            Try
                ' This must run before the rows are read so that the data row already carries the
                ' edited values.
                SetDataFromControls()
                strParameterNames = mobjEditRH.getRecord(Constants.General.ROW_COLUMN_NAME)
                strParameterValues = mobjEditRH.getRecord(Constants.General.ROW_DATA_START)
                ' Both arrays are resized to the column count plus three elements. With 8 columns
                ' the upper bound becomes 10, and the added slots stay Nothing.
                ReDim Preserve strParameterNames(mobjEditRH.getRecord(Constants.General.ROW_COLUMN_NAME).Length + 2)
                ReDim Preserve strParameterValues(mobjEditRH.getRecord(Constants.General.ROW_COLUMN_NAME).Length + 2)
                strResponse = GetDataFromServer(Constants.UserConstants.URL_EDIT_EXCHANGEIDENTIFIER, strParameterNames, strParameterValues, False, Nothing, False, "")
                ' The reply is expected as "flag|message". A reply without "|" makes index 1
                ' throw, and the Catch below reports that error.
                strResponseSplit = strResponse.Split("|"c)

                ' In edit mode both outcomes show the server message with the Information icon.
                If strResponseSplit(0) = Constants.General.SUCCESS_FLAG Then
                    MyMessage.Show(strResponseSplit(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    MyMessage.Show(strResponseSplit(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
                ' Clear_Fields leaves txtUserId untouched, so the refresh lists the same user's
                ' records. btnFind_Click also sets mobjEditRH back to Nothing.
                Clear_Fields()
                btnFind_Click(sender, e)
            Catch exc As Exception
                MyMessage.Show(exc.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Finally
                ' This runs on success and failure alike, so the form always returns to browse
                ' buttons after a save attempt.
                ToggleButtonVisibility(False)
            End Try
            Exit Sub
        Else
            ' Add mode fills slots 0 to 6 of the 10-element arrays; slots 7 to 9 are sent as
            ' Nothing.
            strParameterNames(ExchangeParameters.UserId) = Constants.UserExchangeIdentifier.f_UserId
            strParameterValues(ExchangeParameters.UserId) = txtUserId.Text
            strParameterNames(ExchangeParameters.Exchange) = Constants.UserExchangeIdentifier.f_Exchange
            strParameterValues(ExchangeParameters.Exchange) = strExchangeId
            strParameterNames(ExchangeParameters.Market) = Constants.UserExchangeIdentifier.f_Market
            strParameterValues(ExchangeParameters.Market) = strMarketId
            strParameterNames(ExchangeParameters.Segment) = Constants.UserExchangeIdentifier.f_Segment
            strParameterValues(ExchangeParameters.Segment) = strSegmentId
            strParameterNames(ExchangeParameters.NnfExchangeId) = Constants.UserExchangeIdentifier.f_NnfExchangeId
            ' The NNF id is composed from the current text boxes in the layout for the selected
            ' exchange.
            strParameterValues(ExchangeParameters.NnfExchangeId) = MakeDataForExchIdentifier(True)
            strParameterNames(ExchangeParameters.TraderId) = Constants.UserExchangeIdentifier.f_TraderId
            strParameterValues(ExchangeParameters.TraderId) = txtTraderID.Text
            strParameterNames(ExchangeParameters.BrokerId) = Constants.UserExchangeIdentifier.f_BrokerId
            strParameterValues(ExchangeParameters.BrokerId) = txtBrokerId.Text

            Try
                ' The add reply is parsed like the edit reply, but a failure flag here shows the
                ' Exclamation icon.
                strResponse = GetDataFromServer(Constants.UserConstants.URL_ADD_EXCHANGEIDENTIFIER, strParameterNames, strParameterValues, False, Nothing, False, "")
                strResponseSplit = strResponse.Split("|"c)

                If strResponseSplit(0) = Constants.General.SUCCESS_FLAG Then
                    MyMessage.Show(strResponseSplit(1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    MyMessage.Show(strResponseSplit(1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                End If
                Clear_Fields()
                btnFind_Click(sender, e)
            Catch exc As Exception
                MyMessage.Show(exc.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Finally
                ToggleButtonVisibility(False)
            End Try
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Resets everything except the user id and vendor code boxes. Changing the combos to index 0
    ''' raises their SelectedIndexChanged handlers, which reset the vendor and program codes and
    ''' empty the branch code again.
    ''' </summary>
    Private Sub Clear_Fields()
        txtBrokerId.Text = ""
        txtTraderID.Text = ""
        Me.txtPincode.Text = ""
        Me.txtBrCode.Text = ""
        Me.txtTerminalID.Text = ""
        Me.txtPrgCode.Text = ""
        Me.cmbExchange.SelectedIndex = 0
        Me.cmbSegment.SelectedIndex = 0
        Me.cmbMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds filter parameters from the boxes and combos, calls the list URL, and loads the result
    ''' into ctlExchangeIdentifier with the first row selected. Any failure is shown as a message
    ''' rather than thrown.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim strExchangeId As String
        Dim strMarketId As String
        Dim strSegmentId As String
        Dim strResponse As String
        Dim rhListDetails As RecordSplitter.RecordHelper

        Try
            ' Any search ends edit mode, so a later Save adds rather than edits.
            mobjEditRH = Nothing
            ctlExchangeIdentifier.Clear()
            mstrSearchParameterNames(SearchParameters.LoginID) = Constants.UserConstants.PARAMUSERLOGINID
            mstrSearchParameterValues(SearchParameters.LoginID) = txtUserId.Text.Trim
            mstrSearchParameterNames(SearchParameters.BrokerID) = Constants.UserConstants.PARAMUSEREXCHANGEBRID
            mstrSearchParameterValues(SearchParameters.BrokerID) = txtBrokerId.Text.Trim
            mstrSearchParameterNames(SearchParameters.TraderID) = Constants.UserConstants.PARAMUSEREXCHANGETRADERID
            mstrSearchParameterValues(SearchParameters.TraderID) = txtTraderID.Text.Trim

            mstrSearchParameterNames(SearchParameters.Exchange) = Constants.UserConstants.PARAMUSEREXCHANGE
            strExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchange)
            ' A combo id of "0" or "" is sent as an empty value, so that dimension is not
            ' filtered; market and segment follow the same rule.
            If Not strExchangeId.Equals("0") AndAlso strExchangeId <> "" Then
                mstrSearchParameterValues(SearchParameters.Exchange) = strExchangeId
            Else
                mstrSearchParameterValues(SearchParameters.Exchange) = ""
            End If
            mstrSearchParameterNames(SearchParameters.Market) = Constants.UserConstants.PARAMUSERMARKET
            strMarketId = gobjUtilityEMS.GetMarketId(cmbMarket)

            If Not strMarketId.Equals("0") AndAlso strMarketId <> "" Then
                mstrSearchParameterValues(SearchParameters.Market) = strMarketId
            Else
                mstrSearchParameterValues(SearchParameters.Market) = ""
            End If

            mstrSearchParameterNames(SearchParameters.Segment) = Constants.UserConstants.PARAMUSERSEGMENT
            strSegmentId = gobjUtilityEMS.GetSegmentId(cmbSegment)
            If Not strSegmentId.Equals("0") AndAlso strSegmentId <> "" Then
                mstrSearchParameterValues(SearchParameters.Segment) = strSegmentId
            Else
                mstrSearchParameterValues(SearchParameters.Segment) = ""
            End If
            mstrSearchParameterNames(SearchParameters.ExchangerIdentifierID) = Constants.UserConstants.PARAMUSEREXCHANGEIDENTIFIERID
            ' The identifier id is always sent empty when listing.
            mstrSearchParameterValues(SearchParameters.ExchangerIdentifierID) = ""
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            strResponse = GetDataFromServer(Constants.UserConstants.URL_LIST_EXCHANGEIDENTIFIER, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing, False, "")
            ctlExchangeIdentifier.Items.Clear()


            ' Field (0,0) of the reply is a numeric status: any value above 0 is an error whose
            ' text is at (0,1). A non-numeric status throws in Convert.ToInt16 and is reported by
            ' the Catch.
            rhListDetails = New RecordSplitter.RecordHelper(strResponse)
            If Convert.ToInt16(rhListDetails.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(rhListDetails.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
            ' The first row is selected after loading so that Edit and Delete have a target
            ' without a click.
            ctlExchangeIdentifier.SetMessage(rhListDetails)
            If Me.ctlExchangeIdentifier.Items.Count > 0 Then
                Me.ctlExchangeIdentifier.Items(0).Selected = True
            End If


        Catch exc As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MyMessage.Show("Error : " + exc.Message + " occured when trying to Fetch List of Users.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
        ' This also covers the success path; the early-exit error path resets the cursor before
        ' its message.
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The exchange combo is set before the NNF id is split, because MakeDataForExchIdentifier
    ''' picks its layout from cmbExchange.Text. Setting it also raises the exchange handler, whose
    ''' default codes and cleared branch box are then overwritten by the split.
    ''' </summary>
    Private Sub SetDataInControls()
        txtUserId.Text = mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, "USLOGINID")
        gobjUtilityEMS.SetExchangeId(cmbExchange, mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Exchange))
        gobjUtilityEMS.SetMarketId(cmbMarket, mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Market))
        gobjUtilityEMS.SetSegmentId(cmbSegment, mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Segment))
        txtBrokerId.Text = mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_BrokerId)
        txtTraderID.Text = mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_TraderId)
        Me.MakeDataForExchIdentifier(False, mobjEditRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_NnfExchangeId))
    End Sub


    ''' <summary>
    ''' Writes the edited values into the first data row of mobjEditRH. The login id is not written,
    ''' so an edit keeps the record's original user.
    ''' </summary>
    Private Sub SetDataFromControls()
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_BrokerId, txtBrokerId.Text.Trim)
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_TraderId, txtTraderID.Text.Trim)
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_NnfExchangeId, MakeDataForExchIdentifier(True))
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Segment, gobjUtilityEMS.GetSegmentId(cmbSegment))
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Exchange, gobjUtilityEMS.GetExchangeId(cmbExchange))
        mobjEditRH.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserExchangeIdentifier.f_Market, gobjUtilityEMS.GetMarketId(cmbMarket))
    End Sub

    ''' <summary>
    ''' With pblnFromControls True it concatenates the boxes into an NNF id and returns it. With
    ''' False it splits pstrDataForControls into the boxes and returns "". Any exception, such as a
    ''' Substring past the end of a short value, returns "", and boxes filled before the failure
    ''' keep their new text.
    ''' </summary>
    Private Function MakeDataForExchIdentifier(ByVal pblnFromControls As Boolean, Optional ByVal pstrDataForControls As String = "") As String
        Dim strNnfExchId As String
        Dim sBrCodeLength As Short
        Dim sVenderCodeLength As Short

        Try
            If pblnFromControls Then
                strNnfExchId = ""
                If cmbExchange.Text = Constants.General.EX_NCDEX Then
                    ' The NCDEX layout is vendor + branch + terminal + space + pin, with no
                    ' program code. For example, "ABC" + "123" + "456" + " " + "654321" gives
                    ' "ABC123456 654321", 16 characters.
                    strNnfExchId = txtVenderCode.Text + txtBrCode.Text + txtTerminalID.Text + " " + txtPincode.Text
                Else
                    ' Every other exchange uses pin + branch + terminal + program + vendor. For
                    ' ZALVITRO/USE that is 6+4+3+1+3 = 17 characters, and for the rest 6+3+3+1+3 = 16.
                    strNnfExchId = txtPincode.Text + txtBrCode.Text + txtTerminalID.Text + txtPrgCode.Text + txtVenderCode.Text
                End If
                Return strNnfExchId
            Else
                If cmbExchange.Text = Constants.General.EX_NCDEX Then
                    ' NCDEX offsets: vendor 0-2, branch 3-5, terminal 6-8. The pin is read as 6
                    ' characters starting at offset 10, after the space.
                    sBrCodeLength = FIELDLENGTHS.BRCODE - 1
                    ' For a 16-character value this gives 16 - (6 + 3 + 3 + 1) = 3; the vendor box
                    ' itself is read with the fixed width VENDERCODE.
                    sVenderCodeLength = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + sBrCodeLength + FIELDLENGTHS.TERMINALID + 1)
                    txtVenderCode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.VENDERCODE)
                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE, sBrCodeLength)
                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE + sBrCodeLength, FIELDLENGTHS.TERMINALID)
                    txtPrgCode.Text = ""
                    ' The pin starts at 3 + 3 + 3 + 1 = 10 and needs 6 characters, so any value
                    ' shorter than 16 throws here and the function returns "".
                    txtPincode.Text = pstrDataForControls.Substring(FIELDLENGTHS.VENDERCODE + sBrCodeLength + FIELDLENGTHS.TERMINALID + 1, FIELDLENGTHS.PINCODE)
                ElseIf cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then
                    ' ZALVITRO/USE offsets: pin 0-5, branch 6-9, terminal 10-12, program 13. The vendor
                    ' is everything from 14 on, so a 17-character value gives a 3-character
                    ' vendor.
                    txtPincode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.PINCODE)
                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE, FIELDLENGTHS.BRCODE)
                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE, FIELDLENGTHS.TERMINALID)
                    txtPrgCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID, FIELDLENGTHS.PROGRAMCODE)
                    ' With a 17-character value this gives 17 - (6 + 4 + 3 + 1) = 3, the vendor
                    ' length starting at offset 14.
                    sVenderCodeLength = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID + 1)
                    txtVenderCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + FIELDLENGTHS.BRCODE + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE, sVenderCodeLength)
                Else
                    ' Other exchanges use a 3-character branch: pin 0-5, branch 6-8, terminal
                    ' 9-11, program 12, and the vendor from 13 to the end.
                    sBrCodeLength = FIELDLENGTHS.BRCODE - 1
                    txtPincode.Text = pstrDataForControls.Substring(0, FIELDLENGTHS.PINCODE)
                    txtBrCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE, sBrCodeLength)
                    txtTerminalID.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + sBrCodeLength, FIELDLENGTHS.TERMINALID)
                    txtPrgCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + sBrCodeLength + FIELDLENGTHS.TERMINALID, FIELDLENGTHS.PROGRAMCODE)
                    ' With a 16-character value this gives 16 - (6 + 3 + 3 + 1) = 3 vendor
                    ' characters from offset 13.
                    sVenderCodeLength = (pstrDataForControls.Length) - (FIELDLENGTHS.PINCODE + sBrCodeLength + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE)
                    txtVenderCode.Text = pstrDataForControls.Substring(FIELDLENGTHS.PINCODE + sBrCodeLength + FIELDLENGTHS.TERMINALID + FIELDLENGTHS.PROGRAMCODE, sVenderCodeLength)
                End If
                Return ""
            End If
        Catch exc As Exception
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Discards any loaded record so the next Save cannot post an edit, and returns the form to
    ''' browse mode with empty fields.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mobjEditRH = Nothing
        ToggleButtonVisibility(False)
        Clear_Fields()
    End Sub

    ''' <summary>
    ''' Clears the loaded record first, so Save takes the add path.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mobjEditRH = Nothing
        Clear_Fields()
        ToggleButtonVisibility(True)
    End Sub

    ''' <summary>
    ''' True switches the form to data entry (Save/Cancel shown, Enter triggers Save); False
    ''' switches it to browsing (Find/Add/Edit/Delete shown, Enter triggers Find).
    ''' </summary>
    Private Sub ToggleButtonVisibility(ByVal pblnVisible As Boolean)
        btnCancel.Visible = pblnVisible
        btnSave.Visible = pblnVisible
        btnFind.Visible = Not pblnVisible
        btnAdd.Visible = Not pblnVisible
        btnEdit.Visible = Not pblnVisible
        btnDelete.Visible = Not pblnVisible
        If (pblnVisible = True) Then
            Me.AcceptButton = Me.btnSave
        Else
            Me.AcceptButton = Me.btnFind
        End If
    End Sub

    ''' <summary>
    ''' Sends the first column of the selected row as the id to the pre-edit URL and keeps the reply
    ''' in mobjEditRH. It fills the controls only when field (0,0) equals SUCCESS_FLAG, and
    ''' otherwise drops the record and returns to browse mode.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim strDetailNames(2) As String
        Dim strDetailValues(2) As String
        Dim strResponse As String

        ' With nothing selected the click does nothing and shows no message.
        If ctlExchangeIdentifier.SelectedItems.Count > 0 Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Buttons switch to edit mode before the request; both failure paths switch them
                ' back.
                ToggleButtonVisibility(True)
                strDetailNames(0) = Constants.UserExchangeIdentifier.f_Id
                strDetailValues(0) = ctlExchangeIdentifier.SelectedItems(0).SubItems(0).Text
                strResponse = GetDataFromServer(Constants.UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER, strDetailNames, strDetailValues, False, Nothing, False, "")
                mobjEditRH = New RecordSplitter.RecordHelper(strResponse)
                If mobjEditRH.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    SetDataInControls()
                Else
                    MyMessage.Show(mobjEditRH.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjEditRH = Nothing
                    ToggleButtonVisibility(False)
                End If
                Me.Cursor = Cursors.Default
            Catch exc As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(exc.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                mobjEditRH = Nothing
                ToggleButtonVisibility(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then posts the selected row's id to the delete servlet. A status of 0
    ''' refreshes the list with the current filters, and any other status shows the server message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim rhNewRecord As RecordSplitter.RecordHelper = Nothing
        Dim strResponse As String
        Dim strParameterNames(3) As String
        Dim strParameterValues(3) As String

        ' An empty list exits silently, before the selection check that would show a message.
        If ctlExchangeIdentifier.Items.Count <= 0 Then Exit Sub

        If ctlExchangeIdentifier.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a Record ", gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Any answer other than Yes cancels the delete.
        If MyMessage.Show("Are you sure you want to the delete the record ", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) <> CustomDialogResults.Yes Then
            Exit Sub
        End If

        Try
            strParameterNames(0) = Constants.UserExchangeIdentifier.f_Id
            ' The id is taken from the selected row's own text, which is its first column.
            strParameterValues(0) = ctlExchangeIdentifier.SelectedItems(0).Text
            strResponse = GetDataFromServer(Constants.UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER, strParameterNames, strParameterValues, False, Nothing, False, "")
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            Exit Sub
        End Try
        ' Parsing happens outside the Try, so a malformed reply raises out of this handler.
        rhNewRecord = New RecordSplitter.RecordHelper(strResponse)
        If Convert.ToInt16(rhNewRecord.getField(0, 0)) = 0 Then
            btnFind_Click(Me, New EventArgs())
        Else
            MyMessage.Show(rhNewRecord.getField(0, 1), gstrMyTitle, GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Sets the default vendor and program codes for the chosen exchange and resets the branch code
    ''' rules. The vendor box is read-only except for MCX. An exchange not matched here keeps the
    ''' previous vendor and program text.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExchange.SelectedIndexChanged
        'to check Exchange/Market/combination
        gobjUtilityEMS.OnExchangesChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        txtVenderCode.ReadOnly = True
        If Me.cmbExchange.Text = Constants.General.EX_ZALVITRO Then
            txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
        ElseIf Me.cmbExchange.Text = Constants.General.EX_NSE Then
            If gblnIsNowModel Then
                txtVenderCode.Text = Constants.General.NSE_FOW_VENDOR_CODE
            Else
                txtVenderCode.Text = Constants.General.NSE_VENDOR_CODE
            End If

            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ONE
        ElseIf Me.cmbExchange.Text = Constants.General.EX_USE Then
            txtVenderCode.Text = Constants.General.USE_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ONE
        ElseIf Me.cmbExchange.Text = Constants.General.EX_MCX Then
            ' This reads the global gblnIS_BOLTPlus, not the form's mblnIs_BotlPlus.
            If gblnIS_BOLTPlus Then
                txtVenderCode.Text = Constants.General.MCX_VENDOR_CODE_BOLTPlus
            Else
                txtVenderCode.Text = Constants.General.MCX_VENDOR_CODE
            End If

            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
            txtVenderCode.ReadOnly = False
        ElseIf Me.cmbExchange.Text = Constants.General.EX_NCDEX Then
            txtVenderCode.Text = Constants.General.NCDEX_VENDOR_CODE
            txtPrgCode.Text = Constants.General.PROGRAM_CODE_ZERO
        End If
        ' The branch code is cleared on every exchange change. Its MaxLength becomes 4 for ZALVITRO and
        ' USE and 3 for all other exchanges.
        txtBrCode.Text = ""
        If cmbExchange.Text = Constants.General.EX_ZALVITRO OrElse cmbExchange.Text = Constants.General.EX_USE Then
            txtBrCode.MaxLength = FIELDLENGTHS.BRCODE
        Else
            ' This literal 3 matches FIELDLENGTHS.BRCODE - 1, the non-ZALVITRO/USE width used when
            ' splitting the NNF id.
            txtBrCode.MaxLength = 3
        End If

    End Sub

    ''' <summary>
    ''' Runs after the shared market logic and can overwrite the ZALVITRO vendor code set by the
    ''' exchange handler; it also locks the segment combo for the REPO market.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        'Vender code
        gobjUtilityEMS.OnMarketChanged(cmbExchange, cmbMarket, cmbSegment, True, Nothing, False)
        ' For ZALVITRO, the vendor code depends on the BOLTPlus config flag and on whether the title
        ' contains "BOLTPlusOnWeb".
        If gobjUtilityEMS.GetExchangeId(Me.cmbExchange.Text) = Constants.General.EX_ZALVITRO_VALUE Then
            ' When the flag is False, or the title contains "BOLTPlusOnWeb", the standard ZALVITRO
            ' vendor code is used; only a True flag without that title gives the BOLTPlus code.
            If mblnIs_BotlPlus = True Then
                If GUI.Constants.MY_TITLE.Contains("BOLTPlusOnWeb") Then
                    Me.txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
                Else
                    Me.txtVenderCode.Text = Constants.General.BOLTPlus_VENDOR_CODE
                End If
            Else
                Me.txtVenderCode.Text = Constants.General.ZALVITRO_VENDOR_CODE
            End If

        End If
        ' The REPO market forces the segment to ALL and disables the segment combo; choosing any
        ' other market enables it again but leaves its current value.
        If cmbMarket.Text.Trim = Constants.General.SELRANEX_REPO Then
            Me.cmbSegment.Text = Constants.General.ALL
            cmbSegment.Enabled = False
        Else
            cmbSegment.Enabled = True
        End If
    End Sub


#End Region

End Class
