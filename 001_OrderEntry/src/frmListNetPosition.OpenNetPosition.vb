' Drives the net position book form: it opens the book for a contract and filter, decides whether
' the current list can be kept, and reloads rows either from a local database screen or from the
' server over TCP, falling back to a servlet call. OpenNetPosition fills the search control
' scNetPosition and the stored filter values, then calls ListNetPositions. ListNetPosition moves
' the work onto the UI thread, loads the data into ctlInheritedList and ends with FetchStatusData,
' which writes status bar totals taken from the list's last row. GetValue and PopulateScripColl
' read the selected rows through the form's column maps and build a token^exchange^market key.
' OpenMarketWatch uses the collection built by PopulateScripColl to open a market watch window.
Imports Utilities.UtilitiesHelper
Imports Infrastructure.Logger
Imports Utilities.Utility
Imports FasTradeListview
Imports FasTradeNuma
Imports InheritedList
Imports System.Data.DataTableReader
Imports SocketConnection
Imports GUI.Grid
Imports RecordSplitter
Imports SearchControl.SearchControl
Imports Constants
Imports Constants.General

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Returns a value for a logical field name from the selected list row. A value is produced
    ''' only when gobjKeyMapController exists and the base class maps the name to a FormColumnMap;
    ''' otherwise the result stays Nothing. Errors are logged and also leave Nothing.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        GetValue = Nothing
        Dim strDependentColumnName As String = ""
        Dim blnNeedsColumnExtraction As Boolean = False
        Try
            If (pstrName IsNot Nothing) AndAlso (pstrName.Trim.Length > 0) Then
                If gobjKeyMapController IsNot Nothing Then
                    ' The column map turns the logical name into the list's actual column name,
                    ' which is later passed to GetSelectedValue.
                    Dim objFormColumnMap As KeyMaps.FormColumnMap = MyBase.GetValue(pstrName, "")
                    If objFormColumnMap IsNot Nothing Then
                        strDependentColumnName = objFormColumnMap.ActualColumnName
                        blnNeedsColumnExtraction = True
                    End If
                End If
                If blnNeedsColumnExtraction Then
                    Select Case pstrName.Trim.ToUpper
                        ' KEY is built from three recursive GetValue calls. For example, token
                        ' "123", exchange "1" and market "2" give "123^1^2". If any part is blank
                        ' or Nothing, the result stays Nothing.
                        Case KeyMaps.KeyMapConstants.KEY
                            Dim strTok, strExch, strSelranex As String
                            strTok = GetValue(KeyMaps.KeyMapConstants.TOKEN)
                            strExch = GetValue(KeyMaps.KeyMapConstants.EXCHANGE)
                            strSelranex = GetValue(KeyMaps.KeyMapConstants.MARKET)
                            If (strTok IsNot Nothing) AndAlso (strTok.Trim.Length > 0) AndAlso (strExch IsNot Nothing) AndAlso (strExch.Trim.Length > 0) AndAlso (strSelranex IsNot Nothing) AndAlso (strSelranex.Trim.Length > 0) Then
                                GetValue = strTok & "^" & strExch & "^" & strSelranex
                            End If
                        ' For markets above SELRANEX_EQUITY_VALUE the symbol comes from the
                        ' resolved script object. For other markets, if no script is found, or if
                        ' the lookup throws, the raw column value of the selected row is used
                        ' instead.
                        Case "SYMBOL"
                            Try
                                Dim objScrip As Utilities.IScript
                                Dim strMarket As String = GetValue(KeyMaps.KeyMapConstants.MARKET)
                                If strMarket > SELRANEX_EQUITY_VALUE Then
                                    objScrip = gobjUtilityScript.GetScript(GetValue(KeyMaps.KeyMapConstants.EXCHANGE), GetValue(KeyMaps.KeyMapConstants.TOKEN), GetValue(KeyMaps.KeyMapConstants.MARKET))
                                    If objScrip IsNot Nothing Then
                                        GetValue = objScrip.Symbol
                                    End If
                                Else
                                    GetValue = ctlInheritedList.GetSelectedValue(strDependentColumnName)
                                End If
                            Catch ex As Exception
                                GetValue = ctlInheritedList.GetSelectedValue(strDependentColumnName)
                            End Try
                        Case Else
                            GetValue = ctlInheritedList.GetSelectedValue(strDependentColumnName)
                    End Select

                End If
            End If
        Catch ex As Exception
            WriteLog("Error in frmListNetPosition.GetValue : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' FetchStatusData Function for fetching net value and net MTM
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FetchStatusData()
        ' Fills the record count, net value and net MTM+PL panels. Every figure is read from the
        ' last list row, and the record count leaves that row out. Only runs when the list has
        ' rows, and it selects the first row as a side effect. The outer Catch discards any error
        ' without logging it.
        Dim intPosition As Integer
        Dim intBuyValPos, intSellValPos As Integer
        Dim dblBuyVal, dblSellVal As Double
        Dim dblNetValue As Double
        Try
            If ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.Items(0).Selected = True
                ' With 11 rows in the list, this shows "Tot. Recs.= 10", because the last row
                ' holds the totals read below.
                sbarTotal.Text = "Tot. Recs.= " & (ctlInheritedList.GetItemCount() - (1))
                'For Calculation of NetValue
                Try
                    ' Columns are found by header text. A missing column returns a negative index
                    ' and leaves that value at 0.
                    intBuyValPos = ctlInheritedList.GetColumnIndex("B. Val")
                    If intBuyValPos >= 0 Then
                        If ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, intBuyValPos) IsNot Nothing Then
                            dblBuyVal = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, intBuyValPos)
                        End If
                    End If
                    intSellValPos = ctlInheritedList.GetColumnIndex("S. Val")
                    If intSellValPos >= 0 Then
                        If ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, intSellValPos) IsNot Nothing Then
                            dblSellVal = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, intSellValPos)
                        End If
                    End If
                    ' For example, B. Val 1500 and S. Val 1200 give 300, shown as "Net Value =
                    ' 300.0000": four decimals, a leading zero kept, and digit grouping left to
                    ' the default setting.
                    dblNetValue = dblBuyVal - dblSellVal
                    sbpNetValue.Text = "Net Value = " & FormatNumber(dblNetValue, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                Catch ex As Exception
                    WriteLog("Error In Calculating NetValue :" & ex.Message)
                End Try
                ' For Uncalculatable Columns
                'NetMTM+PL 
                intPosition = ctlInheritedList.GetColumnIndex(KeyMaps.KeyMapConstants.MTMPL)
                ' The MTM+PL figure is not calculated here. The text of the last row's cell is
                ' appended as it stands.
                If intPosition >= 0 Then
                    sbpNetMTM.Text = "Net MTM+PL =" & ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, intPosition)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Open MarketWatch From Allocation"
    ''' <summary>
    ''' Opens a "Net Position" market watch for the selected rows. A window is created only when the
    ''' list has rows and at least one selected row resolves to a script. The search arguments and
    ''' the window are kept in the module fields mobjSearchEventArg and mobjTempMW.
    ''' </summary>
    Private Sub OpenMarketWatch()
        If ctlInheritedList.GetItemCount() > 0 Then
            PopulateScripColl()
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Net Position", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds mobjScripColl from the selected rows. The exchange, market and token arrays are
    ''' read column by column and indexed together, so position i in each array belongs to the same
    ''' row. A new, empty collection is assigned before validation, so an early return leaves
    ''' OpenMarketWatch with nothing to open.
    ''' </summary>
    Private Sub PopulateScripColl()
        Dim llngTokenAdded As New ArrayList
        Dim lobjExch As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim lobjMarket As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim objScrip As Utilities.IScript
        Dim lobjToken As String() = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim strKey, strExch, strSelranex, strTok As String
        mobjScripColl = New Utilities.ScriptCollection
        '''''Check if Columns are selected or not.
        If ((Not lobjExch(0) Is Nothing) AndAlso (Not lobjMarket(0) Is Nothing) AndAlso (Not lobjToken(0) Is Nothing)) = False Then
            ' A Nothing first entry in any of the three arrays means that column is not shown in
            ' the list, so the user is told to add it.
            MessageBox_Show(Me, "Please select Exchange,Market and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Return
        End If

        For lintCount As Integer = 0 To lobjExch.Length - 1 'It will take length from any array, coz All have same length
            ' Rows with a blank exchange, market or token are skipped rather than looked up.
            If lobjExch(lintCount).Trim.Length > 0 AndAlso lobjMarket(lintCount).Trim.Length > 0 AndAlso lobjToken(lintCount).Trim.Length > 0 Then
                strExch = lobjExch(lintCount)
                strSelranex = lobjMarket(lintCount)
                strTok = lobjToken(lintCount)
                strKey = strTok & "^" & strExch & "^" & strSelranex
                ' Duplicates are removed by the composite key. Two selected rows with the same
                ' token, exchange and market add one script, and a key whose script lookup returns
                ' Nothing is still recorded, so it is not tried again.
                If llngTokenAdded.Contains(strKey) = False Then
                    llngTokenAdded.Add(strKey)
                    objScrip = gobjUtilityScript.GetScript(strExch, strTok, strSelranex)
                    If objScrip IsNot Nothing Then
                        mobjScripColl.Add(objScrip)
                    End If
                End If
            End If
        Next
    End Sub
#End Region

#Region "Refresh"

    ''' <summary>
    ''' Handles the reset screen for multiconnection disconnect
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleNetPositionRefreshAfterPartialDownload()
        ' Called when a partial download finishes. BeginInvoke posts the refresh to the UI thread
        ' and returns at once without waiting for it.
        Try
            Dim objDelegate As New RefreshBook(AddressOf RefreshNetPosition)
            Me.BeginInvoke(objDelegate)
        Catch ex As Exception
            WriteLog("Error in HandleNetPositionRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Triggers the refresh functionality of the screen against the current filter
    ''' </summary>
    ''' <remarks>do not make the usage of the screen refresh from elsewhere. This is for multi-connection only</remarks>
    Private Sub RefreshNetPosition()
        ' Reloads using the search control's current values with the account prefix applied, and
        ' with no user, exchange, token or record helper restriction.
        ListNetPositions(True, True, "", "", "", Nothing, "")
    End Sub
#End Region

#Region " List Net Positions "

    ''' <summary>
    ''' Opens or reuses the book for a contract or filter. Exchange, market and segment "0" mean
    ''' ALL. When a contract is given and still matches the stored filter, the existing rows are
    ''' only redisplayed. Otherwise the list is cleared, the search control and stored parameters
    ''' are rebuilt from the arguments, and ListNetPositions is called without re-reading the
    ''' control. In both cases the form is then registered in the popup collections.
    ''' </summary>
    Public Overloads Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                         ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                         ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                         ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
                         ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                         ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
                         ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                         ByVal pstrStatus As String)
        Dim objScrip As Utilities.IScript = Nothing

        ' A script is looked up only when exchange, token and market are all non-zero. The AndAlso
        ' short-circuits, so an exchange of "0" stops evaluation before the token is converted.
        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            objScrip = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
        End If

        ' A Nothing script always takes the rebuild path, for example when the keyboard overload
        ' passes "0" for everything.
        If (objScrip Is Nothing OrElse HasScripSelectionChanged(objScrip) = True) Then
            ctlInheritedList.ClearObjects()
            scNetPosition.SelectedDisplayExpiryDate = ""
            scNetPosition.SelectedDisplayStrikePrice = ""
            scNetPosition.SelectedOptionType = ""
            If pstrExchangeId = "0" Then
                scNetPosition.selectedExchange = "ALL"
            Else : scNetPosition.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If
            If pstrMarketId = "0" Then
                scNetPosition.selectedMarket = "ALL"
            Else : scNetPosition.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If
            If pstrSegmentId = "0" Then
                scNetPosition.selectedSegment = "ALL"
            Else : scNetPosition.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If
            ' The strike values "-0.01" and "-1" are never copied into the displayed strike, so
            ' that field stays blank.
            If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then scNetPosition.SelectedDisplayStrikePrice = pstrStrikePrice
            scNetPosition.LoginDetails = gobjUtilityLoginDetails

            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""
            scNetPosition.SelectedAccount = pstrBackOfficeId
            ' When no account is given, the login account prefix becomes the selected account if
            ' it is non-blank. When an account is given, it is read back from the control so that
            ' the value passed on below matches what the control holds.
            If pstrBackOfficeId.Trim.Length = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then scNetPosition.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            Else : pstrBackOfficeId = scNetPosition.SelectedAccount
            End If

            '''Set to else if is Not Spread Contract
            If objScrip IsNot Nothing AndAlso pstrMarketId > 1 AndAlso (DirectCast(objScrip, Utilities.ContractBase)).IsSpreadContract = True Then
                ' For a spread contract, the token, symbol, series and every contract detail
                ' filter are blanked. The request is therefore not narrowed to the fields of that
                ' one contract.
                pstrToken = ""
                pstrSymbol = ""
                pstrSeries = ""
                SetSymbol = ""
                SetSeries = ""
                scNetPosition.SelectedDisplayExpiryDate = ""
                scNetPosition.SelectedDisplayStrikePrice = ""
                scNetPosition.SelectedOptionType = ""
                scNetPosition.SelectedSecurityType = ""
                scNetPosition.SelectedRepoSymbol = ""
                scNetPosition.SelectedSettlementType = ""
                scNetPosition.SelectedRepoType = ""
                scNetPosition.SelectedRepoTenure = ""
                scNetPosition.SelectedMaturityDate = ""
            Else
                ' Repo contracts take security type, repo symbol, settlement type,
                ' transferability, tenure and maturity from the BSEREPOContract. The plain symbol
                ' field is cleared.
                If pstrMarketId = SELRANEX_REPO_VALUE Then
                    If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                        Dim objRepoScrip As Utilities.BSEREPOContract
                        objRepoScrip = DirectCast(objScrip, Utilities.BSEREPOContract)
                        If objRepoScrip IsNot Nothing Then
                            scNetPosition.SelectedSymbol = ""
                            scNetPosition.SelectedSecurityType = objRepoScrip.SecurityType
                            scNetPosition.SelectedRepoSymbol = pstrSymbol
                            scNetPosition.SelectedSettlementType = objRepoScrip.SettlementType
                            scNetPosition.SelectedRepoType = objRepoScrip.Transferable
                            scNetPosition.SelectedRepoTenure = objRepoScrip.RepoTenure
                            scNetPosition.SelectedMaturityDate = objRepoScrip.DisplayMaturityDate
                        End If
                    End If
                Else
                    SetSymbol = pstrSymbol
                    SetSeries = pstrSeries
                    ' For markets above 1 with a resolved contract, expiry, option type and strike
                    ' are taken from the contract, and the blocked strike values are still
                    ' skipped.
                    If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                        Dim objContract As Utilities.ContractBase
                        objContract = DirectCast(objScrip, Utilities.ContractBase)
                        If objContract IsNot Nothing Then
                            scNetPosition.SelectedDisplayExpiryDate = objContract.DisplayExpiryDate
                            scNetPosition.SelectedOptionType = objContract.OptionType
                            If objContract.DisplayStrikePrice <> "-0.01" AndAlso objContract.DisplayStrikePrice <> "-1" Then scNetPosition.SelectedDisplayStrikePrice = objContract.DisplayStrikePrice
                        End If
                    End If
                End If
            End If

            ' The repo call puts security type, repo type, maturity, tenure and settlement type
            ' into the slots the other call uses for series, instrument type, expiry, strike and
            ' option type.
            If pstrMarketId = SELRANEX_REPO_VALUE Then
                SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, scNetPosition.SelectedSecurityType, scNetPosition.SelectedRepoType, scNetPosition.SelectedMaturityDate, _
                                         scNetPosition.SelectedRepoTenure, scNetPosition.SelectedSettlementType, _
                                          pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, False, False, False, "")
            Else
                SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, _
               pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, False, False, False, "")
            End If

            Me.Visible = True
            Me.Invalidate()
            ' False makes ListNetPositions keep the values just stored instead of re-reading them
            ' from the search control.
            ListNetPositions(False)
        Else
            Me.Visible = True
            Me.Invalidate()
            Me.Activate()
            ctlInheritedList.Refresh()
        End If
        ' Removing the form before adding it keeps one entry and moves it to the end of the switch
        ' collection. The popup collection is keyed by form name, so its entry is replaced in the
        ' same way.
        If (Not gfrmSwitchPopupWinColl Is Nothing) Then
            If gfrmSwitchPopupWinColl.Contains(DirectCast(Me, GUI.cmpForm)) Then
                gfrmSwitchPopupWinColl.Remove(DirectCast(Me, GUI.cmpForm))
            End If
            gfrmSwitchPopupWinColl.Add(DirectCast(Me, GUI.cmpForm))
        End If
        If (Not gfrmPopupWinColl Is Nothing) Then
            If gfrmPopupWinColl.Contains(Me.Name) Then
                gfrmPopupWinColl.Remove(Me.Name)
            End If
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
    End Sub

    ''' <summary>
    ''' The key event is not used. The book opens with all exchanges, markets and segments and no
    ''' contract, so the list is always rebuilt.
    ''' </summary>
    Public Overloads Sub OpenNetPosition(ByVal pobjEvents As KeyEventArgs)

        Me.OpenNetPosition("", "0", "0", "0", "", "", "", "", "", "", _
                        "", _
                            "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' Returns True when the given contract falls outside the current filter, so the list must be
    ''' rebuilt. Filter indexes as used here: 0 exchange, 2 symbol, 3 expiry, 4 strike, 5 segment, 6
    ''' market, 7 option type. Any exception, including mstrFilterParam not yet set, returns True.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As Utilities.IScript) As Boolean
        ' The exchange and market names are resolved before the Try, so a Nothing script raises an
        ' exception to the caller instead of returning True.
        Dim blnReturn As Boolean = False
        Dim strExchString As String = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
        Dim strMarketName As String = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)
        Dim objContract As Utilities.ContractBase
        Try
            ' With exchange, market and symbol filters all blank, there is nothing to compare
            ' against, so a rebuild is requested.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                blnReturn = True
            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso pobjIScrip IsNot Nothing Then
                blnReturn = True
            ElseIf mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso strExchString <> mstrFilterParam(0).Trim.ToUpper Then
                blnReturn = True
            ElseIf mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso pobjIScrip IsNot Nothing Then
                If pobjIScrip.MarketId = SELRANEX_COMMODITIES_VALUE Then
                    If pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        blnReturn = True
                    End If
                Else
                    If pobjIScrip.Symbol.Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        blnReturn = True
                    End If
                End If
            End If

            ' This second chain runs whatever the first one decided. It can only set the result to
            ' True, never clear it. A blank symbol filter with a contract that has a symbol counts
            ' as changed.
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then
                blnReturn = True
            ElseIf mstrFilterParam(6) IsNot Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso strMarketName.Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                blnReturn = True
            ElseIf pobjIScrip.MarketId > SELRANEX_EQUITY_VALUE Then
                objContract = DirectCast(pobjIScrip, Utilities.ContractBase)
                If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                    If objContract.DisplayExpiryDate.Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                        blnReturn = True
                    End If
                End If
                If mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 Then
                    ' The contract's segment is derived from its instrument name and compared by
                    ' name with the segment filter, unless the filter is ALL.
                    If UCase(mstrFilterParam(5)) <> "ALL" AndAlso _
                        gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, "N")).ToString.Trim.ToUpper <> mstrFilterParam(5).Trim.ToUpper Then
                        blnReturn = True
                    End If
                End If
                If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 Then
                    If IsNumeric(mstrFilterParam(4)) = True Then
                        ' A non-numeric strike filter is ignored. Otherwise the comparison is
                        ' numeric after conversion, so "100.00" and "100" count as equal.
                        If objContract.DisplayStrikePrice.ToString.Trim.ToUpper <> CType(mstrFilterParam(4).Trim.ToUpper, Decimal) Then
                            blnReturn = True
                        End If
                    End If
                End If
                If mstrFilterParam(7) IsNot Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 Then
                    ' Only the first character of the option type is compared. A filter "CE"
                    ' accepts any contract whose option type starts with "C".
                    If Not String.IsNullOrWhiteSpace(objContract.OptionType) AndAlso mstrFilterParam(7).Trim.StartsWith(objContract.OptionType.ToCharArray()(0)) = False Then
                        blnReturn = True
                    End If
                End If

            End If
            HasScripSelectionChanged = blnReturn
        Catch ex As Exception
            WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
            ' On error the list is rebuilt for the selected contract.
            Return True
        End Try
    End Function

