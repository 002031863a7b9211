' Opens and refreshes a payment book list on a form, and answers key-map value queries for the row
' that is selected. Callers enter through OpenPaymentList or one of the two OpenPayBook overloads.
' These fill the search control, then SetPaymentBookValues copies its filters into mstrFilterParam
' and the request values into mstrValueParameters, and ListPaymnts runs afterwards. The overload
' without start and end times first asks HasScripSelectionChanged whether the saved filters still
' match the requested scrip. If they match, it only brings the open list forward instead of
' reloading it. GetValue reads cells from the selected row, and the shared totals are returned
' only while the list has rows.
Imports GUI
Imports Utilities.ExceptionManagement

Imports KeyMaps


Imports Constants
Imports Constants.General
Imports Utilities
Imports Downloads
Imports Infrastructure
Imports Infrastructure.Interface
Imports Infrastructure.Delegates
Imports Utilities.UserConfiguration
Imports Utilities.ColumnConfiguration
Imports ObjectListView

Imports BOLTPlus.clsBOLT


Imports Portfolio.clsPortfolio
Imports Portfolio.Interface

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Filter snapshot from the search control, slots 0 to 7: exchange, account, symbol, display
    ''' expiry, display strike, segment, market, option type. SetPaymentBookValues writes it and
    ''' HasScripSelectionChanged reads it.
    ''' </summary>
    Private mstrFilterParam() As String

    ''' <summary>
    ''' Column index for the total value. When it is negative, GetValue returns "" for TOTALVALUE
    ''' instead of the shared total.
    ''' </summary>
    Private mintTotalValueIndex As Int16
    ''' <summary>
    ''' Same rule for TOTALQTY: a negative index makes GetValue return "" instead of mlngTotalQty.
    ''' </summary>
    Private mintTotaQtyIndex As Int16
    ''' <summary>
    ''' Same rule for TOTALPENDINGQTY.
    ''' </summary>
    Private mintTotalPenQtyColIndx As Int16
    ''' <summary>
    ''' Running totals are Shared, so every instance of this form reads and writes the same three
    ''' values.
    ''' </summary>
    Private Shared mlngTotalQty As Long
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdmlTotalOrderValue As Decimal

#Region "Screen Refresh"
    ''' <summary>
    ''' Clears every slot of mstrValueParameters, then fills it from the arguments. The slots are: 0
    ''' exchange, 1 segment, 2 symbol, 3 market, 4 series, 5 instrument type, 7 login user, 8
    ''' account user, 9 intraday, 10 buy/sell, 11 group, 12 book type, 13 aggregate, 14 status, 15
    ''' token, 16 long expiry, 17 order number, 18/19 start/end time, 20 strike. Slots that get no
    ''' value stay "".
    ''' </summary>
    Private Sub SetPaymentBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                                 ByVal pstrMarketId As String, _
                                 ByVal pstrSegmentId As String, ByVal pstrToken As String, _
                                 ByVal pstrSymbol As String, _
                                 ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                 ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                 ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                                 ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                                 ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                 ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, _
                                 Optional ByVal pstrStartTime As String = "", Optional ByVal pstrEndTime As String = "")
        ' The snapshot is taken from the search control, so callers must set the control before
        ' this runs. Both OpenPayBook overloads do that.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket
        mstrFilterParam(7) = ctlSearchControl.SelectedOptionType
        ' Every slot is reset first, so values from an earlier open never carry over into this
        ' request.
        For i As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(i) = ""
        Next
        ' A blank group defaults to "Y" and a blank aggregate defaults to "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        ' The loop above has just set slot 0 to "", so this branch always stores pstrExchangeId.
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(15) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        ' "-0.01" and "-1" are treated as "no strike", so slot 20 stays "" for them, as it does
        ' for Nothing.
        If Not pstrStrikePrice Is Nothing Then
            If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
                mstrValueParameters(20) = pstrStrikePrice
            End If
        End If
        ' With either LDB flag set, the slot holds a user id, but only when an account was given.
        ' Without sub-users it is the login's own id. Otherwise it is looked up from the account
        ' id. With a blank account under these flags, slot 8 keeps "".
        If gblnLDBSelf OrElse gblnLDBAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' Slot 8 is always "" here because of the reset above, so this first branch is the one
            ' that runs. "OWN" maps to the login id, and any other account is stored as given.
            If Not mstrValueParameters(8) Is Nothing Then
                If (mstrValueParameters(8).Length = 0) Then
                    If pstrBackOfficeId = "OWN" Then
                        mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
                    Else
                        mstrValueParameters(8) = pstrBackOfficeId
                    End If
                End If
            Else
                If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
                Else
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            End If
        End If
        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(14) = pstrStatus
        ' The string is compared numerically, so "0" leaves slot 16 empty. The string must be
        ' numeric for this comparison to work.
        If (pstrLongExpiryDate <> 0) Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If
        mstrValueParameters(17) = pstrOrderNumber
        ' Slot 7 always carries the logged-in user id, whatever account slot 8 holds.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        ' The times default to "", so the overload without dates leaves slots 18 and 19 empty. A
        ' Nothing argument would fail at Trim.
        If pstrStartTime.Trim.Length > 0 Then
            mstrValueParameters(18) = pstrStartTime
        End If
        If pstrEndTime.Trim.Length > 0 Then
            mstrValueParameters(19) = pstrEndTime
        End If
    End Sub

    ''' <summary>
    ''' Lets code outside the UI thread ask for a refresh. BeginInvoke queues RefreshPaymentBook on
    ''' the form's thread and returns at once. A failure to queue it is only logged.
    ''' </summary>
    Private Sub HandlePaymentBookRefreshAfterPartialDownload()
        Try
            Dim lobjRefreshBook As frmListBankTransactions.RefreshBook
            lobjRefreshBook = New frmListBankTransactions.RefreshBook(AddressOf RefreshPaymentBook)
            Me.BeginInvoke(lobjRefreshBook)
        Catch ex As Exception
            Logger.WriteLog("Error in HandlePaymentBookRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The arguments are "0" for exchange, market and segment, so the search control shows "ALL"
    ''' for each. Seventeen arguments select the overload without times. There, exchange "0" leaves
    ''' the scrip Nothing, so the list is always cleared and reloaded.
    ''' </summary>
    Public Sub OpenPaymentList(ByVal pobjEvents As KeyEventArgs)
        Logger.WriteLog("OpenPaymentList 11255")
        OpenPayBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' This overload always reloads, with no scrip comparison. It also passes the two times through
    ''' as formatted strings, so the request is limited to a time window.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                           ByVal pstrMarketId As String, _
                            ByVal pstrSegmentId As String, ByVal pstrToken As String, _
                            ByVal pstrSymbol As String, _
                            ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                            ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                            ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                            ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                            ByVal pstrStatus As String, _
                            ByVal pobjStartTime As Date, ByVal pobjEndTime As Date)

        ' Each "0" id shows as "ALL". Any other id is turned into its display string for the
        ' search control.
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

        ' Contract fields are cleared first, so a non-contract scrip never shows expiry, strike or
        ' option type left over from an earlier open.
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""
        ' These comparisons convert the strings to numbers. Contract details load only for markets
        ' above 1 with a non-zero exchange and token. A failed lookup leaves the three fields
        ' blank.
        If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
            Dim lobjContract As Utilities.ContractBase = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), _
                                                                                     CInt(pstrMarketId))
            If Not lobjContract Is Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                If lobjContract.DisplayStrikePrice <> "-0.01" AndAlso lobjContract.DisplayStrikePrice <> "-1" Then
                    ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


        ' A Nothing account becomes "" so that the Trim calls below cannot fail. With no account
        ' given, the search control shows the login's account prefix, if it has one, while
        ' pstrBackOfficeId stays "". SetPaymentBookValues then receives "".
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            ' A given account is read back from the control, so any change the control makes to
            ' the value is what gets stored.
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If
        Dim lstrEndDate As String
        Dim lstrStartDate As String
        ' Both times use a sortable 24-hour text form, and SetPaymentBookValues keeps them in
        ' slots 18 and 19.
        lstrStartDate = pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss")
        lstrEndDate = pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss")
        ' The strike comes from SelectedStrikePrice, not the display strike. The order number is
        ' Nothing, so slot 17 stays Nothing.
        SetPaymentBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
                             pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                             ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, _
                             pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, lstrStartDate, lstrEndDate)
        Me.Visible = True
        ' Remove followed by Add moves the form to the end of the popup switch collection. The
        ' form ends up there exactly once, whether or not it was already listed.
        If Not gfrmSwitchPopupWinColl Is Nothing AndAlso Not gfrmSwitchPopupWinColl.Contains(Me) Then
            gfrmSwitchPopupWinColl.Add(Me)
        ElseIf Not gfrmSwitchPopupWinColl Is Nothing Then
            gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If

        Me.Invalidate()
        ' The search control and value parameters are already set when ListPaymnts runs.
        ListPaymnts(False, False, "", "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Reopens the book without a time filter. When the requested scrip still matches the last
    ''' filters, the list is kept and the form is only brought forward. Otherwise the list is
    ''' cleared and rebuilt, as in the other overload.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                           ByVal pstrMarketId As String, _
                            ByVal pstrSegmentId As String, ByVal pstrToken As String, _
                            ByVal pstrSymbol As String, _
                            ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                            ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                            ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                            ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                            ByVal pstrStatus As String)
        Dim lobjIScrip As Utilities.IScript = Nothing
        ' A scrip is looked up only when exchange, token and market are all non-zero. Otherwise it
        ' stays Nothing, and that alone forces a rebuild below.
        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            lobjIScrip = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
        End If

        Dim lblnHasScripSelectionChanged As Boolean

        lblnHasScripSelectionChanged = HasScripSelectionChanged(lobjIScrip)
        If lobjIScrip Is Nothing OrElse lblnHasScripSelectionChanged Then
            Logger.WriteLog("OpenOrderBook Scrip has changed")
            ' Rows are cleared before the reload, so rows for the old scrip are never shown beside
            ' the new ones.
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
            If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                ' The scrip found above is reused as a contract, so there is no second lookup.
                ' Only markets above 1 fill expiry, option type and strike.
                Dim lobjContract As Utilities.ContractBase = lobjIScrip
                If Not lobjContract Is Nothing Then
                    ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                    ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                    If lobjContract.DisplayStrikePrice <> "-0.01" AndAlso lobjContract.DisplayStrikePrice <> "-1" Then
                        ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                    End If
                End If
            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If
            ctlSearchControl.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim.Length = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                    ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = ctlSearchControl.SelectedAccount
            End If

            ' No times are passed, so the optional defaults apply and slots 18 and 19 stay empty.
            SetPaymentBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
                                 pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                                 ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, _
                                 pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing)
            Me.Visible = True
            Me.Invalidate()
            ListPaymnts(False, False, "", "", "", "", "", "", Nothing)

        Else
            ' Nothing is reloaded here. The existing rows stay and the list gets focus, so the
            ' current selection is kept.
            Me.Visible = True
            Me.Activate()
            If Not gfrmSwitchPopupWinColl Is Nothing AndAlso Not gfrmSwitchPopupWinColl.Contains(Me) Then
                gfrmSwitchPopupWinColl.Add(Me)
            ElseIf Not gfrmSwitchPopupWinColl Is Nothing Then
                gfrmSwitchPopupWinColl.Remove(Me)
                gfrmSwitchPopupWinColl.Add(Me)
            End If

            Me.Invalidate()
            ctlInheritedList.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Compares the scrip with the filter snapshot and returns True when the list must be rebuilt.
    ''' Blank filters, a different exchange or market, or a symbol mismatch count as a change. For
    ''' markets above the equity value, a different expiry, segment, strike or option type also
    ''' counts. The pobjIScrip argument is read but never replaced.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As Utilities.IScript) As Boolean
        Dim lblnIsScripSelChanged As Boolean = False

        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""
        ' With no scrip, both strings stay "". Any specific exchange or market filter then differs
        ' from them and reports a change.
        If Not pobjIScrip Is Nothing Then
            lstrExchange = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
            lstrMarket = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)
        End If
        Try
            ' No exchange, market or symbol filter means nothing has been saved yet, so the list
            ' is rebuilt.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                lblnIsScripSelChanged = True
            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                lblnIsScripSelChanged = True
            ElseIf (mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL") AndAlso lstrExchange <> mstrFilterParam(0).Trim.ToUpper() Then
                lblnIsScripSelChanged = True
            ElseIf mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso Not pobjIScrip Is Nothing Then
                ' Commodities require an exact symbol match. Other markets accept a substring:
                ' filter "AB" matches symbol "XABY", but "AC" does not.
                If pobjIScrip.MarketId = SELRANEX_COMMODITIES_VALUE Then
                    If pobjIScrip.Symbol.Trim.ToUpper() <> mstrFilterParam(2).Trim.ToUpper Then
                        lblnIsScripSelChanged = True
                    End If
                Else
                    If pobjIScrip.Symbol.Trim.ToUpper().IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        lblnIsScripSelChanged = True
                    End If
                End If
            End If

            ' This second chain runs after the first, so a True set above is never turned back to
            ' False. A blank symbol filter against a scrip that has a symbol is a change.
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then
                lblnIsScripSelChanged = True
            ElseIf (mstrFilterParam(6) IsNot Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL") AndAlso lstrMarket.Trim.ToUpper() <> mstrFilterParam(6).Trim.ToUpper() Then
                lblnIsScripSelChanged = True
            ElseIf Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId > SELRANEX_EQUITY_VALUE Then
                Dim lobjContract As Utilities.ContractBase
                lobjContract = pobjIScrip
                If (mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0) AndAlso lobjContract.DisplayExpiryDate.Trim.ToUpper() <> mstrFilterParam(3).Trim.ToUpper() Then
                    lblnIsScripSelChanged = True
                End If
                ' The segment is derived from the contract's instrument name, not from the scrip's
                ' own ids, and is then compared by display string. A filter of "ALL" skips this
                ' test.
                If (mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL") AndAlso Not gobjUtilityEMS.GetSegmentString(CStr(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, "N"))).ToString().Trim.ToUpper() = mstrFilterParam(5).Trim.ToUpper Then
                    lblnIsScripSelChanged = True
                End If
                If (mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0) AndAlso IsNumeric(mstrFilterParam(4)) Then
                    ' DisplayStrikePrice is compared with the filter converted to Decimal, so the
                    ' test is numeric: "100.50" and "100.5" count as equal. A non-numeric strike
                    ' on the contract throws, which lands in the Catch below and reports a
                    ' change.
                    If lobjContract.DisplayStrikePrice.ToString().Trim.ToUpper() <> CType(mstrFilterParam(4).Trim.ToUpper, Decimal) Then
                        lblnIsScripSelChanged = True
                    End If
                End If
                ' Only the first character of the contract's option type is tested. A contract
                ' type "XY" matches any filter that starts with "X". A blank contract type skips
                ' the test.
                If (mstrFilterParam(7) IsNot Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjContract.OptionType)) AndAlso Not mstrFilterParam(7).Trim.StartsWith(lobjContract.OptionType.ToCharArray()(0)) Then
                    lblnIsScripSelChanged = True
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
            ' Any exception here reports "changed", so the caller rebuilds the list.
            Return True
        End Try
        Return lblnIsScripSelChanged
    End Function

#Region "Get / Set Properties for Key Maps"

    ''' <summary>
    ''' Returns the selected row's value for a key-map name. The name is first resolved to a list
    ''' column through the key map. Nothing comes back for a blank name, when no key-map controller
    ''' exists, or when the mapped column name is blank. With no map entry, the name itself is used
    ''' as the column.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim lobjValue As Object = Nothing
        Dim lstrColumnName As String = ""
        Dim lblnIsColumnMapped As Boolean = False
        Try
            If (pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0) Then
                If Not gobjKeyMapController Is Nothing Then
                    Dim lobjFormColumnMap As KeyMaps.FormColumnMap
                    lobjFormColumnMap = MyBase.GetValue(pstrName, "")
                    If Not lobjFormColumnMap Is Nothing Then
                        lstrColumnName = lobjFormColumnMap.ActualColumnName
                        If lstrColumnName.Trim.Length > 0 Then
                            lblnIsColumnMapped = True
                        End If
                    Else
                        lstrColumnName = pstrName
                        lblnIsColumnMapped = True
                    End If
                End If
                ' The Select uses the upper-cased name, while lstrColumnName holds the resolved
                ' column used to read the cell.
                If lblnIsColumnMapped Then
                    Select Case pstrName.Trim.ToUpper()
                        Case KeyMapConstants.EXCHANGE.ToUpper()
                            Dim lstrExchange As String
                            lstrExchange = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            ' The exchange cell holds display text, which is turned back into an
                            ' id.
                            lobjValue = gobjUtilityEMS.GetExchangeId(lstrExchange)
                        Case KeyMapConstants.MARKET.ToUpper()
                            Dim lstrMarket As String
                            Dim lstrSegment As String
                            ' Reads the mapped column as a segment and turns it into a segment id.
                            ' The market id comes from that id together with the "Inst Type"
                            ' column. An unknown segment leaves the result Nothing.
                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lstrSegment = gobjUtilityEMS.GetSegmentId(lstrSegment)
                            If Not String.IsNullOrWhiteSpace(lstrSegment) Then
                                lstrMarket = ctlInheritedList.GetSelectedValue("Inst Type")
                                lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegment, lstrMarket))
                            End If


                        Case KeyMapConstants.SEGMENT.ToUpper()
                            Dim lstrSegment As String
                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetSegmentId(lstrSegment)
                        Case KeyMapConstants.TOKEN.ToUpper()
                            Dim lstrToken As String
                            lstrToken = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = lstrToken
                        Case "SYMBOL"
                            ' This calls GetValue again for market, exchange and token. For
                            ' markets above the equity value, the symbol comes from the contract.
                            ' If the lookup finds nothing, Exit Try leaves the result Nothing. If
                            ' a conversion fails, for example on a blank market, the Catch falls
                            ' back to the cell text.
                            Try
                                Dim lstrMarketId As String = GetValue(KeyMapConstants.MARKET)
                                If lstrMarketId > SELRANEX_EQUITY_VALUE Then
                                    Dim lobjContract As Utilities.IScript = Nothing
                                    lobjContract = gobjUtilityScript.GetScript(CInt(GetValue(KeyMapConstants.EXCHANGE)), CLng(GetValue(KeyMapConstants.TOKEN)), CInt(GetValue(KeyMapConstants.MARKET)))
                                    If lobjContract Is Nothing Then Exit Try
                                    lobjValue = lobjContract.Symbol
                                Else
                                    lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                                End If
                            Catch ex As Exception
                                lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            End Try
                        Case KeyMapConstants.KEY
                            Dim lstrToken As String
                            Dim lstrExchange As String
                            Dim lstrMarket As String


                            ' Builds "token^exchange^market" from three recursive lookups: token
                            ' "123", exchange "1" and market "2" give "123^1^2". If any part is
                            ' blank, the result is Nothing.
                            lstrToken = GetValue(KeyMapConstants.TOKEN)
                            lstrExchange = GetValue(KeyMapConstants.EXCHANGE)
                            lstrMarket = GetValue(KeyMapConstants.MARKET)
                            If (lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0) Then
                                lobjValue = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                            End If
                        Case KeyMapConstants.TOTALQTY
                            ' An empty list gives 0. With rows present but the column index
                            ' negative, the result is "", so the type returned depends on the list
                            ' state.
                            lobjValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    lobjValue = mlngTotalQty

                                Else
                                    lobjValue = ""
                                End If


                            End If
                        Case KeyMapConstants.TOTALPENDINGQTY
                            lobjValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalPenQtyColIndx >= 0 Then
                                    lobjValue = mlngTotalPendingQty
                                Else
                                    lobjValue = ""
                                End If
                            End If
                        Case KeyMapConstants.TOTALVALUE
                            lobjValue = 0
                            If ctlInheritedList.GetItemCount() > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    lobjValue = mdmlTotalOrderValue
                                Else
                                    lobjValue = ""
                                End If
                            End If
                        ' Any other mapped name returns the raw text of that column in the
                        ' selected row.
                        Case Else
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmListBankTransactions.GetValue : " & ex.Message)
        End Try
        Return lobjValue
    End Function

