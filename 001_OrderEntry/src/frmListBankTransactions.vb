' Shows a user's pending orders, and optionally their trades, in two virtual list panels with a
' status strip of counts and totals. GetWhereClauseForLDB and GetTradeWhereClauseForLDB turn the
' indexed filter arrays into SQL WHERE text for the local transaction database. The order clause
' always starts with GetOrdersToDisplay's restriction to displayable, confirmed orders that still
' have volume remaining. GetDataByCallingServlet disables the form, picks a reply callback and
' sends the request. RefreshForm then parses the tilde-separated reply on the UI thread, loads the
' order list, reads the totals record and re-enables the form.
Option Explicit On 

Imports System
Imports System.Data
Imports System.Drawing
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
imports System.Drawing.Drawing2D
imports System.Text
Imports GUI
Imports Utilities
imports System.Data.SqlClient
Imports System.Globalization
imports System.Web
Imports Infrastructure
imports LDB

Partial Public Class frmListBankTransactions
    Inherits cmpForm
    Implements IBaseForm
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Order filter values read by position in GetWhereClauseForLDB: 0 source, 1 segment, 2 symbol
    ''' or identifier prefix, 3 market, 4 series, 5 instrument type, 6 option type, 8 user id, 9
    ''' Field3, 10 buy/sell, 16 expiry, 17 order number, 18 and 19 log-time bounds, 20 strike price.
    ''' The array needs at least 21 elements; a shorter array or Nothing throws inside the Try, and
    ''' the clause comes back empty.
    ''' </summary>
    Dim mstrValueParameters() As String
    ''' <summary>
    ''' Trade filter values read by position in GetTradeWhereClauseForLDB: 0 source, 1 segment, 2
    ''' symbol prefix, 3 market, 4 series, 5 instrument type, 6 option type, 8 user id, 10 buy/sell,
    ''' 15 expiry, 16 order number. Fewer than 17 elements makes that method return an empty clause.
    ''' </summary>
    Dim mstrTradeValueParameters() As String
    ''' <summary>
    ''' Supplies the user's screen fields; ISOrderTraded scans them to find the "Pending Qty"
    ''' column.
    ''' </summary>
    Dim mobjOrderScreen As InheritedList.LocalDb.ScreenSQL
    ''' <summary>
    ''' RefreshForm drops every reply while this is False, so replies that arrive before loading
    ''' finishes are discarded rather than queued.
    ''' </summary>
    Dim mblnLoadComplete As Boolean
    ''' <summary>
    ''' Shared by every instance of the form: maps an upper-cased column display name to that
    ''' column's position in a record.
    ''' </summary>
    Shared mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Emptied on every successful order refresh in RefreshForm, so entries never outlive one order
    ''' reply.
    ''' </summary>
    Private mobjEarlyTrades As New Dictionary(Of String, RecordSplitter.RecordHelper)
    'This variable holds the internal remarks of that particular stock 
    Private mstrInternalRemarks As String
    ''' <summary>
    ''' Set to True after RefreshForm has loaded a successful order reply.
    ''' </summary>
    Dim mblnFocusOnOrdList As Boolean
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlOrder As GUI.cmpPanel
    'This panel is defined in designer as background panel for both orders and trades.
    Friend WithEvents pnlTrade As GUI.cmpPanel
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast 'Containing the traded book
    Friend WithEvents pnlSeperator As GUI.cmpPanel
    'This panel added to show both orders and trades.
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel
    'This status bar panel is added to show the traded order's total traded values
    Friend WithEvents SplitterDtls As System.Windows.Forms.Splitter

#End Region
#Region "Private Methods"

    ''' <summary>
    ''' Builds a record of empty fields, one "|" per field, taking the field count from field 3 of
    ''' record 0. For example, a count of 3 gives "|||", and a count of 0 gives an empty string.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintFieldCount As Integer
        Dim lstrBuilder As New System.Text.StringBuilder

        lintFieldCount = pobjRecordHelper.getField(0, 3)

        For llngX As Integer = 0 To lintFieldCount - 1
            lstrBuilder.Append("")
            lstrBuilder.Append("|")
        Next
        Return lstrBuilder.ToString

    End Function

    ''' <summary>
    ''' Returns the trimmed text only if it parses as an invariant-culture decimal with an optional
    ''' sign and decimal point; anything else becomes the SQL word NULL. Examples: " 12.5 " gives
    ''' "12.5", "-3" gives "-3", while "1,000", "1e3", "" and Nothing all give "NULL", because
    ''' thousands separators and exponents are not allowed.
    ''' </summary>
    Private Function ToNumericLiteral(ByVal pstrValue As String) As String
        Dim ldmlValue As Decimal
        If pstrValue IsNot Nothing AndAlso _
           Decimal.TryParse(pstrValue.Trim, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, ldmlValue) Then
            Return pstrValue.Trim
        End If
        Return "NULL"
    End Function

    ''' <summary>
    ''' Finds the "Pending Qty" column among the user's screen fields and reads that field from the
    ''' LEVEL_5 record. Returns True when the value is empty or equals zero (so both "0" and "0.00"
    ''' count). Returns False when the value is non-zero or when no such column is on the screen.
    ''' </summary>
    Private Function ISOrderTraded(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim lobjScreenfield As InheritedList.LocalDb.ScreenSQL.ScreenField
        Dim lstrPendingQty As String
        Dim llngX As Integer
        For llngX = 0 To mobjOrderScreen.GetUserScreenFields.Count - 1
            lobjScreenfield = mobjOrderScreen.GetUserScreenFields(llngX)
            If lobjScreenfield.DisplayName.Trim.ToUpper = "Pending Qty".Trim.ToUpper Then
                ' The map is keyed by the display name upper-cased but not trimmed, so the key
                ' must match that form exactly; the stored position is converted with CInt below.
                lstrPendingQty = mobjOrderNameLocationMap(lobjScreenfield.DisplayName.ToUpper)
                If pobjRecordHelper.getField(Constants.LEVEL_5, CInt(lstrPendingQty)) = "" OrElse pobjRecordHelper.getField(Constants.LEVEL_5, CInt(lstrPendingQty)) = 0 Then
                    Return True
                End If
            End If
        Next llngX
        Return False
    End Function

    Private Sub ShowBookPanels(ByVal pblnValue As Boolean)
        'If first argument is true, ie. showing both book panels, then  pnlSeperator will show up in between, also the 
        'SplitterDtls will take size on screen, i.e the splitter panel will start showing up with its cursor / pointer on the mouse.
        'If the argument is false, then the methods makes all visible property of splitterDtls and pnlSeperator as false
        'and the pnlOrder is resized to occupy entire screen.
        If pblnValue = True Then
            ' Showing both books docks the order panel to the top instead of filling, which leaves
            ' room for the separator and the trade panel.
            pnlOrder.Dock = DockStyle.Top
            SplitterDtls.Visible = True
            pnlSeperator.Visible = True : pnlTrade.Visible = True
        Else
            SplitterDtls.Visible = False
            pnlSeperator.Visible = False : pnlTrade.Visible = False
            ' The order panel is docked to fill only after the other panels are hidden, so it
            ' takes over the space they gave up.
            pnlOrder.Dock = DockStyle.Fill
        End If
    End Sub

#End Region
#Region "Public Methods"

    ''' <summary>
    ''' Public entry point for other code to switch the trade panel and splitter on or off.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)
        ShowBookPanels(pblnvalue)
    End Sub
    'To construct the where clause in order to avoid loading of orders OTHER THAN Pending orders
    Public Overridable Function GetOrdersToDisplay() As String
        ' Example result: " <Id> IN ( 3,4) AND <TransactionCode> IN ( <entry>, <price>,
        ' <modification>, <mirage> )  AND <VolumeRemaining> > 0 ". The confirmation codes and
        ' column names come from Constants.
        Dim mstrWhereClause As String
        Dim lobjOrder As LDB.Order
        Dim lstrDisplayOrdIds As String = Nothing : Dim strBuilder As New System.Text.StringBuilder
        Try
            ' The table is opened and the ids are queried under one lock on the shared connection,
            ' so no other user of that connection can act between the two steps.
            SyncLock gobjTransactionConn
                lobjOrder = New LDB.Order
                LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                lstrDisplayOrdIds = LDB.Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)
                strBuilder.Append(" ")
                strBuilder.Append(Constants.OrderBean.f_Id)
                ' The id list is inserted exactly as returned, so GetOrderIdsToBeDisplayed must
                ' already give comma-separated ids.
                strBuilder.Append(" IN ( ").Append(lstrDisplayOrdIds).Append(")")
                strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_TransactionCode)
                strBuilder.Append(" IN ( ")
                strBuilder.Append(Constants.StockConstants.ORDER_ENTRY_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(Constants.StockConstants.ORDER_PRICE_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(Constants.StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(Constants.StockConstants.ORDER_MIRAGE)
                strBuilder.Append(" ) ")

                strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_VolumeRemaining)
                strBuilder.Append(" > 0 ")
            End SyncLock

            mstrWhereClause = strBuilder.ToString
        Catch ex As Exception
            ' On any failure this returns "". GetWhereClauseForLDB then continues with no
            ' pending-order restriction, and its first filter gets no leading AND.
            Return ("")
        End Try

        Return mstrWhereClause

    End Function 'GetOrdersToDisplay

    ''' <summary>
    ''' Joins the trade filters with AND. A filter adds " AND " only when text is already present,
    ''' so the first one has none. An empty result means no filter. Example: index 0 = "1" and index
    ''' 2 = "ab'c" give "&lt;Source&gt; = 1 AND &lt;Symbol&gt; LIKE 'AB''C%'". Any exception gives
    ''' "".
    ''' </summary>
    Private Function GetTradeWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "",
    Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "") As String

        Dim mstrWhereClause As String
        Dim strBuilder As New System.Text.StringBuilder

        Try

            ' Source is skipped for "", "0" or "-1", which all mean every exchange. Unlike the
            ' order clause, values here are not trimmed before these checks.
            If Not mstrTradeValueParameters(0) Is Nothing AndAlso _
             mstrTradeValueParameters(0) <> "" AndAlso _
             mstrTradeValueParameters(0) <> "0" AndAlso _
             mstrTradeValueParameters(0) <> "-1" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(Constants.TradeBean.f_Source)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrTradeValueParameters(0)))
            End If

            ' Segment is skipped only for "" and "0"; unlike source and market, "-1" is used as a
            ' value.
            If Not mstrTradeValueParameters(1) Is Nothing AndAlso _
            mstrTradeValueParameters(1) <> "" And _
            mstrTradeValueParameters(1) <> "0" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_Segment)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrTradeValueParameters(1)))
            End If

            ' Prefix match: the value is upper-cased, quotes are doubled and a % wildcard is
            ' appended. For example, "re" becomes LIKE 'RE%'.
            If Not mstrTradeValueParameters(2) Is Nothing AndAlso _
           mstrTradeValueParameters(2) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(2).ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If


            ' Market uses the same "", "0" and "-1" meaning-all values as source.
            If Not mstrTradeValueParameters(3) Is Nothing AndAlso _
               mstrTradeValueParameters(3) <> "" AndAlso _
               mstrTradeValueParameters(3) <> "0" AndAlso _
               mstrTradeValueParameters(3) <> "-1" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_Market)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrTradeValueParameters(3)))
            End If

            ' Series is an exact, upper-cased match; instrument type below is a prefix LIKE.
            If Not mstrTradeValueParameters(4) Is Nothing AndAlso _
             mstrTradeValueParameters(4) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(4).ToUpper.Replace("'", "''"))
                strBuilder.Append("'")
            End If


            If Not mstrTradeValueParameters(5) Is Nothing AndAlso _
             mstrTradeValueParameters(5) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_InstrumentType)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(5).ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
            End If

            ' Option type is matched exactly, without upper-casing, unlike the order clause.
            If Not mstrTradeValueParameters(6) Is Nothing AndAlso _
           mstrTradeValueParameters(6) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_OptionType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(6).Replace("'", "''"))

                strBuilder.Append("'")
            End If

            If Not mstrTradeValueParameters(8) Is Nothing AndAlso _
             mstrTradeValueParameters(8) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                'As TradUsid and OEUsId were same field ( only with different alias,Order and Trade Screen respectively it was not got fetched fron the "Order WhereClause"
                strBuilder.Append(" TRUSID ")
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrTradeValueParameters(8)))
            End If

            ' Expiry is compared as a quoted string here, whereas the order clause passes it
            ' through ToNumericLiteral.
            If Not mstrTradeValueParameters(15) Is Nothing AndAlso _
             mstrTradeValueParameters(15) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_ExpiryDate)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(15).Replace("'", "''"))
                strBuilder.Append("'")
            End If


            ' Index 16 matches the order number as quoted text. This is separate from the numeric
            ' order-number condition added when a single trade is pinned below.
            If Not mstrTradeValueParameters(16) Is Nothing AndAlso _
             mstrTradeValueParameters(16) <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_OrderNumber)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrTradeValueParameters(16).Replace("'", "''"))

                strBuilder.Append("'")
            End If

            ' Buy/sell: "0" means both sides and adds no condition.
            If Not mstrTradeValueParameters(10) Is Nothing AndAlso _
           mstrTradeValueParameters(10) <> "" And
           mstrTradeValueParameters(10) <> "0" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.TradeBean.f_BuySellindicator)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrTradeValueParameters(10)))
            End If


            ' A trade number pins one trade with five equalities. The other four optional
            ' arguments default to "", which ToNumericLiteral turns into NULL, so a caller must
            ' pass all five. Example: ("7","2","1","123","55") gives "<Number> = 7 AND
            ' <OrderNumber> = 55 AND <UsId> = 2 AND <Source> = 1 AND <Token> = 123". A trade
            ' number of Nothing throws here, and the method returns "".
            If pstrTrdNum.Length > 0 Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(Constants.TradeBean.f_Number & " = " & ToNumericLiteral(pstrTrdNum))
                strBuilder.Append(" AND " & Constants.TradeBean.f_OrderNumber & " = " & ToNumericLiteral(pstrTrdOrdNum))
                strBuilder.Append(" AND " & Constants.TradeBean.f_UsId & " = " & ToNumericLiteral(pstrUsId))
                strBuilder.Append(" AND " & Constants.TradeBean.f_Source & " = " & ToNumericLiteral(pstrExch))
                strBuilder.Append(" AND " & Constants.TradeBean.f_Token & " = " & ToNumericLiteral(pstrToken))
            End If

            mstrWhereClause = strBuilder.ToString

        Catch ex As Exception
            mstrWhereClause = ""
        End Try

        Return mstrWhereClause

    End Function

    ''' <summary>
    ''' Starts from GetOrdersToDisplay's restriction, then adds each filter with AND. Every value is
    ''' trimmed before its checks. With pstrOrdNum set, it pins one order by order number, exchange
    ''' and token; pstrUsId does not enter the clause.
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "",
                                                     Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "") As String
        Dim mstrWhereClause As String
        Dim strBuilder As New System.Text.StringBuilder

        Try

            ' Must come first: later filters only add " AND " when this left text in the builder.
            strBuilder.Append(GetOrdersToDisplay())

            If Not mstrValueParameters(0) Is Nothing AndAlso _
             mstrValueParameters(0).Trim <> "" AndAlso _
             mstrValueParameters(0).Trim <> "0" AndAlso _
             mstrValueParameters(0).Trim <> "-1" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(Constants.OrderBean.f_Source)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(0)))
            End If

            If Not mstrValueParameters(1) Is Nothing AndAlso _
            mstrValueParameters(1).Trim <> "" AndAlso _
            mstrValueParameters(1).Trim <> "0" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_Segment)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(1)))
            End If

            ' The OR between symbol and identifier sits in parentheses so it cannot bind across
            ' the surrounding ANDs. For example, "inf" gives "( <Symbol> LIKE 'INF%' OR
            ' <Identifier> LIKE 'INF%')".
            If Not mstrValueParameters(2) Is Nothing AndAlso _
           mstrValueParameters(2).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND  ")
                strBuilder.Append("( " & Constants.OrderBean.f_Symbol)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(mstrValueParameters(2).Trim.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("'")
                strBuilder.Append(" OR ")
                strBuilder.Append(Constants.OrderBean.f_Identifier)
                strBuilder.Append(" LIKE ")
                strBuilder.Append("'")
                strBuilder.Append(mstrValueParameters(2).Trim.ToUpper.Replace("'", "''"))
                strBuilder.Append("%")
                strBuilder.Append("')")
            End If

            If Not mstrValueParameters(3) Is Nothing AndAlso _
               mstrValueParameters(3).Trim <> "" AndAlso _
               mstrValueParameters(3).Trim <> "0" AndAlso _
               mstrValueParameters(3).Trim <> "-1" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_Market)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(3)))
            End If

            ' Series is matched as typed here, not upper-cased as in the trade clause.
            If Not mstrValueParameters(4) Is Nothing AndAlso _
             mstrValueParameters(4).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_Series)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrValueParameters(4).Trim.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            ' Instrument type needs an exact, upper-cased match here, where the trade clause uses
            ' a prefix LIKE.
            If Not mstrValueParameters(5) Is Nothing AndAlso _
            mstrValueParameters(5).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_InstrumentType)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrValueParameters(5).Trim.ToUpper.Replace("'", "''"))
                strBuilder.Append("'")
            End If

            'Added strike price
            If Not mstrValueParameters(20) Is Nothing AndAlso _
          mstrValueParameters(20).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_StrikePrice)
                strBuilder.Append(" = ")
                ' Going through ToNumericLiteral means the strike is compared as a number: "12.50"
                ' and "12.5" select the same rows, and non-numeric text becomes NULL.
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(20)))
            End If
            If Not mstrValueParameters(6) Is Nothing AndAlso _
           mstrValueParameters(6).Trim <> "" Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                'For Option Type XX
                If mstrValueParameters(6).ToUpper = "XX" Then
                    ' "XX" in any case matches option type 'XX', an empty option type or NULL. For
                    ' example, "xx" gives "( <OptionType> = 'XX' OR <OptionType> = '' OR
                    ' <OptionType> IS  NULL  )".
                    strBuilder.Append("( ")
                    strBuilder.Append(Constants.OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")
                    strBuilder.Append(mstrValueParameters(6).ToUpper)
                    strBuilder.Append("'")
                    strBuilder.Append(" OR ")
                    strBuilder.Append(Constants.OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")
                    strBuilder.Append("'")
                    strBuilder.Append(" OR ")
                    strBuilder.Append(Constants.OrderBean.f_OptionType)
                    strBuilder.Append(" IS ")
                    strBuilder.Append(" NULL ")
                    strBuilder.Append(" )")
                Else
                    ' Any other option type is an exact, upper-cased match with quotes doubled.
                    strBuilder.Append(Constants.OrderBean.f_OptionType)
                    strBuilder.Append(" = ")
                    strBuilder.Append("'")
                    strBuilder.Append(mstrValueParameters(6).ToUpper.Replace("'", "''"))
                    strBuilder.Append("'")
                End If
            End If

            ' The user id column is written literally as OEUSID, the order-side name for the user
            ' id.
            If Not mstrValueParameters(8) Is Nothing AndAlso _
             mstrValueParameters(8).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(" OEUSID ")
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(8)))
            End If


            If Not mstrValueParameters(9) Is Nothing AndAlso _
             mstrValueParameters(9).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_Field3)
                strBuilder.Append(" = ")
                strBuilder.Append("'")
                strBuilder.Append(mstrValueParameters(9).Trim.Replace("'", "''"))
                strBuilder.Append("'")
            End If


            ' Expiry here goes through ToNumericLiteral, so only numeric expiry text filters;
            ' anything else compares with NULL.
            If Not mstrValueParameters(16) Is Nothing AndAlso _
             mstrValueParameters(16).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_ExpiryDate)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(16)))
            End If

            If Not mstrValueParameters(17) Is Nothing AndAlso _
             mstrValueParameters(17).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_OrderNumber)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(17)))
            End If

            ' The SQL Server DATEADD call turns LogTime seconds into a datetime. For oesource 7 or
            ' 1 it adds 19800 seconds (5 h 30 min) and counts from Jan 1 1970; otherwise it counts
            ' from Jan 1 1980. Example: LogTime 0 with oesource 1 gives 1970-01-01 05:30:00. The
            ' result is compared with the from-value at index 18.
            If Not mstrValueParameters(18) Is Nothing AndAlso _
             mstrValueParameters(18).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(" DATEADD(s,").Append(Constants.OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(mstrValueParameters(18).Trim.Replace("'", "''")).Append("'")
            End If

            ' The to-value at index 19 is an inclusive upper bound, so together with index 18 both
            ' ends of the range are included.
            If Not mstrValueParameters(19) Is Nothing AndAlso _
             mstrValueParameters(19).Trim <> "" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(" DATEADD(s,").Append(Constants.OrderBean.f_LogTime).Append(" + case when oesource = 7 or oesource = 1 then 19800 else 0 end,case when oesource = 7 or oesource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(mstrValueParameters(19).Trim.Replace("'", "''")).Append("'")
            End If

            ' Buy/sell: blank or "0" adds no side condition.
            If Not mstrValueParameters(10) Is Nothing AndAlso _
             mstrValueParameters(10).Trim <> "" AndAlso _
             mstrValueParameters(10).Trim <> "0" Then
                If strBuilder.Length > 0 Then strBuilder.Append(" AND ")
                strBuilder.Append(Constants.OrderBean.f_BuySellIndicator)
                strBuilder.Append(" = ")
                strBuilder.Append(ToNumericLiteral(mstrValueParameters(10)))
            End If

            ' Exchange and token default to "", which becomes NULL, so pinning an order needs all
            ' three values.
            If pstrOrdNum.Length > 0 Then
                If strBuilder.Length > 0 Then
                    strBuilder.Append(" AND ")
                End If
                strBuilder.Append(Constants.OrderBean.f_OrderNumber & " = " & ToNumericLiteral(pstrOrdNum))
                strBuilder.Append(" AND " & Constants.OrderBean.f_Source & " = " & ToNumericLiteral(pstrExch))
                strBuilder.Append(" AND " & Constants.OrderBean.f_Token & " = " & ToNumericLiteral(pstrToken))
            End If
            mstrWhereClause = strBuilder.ToString

        Catch ex As Exception
            ' A failure empties the whole clause, dropping even the pending-order restriction.
            mstrWhereClause = ""
        End Try

        Return mstrWhereClause

    End Function

    ''' <summary>
    ''' Reuses the shared order connection while it is open. Otherwise it clears the reference,
    ''' reopens the user's transaction database into the shared field and returns it by reference.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjOrdTransactionConn Is Nothing Then
                gobjOrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Works like GetOrdersDbConnection but keeps its own shared field, so the order and trade
    ''' lists each hold a separate connection to the same transaction database.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjTrdTransactionConn Is Nothing OrElse gobjTrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjTrdTransactionConn Is Nothing Then
                gobjTrdTransactionConn = Nothing
            End If
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjTrdTransactionConn
    End Sub

    ''' <summary>
    ''' Picks the reply handler from pstrCancelledFrom. "" sends order requests to RefreshForm with
    ''' auto-refresh and trade requests to HandleFetchTradeCallBack; "Resend" uses
    ''' HandleResendOrderCallBack. Any other value leaves no handler: nothing is sent and the result
    ''' is False. True only means the request went out; the data arrives later through the handler.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String, _
                                             ByVal pblnCalled_For_Trade As Boolean, Optional ByVal pstrCancelledFrom As String = "", Optional ByVal pstrOrderNumber As String = "") As Boolean
        Try
            Dim lblnResendOrder As Boolean = False
            Dim lobjCallBackDelg As Object = Nothing
            Dim lblnAutoRefresh As Boolean = False
            ' The form is disabled before the request is sent; for order requests, RefreshForm
            ' re-enables it once the reply has been handled.
            EnabledDisable(False)

            Select Case pstrCancelledFrom
                Case ""
                    If pblnCalled_For_Trade = False Then
                        lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf RefreshForm)
                        lblnAutoRefresh = True
                    Else
                        lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HandleFetchTradeCallBack)
                    End If
                Case "Resend"
                    lblnResendOrder = True
                    lobjCallBackDelg = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf HandleResendOrderCallBack)
            End Select

            If lobjCallBackDelg IsNot Nothing Then
                ' Only a resend can go to the interactive server, and only when
                ' gblnSendOrderOverInteractiveIP is set; every other request goes through
                ' GetDataFromServer.
                If lblnResendOrder AndAlso gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
                Else
                    GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, False, lobjCallBackDelg, lblnAutoRefresh, pstrOrderNumber)
                End If
                Return True
            End If
            Return False
        Catch ex As Exception
            If pblnCalled_For_Trade = False Then
                Logger.WriteLog("frmListBankTransactions GetDataByCallingServlet Exception " & ex.Message)
            Else
                Logger.WriteLog("frmListBankTransactions GetDataByCallingServlet Exception for Trades " & ex.Message)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Handles an order reply. It runs on the UI thread and at most one reply at a time. It loads
    ''' the reply's records into the order list and takes the totals from the reply's last
    ''' tilde-separated part.
    ''' </summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        ' Replies that arrive before the form finishes loading are dropped.
        If mblnLoadComplete = False Then Exit Sub
        If Me.InvokeRequired Then
            ' BeginInvoke queues the call on the UI thread and returns at once; the call then
            ' arrives with InvokeRequired False.
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), pstrResult, pstrOrdNumber)
        Else
            ' Serializes overlapping replies, so one list load cannot interleave with another.
            SyncLock Me
                Logger.WriteLog("RefreshForm enter", True)
                Dim lobjReplyRecords As RecordSplitter.RecordHelper = Nothing
                Try
                    ' Everything from the last "~" onward is the totals record and is cut off
                    ' before the rows are parsed. A reply with no "~", or with "~" only at
                    ' position 0, is parsed whole.
                    If pstrResult.LastIndexOf("~") > 0 Then
                        lobjReplyRecords = New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    Else
                        lobjReplyRecords = New RecordSplitter.RecordHelper(pstrResult)
                    End If
                    ' When the server returns an HTML error page, the method returns at once and
                    ' skips the re-enable and focus steps in the second Try.
                    If lobjReplyRecords.getField(0, 0).ToString.Contains("<head><title>Error Page </title></head>") = True Then
                        Exit Sub
                    End If



                    ' The first field of record 0 is a status. A value above 0 is an error whose
                    ' message is in field 1, and the list is cleared. Non-numeric text makes CInt
                    ' throw, which is caught and logged.
                    If CInt(lobjReplyRecords.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, lobjReplyRecords.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                        ClearList(lobjReplyRecords)
                    Else
                        lobjReplyRecords.setField(0, 4, CStr(-1))

                        ' Totals are read only when the reply has more than five records. A
                        ' failure while parsing them is ignored, so the list still loads with the
                        ' totals it already had.
                        If lobjReplyRecords.records.Length > 5 Then
                            Dim lobjExtraRecordHelper As RecordSplitter.RecordHelper
                            Dim lstrExtraRec As String
                            Try
                                ' The totals text is wrapped in extra "~" separators. The reply's
                                ' record 1 is copied in so names can be looked up, and the LEVEL_2
                                ' record is copied to LEVEL_5, where getFieldByName reads.
                                lstrExtraRec = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), (pstrResult.Length - pstrResult.LastIndexOf("~"))) & "~~~"
                                lobjExtraRecordHelper = New RecordSplitter.RecordHelper(lstrExtraRec)
                                lobjExtraRecordHelper.records(1) = lobjReplyRecords.getRecord(1)
                                lobjExtraRecordHelper.records(Constants.LEVEL_5) = lobjExtraRecordHelper.records(Constants.LEVEL_2)
                                ' An empty total counts as 0. For example, a "Qty" of "150" sets
                                ' the total quantity to 150.
                                mlngTotalQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Qty", 1))
                                mlngTotalPendingQty = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Pending Qty", 1))
                                mdmlTotalOrderValue = IIf(lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1) = "", 0, lobjExtraRecordHelper.getFieldByName(Constants.LEVEL_5, "Value", 1))
                            Catch ex As Exception
                            End Try
                        End If

                        mobjEarlyTrades.Clear()
                        Logger.WriteLog("start Set msg", True)
                        Me.ctlInheritedList.SetMessageForOrderBook(lobjReplyRecords, glstRemarksColl, mstrInternalRemarks)
                        Logger.WriteLog("End Set msg", True)
                        mblnFocusOnOrdList = True
                    End If
                    ' The strip's texts are cleared after every reply. ClearOrderStatusStrip
                    ' resets the stored totals only when the list is empty, so the totals just
                    ' read survive for GetLablelNSetFocus to show.
                    If ctlInheritedList.GetItemCount >= 0 Then
                        ClearOrderStatusStrip()
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListBankTransactions RefreshForm Exception" & ex.Message)
                End Try
                ' This Try runs even when the first one failed, so the form is re-enabled and the
                ' labels refreshed after any error other than the error-page exit.
                Try
                    InitializeColumnIndexes()
                    lobjReplyRecords = Nothing
                    EnabledDisable(True)
                    GetLablelNSetFocus(lobjReplyRecords)
                Catch ex As Exception
                    Logger.WriteLog("frmListBankTransactions RefreshForm Exception1" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Blanks the order status texts but keeps the running totals unless the list has no items, so
    ''' SetTotalsToStatusStrip can show them again.
    ''' </summary>
    Private Sub ClearOrderStatusStrip()
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        If ctlInheritedList.GetItemCount <= 0 Then : mlngTotalQty = 0 : mlngTotalPendingQty = 0 : mdmlTotalOrderValue = 0 : End If

    End Sub

    ''' <summary>
    ''' Blanks the trade texts; the traded value total is reset only when the trade list is empty.
    ''' </summary>
    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""
        If ctlTradeInheritedListview.GetItemCount <= 0 Then : mdmlTotalTradeValue = 0 : End If
    End Sub

    ''' <summary>
    ''' With items, shows the order count and totals and selects the first row; with an empty list
    ''' it leaves the strip blank. The argument is not read.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlInheritedList.GetItemCount > 0 Then
            sbarTotal.Text = "Tot.Ords = " & ctlInheritedList.GetItemCount
            sbarTotal.ForeColor = Color.Black
            SetTotalsToStatusStrip()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Like GetLablelNSetFocus, but for the trade list and its count label.
    ''' </summary>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        If ctlTradeInheritedListview.GetItemCount > 0 Then
            sbpTradesTotal.Text = "Tot. No. of Trades = " & ctlTradeInheritedListview.GetItemCount
            SetTradeBookStatusStrip()
            ctlTradeInheritedListview.Items(0).Selected = True
        End If
    End Sub

#End Region

End Class
