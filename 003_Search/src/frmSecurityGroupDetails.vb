''' <summary>
''' Maintains security groups, which are named sets of equity securities, derivative contracts and
''' commodity contracts, stored on a server reached through GetDataFromServer. The user finds groups
''' by name into lvwSecurityGroup and loads one group's members into lbxAssignedSecurities. The user
''' then searches a market into lvwSecurities and moves items between the two lists before saving.
''' Group replies are parsed by a RecordHelper whose record 0 holds a status (0 for success) and a
''' message. flgAdd and flgEdit decide whether Save creates a group or sends an edit, and an edit is
''' the difference between the listbox and mobjSecurityContractCollection, a snapshot taken when
''' details were loaded. Each handler enables and disables buttons so the steps happen in order:
''' find, get details, then edit, save or delete.
''' </summary>
Public Class frmSecurityGroupDetails
    Inherits GUI.cmpForm

    'RecordHelper object used to split server replies
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    'variable to store marketId
    Private mstrMarketId As String
    ''' <summary>
    ''' Name of the group whose details were last loaded by Get Details; Edit compares it with the
    ''' selected row so that editing only starts on the group whose details are on screen.
    ''' </summary>
    Private mstrGroupName As String

    'Variables to monitor state of operations
    Private flgAdd As Boolean
    ''' <summary>
    ''' flgAdd and flgEdit tell Save which servlet and which parameter set to use. Add sets flgAdd,
    ''' Edit sets flgEdit and clears flgAdd. Save tests flgAdd first, so add wins if both are True.
    ''' </summary>
    Private flgEdit As Boolean

    'Object refrence to GetDataForStock class
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks

    'Object Refrence to utility class for user details
    Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Used here only in Load, to fill the market combo.
    ''' </summary>
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

    ''' <summary>
    ''' Snapshot of the members of the group last loaded by Get Details. Save in edit mode diffs the
    ''' assigned listbox against it to build the add and delete lists, so assign and remove never
    ''' touch it. Find Groups and Cancel set it to Nothing.
    ''' </summary>
    Private mobjSecurityContractCollection As Collection

#Region "   Form Events Procedures"

    ''' <summary>
    ''' Gets the shared helper instances and starts with Save, Get Details, Edit, Delete and the
    ''' four assign/remove buttons disabled, because each of them needs a found group or an active
    ''' add or edit mode first.
    ''' </summary>
    Private Sub frmSecurityGroupDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mobjGetDataForStock = DataForStocks.GetDataForStocks.GetInstance
        mobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        mobjUtilityEMS.FillMarketCombo(cboMarket, False)

        ' One column spans the list width less 4 pixels and shows each group row's text.
        lvwSecurityGroup.Columns.Add("SECURITY GROUPS", lvwSecurityGroup.Width - 4, HorizontalAlignment.Center)

        ' assing display member to text property of securityCountractItem
        lbxAssignedSecurities.DisplayMember = "Text"
        ' MultiExtended lets the user Shift- or Ctrl-select several assigned items for Remove
        ' Selected.
        lbxAssignedSecurities.SelectionMode = Windows.Forms.SelectionMode.MultiExtended
        lbxAssignedSecurities.HorizontalScrollbar = True

        btnSaveSecurityGroupDetails.Enabled = False
        btnGetSecurityGroupDetails.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnDeleteSecurityGroup.Enabled = False

        txtSGName.Enabled = False

        EnableDisableSelectionButtons(False)
        flgAdd = False
        flgEdit = False

    End Sub

#End Region