#End Region

    ''' <summary>
    ''' Counts rows whose first cell is not blank. For three rows, one with an empty first cell, it
    ''' returns "Tot. No. of Orders = 2". It returns "" when no row counts.
    ''' </summary>
    Private Function GetListDetails() As String
        Dim lstrDetails As String = ""
        Dim lintCount As Integer = 0

        Dim objLVI As System.Windows.Forms.ListViewItem
        For Each objLVI In ctlInheritedList.Items
            If objLVI.SubItems.Item(0).Text.Trim.Length > 0 Then
                lintCount = lintCount + 1
            End If
        Next

        If lintCount > 0 Then
            lstrDetails = "Tot. No. of Orders = " & lintCount
        End If

        Return lstrDetails

    End Function

    ''' <summary>
    ''' Records this form as the active popup by name. The global flag can blank the account filter.
    ''' The first row is selected only when rows exist and nothing is selected, so an existing
    ''' selection is kept.
    ''' </summary>
    Private Sub frmListBankTransactions_Activated(sender As Object, e As EventArgs)
        gstrActivePopupWin = "frmListBankTransactions"
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
        If ctlInheritedList.GetItemCount > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' In both modes the first row is selected only when nothing is selected. When pblnCancelOrder
    ''' is True and a row is already selected, the list just gets focus again and keeps that row.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)
        ctlInheritedList.Focus()
        If Not pblnCancelOrder Then
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            If ctlInheritedList.GetItemCount > 0 Then
                If ctlInheritedList.SelectedItems.Count = 0 Then
                    ctlInheritedList.SetFocusNSelection(0, True)
                Else
                    ctlInheritedList.Focus()
                End If
            End If
        End If
    End Sub

End Class
