' Maintains per-instrument default order values (disclosed quantity, quantity, price and
' protection percent) for the order entry screens. On load the exchange and market combos are
' filled, and the saved settings are read into mobjSripDtls from one of two stores. Which store is
' used depends on gblnLDBSelf/gblnLDBAll, and every read, save and delete repeats the same test.
' Selecting a list row fills the value boxes and instrument controls and locks them. Add or Edit
' unlocks them, and Save validates the instrument and the values, writes through the chosen store
' and replaces that instrument's row in the list. Equity uses the symbol, series and company
' boxes, while derivative, currency and commodity markets use ctlContractSelector.
#Region " Imports Declarations "
Imports Utilities
Imports CommonDialog
#End Region
Public Class frmOrdSettingsForScrips

#Region " Constants Declarations "
    ''' <summary>
    ''' Series put into txtSeries and mstrSeries on load whenever the contract panel is not showing,
    ''' so a plain equity entry starts with it filled.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"
#End Region

#Region " Variable Declarations "
    ''' <summary>
    ''' Snapshot of the instrument currently on screen, filled by SetValuesFromControl. For equity
    ''' the contract fields are blanked. For contracts mstrSeries is blank and mlngExpiryDate holds
    ''' the store's numeric expiry.
    ''' </summary>
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    ''' <summary>
    ''' Saved settings from the chosen store's shared mobjScripWiseOrdSett. Values are read as
    ''' DefaultOrderSettings.structOrdValues, and keys are looked up with the hidden first list
    ''' column, so the two must use the same token text.
    ''' </summary>
    Private mobjSripDtls As Hashtable
#End Region

    ''' <summary>
    ''' Only the four value boxes are unlocked. The instrument controls stay as the row selection
    ''' left them, so Save validates and writes the same instrument that is shown.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        enableDisableValues(True)
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Both instrument panels start hidden. Only cboMarket_SelectedIndexChanged sets pnlContract
    ''' visible, so the check below reflects whether filling the combos ended up running that
    ''' handler with a non-equity market.
    ''' </summary>
    Private Sub frmOrdSettingsForScrips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlSeries.Visible = False
        pnlContract.Visible = False
        PopulateControls()
        If pnlContract.Visible = True Then
            ' For contracts the selector starts on its first instrument name. Otherwise equity
            ' entry gets the default series and focus goes to the exchange combo.
            ctlContractSelector.SelectFirstInstrumentName()
        Else
            txtSeries.Text = mstrDefaultSeries
            mstrSeries = mstrDefaultSeries
            cboExchange.Select()
        End If
        ' The default exchange is applied only to an enabled combo, so a combo locked elsewhere
        ' keeps its own value.
        If cboExchange.Enabled = True Then
            cboExchange.Text = gstrDefaultExchange
        End If
        ' The same numeric key filter is attached to all four value boxes. The range and lot
        ' checks in validateValuesFields still run on Save.
        AddHandler txtDefaultDQ.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrc.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtPer.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Loading the list last means its first-row selection fills the form after the combos and
        ' panels are set up.
        displayDetails()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the shared settings table. FillListViewHeaders clears all rows and
    ''' columns first, so calling this again (as Delete does) replaces the list rather than
    ''' appending to it. Each saved entry becomes one row whose ten cells follow the header order,
    ''' with the token in the hidden first column. Selecting row 0 then raises
    ''' lvwSearchedContracts_SelectedIndexChanged, which fills the form. An empty or missing table
    ''' leaves only the headers and no selection.
    ''' </summary>
    Private Sub displayDetails()
        Try
            FillListViewHeaders()
            ' Chooses the store by the same flag test used by save, delete and the instrument
            ' lookups, so reading and writing always hit the same store.
            If gblnLDBSelf OrElse gblnLDBAll Then
                mobjSripDtls = DefaultOrderSettings.mobjScripWiseOrdSett
            Else
                mobjSripDtls = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett
            End If
            If Not IsNothing(mobjSripDtls) Then
                If mobjSripDtls.Count > 0 Then
                    Dim lobjScripOrdDtls As New DefaultOrderSettings.structOrdValues
                    Dim intIndex As Short
                    ' Rows follow the hashtable's enumeration order, which is not the order
                    ' entries were saved in.
                    For Each obj As Object In mobjSripDtls.Values
                        lobjScripOrdDtls = obj

                        lvwSearchedContracts.Items.Add(lobjScripOrdDtls.token)

                        ' Index of the row just added. CShort throws above 32767 rows, and the
                        ' Catch reports that as a load failure.
                        intIndex = CShort(lvwSearchedContracts.Items.Count - 1)

                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.symbol)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.series)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.scripname)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.instName)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.dispexpdt)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.DQ)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.QTY)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.PRICE)
                        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjScripOrdDtls.PROTPER)
                    Next
                    ' Selecting here raises the selection handler, which copies this entry into
                    ' the form and locks the controls.
                    lvwSearchedContracts.Items(0).Selected = True
                End If
            End If
        Catch ex As Exception
            MyMessage.Show("Unable to load order settings. " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)

        End Try
    End Sub

    Private Sub PopulateExchange()
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                gobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
            End If
        End If
    End Sub

    Private Sub PopulateMarket()
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                gobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
            End If
        End If
    End Sub

    Private Sub PopulateControls()
        PopulateExchange()
        PopulateMarket()
    End Sub

    ''' <summary>
    ''' Splits a token such as "1234^1^2" on '^' into "1234", exchange "1" and market "2". The
    ''' market part decides the branch. Equity looks up the security with the symbol and series
    ''' stored in pobjOrdValues, while contracts look it up by the numeric first part. A token with
    ''' fewer than three parts, a non-numeric part or a failed lookup throws into the empty Catch,
    ''' leaving the controls as they were.
    ''' </summary>
    Private Sub fillScripControls(ByVal pstrKey As String, ByVal pobjOrdValues As DefaultOrderSettings.structOrdValues)
        Try
            Dim lstrToken() As String = pstrKey.Split("^"c)
            Dim lstrSymbol As String = lstrToken(0)
            Dim lstrExchange As String = lstrToken(1)
            Dim lstrMarket As String = lstrToken(2)
            If lstrMarket = Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim lobjSecurity As Utilities.SecurityBase
                If gblnLDBAll OrElse gblnLDBSelf Then
                    lobjSecurity = gobjUtilitySQLScript.GetScript(CInt(lstrExchange), CInt(lstrMarket), pobjOrdValues.symbol, pobjOrdValues.series)
                Else
                    lobjSecurity = gobjBusinessLogic.ScriptDetails.GetScript(CInt(lstrExchange), CInt(lstrMarket), pobjOrdValues.symbol, pobjOrdValues.series)
                End If
                If Not lobjSecurity Is Nothing Then
                    ' Exchange and market are set before the instrument fields. If changing a
                    ' combo's text changes its selection, its change handler reloads choices and
                    ' panels, so the symbol, series and contract fields must be written after
                    ' that.
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(lstrExchange)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(lstrMarket)
                    txtCompanyName.Text = lobjSecurity.CompanyName
                    txtSymbol.Text = lobjSecurity.Symbol
                    txtSeries.Text = lobjSecurity.Series
                End If
            Else
                Dim lobjContract As ContractBase
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjContract = gobjUtilitySQLScript.GetScript(CInt(lstrExchange), CInt(lstrSymbol), CInt(lstrMarket))
                Else
                    lobjContract = gobjUtilityScript.GetScript(CInt(lstrExchange), CInt(lstrSymbol), CInt(lstrMarket))
                End If
                If Not lobjContract Is Nothing Then
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(lstrExchange)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(lstrMarket)
                    ctlContractSelector.InstrumentName = lobjContract.InstrumentName
                    ctlContractSelector.Symbol = lobjContract.Symbol
                    ctlContractSelector.ExpiryDate = lobjContract.DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = CStr(lobjContract.DisplayStrikePrice)
                    ctlContractSelector.OptionType = lobjContract.OptionType
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Save path. The market text picks equity or contract validation. Each path checks that the
    ''' instrument exists, then checks the values with validateValuesFields, then saves and updates
    ''' the list. A market text matching none of the four names does nothing. When the non-LDB
    ''' objects are Nothing, the equity branch also returns without a message.
    ''' </summary>
    Private Sub ValidateValues()
        Dim blnIsValidated As Boolean = False
        If cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then
            If gblnLDBAll OrElse gblnLDBSelf Then
                blnIsValidated = gobjUtilitySQLScript.ValidateScript _
                                (gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), Constants.General.SELRANEX_EQUITY_VALUE, Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)
                ' Validation alone is not enough: a blank symbol is still reported as an invalid
                ' symbol before any lookup.
                If blnIsValidated AndAlso txtSymbol.Text.Trim.Length > 0 Then
                    Dim lobjScrip As SecurityBase = gobjUtilitySQLScript.GetScript(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), Constants.General.SELRANEX_EQUITY_VALUE, txtSymbol.Text, txtSeries.Text)
                    If Not lobjScrip Is Nothing Then
                        If validateValuesFields(lobjScrip) = True Then
                            saveNDisplayForEQ(lobjScrip)
                        End If
                    Else
                        MyMessage.Show("Symbol does not exist", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                        txtSymbol.Select()
                    End If
                Else
                    MyMessage.Show("Invalid symbol", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                    txtSymbol.Select()
                End If
            Else
                ' Non-LDB equity path, identical to the branch above except that it validates and
                ' fetches through gobjBusinessLogic.ScriptDetails.
                If Not gobjBusinessLogic Is Nothing Then
                    If Not gobjBusinessLogic.ScriptDetails Is Nothing Then
                        blnIsValidated = gobjBusinessLogic.ScriptDetails.ValidateScript _
                                (gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), Constants.General.SELRANEX_EQUITY_VALUE, Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)
                        If blnIsValidated AndAlso txtSymbol.Text.Trim.Length > 0 Then
                            Dim lobjScrip As SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), Constants.General.SELRANEX_EQUITY_VALUE, txtSymbol.Text, txtSeries.Text)
                            If Not lobjScrip Is Nothing Then
                                If validateValuesFields(lobjScrip) = True Then
                                    saveNDisplayForEQ(lobjScrip)
                                End If
                            Else
                                MyMessage.Show("Symbol does not exist", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                                txtSymbol.Select()
                            End If
                        Else
                            MyMessage.Show("Invalid symbol", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                            txtSymbol.Select()
                        End If
                    End If
                End If
            End If
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_DERIVATIVE.ToUpper OrElse _
            cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_CURRENCY.ToUpper() OrElse _
            cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.ToUpper() Then
            If Not gobjBusinessLogic Is Nothing Then
                ' The whole contract selection is validated against the exchange and market ids,
                ' and the contract is then fetched from the same selector. A contract not found
                ' after passing validation gets its own message.
                blnIsValidated = ValidateContractBasedOnExchangeNMarket(ctlContractSelector, gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                If blnIsValidated = True Then
                    Dim lobjContract As ContractBase = GetContractBasedOnExchange(ctlContractSelector, gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
                    If Not lobjContract Is Nothing Then
                        If validateValuesFields(lobjContract) = True Then
                            saveNDisplayForContract(lobjContract)
                        End If
                    Else
                        MyMessage.Show("Contract does not exist", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                        cboExchange.Select()
                    End If
                Else
                    MyMessage.Show("Invalid Contract", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                    cboExchange.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every entered value passes. At least one of the four boxes must be
    ''' filled. Each filled box is then checked on its own, and blank boxes are skipped. The range
    ''' helpers return the text "Success" when a value is acceptable. The first failure shows one
    ''' message and returns False, so later fields are not checked.
    ''' </summary>
    Private Function validateValuesFields(ByVal pobjIScrip As IScript) As Boolean
        If txtDefaultDQ.Text.Trim.Length = 0 AndAlso txtDefaultQty.Text.Trim.Length = 0 AndAlso _
            txtDefaultPrc.Text.Trim.Length = 0 AndAlso txtDefaultProtPer.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter atleast one Default value ", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
            txtDefaultDQ.Select()
            Return False
        End If

        If txtDefaultPrc.Text.Trim.Length > 0 Then
            ' Price and quantity pass the same upper bound and the same 1, 0, False arguments. The
            ' DQ check below passes 0 and True in those places and trims the result before
            ' comparing.
            If UtilityValidateChar.ValidatePrice(txtDefaultPrc.Text, 9999999999.0, 1, 0, False) <> "Success" Then
                MyMessage.Show("Default Price Out of Range.", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                cboExchange.Focus()
                Return False
            End If
        End If

        If txtDefaultQty.Text.Trim.Length > 0 Then
            If UtilityValidateChar.ValidateVolume(txtDefaultQty.Text, 9999999999L, 1, 0, False) <> "Success" Then
                MyMessage.Show("Default Quantity Out of Range.", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                cboExchange.Focus()
                Return False
            End If

        End If

        If txtDefaultDQ.Text.Trim.Length > 0 Then

            If UtilityValidateChar.ValidateVolume(txtDefaultDQ.Text, 9999999999L, 0, 0, True).Trim <> "Success" Then
                MyMessage.Show("Default Disclosed Quantity Out of Range.", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                Return False
            Else
                ' DQ must be an exact multiple of the board lot. With a lot of 50, DQ 120 gives
                ' 120 Mod 50 = 20 and is rejected, while 150 gives 0 and passes. Equity reads the
                ' lot through IScript. Other markets cast to ContractBase, which only holds
                ' because the contract path of ValidateValues is the only one that passes a
                ' contract here.
                If gobjUtilityEMS.GetMarketId(cboMarket.Text) = Constants.General.SELRANEX_EQUITY_VALUE Then
                    If CDbl(txtDefaultDQ.Text) Mod pobjIScrip.BoardLotQuantity <> 0 Then
                        MyMessage.Show("Please enter a valid Qty which is multiple of " + CStr(pobjIScrip.BoardLotQuantity), gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                        Return False
                    End If
                Else
                    If CDbl(txtDefaultDQ.Text) Mod CType(pobjIScrip, ContractBase).BoardLotQuantity <> 0 Then
                        MyMessage.Show("Please enter a valid Qty which is multiple of " + CStr(CType(pobjIScrip, ContractBase).BoardLotQuantity), gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                        Return False
                    End If
                End If

                ' The DQ-to-quantity check runs only when both boxes are filled. Any non-empty
                ' string from CashOrderEntry.ValidateDQ counts as a failure.
                If txtDefaultQty.Text.Trim.Length > 0 AndAlso OrderEntry.CashOrderEntry.ValidateDQ(CLng(txtDefaultQty.Text), CLng(txtDefaultDQ.Text)) <> "" Then
                    MyMessage.Show("DQ should be minimum 10% ", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves an equity setting and shows it. Headers are built only when the list is empty, because
    ''' FillListViewHeaders would otherwise wipe existing rows. The table is opened on first use
    ''' when the store's mblnIsTblExists flag is False. This routine has no Try, so a store or list
    ''' error goes back to ValidateValues and btnSave_Click.
    ''' </summary>
    Private Sub saveNDisplayForEQ(ByVal lobjSecurity As SecurityBase)
        If lvwSearchedContracts.Items.Count = 0 Then
            FillListViewHeaders()
        End If
        If gblnLDBSelf OrElse gblnLDBAll Then
            If DefaultOrderSettings.mblnIsTblExists = False Then
                DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If
            DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        Else
            If DefaultOrderSettingsSqlite.mblnIsTblExists = False Then
                DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            End If
            DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)

        End If
        Dim blnisExist As Boolean = False
        Dim intExistItemIndex As Short
        ' Token format Id^ExchangeId^MarketId, the same three parts fillScripControls splits back
        ' apart.
        Dim lstrToken As String = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
        Dim intIndex As Short
        If lvwSearchedContracts.Items.Count > 0 Then
            For i As Short = 0 To lvwSearchedContracts.Items.Count - 1
                If lvwSearchedContracts.Items.Item(i).SubItems(0).Text = lstrToken Then
                    blnisExist = True
                    intExistItemIndex = i
                    Exit For
                End If
            Next
        End If
        ' An existing row with the same token is removed before adding, so saving one instrument
        ' twice leaves one row, moved to the end of the list.
        If blnisExist = True Then
            lvwSearchedContracts.Items.RemoveAt(intExistItemIndex)
        End If
        lvwSearchedContracts.Items.Add(lstrToken)

        intIndex = CShort(lvwSearchedContracts.Items.Count - 1)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjSecurity.Symbol)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjSecurity.Series)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjSecurity.Name)
        ' Equity rows leave Instrument Name and Expiry Date blank so the ten cells stay aligned
        ' with the headers.
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add("")
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add("")
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultDQ.Text)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultQty.Text)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultPrc.Text)
        lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultProtPer.Text)

    End Sub

    ''' <summary>
    ''' Contract counterpart of saveNDisplayForEQ. It writes to the store first and only then
    ''' touches the list, so a store failure leaves the list unchanged. Errors are shown as a save
    ''' failure.
    ''' </summary>
    Private Sub saveNDisplayForContract(ByVal lobjContract As ContractBase)
        Try
            If gblnLDBSelf OrElse gblnLDBAll Then
                If DefaultOrderSettings.mblnIsTblExists = False Then
                    DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                End If
                DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            Else
                If DefaultOrderSettingsSqlite.mblnIsTblExists = False Then
                    DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                End If
                DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            End If
            If lvwSearchedContracts.Items.Count = 0 Then
                FillListViewHeaders()
            End If
            ' BeginUpdate/EndUpdate wrap the remove and add so the list repaints once.
            lvwSearchedContracts.BeginUpdate()


            Dim litemResults As New ListViewItem
            Dim lstrToken As String = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            Dim blnisExist As Boolean = False
            Dim intExistItemIndex As Short
            If lvwSearchedContracts.Items.Count > 0 Then
                For i As Short = 0 To lvwSearchedContracts.Items.Count - 1
                    If lvwSearchedContracts.Items.Item(i).SubItems(0).Text = lstrToken Then
                        blnisExist = True
                        intExistItemIndex = i
                        Exit For
                    End If
                Next
            End If
            If blnisExist = True Then
                lvwSearchedContracts.Items.RemoveAt(intExistItemIndex)
            End If
            litemResults.Text = lstrToken
            lvwSearchedContracts.Items.Add(litemResults)
            Dim intIndex As Short = CShort(lvwSearchedContracts.Items.Count - 1)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjContract.Symbol)
            ' Contract rows leave Series and Name blank and fill Instrument Name and Expiry Date
            ' instead.
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add("")
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add("")
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjContract.InstrumentName)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(lobjContract.DisplayExpiryDate)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultDQ.Text)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultQty.Text)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultPrc.Text)
            lvwSearchedContracts.Items.Item(intIndex).SubItems.Add(txtDefaultProtPer.Text)

            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception
            MyMessage.Show("Unable to save order settings. " & ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)

        End Try
    End Sub

    ''' <summary>
    ''' Resolves exchange and market ids from the combos, leaving 0 for a blank combo. It switches
    ''' between the equity panels and the contract panel and loads symbol, company or contract
    ''' choices for that pair from the chosen store. Any market text other than equity, including an
    ''' unrecognised one, shows the contract panel.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim intExchangeId As Integer
        Dim intMarketId As Integer

        Dim blnEQMarket As Boolean = False

        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                If cboExchange.Text.Trim <> "" Then
                    intExchangeId = gobjBusinessLogic.EMS.GetExchangeId(cboExchange)
                End If
                If cboMarket.Text.Trim <> "" Then
                    intMarketId = gobjBusinessLogic.EMS.GetMarketId(cboMarket)
                End If
            End If
        End If

        If cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then
            blnEQMarket = True
            ' Only the equity branch re-enables the series panel, which enabledisablescripctls
            ' does not touch.
            pnlSeries.Enabled = True
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_DERIVATIVE.ToUpper OrElse _
            cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_CURRENCY.ToUpper() OrElse _
            cboMarket.Text.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.ToUpper() Then
            blnEQMarket = False
        End If
        pnlSymbol.Visible = blnEQMarket
        pnlCompanyName.Visible = blnEQMarket
        pnlSeries.Visible = blnEQMarket

        pnlContract.Visible = blnEQMarket = False

        If gblnLDBAll OrElse gblnLDBSelf Then
            ' Symbol choices are reloaded for every market. The expiry dates and first instrument
            ' name are set only for contracts, and the company choices only for equity.
            txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(intExchangeId, intMarketId, "", "", False, False)
            If blnEQMarket = False Then
                ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(CStr(intExchangeId), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            Else
                txtCompanyName.Choices = gobjUtilitySQLScript.GetScriptCompanyName(intExchangeId, intMarketId, "")
            End If
        Else
            If Not gobjBusinessLogic Is Nothing Then
                If Not gobjBusinessLogic.ScriptDetails Is Nothing Then
                    txtSymbol.Choices = gobjBusinessLogic.ScriptDetails.GetScriptSymbols(intExchangeId, intMarketId, "", "", False, False, "", "")
                    If blnEQMarket = False Then
                        ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.ExpiryDates = gobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(CStr(intExchangeId), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.SelectFirstInstrumentName()
                    Else
                        txtCompanyName.Choices = gobjBusinessLogic.ScriptDetails.GetScriptCompanyName(intExchangeId, intMarketId, "")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new exchange clears the old symbol and company choices, and OnExchangesChanged refreshes
    ''' the market combo for it. When the market combo is disabled and already has a value, the
    ''' market handler is called directly so the choices follow the new exchange. The handler never
    ''' reads sender or e, so passing Nothing is fine.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        txtSymbol.Choices = Nothing
        txtCompanyName.Choices = Nothing
        Dim intExchangeId As Integer
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                If cboExchange.Text.Trim <> "" Then
                    intExchangeId = gobjBusinessLogic.EMS.GetExchangeId(cboExchange)
                End If
                gobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
                If cboMarket.Text.Trim <> "" AndAlso cboMarket.Enabled = False Then
                    cboMarket_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the on-screen instrument into the module fields. Equity takes symbol and series and
    ''' blanks every contract field. Contracts take the selector values and convert the display
    ''' expiry to the store's numeric form, but only when an expiry is present.
    ''' </summary>
    Private Sub SetValuesFromControl()
        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text

        If mstrMarket.Trim.ToUpper = Constants.General.SELRANEX_EQUITY.ToUpper Then
            mstrSymbol = txtSymbol.Text
            mstrSeries = txtSeries.Text
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrExpiryDate = ctlContractSelector.ExpiryDate
            If mstrExpiryDate.Trim <> "" Then
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mlngExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                Else
                    mlngExpiryDate = gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                End If
            End If
            mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
    End Sub

    ''' <summary>
    ''' Pushes a contract into the selector. OptionType is written through both OptionType and
    ''' SetOptionType. Nothing is ignored.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As ContractBase)
        If Not pobjContract Is Nothing Then
            ctlContractSelector.InstrumentName = pobjContract.InstrumentName
            ctlContractSelector.Symbol = pobjContract.Symbol
            ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
            ctlContractSelector.DisplayStrikePrice = CStr(pobjContract.DisplayStrikePrice)
            ctlContractSelector.OptionType = pobjContract.OptionType
            ctlContractSelector.SetOptionType = pobjContract.OptionType
        End If
    End Sub


    ''' <summary>
    ''' All checking and saving goes through ValidateValues. Save is enabled only by Add, Edit, or a
    ''' Delete that empties the list.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ValidateValues()
    End Sub

    ''' <summary>
    ''' Builds the ten list columns. Clear removes items as well as columns, so callers must rebuild
    ''' or re-add rows afterwards. The Token column has width 0, so it is hidden, but it holds the
    ''' key used for selection, delete and the duplicate check on save. The three row builders add
    ''' cells in exactly this column order.
    ''' </summary>
    Private Sub FillListViewHeaders()
        Try
            lvwSearchedContracts.BeginUpdate()
            lvwSearchedContracts.Clear()
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .Enabled = True
                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 100, HorizontalAlignment.Left)
                .Columns.Add("Name", 100, HorizontalAlignment.Center)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Default DQ", 100, HorizontalAlignment.Right)
                .Columns.Add("Default QTY", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Prot. %", 100, HorizontalAlignment.Right)
            End With
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the hidden token of the selected row and, when the shared table holds it, loads that
    ''' entry into the value boxes and instrument controls. It then locks both groups so only Edit,
    ''' Add or Delete can follow. A row whose token is not in the table leaves the form as is, and
    ''' any error is swallowed.
    ''' </summary>
    Private Sub lvwSearchedContracts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.SelectedIndexChanged
        If lvwSearchedContracts.SelectedItems.Count > 0 AndAlso Not mobjSripDtls Is Nothing Then
            Try
                Dim lstrKey As String = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text
                If mobjSripDtls.ContainsKey(lstrKey) Then
                    Dim lobjScripOrdDtls As DefaultOrderSettings.structOrdValues
                    lobjScripOrdDtls = mobjSripDtls(lstrKey)

                    txtDefaultDQ.Text = lobjScripOrdDtls.DQ
                    txtDefaultQty.Text = lobjScripOrdDtls.QTY
                    txtDefaultPrc.Text = lobjScripOrdDtls.PRICE
                    txtDefaultProtPer.Text = lobjScripOrdDtls.PROTPER
                    ' The entry's own token, not the row text, is passed for splitting.
                    fillScripControls(lobjScripOrdDtls.token, lobjScripOrdDtls)
                    btnEdit.Enabled = True
                    btnSave.Enabled = False
                    enableDisableValues(False)
                    enabledisablescripctls(False)
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Instrument controls and value boxes are switched separately so Edit can unlock the values
    ''' while the instrument stays fixed.
    ''' </summary>
    Private Sub enabledisablescripctls(ByVal pblnvalue As Boolean)
        cboExchange.Enabled = pblnvalue
        cboMarket.Enabled = pblnvalue
        txtSymbol.Enabled = pblnvalue
        txtCompanyName.Enabled = pblnvalue
        txtSeries.Enabled = pblnvalue
        ctlContractSelector.Enabled = pblnvalue
    End Sub

    Private Sub enableDisableValues(ByVal pblnvalue As Boolean)
        txtDefaultDQ.Enabled = pblnvalue
        txtDefaultQty.Enabled = pblnvalue
        txtDefaultPrc.Enabled = pblnvalue
        txtDefaultProtPer.Enabled = pblnvalue
    End Sub

    Private Sub frmOrdSettingsForScrips_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Escape closes the form with no save. Unsaved edits are dropped.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Unlocks everything for a new entry. Only the value boxes are cleared, so the last shown
    ''' instrument remains as a starting point.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        enabledisablescripctls(True)
        enableDisableValues(True)
        clearControls()
        btnEdit.Enabled = False
        btnSave.Enabled = True
    End Sub

    Private Sub clearControls()
        txtDefaultDQ.Text = ""
        txtDefaultQty.Text = ""
        txtDefaultPrc.Text = ""
        txtDefaultProtPer.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the selected row's setting by its hidden token, opening the table first when needed,
    ''' then rebuilds the list from the shared table. If nothing is left, the form is reset for a
    ''' fresh entry because no row selection will do it. Failures are swallowed without a message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If lvwSearchedContracts.SelectedItems.Count > 0 AndAlso Not mobjSripDtls Is Nothing Then
                Dim lstrKey As String = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text
                If Not lstrKey Is Nothing AndAlso lstrKey.Length > 0 Then
                    If gblnLDBSelf OrElse gblnLDBAll Then
                        If DefaultOrderSettings.mblnIsTblExists = False Then
                            DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                        End If
                        DefaultOrderSettings.deleteOrdsetttingForScrip(gobjUserScreenFieldsConn, lstrKey)
                        displayDetails()
                        If lvwSearchedContracts.Items.Count = 0 Then
                            enabledisablescripctls(True)
                            enableDisableValues(True)
                            clearControls()
                            btnSave.Enabled = True
                        End If
                    Else
                        If DefaultOrderSettingsSqlite.mblnIsTblExists = False Then
                            DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                        End If
                        DefaultOrderSettingsSqlite.deleteOrdsetttingForScrip(gobjSQLLiteUserScreenFieldsCon, lstrKey)
                        displayDetails()
                        If lvwSearchedContracts.Items.Count = 0 Then
                            enabledisablescripctls(True)
                            enableDisableValues(True)
                            clearControls()
                            btnSave.Enabled = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Rejects a protection percent above 100 as it is typed by clearing the box. Non-numeric text
    ''' is left for the other checks.
    ''' </summary>
    Private Sub txtDefaultProtPer_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtPer.KeyUp
        If IsNumeric(txtDefaultProtPer.Text) Then
            If CDbl(txtDefaultProtPer.Text) > 100 Then
                MyMessage.Show("Protection % limit should not be greater than 100%", gstrMyTitle, Me.Text, CustomDialogIcons.CDIcon_Information)
                txtDefaultProtPer.Text = ""
                txtDefaultProtPer.Select()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A chosen company fills the symbol box with the first symbol the store returns for that
    ''' company on the current exchange and market. A blank company clears the symbol, and a lookup
    ''' returning nothing leaves the symbol unchanged.
    ''' </summary>
    Private Sub txtCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompanyName.SelectedIndexChanged
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        Dim lstrSymbols() As String

        If txtCompanyName.Text.Trim.Length = 0 Then
            txtSymbol.Text = ""
            Exit Sub
        End If
        intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        intMarketId = gobjUtilityEMS.GetMarketId(cboMarket.Text)

        If gblnLDBAll = False AndAlso gblnLDBSelf = False Then
            lstrSymbols = _
                gobjUtilityScript.GetScriptSymbols _
                        (gobjUtilityEMS.GetExchangeId(cboExchange.Text), gobjUtilityEMS.GetMarketId(cboMarket.Text), "", txtCompanyName.Text, False, False, "", "")
        Else
            lstrSymbols = gobjUtilitySQLScript.GetScriptSymbols(gobjUtilityEMS.GetExchangeId(cboExchange.Text), _
                    gobjUtilityEMS.GetMarketId(cboMarket.Text), "", txtCompanyName.Text, False, False)
        End If
        If Not lstrSymbols Is Nothing AndAlso lstrSymbols.Length > 0 Then
            txtSymbol.Text = lstrSymbols(0)
        End If


    End Sub

    ''' <summary>
    ''' Clearing the company box by typing runs the selection handler so the symbol is cleared too.
    ''' </summary>
    Private Sub txtCompany_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyName.KeyUp
        If txtCompanyName.Text.Trim = "" Then
            txtCompany_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Leaving a non-empty symbol box runs the symbol handler so the company name follows a typed
    ''' symbol.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Looks up company names for the symbol and, for the equity market only, shows the first one.
    ''' A blank symbol clears the company box.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        Dim lstrCompanyNames() As String
        If txtSymbol.Text.Trim.Length = 0 Then
            txtCompanyName.Text = ""
            Exit Sub
        End If
        intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
        intMarketId = gobjUtilityEMS.GetMarketId(cboMarket.Text)

        If gblnLDBAll = False AndAlso gblnLDBSelf = False Then
            lstrCompanyNames = _
                gobjUtilityScript.GetScriptCompanyName _
                        (intExchangeId, intMarketId, txtSymbol.Text)
        Else
            lstrCompanyNames = _
            gobjUtilitySQLScript.GetScriptCompanyName _
                    (intExchangeId, intMarketId, txtSymbol.Text)
        End If
        If intMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
            ' The current stack text is searched for txtCompany_SelectedIndexChanged. When the
            ' symbol was set by the company handler, the company box is not written back, so the
            ' two handlers cannot keep triggering each other.
            Dim lstckTrace As New System.Diagnostics.StackTrace
            If lstckTrace.ToString().Trim().IndexOf("txtCompany_SelectedIndexChanged") = -1 Then
                If Not lstrCompanyNames Is Nothing AndAlso lstrCompanyNames.Length > 0 Then
                    txtCompanyName.Text = lstrCompanyNames(0)
                End If


            End If
        End If

    End Sub


End Class