#Region "   Methods and event procedures for fid Security Group button"

    ''' <summary>
    ''' Searches groups by the typed name and lists them. Any loaded details, the search lists and
    ''' the snapshot are cleared first, so a later Save cannot diff against a group that is no
    ''' longer shown.
    ''' </summary>
    Private Sub btnFindSecurityGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurityGroups.Click

        'variable Declarations
        Dim pArrstrParamNames(3), pArrstrParamValues(3) As String
        Dim strReply As String
        Dim objSecurityGroupItem As SecurityGroup

        If txtSecurityGroupName.Text.Trim = "" Then
            CommonDialog.MyMessage.Show("Please Enter a securityGroup Name ", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        'setting cursor on hour glass
        Me.Cursor = Cursors.WaitCursor

        'clearing listview and contractItem listbox
        lvwSecurityGroup.Items.Clear()
        ClearControls()
        mobjSecurityContractCollection = Nothing
        EnableDisableSelectionButtons(False)
        txtSGName.Enabled = False

        ' Only slot 0 of each four-slot array is filled for this request.
        pArrstrParamNames(0) = Constants.SecuritiesConstants.PARAMSECURITYGROUPNAME
        pArrstrParamValues(0) = txtSecurityGroupName.Text
        'calling servlet
        Try
            ' On an exception the cursor is restored before returning, because the reset at the
            ' end of the method is skipped.
            strReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_LIST_SECURITYGROUP, pArrstrParamNames, pArrstrParamValues, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Text, CommonDialog.CustomDialogIcons.Critical)
            Exit Sub
        End Try

        ' creating object of recordHelper
        mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)

        ' Record 0 field 0 is the status (0 for success), field 1 is the message and field 2 is
        ' the number of groups returned.
        If mobjRecordHelper.getField(0, 0) = 0 Then ' there is no error, so fill the listview with the data from the database
            'UPTO_HERE WE KNOW THAT THERE IS NO ERROR

            'filling listview
            For intRowCount As Integer = 0 To mobjRecordHelper.getField(0, 2) - 1
                ' Group data is read column-wise: records 1 to 4 each hold one attribute and the
                ' field index picks the group. With a count of 2, group 0 is built from
                ' getField(1,0) to getField(4,0) and group 1 from getField(1,1) to getField(4,1).
                objSecurityGroupItem = New SecurityGroup(mobjRecordHelper.getField(1, intRowCount), mobjRecordHelper.getField(2, intRowCount), mobjRecordHelper.getField(3, intRowCount), mobjRecordHelper.getField(4, intRowCount))
                lvwSecurityGroup.Items.Add(objSecurityGroupItem)
            Next
            ' Get Details and Delete act on a selected row, so they are enabled only when at least
            ' one group came back.
            If mobjRecordHelper.getField(0, 2) = 0 Then
                btnGetSecurityGroupDetails.Enabled = False
                btnDeleteSecurityGroup.Enabled = False
            Else
                btnGetSecurityGroupDetails.Enabled = True
                btnDeleteSecurityGroup.Enabled = True
            End If
        Else
            'SOME ERROR HAS OCCURED ON THE SERVER, INFORM THE USER.
            'SHOWING ERROR MESSAGE
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1), "", Text, CommonDialog.CustomDialogIcons.Critical)
        End If
        'resetting cursor
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Searches the chosen market for the typed text and fills lvwSecurities with
    ''' SecurityContractItems tagged with that market's id. The tag later decides how assign copies
    ''' each item and which of Save's lists it goes into.
    ''' </summary>
    Private Sub btnFindSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindSecurities.Click

        Dim pParamName(3), palParamValue(3), strReply, strTemp As String

        ' this variable will hold received reply
        strReply = ""

        ' add related values in both the Arrays pParamName & pParamValue
        pParamName(0) = Constants.SearchConstants.PARAMSYMBOL
        palParamValue(0) = txtSelectSecurityName.Text.Trim

        ' a market must be selected
        If cboMarket.SelectedIndex = -1 Then
            CommonDialog.MyMessage.Show("Please select a Market", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        'initials of the security/contract must be entered
        If txtSelectSecurityName.Text.Length = 0 Then
            CommonDialog.MyMessage.Show("Please Enter initials for security/Contract", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        ' Both rows and columns are cleared because equity results and contract results use
        ' different column sets.
        lvwSecurities.Items.Clear()
        lvwSecurities.Columns.Clear()
        Cursor = Cursors.WaitCursor
        Try
            ' The market text picks the servlet. The same three constants also pick the parser
            ' below.
            If cboMarket.Text = Constants.General.SELRANEX_EQUITY Then
                strReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityConstants.SERVLET_NAME_SEARCH_SECURITY, pParamName, palParamValue, False, Nothing)
            ElseIf cboMarket.Text = Constants.General.SELRANEX_DERIVATIVE Then
                strReply = mobjGetDataForStock.GetDataFromServer(Constants.NSEContractBean.SERVLET_NAME_CONTRACTS_SEARCH, pParamName, palParamValue, False, Nothing)
            ElseIf cboMarket.Text = Constants.General.SELRANEX_COMMODITIES Then
                strReply = mobjGetDataForStock.GetDataFromServer(Constants.NCDEXContractBean.SERVLET_NAME_CONTRACTS_SEARCH, pParamName, palParamValue, False, Nothing)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Text, CommonDialog.CustomDialogIcons.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A first character of 1 marks a server error. The comparison converts that character to a
        ' number.
        If (strReply.Substring(0, 1) <> 1) Then
            If cboMarket.Text = Constants.General.SELRANEX_EQUITY Then
                mstrMarketId = Constants.General.SELRANEX_EQUITY_VALUE
                ' A count record (6) and a record of column names are spliced in after the first
                ' "~"-separated record. A reply "S~R1~R2" becomes
                ' "S~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID~R1~R2", so
                ' FillSecurityListBox can look fields up by name.
                strTemp = strReply.Substring(0, strReply.IndexOf("~")) + "~6|~SCID|SCSymbol|SCCompanyName|SCSeries|NSCID|BSCID" + strReply.Substring(strReply.IndexOf("~"))
                mobjRecordHelper = New RecordSplitter.RecordHelper(strTemp)
                FillSecurityListBox(mobjRecordHelper)
            ElseIf cboMarket.Text = Constants.General.SELRANEX_DERIVATIVE Then
                mstrMarketId = Constants.General.SELRANEX_DERIVATIVE_VALUE
                ' Same splice as for equity, with a count of 7 and the NSE contract column names.
                strTemp = strReply.Substring(0, strReply.IndexOf("~")) + "~7|~NCNID|NCNToken|NCNInstrumentName|NCNSymbol|NCNExpiryDate|NCNStrikePrice|NCNOptionType" + strReply.Substring(strReply.IndexOf("~"))
                mobjRecordHelper = New RecordSplitter.RecordHelper(strTemp)
                FillContractListBox(mobjRecordHelper)
            ElseIf cboMarket.Text = Constants.General.SELRANEX_COMMODITIES Then
                mstrMarketId = Constants.General.SELRANEX_COMMODITIES_VALUE
                ' Same splice again, with the seven NCDEX contract column names, before parsing
                ' commodity rows.
                strTemp = strReply.Substring(0, strReply.IndexOf("~")) + "~7|~NCDID|NCDToken|NCDInstrumentName|NCDSymbol|NCDExpiryDate|NCDStrikePrice|NCDOptionType" + strReply.Substring(strReply.IndexOf("~"))
                mobjRecordHelper = New RecordSplitter.RecordHelper(strTemp)
                FillCommodityContractListBox(mobjRecordHelper)
            End If
        End If
        ' The error text shown skips the status character and the one after it.
        If (strReply.Substring(0, 1) = 1) Then
            CommonDialog.MyMessage.Show(strReply.Substring(2), "", Text, CommonDialog.CustomDialogIcons.Critical)
        End If
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "   Methods and Procedures for Add, Remove & save SecurityContractGroupDetails"

    ''' <summary>
    ''' Copies every searched item that is not yet assigned into the assigned list. Equities are
    ''' rebuilt with the four-value constructor; derivatives and commodities use the seven-value
    ''' one. Both keep the MarketId that Save groups by.
    ''' </summary>
    Private Sub btnAssignAllSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignAllSecurities.Click
        Dim objFundSecurityGroup, objFundSecurityGroupItem As SecurityContractItem
        If lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        For intRowCount As Integer = 0 To lvwSecurities.Items.Count - 1
            objFundSecurityGroup = CType(lvwSecurities.Items(intRowCount), SecurityContractItem)
            ' Duplicates are judged by Id and MarketId together, so the same Id can be assigned
            ' once per market.
            If IsSecurityAssigned(objFundSecurityGroup) = False Then
                If objFundSecurityGroup.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    objFundSecurityGroupItem = New SecurityContractItem(objFundSecurityGroup.Id, objFundSecurityGroup.Symbol, objFundSecurityGroup.Series, objFundSecurityGroup.MarketId)

                Else
                    objFundSecurityGroupItem = New SecurityContractItem(objFundSecurityGroup.Id, objFundSecurityGroup.Instrument, objFundSecurityGroup.Symbol, objFundSecurityGroup.ExpiryDate, objFundSecurityGroup.StrikePrice, objFundSecurityGroup.OptionType, objFundSecurityGroup.MarketId)
                End If
                lbxAssignedSecurities.Items.Add(objFundSecurityGroupItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same copying as Assign All, but only over the selected rows. The selection is cleared
    ''' afterwards so the search list shows nothing selected after the move.
    ''' </summary>
    Private Sub btnAssignSelectedSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAssignSelectedSecurities.Click

        Dim objFundSecurityGroup, objFundSecurityGroupItem As SecurityContractItem

        If lvwSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If lvwSecurities.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select  the Securities to be Assigned", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If
        For intRowCount As Integer = 0 To lvwSecurities.SelectedItems.Count - 1
            objFundSecurityGroup = CType(lvwSecurities.SelectedItems(intRowCount), SecurityContractItem)
            If IsSecurityAssigned(objFundSecurityGroup) = False Then
                If objFundSecurityGroup.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    objFundSecurityGroupItem = New SecurityContractItem(objFundSecurityGroup.Id, objFundSecurityGroup.Symbol, objFundSecurityGroup.Series, objFundSecurityGroup.MarketId)
                Else
                    objFundSecurityGroupItem = New SecurityContractItem(objFundSecurityGroup.Id, objFundSecurityGroup.Instrument, objFundSecurityGroup.Symbol, objFundSecurityGroup.ExpiryDate, objFundSecurityGroup.StrikePrice, objFundSecurityGroup.OptionType, objFundSecurityGroup.MarketId)
                End If
                lbxAssignedSecurities.Items.Add(objFundSecurityGroupItem)
            End If
        Next
        lvwSecurities.SelectedItems.Clear()
    End Sub

    ''' <summary>
    ''' Removes the selected assigned items after a Yes confirmation. Removals stay local until Save
    ''' sends them as deletes in edit mode.
    ''' </summary>
    Private Sub btnRemSelectedSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemSelectedSecurities.Click

        Dim objSecurityContractItem As SecurityContractItem
        Dim ldlgResult As DialogResult

        If lbxAssignedSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        If lbxAssignedSecurities.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select Securities to be removed", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If
        ldlgResult = CommonDialog.MyMessage.Show("Do you really want to remove Selected Securities?", MyText, CommonDialog.CustomDialogButtons.YesNo)
        If ldlgResult = DialogResult.Yes Then
            For intRowCount As Integer = 0 To lbxAssignedSecurities.SelectedItems.Count - 1
                ' Always takes index 0, because each Remove drops that item from SelectedItems and
                ' the next selected item moves to the front. With three items selected, the loop
                ' runs three times and takes item 0 each time.
                objSecurityContractItem = CType(lbxAssignedSecurities.SelectedItems(0), SecurityContractItem)
                lbxAssignedSecurities.Items.Remove(objSecurityContractItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole assigned list after confirmation. In edit mode, Save then sends every
    ''' snapshot member as a delete.
    ''' </summary>
    Private Sub btnRemAllSecurities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllSecurities.Click
        Dim ldlgResult As DialogResult
        If lbxAssignedSecurities.Items.Count = 0 Then
            Exit Sub
        End If
        ldlgResult = CommonDialog.MyMessage.Show("Do you really want to remove all Assigned Securities?", MyText, CommonDialog.CustomDialogButtons.YesNo)
        If ldlgResult = DialogResult.Yes Then
            lbxAssignedSecurities.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Loads one group: its purpose and limit go into the text boxes and its members go into the
    ''' assigned list. The members are also stored in mobjSecurityContractCollection as the baseline
    ''' for an edit. txtSymbol is sent along as a symbol parameter. Double-click and a successful
    ''' edit also call this handler.
    ''' </summary>
    Private Sub btnGetSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSecurityGroupDetails.Click

        Dim intStkSecCount, intIdxSecCount, intCurSecCount As Integer
        Dim intStackStart As Integer

        Dim pArrstrParamName(4), pArrstrParamValue(4) As String

        Dim objSecurityContractItem As SecurityContractItem
        Dim objSecurityGroup As SecurityGroup

        Dim strReply As String

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please Select a SecurityGroup", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        ' The list is emptied before the request, so a failed call leaves it empty.
        lbxAssignedSecurities.Items.Clear()
        Me.Cursor = Cursors.WaitCursor

        ' Only the first selected group is used.
        objSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)

        pArrstrParamName(0) = Constants.SecurityGroupBean.f_Id
        pArrstrParamValue(0) = objSecurityGroup.SecurityGroupId

        pArrstrParamName(1) = Constants.SearchConstants.PARAMSYMBOL
        pArrstrParamValue(1) = txtSymbol.Text.Trim

        Try
            strReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_GET_SECURITYGROUPDETAILS, pArrstrParamName, pArrstrParamValue, False, Nothing)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Text, CommonDialog.CustomDialogIcons.Critical)
            Exit Sub
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)
        ' A new empty snapshot is made before the status is checked. On an error reply it stays
        ' empty and Edit is disabled.
        mobjSecurityContractCollection = New Collection

        If mobjRecordHelper.getField(0, 0) = 0 Then
            ' Remembered so that Edit can refuse if another row is selected before editing starts.
            mstrGroupName = objSecurityGroup.SecurityGroupName
            txtSGName.Text = objSecurityGroup.SecurityGroupName
            ' Record 1 is the group (id, name, purpose, limits, row state); an edit sends these two back.
            txtSGPurpose.Text = mobjRecordHelper.getField(1, 2)
            txtSGForLimits.Text = mobjRecordHelper.getField(1, 3)
            txtSGName.Enabled = False
            EnableDisableSelectionButtons(False)
            btnSaveSecurityGroupDetails.Enabled = False
            btnEditSecurityGroup.Enabled = True

            ' Member sections come in a fixed order: equity, derivative, commodity. Each is a
            ' count record followed by one record per member. The equity count is in record 3, and
            ' its rows start at record 4.
            intStackStart = 4
            intStkSecCount = CInt(mobjRecordHelper.getField(3, 0))

            If CInt(mobjRecordHelper.getField(3, 0)) > 0 Then
                'get All Equity 
                For i As Integer = intStackStart To (intStackStart + intStkSecCount - 1)
                    objSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(i, 0), mobjRecordHelper.getField(i, 1), mobjRecordHelper.getField(i, 2), Constants.General.SELRANEX_EQUITY_VALUE)
                    lbxAssignedSecurities.Items.Add(objSecurityContractItem)
                    mobjSecurityContractCollection.Add(objSecurityContractItem)
                Next
            End If

            ' The derivative count sits two records after the last equity row. With 2 equities:
            ' rows are records 4 and 5, record 6 is skipped, the count is record 7 and rows start
            ' at 8.
            intStackStart += intStkSecCount + 1
            intIdxSecCount = CInt(mobjRecordHelper.getField(intStackStart, 0))

            If intIdxSecCount > 0 Then
                'get all derivative contracts in the listbox
                For i As Integer = (intStackStart + 1) To (intStackStart + intIdxSecCount)
                    ' Contract rows carry six fields, in the order the seven-value constructor
                    ' takes them. MarketId is set from the section being read.
                    objSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(i, 0), mobjRecordHelper.getField(i, 1), mobjRecordHelper.getField(i, 2), mobjRecordHelper.getField(i, 3), mobjRecordHelper.getField(i, 4), mobjRecordHelper.getField(i, 5), Constants.General.SELRANEX_DERIVATIVE_VALUE)
                    lbxAssignedSecurities.Items.Add(objSecurityContractItem)
                    mobjSecurityContractCollection.Add(objSecurityContractItem)
                Next
            End If


            ' The commodity count sits two records after the last derivative row. Continuing the
            ' example with 1 derivative at record 8: record 9 is skipped, the count is record 10
            ' and rows start at 11.
            intStackStart = intStackStart + intIdxSecCount + 2
            intCurSecCount = CInt(mobjRecordHelper.getField(intStackStart, 0))
            If intCurSecCount > 0 Then
                'get all commodity contracts in the listbox
                For i As Integer = (intStackStart + 1) To (intStackStart + intCurSecCount)
                    objSecurityContractItem = New SecurityContractItem(mobjRecordHelper.getField(i, 0), mobjRecordHelper.getField(i, 1), mobjRecordHelper.getField(i, 2), mobjRecordHelper.getField(i, 3), mobjRecordHelper.getField(i, 4), mobjRecordHelper.getField(i, 5), Constants.General.SELRANEX_COMMODITIES_VALUE)
                    lbxAssignedSecurities.Items.Add(objSecurityContractItem)
                    mobjSecurityContractCollection.Add(objSecurityContractItem)
                Next
            End If

        Else
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Text, CommonDialog.CustomDialogIcons.Critical)
            btnEditSecurityGroup.Enabled = False
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds and sends an add or an edit request from the assigned list. Ids are grouped by
    ''' MarketId into one comma-joined string per market. Each new Id is placed in front, so each
    ''' string lists Ids in reverse of the listbox order.
    ''' </summary>
    Private Sub btnSaveSecurityGroupDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSecurityGroupDetails.Click

        Dim flgFound As Boolean
        Dim objSecurityGroup As SecurityGroup
        Dim objSecurityContractItem, objSecurityContractItem1 As SecurityContractItem
        Dim pArrstrParamNames(), pArrstrParamValues() As String
        Dim strLastReply As String = ""
        Dim objSecurityGroupItem As SecurityGroup

        Dim strAllEquity As String = ""
        Dim strAllDeleteEquity As String = ""

        Dim strAllContract As String = ""
        Dim strAllDeleteContract As String = ""

        Dim strAllNCDEXContract As String = ""
        Dim strAllDeleteNCDEXContract As String = ""

        objSecurityGroup = Nothing

        Me.Cursor = Cursors.WaitCursor

        Try
            If flgAdd = True Then
                'Concatenating the contracts of listbox into strAllEquity, strAllContract and strAllNCDEXContract
                For Each objSecurityContractItem In lbxAssignedSecurities.Items
                    ' Items whose MarketId is none of the three known values are not sent.
                    Select Case objSecurityContractItem.MarketId
                        Case Constants.General.SELRANEX_EQUITY_VALUE
                            If strAllEquity Is Nothing Then
                                strAllEquity = objSecurityContractItem.Id
                            Else
                                strAllEquity = objSecurityContractItem.Id & "," & strAllEquity
                            End If
                        Case Constants.General.SELRANEX_DERIVATIVE_VALUE
                            If strAllContract Is Nothing Then
                                strAllContract = objSecurityContractItem.Id
                            Else
                                strAllContract = objSecurityContractItem.Id & "," & strAllContract
                            End If
                        Case Constants.General.SELRANEX_COMMODITIES_VALUE
                            If strAllNCDEXContract Is Nothing Then
                                strAllNCDEXContract = objSecurityContractItem.Id
                            Else
                                strAllNCDEXContract = objSecurityContractItem.Id & "," & strAllNCDEXContract
                            End If
                    End Select
                Next
            ElseIf flgEdit = True Then
                'if flgEdit = True
                'assign selected security
                objSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)
                'checking if items in assigned contract listbox are present in original selected group(mobjSecurityContractCollection)
                'if the contract from listbox not found in the equivalent contract from collection, 
                'hence that contract is to be added to the selected security group,So concatenate to strAllEquity or strAllContract ...etc
                For Each objSecurityContractItem In lbxAssignedSecurities.Items
                    ' Edit sends only changes. An assigned item not found in the snapshot, matched
                    ' by Id and MarketId, goes into the add strings.
                    flgFound = False
                    ' With no snapshot, every assigned item counts as new.
                    If Not mobjSecurityContractCollection Is Nothing Then
                        For Each objSecurityContractItem1 In mobjSecurityContractCollection
                            If objSecurityContractItem.Id = objSecurityContractItem1.Id And objSecurityContractItem.MarketId = objSecurityContractItem1.MarketId Then
                                flgFound = True
                                Exit For
                            End If
                        Next
                    End If

                    If flgFound = False Then
                        Select Case objSecurityContractItem.MarketId
                            Case Constants.General.SELRANEX_EQUITY_VALUE
                                If strAllEquity Is Nothing Then
                                    strAllEquity = objSecurityContractItem.Id
                                Else
                                    strAllEquity = objSecurityContractItem.Id & "," & strAllEquity
                                End If
                            Case Constants.General.SELRANEX_DERIVATIVE_VALUE
                                If strAllContract Is Nothing Then
                                    strAllContract = objSecurityContractItem.Id
                                Else
                                    strAllContract = objSecurityContractItem.Id & "," & strAllContract
                                End If
                            Case Constants.General.SELRANEX_COMMODITIES_VALUE
                                If strAllNCDEXContract Is Nothing Then
                                    strAllNCDEXContract = objSecurityContractItem.Id
                                Else
                                    strAllNCDEXContract = objSecurityContractItem.Id & "," & strAllNCDEXContract
                                End If
                        End Select
                    End If
                Next

                ' Reverse pass: a snapshot member no longer in the list goes into the delete
                ' strings. For example, snapshot {E1, D5} and list {E1, E2} give "add equity E2"
                ' and "delete contract D5"; E1 is not sent.
                If Not mobjSecurityContractCollection Is Nothing Then
                    For Each objSecurityContractItem1 In mobjSecurityContractCollection
                        flgFound = False
                        For Each objSecurityContractItem In lbxAssignedSecurities.Items
                            If objSecurityContractItem1.Id = objSecurityContractItem.Id And objSecurityContractItem1.MarketId = objSecurityContractItem.MarketId Then
                                flgFound = True
                                Exit For
                            End If
                        Next
                        If flgFound = False Then
                            Select Case objSecurityContractItem1.MarketId
                                Case Constants.General.SELRANEX_EQUITY_VALUE

                                    If strAllDeleteEquity Is Nothing Then
                                        strAllDeleteEquity = objSecurityContractItem1.Id
                                    Else
                                        strAllDeleteEquity = objSecurityContractItem1.Id & "," & strAllDeleteEquity
                                    End If
                                Case Constants.General.SELRANEX_DERIVATIVE_VALUE
                                    If strAllDeleteContract Is Nothing Then
                                        strAllDeleteContract = objSecurityContractItem1.Id
                                    Else
                                        strAllDeleteContract = objSecurityContractItem1.Id & "," & strAllDeleteContract
                                    End If
                                Case Constants.General.SELRANEX_COMMODITIES_VALUE
                                    If strAllDeleteNCDEXContract Is Nothing Then
                                        strAllDeleteNCDEXContract = objSecurityContractItem1.Id
                                    Else
                                        strAllDeleteNCDEXContract = objSecurityContractItem1.Id & "," & strAllDeleteNCDEXContract
                                    End If
                            End Select
                        End If
                    Next
                End If
            End If

            If flgAdd = True Then
                ' Add sends the name, purpose, limit and the three add lists. ReDim(7) gives eight
                ' slots, of which six are filled.
                ReDim pArrstrParamNames(7)
                ReDim pArrstrParamValues(7)
                pArrstrParamNames(0) = Constants.SecurityGroupBean.f_Name
                pArrstrParamValues(0) = txtSGName.Text.Trim
                pArrstrParamNames(1) = Constants.SecurityGroupBean.f_Purpose
                pArrstrParamValues(1) = txtSGPurpose.Text.Trim
                pArrstrParamNames(2) = Constants.SecurityGroupBean.f_ForLimits
                pArrstrParamValues(2) = txtSGForLimits.Text.Trim
                pArrstrParamNames(3) = Constants.SecuritiesConstants.PARAMADDSECURITIES
                pArrstrParamValues(3) = strAllEquity
                pArrstrParamNames(4) = Constants.SecuritiesConstants.PARAMADDCONTRACTS
                pArrstrParamValues(4) = strAllContract
                pArrstrParamNames(5) = Constants.SecuritiesConstants.PARAMADDNCDEXCONTRACTS
                pArrstrParamValues(5) = strAllNCDEXContract
            ElseIf flgEdit = True Then
                ' Edit also sends the group id, the row state held on the listed group and the
                ' three delete lists. ReDim(12) leaves the two highest slots empty.
                ReDim pArrstrParamNames(12)
                ReDim pArrstrParamValues(12)
                pArrstrParamNames(0) = Constants.SecurityGroupBean.f_Id
                ' objSecurityGroup is the selected row. Edit mode keeps the group list disabled,
                ' so the selection cannot change before Save.
                pArrstrParamValues(0) = objSecurityGroup.SecurityGroupId
                pArrstrParamNames(1) = Constants.SecurityGroupBean.f_Name
                pArrstrParamValues(1) = txtSGName.Text.Trim
                pArrstrParamNames(2) = Constants.SecurityGroupBean.f_Purpose
                pArrstrParamValues(2) = txtSGPurpose.Text.Trim
                pArrstrParamNames(3) = Constants.SecurityGroupBean.f_ForLimits
                pArrstrParamValues(3) = txtSGForLimits.Text.Trim
                pArrstrParamNames(4) = Constants.SecurityGroupBean.f_RowState
                pArrstrParamValues(4) = objSecurityGroup.Rowstate
                pArrstrParamNames(5) = Constants.SecuritiesConstants.PARAMADDSECURITIES
                pArrstrParamValues(5) = strAllEquity
                pArrstrParamNames(6) = Constants.SecuritiesConstants.PARAMADDCONTRACTS
                pArrstrParamValues(6) = strAllContract
                pArrstrParamNames(7) = Constants.SecuritiesConstants.PARAMADDNCDEXCONTRACTS
                pArrstrParamValues(7) = strAllNCDEXContract
                pArrstrParamNames(8) = Constants.SecuritiesConstants.PARAMDELETESECURITIES
                pArrstrParamValues(8) = strAllDeleteEquity
                pArrstrParamNames(9) = Constants.SecuritiesConstants.PARAMDELETECONTRACTS
                pArrstrParamValues(9) = strAllDeleteContract
                pArrstrParamNames(10) = Constants.SecuritiesConstants.PARAMDELETENCDEXCONTRACTS
                pArrstrParamValues(10) = strAllDeleteNCDEXContract
            End If

            'send information to server
            If flgAdd = True Then
                strLastReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_ADD_SECURITYGROUPDETAILS, pArrstrParamNames, pArrstrParamValues, False, Nothing)
            ElseIf flgEdit = True Then
                strLastReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_EDIT_SECURITYGROUPDETAILS, pArrstrParamNames, pArrstrParamValues, False, Nothing)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Text, CommonDialog.CustomDialogIcons.Critical)
            Exit Sub
        End Try
        ' Status 0 means the save succeeded. Either way, the server's message is shown.
        mobjRecordHelper = New RecordSplitter.RecordHelper(strLastReply)
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Text, CommonDialog.CustomDialogIcons.Critical)
        Else
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            ' Clears the search inputs and both item lists. txtSGName is read below before it is
            ' emptied, so this order must be kept.
            ClearControls()

            If flgAdd = True Then
                ' The new row's id and two more values come from record 1 of the reply. Its name
                ' comes from the text box, which is emptied afterwards.
                objSecurityGroup = New SecurityGroup(mobjRecordHelper.getField(1, 0), txtSGName.Text.Trim, mobjRecordHelper.getField(1, 1), mobjRecordHelper.getField(1, 2))
                lvwSecurityGroup.Items.Add(objSecurityGroup)
                txtSGName.Text = ""
            ElseIf flgEdit = True Then
                ' Updates the existing row in place with the new name and the row state returned
                ' in record 1. The next edit sends that row state back.
                For Each objSecurityGroupItem In lvwSecurityGroup.Items
                    If objSecurityGroupItem.SecurityGroupId = objSecurityGroup.SecurityGroupId Then
                        objSecurityGroupItem.SecurityGroupName = txtSGName.Text.Trim
                        objSecurityGroupItem.Rowstate = mobjRecordHelper.getField(1, 0)
                        Exit For
                    End If
                Next
                ' Reloads details so the snapshot matches the saved group before any further edit.
                ' This refills the list that ClearControls emptied above.
                btnGetSecurityGroupDetails_Click(sender, e)
            End If
            btnSaveSecurityGroupDetails.Enabled = False
            EnableDisableSelectionButtons(False)
            ' Re-enables Find, Add, Delete and Get Details. Edit stays as the reload left it.
            EnableDisableButtons(True)
            txtSGName.Enabled = False
            btnAddSecurityGroup.Enabled = True
            lvwSecurityGroup.Enabled = True
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Abandons an add or edit: clears the lists, the selection, the parser and the snapshot, and
    ''' returns the buttons to the browsing state.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' clear search controls and lists
        ClearControls()
        ' clear group name
        txtSGName.Text = ""
        ' un-select all selected items
        lvwSecurityGroup.SelectedItems.Clear()

        'enable listview if disabled
        lvwSecurityGroup.Enabled = True

        mobjRecordHelper = Nothing
        mobjSecurityContractCollection = Nothing

        'Enable addButton and other allowed buttons
        EnableDisableButtons(True)
        txtSGName.Enabled = False

        btnSaveSecurityGroupDetails.Enabled = False

        'disable assign and remove buttons
        EnableDisableSelectionButtons(False)

    End Sub

    ''' <summary>
    ''' Enters add mode with an empty name and cleared lists. The group list is deselected and
    ''' disabled, so nothing can switch groups before Save or Cancel.
    ''' </summary>
    Private Sub btnAddSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSecurityGroup.Click
        ' disable find, add, delete and get details buttons
        EnableDisableButtons(False)

        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True
        EnableDisableSelectionButtons(True)
        txtSGName.Enabled = True
        txtSGName.Text = ""
        txtSGName.Focus()
        lvwSecurityGroup.Enabled = False

        flgAdd = True
        'now cleaar the listboxes and any selections
        ClearControls()

        lvwSecurityGroup.SelectedItems.Clear()

        'initializing all parameters to 0 to avoid trailling null
        txtSGPurpose.Text = 0
        txtSGForLimits.Text = 0

    End Sub

    ''' <summary>
    ''' Enters edit mode for the selected group. The members already loaded stay in the snapshot as
    ''' the baseline that Save diffs against.
    ''' </summary>
    Private Sub btnEditSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSecurityGroup.Click

        Dim objSecurityGroup As SecurityGroup

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        objSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        ' mstrGroupName comes from the last Get Details. A different selected name means the
        ' details on screen belong to another group.
        If mstrGroupName <> objSecurityGroup.SecurityGroupName Then
            CommonDialog.MyMessage.Show("Group Can not be changed from '" & mstrGroupName & "' to  '" & objSecurityGroup.SecurityGroupName & " during Edit", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        flgAdd = False
        flgEdit = True

        btnAddSecurityGroup.Enabled = False
        btnEditSecurityGroup.Enabled = False
        btnSaveSecurityGroupDetails.Enabled = True

        txtSGName.Enabled = True
        EnableDisableButtons(False)

        EnableDisableSelectionButtons(True)

        lvwSecurityGroup.Enabled = False

        'initializing empty parameters to 0 to avoid trailling null
        If txtSGPurpose.Text = "" Then txtSGPurpose.Text = 0
        If txtSGForLimits.Text = "" Then txtSGForLimits.Text = 0

        ' Permission check by group type. An administrator group can be edited only by an
        ' administrator; an employee group by an administrator or an employee. Other group types
        ' are not restricted here. On refusal, edit mode stays set but Save and the assign/remove
        ' buttons are disabled.
        If mobjUtilityLoginDetails IsNot Nothing Then
            Select Case objSecurityGroup.SecurityGroupType
                Case Constants.UserBean.USER_TYPE_ADMINISTRATOR
                    If mobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                        CommonDialog.MyMessage.Show("Loggedin User can not Modify Selected Group", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
                        btnSaveSecurityGroupDetails.Enabled = False
                        EnableDisableSelectionButtons(False)
                    End If
                Case Constants.UserBean.USER_TYPE_EMPLOYEE
                    If Not mobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR And Not mobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                        CommonDialog.MyMessage.Show("Loggedin User can not Modify Selected Group", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
                        btnSaveSecurityGroupDetails.Enabled = False
                        EnableDisableSelectionButtons(False)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected group on the server, sending only its id, and on status 0 removes its
    ''' row from the list.
    ''' </summary>
    Private Sub btnDeleteSecurityGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSecurityGroup.Click

        Dim objSecurityGroup As SecurityGroup
        Dim pArrstrParamNames(3), pArrstrParamValues(3) As String
        Dim strReply As String

        If lvwSecurityGroup.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select the Security group to be deleted", "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Loaded details and search lists are cleared before the request, whatever its outcome.
        ClearControls()
        EnableDisableSelectionButtons(False)

        txtSGName.Text = ""
        txtSGName.Enabled = False

        objSecurityGroup = CType(lvwSecurityGroup.SelectedItems(0), SecurityGroup)
        Try
            pArrstrParamNames(0) = Constants.SecurityGroupBean.f_Id
            pArrstrParamValues(0) = objSecurityGroup.SecurityGroupId
            strReply = mobjGetDataForStock.GetDataFromServer(Constants.SecurityGroupDetailBean.SERVLET_DELETE_SECURITYGROUP, pArrstrParamNames, pArrstrParamValues, False, Nothing)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(strReply)
        If mobjRecordHelper.getField(0, 0) = 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
            lvwSecurityGroup.Items.Remove(objSecurityGroup)
            btnAddSecurityGroup.Enabled = True
            btnFindSecurityGroups.Enabled = True
            ' Get Details and Delete need a row to act on, so their state follows whether any rows
            ' remain.
            If lvwSecurityGroup.Items.Count > 0 Then
                btnGetSecurityGroupDetails.Enabled = True  'Enable GetDetail button
                btnDeleteSecurityGroup.Enabled = True
            Else
                btnGetSecurityGroupDetails.Enabled = False 'disable button if there is no item to show
                btnDeleteSecurityGroup.Enabled = False
            End If
        Else
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, "", Text, CommonDialog.CustomDialogIcons.Exclaimation)
        End If
        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "   Control Events on form & related sub & functions"

    Private Sub lvwSecurityGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSecurityGroup.DoubleClick
        ' Passes Me as the sender; the handler does not read sender.
        btnGetSecurityGroupDetails_Click(Me, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
#End Region

#Region "   Helper functions and subs"

    ''' <summary>
    ''' Switches the four group-level buttons together. Callers set Edit and Save themselves.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnabled As Boolean)
        btnFindSecurityGroups.Enabled = pblnEnabled
        btnAddSecurityGroup.Enabled = pblnEnabled
        btnDeleteSecurityGroup.Enabled = pblnEnabled
        btnGetSecurityGroupDetails.Enabled = pblnEnabled
    End Sub

    Private Sub FillSecurityHeader()
        lvwSecurities.Columns.Clear()
        ' Width 0 keeps an Id column present but invisible.
        lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Symbol", 130, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Series", 100, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' Switches the four assign/remove buttons. They are on only during add or edit mode.
    ''' </summary>
    Private Sub EnableDisableSelectionButtons(ByVal pEnabled As Boolean)
        btnAssignAllSecurities.Enabled = pEnabled
        btnAssignSelectedSecurities.Enabled = pEnabled
        btnRemAllSecurities.Enabled = pEnabled
        btnRemSelectedSecurities.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Resets the search inputs and both item lists. The group text boxes and the snapshot are left
    ''' as they are.
    ''' </summary>
    Private Sub ClearControls()
        txtSymbol.Text = ""
        txtSelectSecurityName.Text = ""
        cboMarket.SelectedIndex = -1
        lvwSecurities.Columns.Clear()
        lvwSecurities.Items.Clear()
        lbxAssignedSecurities.Items.Clear()
    End Sub

    ''' <summary>
    ''' Builds equity items from each data record from ROW_DATA_START on, looking fields up by name
    ''' through the SecurityBean field constants, which rely on the header Find Securities spliced
    ''' in.
    ''' </summary>
    Private Sub FillSecurityListBox(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

        Dim strSCID, strSCSym, strSCSeries As String
        Dim intRowCount As Integer
        Dim objSecurityItem As SecurityContractItem

        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()
        FillSecurityHeader()

        ' With ROW_DATA_START records or fewer there are no data rows, and only the header is
        ' shown.
        If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
            For intRowCount = Constants.General.ROW_DATA_START To (pobjRecordHelper.numberOfRecords - 1) Step 1
                strSCID = pobjRecordHelper.getFieldByName(intRowCount, Constants.SecurityBean.f_Id)
                strSCSym = pobjRecordHelper.getFieldByName(intRowCount, Constants.SecurityBean.f_Symbol)
                strSCSeries = pobjRecordHelper.getFieldByName(intRowCount, Constants.SecurityBean.f_Series)
                objSecurityItem = New SecurityContractItem(strSCID, strSCSym, strSCSeries, Constants.General.SELRANEX_EQUITY_VALUE)
                lvwSecurities.Items.Add(objSecurityItem)
            Next
        End If
        lvwSecurities.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Same as FillContractListBox but with NCDEX field names and the commodities market id. Errors
    ''' are logged rather than shown, and the cursor is reset in Finally either way.
    ''' </summary>
    Private Sub FillCommodityContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        Dim strId As String
        Dim strExpDate, strSymbol, strInstType, strStrikePrice, strOptionType As String
        Dim intRowCount As Integer
        Dim objFNOItem As SecurityContractItem

        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For intRowCount = Constants.General.ROW_DATA_START To (pobjRecordHelper.numberOfRecords - 1) Step 1
                    strId = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_Id)
                    strInstType = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_Symbol)
                    strExpDate = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intRowCount, Constants.NCDEXContractBean.f_OptionType)
                    objFNOItem = New SecurityContractItem(strId, strInstType, strSymbol, strExpDate, strStrikePrice, strOptionType, Constants.General.SELRANEX_COMMODITIES_VALUE)
                    lvwSecurities.Items.Add(objFNOItem)
                Next
            End If
            lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmSecurityGroupDetails inside FillContractListBox" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds derivative items from the spliced reply and tags each with the derivative market id,
    ''' so Save puts them in the contract lists.
    ''' </summary>
    Private Sub FillContractListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        Dim strId As String
        Dim strExpDate, strSymbol, strInstType, strStrikePrice, strOptionType As String
        Dim intRowCount As Integer
        Dim objFNOItem As SecurityContractItem

        lvwSecurities.SuspendLayout()
        lvwSecurities.Items.Clear()

        Try
            FillUserHeader()
            If pobjRecordHelper.numberOfRecords > Constants.General.ROW_DATA_START Then
                For intRowCount = Constants.General.ROW_DATA_START To (pobjRecordHelper.numberOfRecords - 1) Step 1
                    strId = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_Id)
                    strInstType = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_InstrumentType)
                    strSymbol = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_Symbol)
                    strExpDate = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_ExpiryDate)
                    strStrikePrice = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_StrikePrice)
                    strOptionType = pobjRecordHelper.getFieldByName(intRowCount, Constants.NSEContractBean.f_OptionType)
                    objFNOItem = New SecurityContractItem(strId, strInstType, strSymbol, strExpDate, strStrikePrice, strOptionType, Constants.General.SELRANEX_DERIVATIVE_VALUE)
                    lvwSecurities.Items.Add(objFNOItem)
                Next
            End If
            lvwSecurities.ResumeLayout()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmSecurityGroupDetails inside FillContractListBox" & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Column set shared by derivative and commodity results. The Id column has width 0.
    ''' </summary>
    Private Sub FillUserHeader()
        lvwSecurities.Columns.Clear()
        lvwSecurities.Columns.Add("Id", 0, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Symbol", 100, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Instrument", 120, HorizontalAlignment.Left)
        lvwSecurities.Columns.Add("Expiry Date", 100, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add("Strike Price", 50, HorizontalAlignment.Right)
        lvwSecurities.Columns.Add("Option Type", 50, HorizontalAlignment.Center)
    End Sub

    ''' <summary>
    ''' True when an item with the same Id and market is already in the assigned list.
    ''' </summary>
    Public Function IsSecurityAssigned(ByVal pobjSecurity As SecurityContractItem) As Boolean
        Dim objSecurityContractItem As SecurityContractItem
        IsSecurityAssigned = False
        ' Linear scan of the assigned list, so Assign All does work proportional to search rows
        ' times assigned rows.
        For intListCounter As Integer = 0 To lbxAssignedSecurities.Items.Count - 1
            objSecurityContractItem = CType(lbxAssignedSecurities.Items(intListCounter), SecurityContractItem)
            ' This check matches on Id and MarketId together. Any already-listed item with the
            ' same Id and market stops the new one from being assigned.
            If objSecurityContractItem.Id = pobjSecurity.Id And objSecurityContractItem.MarketId = pobjSecurity.MarketId Then
                IsSecurityAssigned = True
                Exit For
            End If
        Next
    End Function

#End Region

End Class
