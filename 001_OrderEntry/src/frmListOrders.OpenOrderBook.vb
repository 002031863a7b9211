' Opens the order book window for one contract or filter set by pushing the given exchange,
' market, segment, symbol and account into the search control, storing them as order-book (and, if
' chosen, trade-book) parameters and then listing orders. The overload with a time window reloads
' on every call. The other first asks HasScripSelectionChanged whether the requested contract
' differs from the filter held in mstrFilterParam, and if not it only brings the window back. For
' the repo market the looked-up contract is read as a BSEREPOContract whose repo fields replace
' the symbol, while other markets read it as a ContractBase for expiry, option type and strike.
' Both overloads end by putting the form back into the two global popup collections.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports CommonDialog.CSCommonDialog
Imports System.Security.Permissions
Imports ExportData.ExportHelper
Imports FasTradeListview
Imports Utilities
Imports Constants
Imports KeyMaps
Imports Infrastructure


Partial Public Class frmListOrders
    Inherits GUI.cmpForm

    'Changes done for the rechkin sort filter issue .if the user again give the rechkin button no impact


#Region " Order Book "

    ''' <summary>
    ''' Overload that always rebuilds the search selection and relists, and passes a from/to time
    ''' window. The expiry, strike and option type that are sent on come from the search control
    ''' after the contract lookup below, not from the matching parameters.
    ''' </summary>
    Public Overloads Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                       ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                       ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                                       ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                       ByVal pstrStatus As String, ByVal pobjStartTime As DateTime, ByVal pobjEndTime As DateTime)

        Dim lstrFromTime As String
        Dim lstrToTime As String

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        ' An id of "0" stands for no choice and is shown as "ALL". Any other id is turned into its
        ' display name by gobjUtilityEMS, and the market and segment below follow the same rule.
        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = "ALL"
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = "ALL"
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ctlSearchControl.SelectedSymbol = pstrSymbol
        ' Clears the derivative fields first so values from an earlier contract stay out when the
        ' lookup below is skipped or finds nothing.
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""

        'DESPARATELY TRYING TO GET EXPIRY DATA AND OTION TYPE INTO SEARCH SELECTED SO THAT CAN BE USED IN LISTRAWORDER()

        If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then
            ' The string ids are compared with numbers by implicit conversion, so "0" fails the
            ' test and no lookup is made for an "ALL" selection; a non-numeric id would throw
            ' here.
            If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                Dim lobjContract As BSEREPOContract
                ' The script is assigned to a BSEREPOContract, and its repo fields are copied into
                ' the search control. The plain symbol is cleared and moved to SelectedRepoSymbol,
                ' so the repo filter fields are used in place of the symbol.
                lobjContract = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)

                If lobjContract IsNot Nothing Then
                    ctlSearchControl.SelectedSymbol = ""
                    ctlSearchControl.SelectedSecurityType = lobjContract.SecurityType
                    ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                    ctlSearchControl.SelectedSettlementType = lobjContract.SettlementType
                    ctlSearchControl.SelectedRepoType = lobjContract.Transferable
                    ctlSearchControl.SelectedRepoTenure = lobjContract.RepoTenure
                    ctlSearchControl.SelectedMaturityDate = lobjContract.DisplayMaturityDate

                End If

            End If

        Else
            ' Other markets also need a market id above 1. With market 0 or 1 no contract is read,
            ' and expiry, strike and option type stay blank.
            If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                Dim lobjContract As ContractBase
                lobjContract = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)

                If lobjContract IsNot Nothing Then
                    ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                    ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                    ' A strike of "-0.01" or "-1" is not copied, so for such a contract
                    ' SelectedDisplayStrikePrice keeps the "" set above.
                    If lobjContract.DisplayStrikePrice <> "-0.01" AndAlso lobjContract.DisplayStrikePrice <> "-1" Then ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Nothing or whitespace becomes "", so the Trim calls below never run on Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        ' With no account given, the login back-office prefix is used if it is non-blank.
        ' Otherwise the account is read back from the search control, so whatever the control's
        ' setter stored is what goes on.
        If pstrBackOfficeId.Trim().Length() = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Both ends of the window are formatted on a 24-hour clock as "yyyy-MM-dd HH:mm:ss" before
        ' they are stored with the order-book values.
        lstrFromTime = pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss")
        lstrToTime = pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss")
        ' For repo, the repo fields from the search control take the series, instrument, expiry,
        ' strike and option slots of SetOrderBookValues. Other markets pass series, instrument
        ' type and the contract's expiry, strike and option type there.
        If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then

            SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, _
                               ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                               pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedRepoLongExpiryDate, Nothing, lstrFromTime, lstrToTime)
        Else
            SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                               ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, lstrFromTime, lstrToTime)
        End If

        ' Trade-book parameters are stored only when the combined book is ticked, and they get an
        ' empty last argument instead of the time window.
        If chkShowCombinedBook.Checked = True Then
            SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                               ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "")
        End If

        visible = True
        Me.Invalidate()
        ' Lists orders with blank extra filters, so the rows come from the values just stored by
        ' SetOrderBookValues.
        ListOrder(False, False, "", "", "", "", "", "", Nothing)

        ' Removing before adding leaves the form in the switch collection once, at its end,
        ' however often the book is reopened.
        If Not gfrmSwitchPopupWinColl Is Nothing Then

            If gfrmSwitchPopupWinColl.Contains(Me) Then

                gfrmSwitchPopupWinColl.Remove(Me)
            End If

            gfrmSwitchPopupWinColl.Add(Me)
        End If

        ' This collection is keyed by form name, so the old entry is removed before Add and
        ' reopening replaces it rather than adding a second one under the same name.
        If gfrmPopupWinColl IsNot Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) = True Then
                gfrmPopupWinColl.Remove(Me.Name)
            End If
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
    End Sub

    ''' <summary>
    ''' Overload without a time window. It relists only when there is no contract or the contract
    ''' differs from the current filter; otherwise it keeps the rows already shown.
    ''' </summary>
    Public Overloads Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                  ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                  ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                                  ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                  ByVal pstrStatus As String)

        Dim lobjScrip As IScript = Nothing
        Dim lblnScripHasChanged As Boolean
        ' The contract is looked up only when exchange, token and market are all non-zero.
        ' Otherwise lobjScrip stays Nothing, which sends control into the reload branch below.
        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            lobjScrip = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
        End If
        lblnScripHasChanged = HasScripSelectionChanged(lobjScrip)

        If lobjScrip Is Nothing OrElse lblnScripHasChanged = True Then

            ' if User search with no filters In that case the symbol,series,exchangeid,marketid and segment and symbol all have null so condition added.

            Logger.WriteLog("OpenOrderBook Scrip has changed")

            ' Empties the list before the filter is rebuilt so rows from the previous selection
            ' are not shown with the new one.
            ctlInheritedList.ClearObjects()

            SetSymbol = pstrSymbol
            SetSeries = pstrSeries

            If pstrExchangeId = "0" Then
                ctlSearchControl.selectedExchange = "ALL"
            Else
                ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If

            If pstrMarketId = "0" Then
                ctlSearchControl.selectedMarket = "ALL"
            Else
                ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If

            If pstrSegmentId = "0" Then
                ctlSearchControl.selectedSegment = "ALL"
            Else
                ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If

            ctlSearchControl.SelectedSymbol = pstrSymbol
            ctlSearchControl.SelectedDisplayExpiryDate = ""
            ctlSearchControl.SelectedDisplayStrikePrice = ""
            ctlSearchControl.SelectedOptionType = ""

            'DESPARATELY TRYING TO GET EXPIRY DATA AND OTION TYPE INTO SEARCH SELECTED SO THAT CAN BE USED IN LISTRAWORDER()

            If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                    Dim lobjContract As BSEREPOContract
                    ' The implicit conversion needs the script to be a BSEREPOContract, because
                    ' the repo fields are read from it as in the first overload.
                    lobjContract = lobjScrip

                    If lobjContract IsNot Nothing Then
                        ctlSearchControl.SelectedSymbol = ""
                        ctlSearchControl.SelectedSecurityType = lobjContract.SecurityType
                        ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                        ctlSearchControl.SelectedSettlementType = lobjContract.SettlementType
                        ctlSearchControl.SelectedRepoType = lobjContract.Transferable
                        ctlSearchControl.SelectedRepoTenure = lobjContract.RepoTenure
                        ctlSearchControl.SelectedMaturityDate = lobjContract.DisplayMaturityDate
                    End If
                End If
            Else
                If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                    Dim lobjContract As ContractBase
                    lobjContract = lobjScrip

                    If lobjContract IsNot Nothing Then
                        ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                        ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                        If lobjContract.DisplayStrikePrice <> "-0.01" AndAlso lobjContract.DisplayStrikePrice <> "-1" Then ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                    End If
                End If
            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then
                pstrBackOfficeId = ""
            End If
            ctlSearchControl.SelectedAccount = pstrBackOfficeId

            If pstrBackOfficeId.Trim().Length() = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then
                    ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = ctlSearchControl.SelectedAccount
            End If


            ' A blank status takes the one selected in the status list.
            If pstrStatus = "" Then pstrStatus = mStrStatus(cboStatus.SelectedIndex, 0)
            If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then
                SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, _
                                   ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                                   pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedRepoLongExpiryDate, Nothing, "", "")
            Else
                ' This overload passes empty strings for the from and to times.
                SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                                   ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "")
            End If

            If chkShowCombinedBook.Checked = True Then
                SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                                   ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "")
            End If

            visible = True
            ' Only the reload path calls BringToFront; the other path uses Activate.
            BringToFront()
            Me.Invalidate()
            ListOrder(False, False, "", "", "", "", "", "", Nothing)
        Else
            ' Same contract as the current filter, so nothing is queried: the window is shown and
            ' activated, and focus goes to the list with its existing rows.
            visible = True
            Me.Activate()
            Me.Invalidate()
            Me.ctlInheritedList.Focus()
        End If

        If Not gfrmSwitchPopupWinColl Is Nothing Then

            If gfrmSwitchPopupWinColl.Contains(Me) Then

                gfrmSwitchPopupWinColl.Remove(Me)
            End If

            gfrmSwitchPopupWinColl.Add(Me)
        End If

        If gfrmPopupWinColl IsNot Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) = True Then
                gfrmPopupWinColl.Remove(Me.Name)
            End If
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
    End Sub
    ''' <summary>
    ''' Compares the script with the filter in mstrFilterParam, where index 0 is matched to the
    ''' exchange name, 6 to the market name, 2 to the symbol, 3 to the expiry, 5 to the segment, 4
    ''' to the strike or repo tenure and 7 to the option or settlement type. True means the book
    ''' must be reloaded.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As IScript) As Boolean

        Dim lblnFlag As Boolean = False
        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""
        ' With no script, exchange and market names stay "", so any exchange or market filter
        ' other than ALL counts as changed below.
        If pobjIScrip IsNot Nothing Then
            lstrExchange = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
            lstrMarket = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)
        End If

        Try
            ' No exchange, market or symbol filter yet, so the book counts as changed.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                lblnFlag = True
            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim().Length = 0 AndAlso pobjIScrip IsNot Nothing Then
                lblnFlag = True
            ElseIf mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso lstrExchange <> mstrFilterParam(0).Trim.ToUpper Then

                lblnFlag = True
            ElseIf mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso pobjIScrip IsNot Nothing Then
                ' Symbol test by market: commodities and non-spread contracts above equity need an
                ' exact symbol match, and spreads compare Name instead. The rest need only contain
                ' the filter, so filter "ABC" matches symbol "ABCD" and leaves the flag False.
                If pobjIScrip.MarketId = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                    If pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        lblnFlag = True
                    End If
                ElseIf pobjIScrip.MarketId > Constants.General.SELRANEX_EQUITY_VALUE AndAlso CType(pobjIScrip, ContractBase).IsSpreadContract = False Then
                    If pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        lblnFlag = True
                    End If
                ElseIf pobjIScrip.MarketId > Constants.General.SELRANEX_EQUITY_VALUE AndAlso CType(pobjIScrip, ContractBase).IsSpreadContract = True AndAlso pobjIScrip.Name.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                    lblnFlag = True
                Else
                    If pobjIScrip.Symbol.Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        lblnFlag = True
                    End If
                End If
            End If


            ' This second chain runs whatever the first one set, and like every check below it can
            ' only turn the flag True, never back to False. A blank symbol filter with a contract
            ' that has a symbol counts as changed.
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso pobjIScrip IsNot Nothing AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then
                lblnFlag = True
            ElseIf mstrFilterParam(6) IsNot Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso lstrMarket.Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                lblnFlag = True
            ElseIf pobjIScrip IsNot Nothing AndAlso pobjIScrip.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim lstrTemp As String
                If pobjIScrip.MarketId = Constants.General.SELRANEX_REPO_VALUE Then
                    Dim lobjContract As BSEREPOContract = pobjIScrip
                    If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                        ' The empty If branch means a match leaves the flag as it is; only a
                        ' differing expiry sets it.
                        If lobjContract.DisplayExpiryDate.Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                        Else
                            lblnFlag = True
                        End If
                    End If
                    If mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" Then
                        ' The segment is derived from the instrument name through the "N" lookup,
                        ' and its display string is compared with the filter.
                        lstrTemp = gobjUtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, "N")
                        If gobjUtilityEMS.GetSegmentString(lstrTemp).ToString.Trim.ToUpper = mstrFilterParam(5).Trim.ToUpper Then
                        Else
                            lblnFlag = True
                        End If
                    End If

                    ' The comparison is numeric after conversion, so filter "7.0" matches a tenure
                    ' of 7. A non-numeric filter skips the check.
                    If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) AndAlso lobjContract.RepoTenure.ToString.Trim.ToUpper <> CDec(mstrFilterParam(4).Trim.ToUpper) Then
                        lblnFlag = True
                    End If
                    ' Only the first character of the settlement type is tested against the start
                    ' of the filter. Type "AB" matches filter "A" or "AB", and a blank type skips
                    ' the check.
                    If mstrFilterParam(7) IsNot Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjContract.SettlementType) _
                        AndAlso mstrFilterParam(7).Trim.StartsWith(lobjContract.SettlementType.ToCharArray()(0)) = False Then
                        lblnFlag = True
                    End If

                Else
                    Dim lobjContract As ContractBase = pobjIScrip
                    If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                        If lobjContract.DisplayExpiryDate.Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                        Else
                            lblnFlag = True
                        End If
                    End If
                    If mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" Then
                        lstrTemp = gobjUtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, "N")
                        If gobjUtilityEMS.GetSegmentString(lstrTemp).ToString.Trim.ToUpper = mstrFilterParam(5).Trim.ToUpper Then
                        Else : lblnFlag = True
                        End If
                    End If

                    If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) Then
                        ' Strike is compared numerically in the same way, so filter "100.00"
                        ' matches a display strike of "100".
                        If lobjContract.DisplayStrikePrice.ToString.Trim.ToUpper = CDec(mstrFilterParam(4).Trim.ToUpper) Then
                        Else : lblnFlag = True
                        End If
                    End If
                    ' As with settlement type, only the option type's first character has to start
                    ' the filter, and a blank option type skips the check.
                    If mstrFilterParam(7) IsNot Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjContract.OptionType) _
                        AndAlso mstrFilterParam(7).Trim.StartsWith(lobjContract.OptionType.ToCharArray()(0)) = False Then
                        lblnFlag = True
                    End If
                End If
            End If
            Return lblnFlag
        Catch ex As Exception
            ' The exception message is logged under this method's name, and control then falls
            ' through to the return after the Try block.
            Infrastructure.Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
        End Try
        ' Any exception lands here, including indexing an unfilled mstrFilterParam or a failed
        ' contract cast, and means "changed". OpenOrderBook then reloads the list for the new
        ' contract.
        Return True        ' if by chance any exception occurred i will treat as Scrip changed, so the list is queried again for the selected contract.

    End Function


#End Region



End Class