#End Region

#Region "Servelet"

#Region " Sets the prefix selected client "

    ''' <summary>
    ''' Replaces the selected account with the login account prefix only when asked to and when that
    ''' prefix is non-blank. An empty prefix leaves the current account unchanged.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then scNetPosition.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
    End Sub

#End Region

#Region "Call the Requested procedures"

    ''' <summary>
    ''' Entry point with optional arguments that forwards everything to ListNetPosition unchanged.
    ''' </summary>
    Public Sub ListNetPositions(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
    End Sub

    Public Sub ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)

        ' When called off the UI thread, the call is posted back to this method and the caller
        ' polls every 5 ms until it completes. The caller is blocked until the UI thread has run
        ' the load.
        If Me.InvokeRequired Then
            Dim objResult As System.IAsyncResult
            objResult = Me.BeginInvoke(New del_ListNetPosition(AddressOf Me.ListNetPosition), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData})
            While Not objResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objResult)
        Else
            Dim blnLocalDatabase As Boolean = False
            Dim lintMsgID As Long
            Dim lstrData As String = ""

            SetPrefix(pblnSetPrefix)
            mblnIsServletRefresh = True
            ' FetchFromLocalDatabase chooses the data source. False selects the server path below;
            ' True builds the rows from the local screen database.
            blnLocalDatabase = FetchFromLocalDatabase(lintMsgID, lstrData)
            If blnLocalDatabase = False Then
                Try
                    mblnIsColResized = True
                    ' The search control is re-read when the caller asks for it or passes a user
                    ' id, so that the stored parameters match the request.
                    If pblnGetValuesFromControl OrElse pstrUsID.Length > 0 Then
                        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                    End If
                    ' When books go over TCP, the servlet is used only if QueryServerOverTCP
                    ' returns False. In both branches the servlet receives user, exchange and
                    ' token joined with "^".
                    If gblnBooksOverTCP Then
                        Dim objFilterParam As RequestBookFilterParameters = GetRequestBookFilterParameters()
                        If QueryServerOverTCP(objFilterParam) Then

                        Else
                            GetDataByCallingServlet(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                        End If
                    Else
                        GetDataByCallingServlet(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                    End If

                Catch ex As Exception
                    WriteLog("Error in ListNetPosition for server side " & ex.Message)
                End Try
            Else
                ' SyncLock Me serializes local database loads for this form instance.
                SyncLock Me
                    Try
                        mblnIsColResized = True
                        ' One-time setup. The Nothing check ensures the database and column-resize
                        ' handlers are attached only once, so repeated refreshes do not add
                        ' duplicate handlers.
                        If mobjNetPositionScreen Is Nothing Then
                            mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, GetRecordTypeFilter(), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
                            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            PopulateNetPosColMap()
                            mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
                            LDB.NetPositions.mstrAppPath = Application.StartupPath
                            LDB.NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, GetRecordTypeFilter, False)
                        End If
                        If pblnGetValuesFromControl Then SetValueParametersFromControl("", "", "")
                        ' The order matters. The header data is processed into FullData and loaded
                        ' into the list before the open and close messages, column widths and
                        ' hidden columns are handled. FetchStatusData comes last because it reads
                        ' the rows just loaded.
                        mobjNetPositionScreen.ProcessHeaderData(GetWhereClause(pstrUsID, pstrExch, pstrToken), pobjRecordHelper)
                        lstrData = mobjNetPositionScreen.FullData
                        ctlInheritedList.SetMessage(lstrData)
                        SendCloseMessage()
                        SendOpenMessage()
                        RefreshColumnWidths()
                        HideColumnsForCFBFSD()
                        FetchStatusData()
                    Catch ex As Exception
                        WriteLog("Error in frmListNetPosition.ListNetPosition : " & ex.Message)
                    Finally
                        ' Clears the refresh flag even when loading fails. The server branch does
                        ' not clear it here.
                        mblnIsServletRefresh = False
                    End Try
                    Me.Cursor = Cursors.Default
                End SyncLock
            End If

            'Jugaad for setting focus on first record,this will navigate here only when book is
            'not containing any search panel to bring focus on selected scrip in books screen   

            If gblnDefaultOpenSearchPanelInBooks = False AndAlso pobjRecordHelper Is Nothing AndAlso ctlInheritedList.GetItemCount() > 0 Then
                ctlInheritedList.Focus()
            End If
        End If
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Builds the TCP request from mstrValueParameters, so it reflects the last
    ''' SetValueParametersFromControl call. The index order differs from the field order: 1 market,
    ''' 2 segment, 3 symbol, 4 series, 5 intraday, 6 instrument type, 7 option type, 8 back office
    ''' id, 9 group, 10 aggregate, 11 token, 12 to 14 brought forward, carry forward and day
    ''' position, and 16 strike. Index 15 is not read.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As RequestBookFilterParameters
        Dim objFilterParam As New RequestBookFilterParameters
        objFilterParam.RequestScreenID = ScreenConstants.SCREEN_LIST_NETPOSITION
        objFilterParam.Exchange = mstrValueParameters(0)
        objFilterParam.Segment = mstrValueParameters(2)
        objFilterParam.Symbol = mstrValueParameters(3)
        objFilterParam.Market = mstrValueParameters(1)
        objFilterParam.Series = mstrValueParameters(4)
        objFilterParam.InstrumentType = mstrValueParameters(6)
        objFilterParam.OptionType = mstrValueParameters(7)
        objFilterParam.SelectedBackOfficeID = mstrValueParameters(8)
        ' The administrator user id always comes from the login details, not from the stored
        ' parameters.
        objFilterParam.AdminUsID = CStr(gobjUtilityLoginDetails.UserId)
        objFilterParam.IntraDay = mstrValueParameters(5)
        objFilterParam.Group = mstrValueParameters(9)
        objFilterParam.Aggregate = mstrValueParameters(10)
        objFilterParam.Token = mstrValueParameters(11)
        objFilterParam.StrikePrice = mstrValueParameters(16)
        objFilterParam.BroughtForward = mstrValueParameters(12)
        objFilterParam.CarryForward = mstrValueParameters(13)
        objFilterParam.DaysPosition = mstrValueParameters(14)
        objFilterParam.CompressionMode = SocketCompressionType
        Return objFilterParam
    End Function
End Class
