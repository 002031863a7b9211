' Builds and runs the net position query for this form and shows the reply.
' SetListNetPositionValues fills the shared mstrValueParameters slots, and mstrFilterParam from
' the search control's selections, and must run first because everything else reads those slots.
' The slots are sent to the server by GetDataFromServer, either with RefreshForm as a reply
' delegate in GetDataByCallingServlet or for a returned string in GetDataFromServletBySync, or
' they are turned into a SQL condition by GetWhereClause for local tables reached through the two
' connection helpers. The delegate path disables the action buttons before the request, and
' RefreshForm re-enables them after filling ctlInheritedList. When gblnRefreshBooksOnBroadcast is
' set, both reply paths store the trailing start-of-day quantity and amount fields of each record.
Option Strict Off
Option Explicit On

Imports System.Web.HttpUtility
Imports Constants.SearchConstants
Imports SearchControl
Imports Utilities.CLocalDb
Imports Search.frmAdvanceSearch

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    'Private Declarations

    Private Sub SetListNetPositionValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, Optional ByVal pblnBroughtForward As Boolean = False, Optional ByVal pblnCarryForward As Boolean = False, Optional ByVal pblnDaysPostion As Boolean = False, Optional ByVal pstrusid As String = "")

        ' Writes the mstrValueParameters slots: 0 exchange, 1 market, 2 segment, 3 symbol, 4
        ' series, 5 intraday, 6 instrument type, 7 option type, 8 user, 9 group, 10 aggregate, 11
        ' token, 12 to 14 the three Y/N switches, 15 pstrusid and 16 strike price. mstrFilterParam
        ' is filled first from the search control's current selections, not from the arguments;
        ' only pstrMarketId decides which selections are used.
        mstrFilterParam(0) = scNetPosition.selectedExchange
        mstrFilterParam(1) = scNetPosition.SelectedAccount
        ' For the repo market, slots 2 to 4 take the repo symbol, maturity date and tenure, and
        ' slot 5 is blanked. Slot 7 is not written, so it keeps whatever value it held before.
        If pstrMarketId = Constants.General.SELRANEX_REPO_VALUE Then
            mstrFilterParam(2) = scNetPosition.SelectedRepoSymbol
            mstrFilterParam(3) = scNetPosition.SelectedMaturityDate
            mstrFilterParam(4) = scNetPosition.SelectedRepoTenure
            mstrFilterParam(5) = ""
            mstrFilterParam(6) = scNetPosition.selectedMarket
        Else
            mstrFilterParam(2) = scNetPosition.SelectedSymbol
            mstrFilterParam(3) = scNetPosition.SelectedDisplayExpiryDate
            mstrFilterParam(4) = scNetPosition.SelectedDisplayStrikePrice
            mstrFilterParam(5) = scNetPosition.selectedSegment
            mstrFilterParam(6) = scNetPosition.selectedMarket
            mstrFilterParam(7) = scNetPosition.SelectedOptionType
        End If

        ' Every slot is blanked first so that no value from an earlier call survives into this
        ' query; slots this call leaves unset, such as 16 for a sentinel strike price, stay empty
        ' and add no filter.
        Dim lintCounter As Integer
        For lintCounter = 0 To mstrValueParameters.Length() - 1
            mstrValueParameters(lintCounter) = ""
        Next
        'Check the value of Grouping of Netpos data 
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"

        'Check the value of Aggreagate Data  
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"

        ' An aggregate of "3" is replaced by 9000; with Option Strict Off the number is stored
        ' back into the string as "9000".
        If pstrAggregate = "3" Then
            pstrAggregate = 9000
        End If

        ' Because the loop above has just blanked every slot, this test finds slot 0 empty, so it
        ' takes pstrExchangeId.
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrMarketId
        mstrValueParameters(2) = pstrSegmentId
        ' The same array is sent as request values by GetDataFromServer, so the symbol is
        ' URL-encoded here; for example, "M&M" becomes "M%26M". GetWhereClause decodes it again.
        mstrValueParameters(3) = UrlEncode(pstrSymbol)
        mstrValueParameters(11) = pstrToken
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrIntraDay

        mstrValueParameters(6) = pstrInstrumentType

        mstrValueParameters(7) = pstrOptionType

        ' The strike price strings "-0.01" and "-1" leave slot 16 empty, so no strike price
        ' condition is added for them.
        If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(16) = pstrStrikePrice
        End If

        ' Slot 8 becomes the USERId filter in GetWhereClause. With either local database flag set,
        ' a non-blank id resolves to the login's own UserId when there are no sub-users, and to
        ' LDB.User.GetUserId of that id otherwise. Without those flags, only the literal "OWN" is
        ' mapped, to UserLoginId. A blank or Nothing id passes through unchanged in both branches.
        If gblnLDBSelf OrElse gblnLDBAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim().Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = LDB.User.GetUserId(pstrBackOfficeId)
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        Else
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim().Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(9) = pstrGroup

        mstrValueParameters(10) = pstrAggregate

        ' Slots 12 to 14 encode the three optional switches as "Y" or "N"; for example,
        ' pblnCarryForward True gives slot 13 "Y".
        If pblnBroughtForward = False Then
            mstrValueParameters(12) = "N"
        Else
            mstrValueParameters(12) = "Y"
        End If

        If pblnCarryForward = False Then
            mstrValueParameters(13) = "N"
        Else
            mstrValueParameters(13) = "Y"
        End If
        If pblnDaysPostion = False Then
            mstrValueParameters(14) = "N"
        Else
            mstrValueParameters(14) = "Y"
        End If


        ' 15 - Checking Value From USerIdControl 
        mstrValueParameters(15) = pstrusid

    End Sub

    ''' <summary>
    ''' Leaves pobjDatabaseConn pointing at the shared gobjNetTransactionConn in every case,
    ''' replacing whatever object the caller passed. A non-Nothing argument only makes the shared
    ''' connection reopen if it is not open. Nothing makes it open the user-specific transaction
    ''' database into the shared connection.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If Not pobjDatabaseConn Is Nothing Then
            If gobjNetTransactionConn.State <> ConnectionState.Open Then gobjNetTransactionConn.Open()
        Else
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' When the shared connection is not open, it is discarded and recreated by
    ''' LDB.MarginPosition.OpenTable for the logged-in user. An already open shared connection is
    ''' reused as is, and the caller again receives the shared object.
    ''' </summary>
    Private Sub GetMarginPositionDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)

        If gobjNetTransactionConn.State <> ConnectionState.Open Then
            If Not gobjNetTransactionConn Is Nothing Then
                gobjNetTransactionConn = Nothing
            End If
            LDB.MarginPosition.OpenTable(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        pobjDatabaseConn = gobjNetTransactionConn
    End Sub

    ''' <summary>
    ''' Builds a SQL condition without the WHERE keyword from the slots, the search control's
    ''' buy/sell selection and two checkboxes. Each block prefixes " AND " only when the builder
    ''' already holds text, so the result is a plain conjunction, or an empty string when nothing is
    ''' set. Exchange, segment and market also treat "0" as unset. For example, slot 0 "1" and slot
    ''' 3 "ABC" give: exchange column = 1 AND ( symbol column LIKE 'ABC%' OR identifier column LIKE
    ''' 'ABC%').
    ''' </summary>
    Private Function GetWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim strWhereClause As New System.Text.StringBuilder

        Try

            If Not mstrValueParameters(0) Is Nothing AndAlso _
                Not mstrValueParameters(0).Trim = "" AndAlso _
                Not mstrValueParameters(0).Trim = "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(PARAMEXCHANGE)
                strWhereClause.Append(" = ")
                ' Values that parse as numbers go in unquoted; anything else becomes a quoted
                ' literal with its single quotes doubled, as done by ToSqlNumericLiteral.
                strWhereClause.Append(ToSqlNumericLiteral(mstrValueParameters(0)))
            End If

            If Not mstrValueParameters(2) Is Nothing AndAlso _
                Not mstrValueParameters(2).Trim = "" AndAlso _
                Not mstrValueParameters(2).Trim = "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(PARAMSEGMENT)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ToSqlNumericLiteral(mstrValueParameters(2)))

            End If

            If Not mstrValueParameters(3) Is Nothing AndAlso _
                Not mstrValueParameters(3).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                ' Slot 3 holds the URL-encoded symbol, so it is decoded before the prefix match.
                ' For example, a "+" is matched as a space.
                strWhereClause.Append("( " & Constants.SearchConstants.PARAMSYMBOL)
                strWhereClause.Append(" LIKE ")
                strWhereClause.Append("'" & UrlDecode(mstrValueParameters(3)).Trim.ToUpper.Replace("'", "''") & "%'")
                ' The identifier column gets the same upper-cased prefix pattern. Both LIKE tests
                ' sit inside one bracket, so the surrounding AND conditions apply to the pair; for
                ' example, "abc" becomes the pattern 'ABC%' for both columns.
                strWhereClause.Append(" OR " & Constants.MarginPositionBean.f_Identifier)
                strWhereClause.Append(" LIKE ")
                strWhereClause.Append("'" & UrlDecode(mstrValueParameters(3)).Trim.ToUpper.Replace("'", "''") & "%'")
                strWhereClause.Append(")")

            End If

            If Not mstrValueParameters(1) Is Nothing AndAlso _
                Not mstrValueParameters(1).Trim = "" AndAlso _
                Not mstrValueParameters(1).Trim = "0" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(PARAMMARKET)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ToSqlNumericLiteral(mstrValueParameters(1)))
            End If


            If Not mstrValueParameters(4) Is Nothing AndAlso _
                Not mstrValueParameters(4).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(Constants.SearchConstants.PARAMSERIES)
                strWhereClause.Append(" = ")
                ' Series, instrument name and option type are compared as upper-cased quoted
                ' strings.
                strWhereClause.Append("'" & mstrValueParameters(4).Trim.ToUpper.Replace("'", "''") & "'")
            End If

            If Not mstrValueParameters(6) Is Nothing AndAlso _
                Not mstrValueParameters(6).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                '' InstrumentType- FUTIDX and OPTIDX has same instrument name so need to filter on 
                '' InstrumentName instead of InstrumentType
                strWhereClause.Append(" InstrumentName ")
                strWhereClause.Append(" = ")
                strWhereClause.Append("'" & mstrValueParameters(6).Trim.ToUpper.Replace("'", "''") & "'")
            End If

            If Not mstrValueParameters(16) Is Nothing AndAlso _
            Not mstrValueParameters(16).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If

                strWhereClause.Append(Constants.SearchConstants.PARAMSTRIKEPRICE)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ToSqlNumericLiteral(mstrValueParameters(16).ToUpper))
            End If

            If Not mstrValueParameters(7) Is Nothing AndAlso _
            Not mstrValueParameters(7).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(Constants.SearchConstants.PARAMOPTIONTYPE)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'" & mstrValueParameters(7).Trim.ToUpper.Replace("'", "''") & "'")
            End If

            If Not mstrValueParameters(8) Is Nothing AndAlso _
            Not mstrValueParameters(8).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(" USERId ")
                strWhereClause.Append(" = ")
                ' Slot 8 holds the user resolved in SetListNetPositionValues; an all-digit id is
                ' emitted unquoted, and anything else is quoted.
                strWhereClause.Append(ToSqlNumericLiteral(mstrValueParameters(8).ToUpper))
            End If

            If Not mstrValueParameters(5) Is Nothing AndAlso _
            Not mstrValueParameters(5).Trim = "" Then
                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                ' The intraday value from slot 5 is matched against OrderBean.f_Field3 as given,
                ' without upper-casing.
                strWhereClause.Append(Constants.OrderBean.f_Field3)
                strWhereClause.Append(" = ")
                strWhereClause.Append("'" & mstrValueParameters(5).Trim.Replace("'", "''") & "'")
            End If


            '' added check for Buy Sell Indicator
            ''to enable BuySell in where clause 
            If Not scNetPosition.SelectedBuySell Is Nothing AndAlso _
            Not scNetPosition.SelectedBuySell = "" AndAlso _
            Not scNetPosition.SelectedBuySell = "0" Then

                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                ' Buy/sell is read straight from the search control rather than from the slots, so
                ' it reflects the control's selection at call time; blank and "0" add no
                ' condition.
                strWhereClause.Append(Constants.OrderBean.f_BuySellIndicator)
                strWhereClause.Append(" = ")
                strWhereClause.Append(ToSqlNumericLiteral(scNetPosition.SelectedBuySell))

            End If

            ' The checkboxes are read at call time. With both checked, rows with any non-zero
            ' start-of-day, buy or sell quantity are kept. Days position alone keeps rows with buy
            ' or sell quantity, and brought forward alone keeps rows with a non-zero start-of-day
            ' quantity. The OR terms are bracketed so they act as one term of the AND chain.
            If chkBroughtForward.Checked OrElse chkDaysPosition.Checked Then
                If strWhereClause.Length() > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                strWhereClause.Append(" ( ")
                If chkBroughtForward.Checked AndAlso chkDaysPosition.Checked Then
                    strWhereClause.Append(" StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkDaysPosition.Checked Then
                    strWhereClause.Append(" BuyQuantity <> 0 OR SellQuantity <> 0 ")
                ElseIf chkBroughtForward.Checked Then
                    strWhereClause.Append(" StartOfDayNetQuantity <> 0 ")
                End If

                strWhereClause.Append(" ) ")
            End If

            '' only for squared off scripts and userid and exch and token

            If pstrUsID.Length > 0 Then

                If strWhereClause.Length > 0 Then
                    strWhereClause.Append(" AND ")
                End If
                ' A non-empty pstrUsID adds user, exchange and token together. pstrExch and
                ' pstrToken are used as given, so an empty one becomes the quoted literal ''.
                strWhereClause.Append(Constants.SearchConstants.PARAMUSERID & " = " & ToSqlNumericLiteral(pstrUsID))

                strWhereClause.Append(" AND " & Constants.SearchConstants.PARAMEXCHANGE & " = " & ToSqlNumericLiteral(pstrExch))

                strWhereClause.Append(" AND " & Constants.SearchConstants.PARAMTOKEN & " = " & ToSqlNumericLiteral(pstrToken))
            End If


            Return strWhereClause.ToString

        Catch ex As Exception
            ' Any exception while building discards the partial clause and returns an empty
            ' string.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Turns a filter value into SQL text. After trimming, a value that parses under the invariant
    ''' culture, with only a leading sign and a decimal point allowed, is emitted as the parsed
    ''' Decimal; for example, " -12.50 " gives -12.50 and "007" gives 7. Anything else, such as
    ''' "1,000", "1e3" or Nothing (treated as ""), is wrapped in single quotes with embedded quotes
    ''' doubled; for example, "O'B" gives 'O''B'.
    ''' </summary>
    Private Function ToSqlNumericLiteral(ByVal pstrValue As String) As String
        Dim lstrValue As String = If(pstrValue Is Nothing, "", pstrValue.Trim)
        Dim ldecValue As Decimal
        If Decimal.TryParse(lstrValue, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return ldecValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & lstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Starts the net position request with RefreshForm as the reply delegate. mblnAggregateData
    ''' records whether a non-default report type is selected, and RefreshForm reads it to disable
    ''' the square-off buttons. True only means the request call returned without an exception. On
    ''' an exception, the buttons are re-enabled, the message is shown and False is returned.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrKey As String) As Boolean
        Try

            'Check Non Default Option 
            mblnAggregateData = If(cboReportType.SelectedIndex > 0, True, False)

            Dim lobjDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)

            'disabling all buttons so that no extra alerts will come
            EnableDisableButtons(False)
            ' The buttons stay disabled until RefreshForm runs and re-enables them after filling
            ' the list; if mblnLoadCompleted is False, RefreshForm exits before doing so.
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, lobjDelegate, True, pstrKey)

            Return True

        Catch ex As Exception
            EnableDisableButtons(True)
            MessageBox_Show(Me, ex.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the same request without a delegate and works on the returned string. The start-of-day
    ''' storing sits in its own Try, so a failure there does not stop the converted reply from being
    ''' returned.
    ''' </summary>
    Private Function GetDataFromServletBySync(ByVal pstrKey As String) As String
        Dim lstrResultFromSync As String = ""

        Try
            lstrResultFromSync = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, True, pstrKey)

            'implemented startofdaysquantityandamount from the response of Servlet 
            Try
                If gblnRefreshBooksOnBroadcast Then
                    Dim lobjReplyRecords As RecordSplitter.RecordHelper
                    lobjReplyRecords = New RecordSplitter.RecordHelper(lstrResultFromSync)
                    Dim lintFieldCount As Int16
                    ' Header record 0 is read as follows: field 0 not "1" and field 1 not "NULL"
                    ' mark a usable reply, field 2 is the count of trailing data records and field
                    ' 3 is a field count. Storing runs only when the reply holds at least that
                    ' many records.
                    If lobjReplyRecords.getField(0, 0) <> "1" AndAlso lobjReplyRecords.getField(0, 1) <> "NULL" AndAlso lobjReplyRecords.numberOfRecords >= CDbl(lobjReplyRecords.getField(0, 2)) Then
                        ' Each data record is expected to hold the field-3 count plus four
                        ' trailing values, which go to storeSDBSQtyNAmnt as its four Long
                        ' arguments. For example, field 3 "20" gives 24 fields, with the values at
                        ' indexes 20 to 23.
                        lintFieldCount = Convert.ToInt16(lobjReplyRecords.getField(0, 3)) + 4
                        ' The last record is never stored because the loop stops at
                        ' numberOfRecords - 2. Records whose length differs from lintFieldCount are
                        ' skipped.
                        For lintCount As Integer = lobjReplyRecords.numberOfRecords - CDbl(lobjReplyRecords.getField(0, 2)) To lobjReplyRecords.numberOfRecords - 2
                            ' With 10 records and field 2 "5", the loop visits records 5 to 8. A
                            ' value that CLng cannot convert throws, and the empty Catch then ends
                            ' storage for the remaining records.
                            If lintFieldCount = lobjReplyRecords.getRecord(lintCount).Length Then
                                LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjReplyRecords.getFieldByName(lintCount, "USERID", 1), _
                                lobjReplyRecords.getFieldByName(lintCount, "EXCH", 1), _
                                lobjReplyRecords.getFieldByName(lintCount, "SELRANEX", 1), _
                                lobjReplyRecords.getFieldByName(lintCount, "SELECT", 1), _
                                CLng(lobjReplyRecords.getField(lintCount, lintFieldCount - 4)), _
                                CLng(lobjReplyRecords.getField(lintCount, lintFieldCount - 3)), _
                                CLng(lobjReplyRecords.getField(lintCount, lintFieldCount - 2)), _
                                CLng(lobjReplyRecords.getField(lintCount, lintFieldCount - 1)), _
                                lobjReplyRecords.getFieldByName(lintCount, "Dealer Id", 1))
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' On failure the details are logged and "" is returned without conversion.
            Infrastructure.Logger.WriteLog("Err While Calling servlet Sync in NetPosition " & Date.Now & " : " & ex.Message)
            Return ""
        End Try

        'using new ConvertResponseAsPerLocalSetting function to convert response
        Return InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(New RecordSplitter.RecordHelper(lstrResultFromSync), gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION, True)

    End Function

    ''' <summary>
    ''' Handles a reply string, either as the delegate from GetDataByCallingServlet or when called
    ''' directly, and does nothing until mblnLoadCompleted is set. Off the UI thread, the call is
    ''' marshalled with BeginInvoke, and the calling thread polls every 5 ms until the UI thread has
    ''' finished. The caller therefore returns only after the list update has run.
    ''' </summary>
    Public Sub RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)
        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        If Not mblnLoadCompleted Then Exit Sub

        If Me.InvokeRequired Then
            Dim lobjAr As IAsyncResult = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), lstrResults, pstrKey)

            While Not lobjAr.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(lobjAr)
        Else
            Try
                SyncLock Me

                    ' The three inner Try blocks are independent. A failure while filling the list
                    ' is shown to the user, but the buttons are still re-enabled and the
                    ' start-of-day values are still stored.
                    Try
                        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResults)

                        ' A reply whose header has "1" in field 0 or "NULL" in field 1 empties the
                        ' list; otherwise it is converted to local settings before being shown.
                        If lobjRecordHelper.getField(0, 0) <> "1" And lobjRecordHelper.getField(0, 1) <> "NULL" Then
                            lobjRecordHelper = New RecordSplitter.RecordHelper(InheritedList.frmScreenFields.ConvertResponseAsPerLocalSetting(lobjRecordHelper, gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION, True))
                            ctlInheritedList.SetMessage(lobjRecordHelper)

                            'and just after that the column header should be stored so that it can be refreshed 
                            RefreshColumnWidths()

                            mobjNetPosColHeaders = ctlInheritedList.GetColumnHeaders()

                        Else
                            ClearList()
                        End If
                    Catch exc As Exception
                        MessageBox_Show(Me, exc.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    End Try

                    Try
                        lobjRecordHelper = Nothing

                        ' Re-enables all action buttons, then disables both square-off buttons
                        ' again when mblnAggregateData is True, that is, when a non-default report
                        ' type was requested.
                        EnableDisableButtons(True)
                        btnSquareoffAll.Enabled = Not mblnAggregateData
                        btnSquareOff.Enabled = Not mblnAggregateData
                        GetLablelNSetFocus(lobjRecordHelper)

                        ' With gblnRefreshMTM set, the close message is sent before the open
                        ' message each time a reply is shown.
                        If gblnRefreshMTM Then
                            SendCloseMessage()
                            SendOpenMessage()
                        End If

                        If Not gblnDefaultOpenSearchPanelInBooks Then
                            ctlInheritedList.Focus()
                        End If
                    Catch exc As Exception
                    End Try

                    Try
                        If gblnRefreshBooksOnBroadcast Then
                            ' The start-of-day values are read from the raw lstrResults, not from
                            ' the converted records shown in the list. The header checks and field
                            ' layout match GetDataFromServletBySync.
                            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResults)


                            If lobjRecordHelper.getField(0, 0) <> "1" AndAlso lobjRecordHelper.getField(0, 1) <> "NULL" AndAlso lobjRecordHelper.numberOfRecords >= CDbl(lobjRecordHelper.getField(0, 2)) Then
                                Dim lintcounter As Int16
                                lintcounter = Convert.ToInt16(lobjRecordHelper.getField(0, 3)) + 4
                                For lintCount As Integer = lobjRecordHelper.numberOfRecords - CDbl(lobjRecordHelper.getField(0, 2)) To lobjRecordHelper.numberOfRecords - 2
                                    If lintcounter = lobjRecordHelper.getRecord(lintCount).Length Then
                                        LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjRecordHelper.getFieldByName(lintCount, "USERID", 1), _
                                        lobjRecordHelper.getFieldByName(lintCount, "EXCH", 1), _
                                        lobjRecordHelper.getFieldByName(lintCount, "SELRANEX", 1), _
                                        lobjRecordHelper.getFieldByName(lintCount, "SELECT", 1), _
                                        CLng(lobjRecordHelper.getField(lintCount, lintcounter - 4)), _
                                        CLng(lobjRecordHelper.getField(lintCount, lintcounter - 3)), _
                                        CLng(lobjRecordHelper.getField(lintCount, lintcounter - 2)), _
                                        CLng(lobjRecordHelper.getField(lintCount, lintcounter - 1)), _
                                        lobjRecordHelper.getFieldByName(lintCount, "Dealer Id", 1))
                                    End If
                                Next
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                End SyncLock

            Catch exc As Exception

            Finally
                ' Reset in Finally so the flag clears even when the update throws; this path is
                ' also the one the marshalled call reaches on the UI thread.
                mblnIsServletRefresh = False
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Gfetching the Last Updated Status from Db and display to the USer 
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ' Status data is fetched only when the list holds at least one item, so a cleared list
        ' skips it.
        If ctlInheritedList.GetItemCount > 0 Then
            FetchStatusData()
        End If
    End Sub

    Private Sub ClearList()
        ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' Sets the same enabled state on all five action buttons; RefreshForm then overrides the two
    ''' square-off buttons for aggregate data.
    ''' </summary>
    Private Sub EnableDisableButtons(ByVal pblnEnableButtons As Boolean)
        btnCancel.Enabled = pblnEnableButtons
        btnPartialSquareOff.Enabled = pblnEnableButtons
        btnSquareOff.Enabled = pblnEnableButtons
        btnSquareoffAll.Enabled = pblnEnableButtons
        btnFind.Enabled = pblnEnableButtons
    End Sub

    Public Sub RefreshControls()
        scNetPosition.RefreshControls()
    End Sub

    Private Function AreButtonsDiabled() As Boolean
        ' True when any of these four buttons is disabled, so the square-off buttons left disabled
        ' after an aggregate reply also make this True.
        If Not btnCancel.Enabled Or Not btnSquareOff.Enabled Or Not btnSquareoffAll.Enabled Or Not btnFind.Enabled Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns through pobjColHeader a collection built from the list's columns in a new ListView.
    ''' Columns hidden at width 0 get their width back from mintOriginalColumnWidths when a positive
    ''' one is stored; every other column, visible ones included, is given width 0. An index beyond
    ''' the stored array throws inside the inner Try, and that column also gets width 0.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)
        Dim lobjListView As New ListView

        Try
            For Each lobjColumn As ColumnHeader In ctlInheritedList.Columns
                lobjListView.Columns.Add(New MyColumnHeader(lobjColumn))
            Next

            For Each lobjColumn As ColumnHeader In lobjListView.Columns
                Try
                    If Not mintOriginalColumnWidths Is Nothing AndAlso mintOriginalColumnWidths.Length >= lobjColumn.Index AndAlso lobjColumn.Width = 0 AndAlso mintOriginalColumnWidths(lobjColumn.Index) > 0 Then
                        lobjColumn.Width = mintOriginalColumnWidths(lobjColumn.Index)
                    Else
                        lobjColumn.Width = 0
                    End If
                Catch ex As Exception
                    lobjColumn.Width = 0
                End Try
            Next

            ' The collection is handed back first; each column's text and final width is then
            ' written to the log.
            pobjColHeader = lobjListView.Columns

            For Each lobjColumn As ColumnHeader In lobjListView.Columns
                Infrastructure.Logger.WriteLog(lobjColumn.Text & " : " & lobjColumn.Width)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the two square-off buttons when gblnDisallowSquareOFFForClearingMember is set; this
    ''' method never makes them visible again.
    ''' </summary>
    Private Sub SetSquareOffButtonVisibility()
        Dim appSettings As New System.Configuration.AppSettingsReader()
        Try
            If gblnDisallowSquareOFFForClearingMember = True Then

                btnSquareOff.Visible = False
                btnSquareoffAll.Visible = False

            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("ListNetPosition.SetSquareOffButtonVisibility : " & ex.Message)
        Finally
            appSettings = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Reads the Boolean application setting RefreshNetPosOnCheckBoxClick into
    ''' mblnRefreshNetPosOnCheckBoxClick. A missing key, or a value that cannot be read as Boolean,
    ''' throws from GetValue; the flag then falls back to False and the error is logged.
    ''' </summary>
    Private Sub SetRefreshOnCheckBoxClick()
        Dim appSettings As New System.Configuration.AppSettingsReader()

        Try
            'On clicking on the Checkbox on list netpostiion GET data from server button gets clicked.
            'Earlier user had to manually Refresh server to refresh data.
            If appSettings.GetValue("RefreshNetPosOnCheckBoxClick", GetType(System.Boolean)) Then
                mblnRefreshNetPosOnCheckBoxClick = True
            Else
                mblnRefreshNetPosOnCheckBoxClick = False
            End If
        Catch ex As Exception
            mblnRefreshNetPosOnCheckBoxClick = False
            Infrastructure.Logger.WriteLog("ListNetPosition. : " & ex.Message)
        Finally
            appSettings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Maps the report type text to a view id, ignoring case; for example, "client summary" gives
    ''' the client-wise view. Any other text, an empty one included, falls back to the detailed view
    ''' id.
    ''' </summary>
    Private Function GetRecordTypeFilter() As String
        Dim lstrRecordType As String
        lstrRecordType = cboReportType.Text.ToUpper()
        If lstrRecordType = "Detailed".ToUpper() Then
            Return Constants.General.VIEW_VVNETPOSITON_ID
        ElseIf lstrRecordType = "Client Summary".ToUpper() Then
            Return Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID
        ElseIf lstrRecordType = "Script Summary".ToUpper() Then
            Return Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID
        End If
        Return Constants.General.VIEW_VVNETPOSITON_ID
    End Function

End Class
