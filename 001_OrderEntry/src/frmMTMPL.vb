' Keeps a running M2M and P/L for every net position of the user and shows M2M, P/L and their sum
' in a small window that can be dragged. On load, FillDataHash parses the full ListNetPosition
' reply into mobjDataHash, records each instrument's key and subscribes with OPENMBP. Price
' broadcasts reach RefreshMTM through UpdateOnlineMTM and change the matching rows. Trade updates
' reach AutoRefresh, which recalculates one row through ReCalculateValues or fetches and merges it
' through addEntryInDataHash. On close, CLOSEMBP releases instruments that no other window still
' uses. SyncLock Me keeps AutoRefresh, FillDataHash and RefreshMTM from running together.
#Region " Imports "

Imports Constants
Imports CommonDialog
Imports System.Data.SqlClient
Imports HTTPRequestHelper
Imports LDB
Imports LocalDb
Imports GUI
Imports Infrastructure
#End Region

Public Class frmMTMPL

#Region " Enumerations "
    ''' <summary>
    ''' Field indexes inside a market-by-price broadcast record; RefreshMTM reads them from record 2
    ''' after adding its fixed header prefix.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8
    End Enum

    ''' <summary>
    ''' Ordinals line up with the slots SetNameParameters and SetValueParameters fill: Exchange is
    ''' 0, Token is 11 and USID is 15, the three slots GetDataFromServletBySync rewrites for a
    ''' single-row fetch.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        SIZE
    End Enum

    Public Enum List_Net_Position
        TOKEN
        EXCHANGE
        SEGMENT
        CFQTY
        CFAVPR
        CMP
        M2M
        PL
        SYMBOL
        SELRANEX
    End Enum
#End Region

#Region " Structures "

    ''' <summary>
    ''' One row per token^exch^selranex^userid^Y/N key. It is a value type, so updates must be stored
    ''' back into the hash.
    ''' </summary>
    Private Structure DataHashValues
        ''' <summary>
        ''' Signed quantity: positive selects the long formula in RefreshMTM and ReCalculateValues,
        ''' negative selects the short one, and zero leaves MTM as it is.
        ''' </summary>
        Dim CFQTY As Double
        Dim CFAPR As Double
        Dim LTP As Double
        Dim MTM As Double
        ''' <summary>
        ''' PL is subtracted from the price-move value whenever MTM is recomputed, so MTM leaves out
        ''' P/L already booked; the total shown is MTM plus PL.
        ''' </summary>
        Dim PL As Double
    End Structure

#End Region

#Region " Class level variables / Constants "

    ''' <summary>
    ''' Parallel name and value arrays that are sent together with the ListNetPosition request, so a
    ''' name and its value must share an index; indexes 0 to 15 are filled.
    ''' </summary>
    Private mstrNameParameters(18) As String
    Private mstrValueParameters(18) As String
    ''' <summary>
    ''' Stays Nothing until a reply is parsed. While it is Nothing or empty, AutoRefresh fetches
    ''' rows instead of recalculating them. FillDataHash replaces the whole table, while
    ''' addEntryInDataHash and ReCalculateValues add or replace single rows.
    ''' </summary>
    Private mobjDataHash As Hashtable
    ''' <summary>
    ''' Both collections hold token^exch^selranex keys. mobjRefreshTokenColl decides which broadcasts
    ''' RefreshMTM processes, and mobjTokenColl decides what CLOSEMBP releases.
    ''' </summary>
    Private mobjTokenColl As New ArrayList
    ''' <summary>
    ''' Filled in step with mobjTokenColl, in both addEntryInDataHash and FillDataHash, so both
    ''' lists hold the same keys.
    ''' </summary>
    Private mobjRefreshTokenColl As New ArrayList

    ''' <summary>
    ''' Accumulated "token^exch^selranex~" list of every subscribed instrument, used to resend OPENMBP.
    ''' </summary>
    Private mobjTokenstring As New System.Text.StringBuilder
    ''' <summary>
    ''' Totals that SetTotals and RefreshMTM display. FillDataHash sets them from its parsed rows,
    ''' and RefreshMTM rebuilds them over the whole hash on each matching broadcast.
    ''' </summary>
    Private mdblM2MTotal As Double = 0
    Private mdblPLTotal As Double = 0
    ''' <summary>
    ''' When True, RefreshMTM leaves its loop after the first row and writes no totals to the text
    ''' boxes.
    ''' </summary>
    Private mblnIsRefreshing As Boolean = False

    ''' <summary>
    ''' Offset from the pointer to the window's top-left corner, taken on MouseDown and added back
    ''' on each MouseMove.
    ''' </summary>
    Private mouse_offset As New Point
    Private newLocation As New Point
    Private mintLeft As Integer
    Private mintRight As Integer
    ''' <summary>
    ''' True between a left MouseDown and the MouseUp on any of the six labels and text boxes;
    ''' MouseMove moves the window only while it is set.
    ''' </summary>
    Private mblnClick As Boolean = False
    Private mobjNetPositionScreen As ScreenSQL
    ''' <summary>
    ''' Together with the selranex and token strings below, set by ReCalculateValues from the last
    ''' trade message and joined there into the row key, so these hold text and not numbers.
    ''' </summary>
    Private mintExchId As String = "" ' Variable used for the exchange id Int
    Private mintSelranexId As String = "" ' Variable used for the Market id Int
    Private mstrTokenVal As String = "" ' Variable used for the Token value of the stock as string so no int is required
    ''' <summary>
    ''' Read from field 8 of the trade message. In ReCalculateValues it decides which buy and sell
    ''' fields feed the row and whether the Y or the N row is updated.
    ''' </summary>
    Private mMPCnid As Int16 ' Variable used for the CNID
    Private mstruserID As String ' Variable used for the userid as String
    ''' <summary>
    ''' Field 58 of the trade message, passed with the other key parts when start-of-day figures are
    ''' looked up.
    ''' </summary>
    Private mstrAdminUSID As String
    Private mdblPL As Double = 0.0# ' Variable used for Pl value
    Private mSDvalue As LDB.StartOfDayPositions.SDvalues  ' Declared SDvalue of SDvalues structure
    ''' <summary>
    ''' Start-of-day sell amount minus buy amount, the same sign convention as the CF value (sell
    ''' minus buy), so the two can be added.
    ''' </summary>
    Private mSdNetAmnt As Long = 0 ' Variable used for SD Net Amount
    ''' <summary>
    ''' Start-of-day buy quantity minus sell quantity, the same sign convention as the CF quantity.
    ''' </summary>
    Private mSdNetQty As Long = 0 ' Variable used for SD Net Qty
    Private mlngBuyQty As Long = 0 ' Variable used for Day's Buy Qty
    Private mlngSellQty As Long = 0 ' Variable used for Day's Sell Qty
    Private mdblBuyVal As Double = 0.0# ' Variable used for Day's Buy Value
    Private mdblSellVal As Double = 0.0# ' Variable used for Day's Sell Value
    ''' <summary>
    ''' Fields 17 and 19 of a CNID 1 message. When either is nonzero, the message counts as touching
    ''' a second row.
    ''' </summary>
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long
    Private mdblCFVal As Double = 0.0# ' Variable used for CF Value
    Private mdblCfApr As Double = 0.0# ' Variable used for CF Av PR 
    Private mlngCfQty As Long = 0 ' Variable used for CF Qty
    Private mstrDelIntra As String = "" ' Variable used for Delivery Intraday Day Net Pos screen handling
    ''' <summary>
    ''' Field 54 of the trade message. For currency rows on the NSE exchange id it is overridden
    ''' with 1000.
    ''' </summary>
    Private mlngBroadLot As Long = 0 ' Variable used for LOT SIZE
    Private mstrBroadCastMsg As String = ""

    ''' <summary>
    ''' Aborted and released when the form closes.
    ''' </summary>
    Private mtmThread As System.Threading.Thread
    ''' <summary>
    ''' Handle of the pending BeginInvoke in UpdateOnlineMTM, polled until RefreshMTM has finished
    ''' on the form's thread.
    ''' </summary>
    Private IAsyncResult As IAsyncResult
    ''' <summary>
    ''' Shallow copy whose keys RefreshMTM walks, so rows can be written back into mobjDataHash
    ''' during the loop; writing to a Hashtable while enumerating that same table ends the
    ''' enumeration with an exception.
    ''' </summary>
    Private cloneDataHash As New Hashtable

#End Region

#Region " Constructor "

    ''' <summary>
    ''' MouseUp is wired through Handles on lblMTM_MouseUp. MouseDown and MouseMove are attached
    ''' here to every label and text box, so a drag can start from any of them and the window
    ''' follows the pointer.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler lblMTM.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblMTM.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler lblPL.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblPL.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler lblTotal.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler lblTotal.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtMTM.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtMTM.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtPL.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtPL.MouseDown, AddressOf frmMTMPL_MouseDown
        AddHandler txtTotal.MouseMove, AddressOf frmMTMPL_MouseMOve
        AddHandler txtTotal.MouseDown, AddressOf frmMTMPL_MouseDown
    End Sub

#End Region

#Region " Properties "


    ''' <summary>
    ''' Returns the list object itself, not a copy. FillDataHash assigns a new list, so a reference
    ''' taken earlier stops following this form after a full reload.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTokenColl
        End Get
    End Property
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Where Clause for Current Day Net Position Screen
    ''' </summary>
    ''' <param name="pstrUsID"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrExch"></param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function getWhereClause(Optional ByVal pstrUsID As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "") As String
        ' The three literals are converted before the Try, so an ArgumentException from a
        ' non-numeric id reaches the caller instead of being swallowed below.
        Dim lstrUsIDLiteral As String = ""
        Dim lstrExchLiteral As String = ""
        Dim lstrTokenLiteral As String = ""
        ' With no user id, the clause keeps every row that has any start-of-day or day quantity,
        ' and the token and exchange arguments are ignored.
        If pstrUsID.Length > 0 Then
            lstrUsIDLiteral = ToNumericLiteral(pstrUsID)
            lstrExchLiteral = ToNumericLiteral(pstrExch)
            lstrTokenLiteral = ToNumericLiteral(pstrToken)
        End If
        Try
            Dim lstrWhereClause As String = ""
            Dim lstrWhere As New System.Text.StringBuilder
            ' Example: ("5", "17", "2") gives the quantity test AND user id column = 5 AND
            ' exchange column = 2 AND token column = 17, where the id strings are the
            ' SearchConstants names.
            lstrWhere.Append("(  StartOfDayNetQuantity <> 0 OR BuyQuantity <> 0 OR SellQuantity <> 0  ) ")
            If pstrUsID.Length > 0 Then
                If lstrWhere.Length > 0 Then
                    lstrWhere.Append(" AND ")
                End If
                lstrWhere.Append(SearchConstants.PARAMUSERID & " = " & lstrUsIDLiteral)
                lstrWhere.Append(" AND " & SearchConstants.PARAMEXCHANGE & " = " & lstrExchLiteral)
                lstrWhere.Append(" AND " & SearchConstants.PARAMTOKEN & " = " & lstrTokenLiteral)
            End If
            lstrWhereClause = lstrWhere.ToString
            Return lstrWhereClause
        Catch ex As Exception
        End Try
        ' Reached only when building the string throws; an empty clause is then returned.
        Return ""
    End Function

    ''' <summary>
    ''' Trims, then parses with the invariant culture, allowing a leading sign only, and writes back
    ''' the canonical digits, so " 007 " becomes "7" and "-3" stays "-3". Nothing, an empty string,
    ''' decimals, separators or values outside the Long range throw ArgumentException, which keeps
    ''' the numeric literals built in getWhereClause free of other text.
    ''' </summary>
    Private Shared Function ToNumericLiteral(ByVal pstrValue As String) As String
        Dim llngValue As Long
        If pstrValue Is Nothing OrElse Not Long.TryParse(pstrValue.Trim(), System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, llngValue) Then
            Throw New ArgumentException("Value is not numeric: " & pstrValue)
        End If
        Return llngValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function


    ''' <summary>
    ''' Answers ScreenSQL.GetDatabaseConnection. It opens the order table on the shared transaction
    ''' connection and hands back that same gobjTransactionConn, so the screen query runs on it
    ''' instead of on a new connection.
    ''' </summary>
    Private Sub GetNetPositionsDbConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
        Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Set name parameters
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetNameParameters()
        ' Indexes are assigned out of order, but only the index matters: it must match the value
        ' slot in SetValueParameters and the Net_Pos_Parameters ordinal. Slot 8 takes its name
        ' from UserBean rather than SearchConstants.
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMMARKET
        mstrNameParameters(2) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(11) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(8) = UserBean.f_BackOfficeId
        mstrNameParameters(9) = SearchConstants.PARAMGROUP
        mstrNameParameters(10) = SearchConstants.PARAMAGGREGATE

        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = SearchConstants.PARAMUSERID
    End Sub

    ''' <summary>
    ''' set value parameters
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValueParameters()
        ' Default request sends exchange, market and segment as "0", group, broughtforward,
        ' carryforward and daysposition as "Y", and aggregate as "1000". GetDataFromServletBySync
        ' later overwrites slots 0, 11 and 15, and those values stay in the shared array for any
        ' later request.
        mstrValueParameters(0) = "0"
        mstrValueParameters(1) = "0"
        mstrValueParameters(2) = "0"
        mstrValueParameters(3) = ""
        mstrValueParameters(11) = ""
        mstrValueParameters(4) = ""
        mstrValueParameters(5) = ""
        mstrValueParameters(6) = ""
        mstrValueParameters(7) = ""
        mstrValueParameters(8) = ""
        mstrValueParameters(9) = "Y"
        mstrValueParameters(10) = "1000"
        mstrValueParameters(12) = "Y"
        mstrValueParameters(13) = "Y"
        mstrValueParameters(14) = "Y"
        mstrValueParameters(15) = ""

    End Sub

    ''' <summary>
    ''' Get Net Position Data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetDataByCallingServlet() As Boolean
        ' Passes FillDataHash as the callback, so the reply is parsed there once GetDataFromServer
        ' delivers it. True only means the call returned without throwing.
        Try
            Dim lobjMethod As HTTPHelper.ResponseReturned
            lobjMethod = New HTTPHelper.ResponseReturned(AddressOf FillDataHash)
            GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, lobjMethod, False, "")
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' AutoRefresh on Streaming Data
    ''' </summary>
    ''' <param name="pstrUsid"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrExch"></param>
    ''' <param name="pstrData"></param>
    ''' <remarks></remarks>
    Public Sub AutoRefresh(ByVal pstrUsid As String, ByVal pstrToken As String, ByVal pstrExch As String, ByVal pstrData As String)
        ' Locks the form object, as FillDataHash and RefreshMTM do, so the hash and totals are
        ' changed by one caller at a time. Note the argument order: this takes user, token,
        ' exchange, while both helpers take user, exchange, token. Exceptions are dropped.
        SyncLock Me
            Try
                ' With either local database flag set, the row comes from ScreenSQL on the local
                ' connections; otherwise it comes from the ListNetPosition servlet.
                If gblnLDBSelf OrElse gblnLDBAll Then
                    AutoRefreshForLDB(pstrUsid, pstrExch, pstrToken, pstrData)
                Else
                    AutoRefreshForServer(pstrUsid, pstrExch, pstrToken, pstrData)
                End If
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    Private Sub AutoRefreshForLDB(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        Try
            Dim lstrMsg As String = ""
            Dim lblnCalculated As Boolean = False
            Dim lintTotalRecinData As Int16 = 0
            ' The screen object is built once and reused. Its connection request is answered by
            ' GetNetPositionsDbConnection, and CheckViews runs only on this first use.
            If mobjNetPositionScreen Is Nothing Then

                mobjNetPositionScreen = New ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(General.VIEW_VVNETPOSITON_ID), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
                NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, General.VIEW_VVNETPOSITON_ID, 0, False)
            End If

            If mobjDataHash Is Nothing OrElse mobjDataHash.Count = 0 Then  ' This is the first time it is made or the table has got refreshed
                'since it is cleared in Fill data Hash
                mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                lstrMsg = mobjNetPositionScreen.FullData
                addEntryInDataHash(lstrMsg)
            Else
                ' First pass: tries to update the matching row straight from the message and
                ' counts in lintTotalRecinData how many rows the message touches (0, 1 or 2).
                lblnCalculated = ReCalculateValues(pstrData, False, lintTotalRecinData)

                ' False means no row key matched or the message could not be parsed, so the row is
                ' fetched by user, token and exchange and merged, leaving existing rows untouched.
                If lblnCalculated = False Then ' Else part of The Call above 
                    mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                    lstrMsg = mobjNetPositionScreen.FullData
                    addEntryInDataHash(lstrMsg)
                ElseIf lintTotalRecinData = 2 Then ' Both BFDayNet and DayNetpos need to be refreshed
                    ' Now Recalcuate Day Net Pos data
                    lblnCalculated = ReCalculateValues(pstrData, True, lintTotalRecinData)

                    ' The second pass has built the N row key; if that row is absent, the position
                    ' is fetched the same way.
                    If lblnCalculated = False Then
                        mobjNetPositionScreen.ProcessHeaderData(getWhereClause(pstrUsID, pstrToken, pstrExch), Nothing)
                        lstrMsg = mobjNetPositionScreen.FullData
                        addEntryInDataHash(lstrMsg)
                    End If
                End If ' if lblncalculated = false 
            End If ' If condition of mobjDatahash 
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same decision sequence as AutoRefreshForLDB, but each fetch is a blocking
    ''' servlet call, and failures are logged instead of dropped.
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrData As String)
        Try
            Dim lstrMsg As String = ""
            Dim lblnCalculated As Boolean = False
            Dim lintTotalRecinData As Int16 = 0

            If mobjDataHash Is Nothing OrElse mobjDataHash.Count = 0 Then  ' This is the first time it is made or the table has got refreshed
                'since it is cleared in Fill data Hash
                lstrMsg = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                addEntryInDataHash(lstrMsg)
            Else
                lblnCalculated = ReCalculateValues(pstrData, False, lintTotalRecinData)

                If lblnCalculated = False Then ' Else part of The Call above 
                    lstrMsg = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                    addEntryInDataHash(lstrMsg)
                ElseIf lintTotalRecinData = 2 Then ' Both BFDayNet and DayNetpos need to be refreshed
                    ' Now Recalcuate Day Net Pos data
                    lblnCalculated = ReCalculateValues(pstrData, True, lintTotalRecinData)

                    If lblnCalculated = False Then
                        lstrMsg = GetDataFromServletBySync(pstrUsID, pstrExch, pstrToken)
                        addEntryInDataHash(lstrMsg)
                    End If
                End If ' if lblncalculated = false 
            End If ' If condition of mobjDatahash 
        Catch ex As Exception
            Logger.WriteLog("Error in MTM ToolBar in AutoRefreshForServer " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Merges a partial reply into the current state instead of rebuilding it. New keys are added
    ''' with their server values, new instruments are subscribed, and the on-screen totals are
    ''' re-summed over the whole hash.
    ''' </summary>
    Private Sub addEntryInDataHash(ByVal pstrMsg As String)

        Dim lstrData As New System.Text.StringBuilder

        Try
            Dim lobjData As New RecordSplitter.RecordHelper(pstrMsg)
            Dim lintNumberOfRecords As Integer ' Variable to store number of records in rec splitter array
            ' A header whose field 0 is "1" or whose field 1 is "NULL" carries no data; nothing
            ' changes.
            If lobjData.getField(0, 0) = "1" Or lobjData.getField(0, 1) = "NULL" Then
            Else

                If mobjTokenColl Is Nothing Then
                    mobjTokenColl = New ArrayList
                End If

                If mobjRefreshTokenColl Is Nothing Then
                    mobjRefreshTokenColl = New ArrayList
                End If

                If mobjDataHash Is Nothing Then
                    mobjDataHash = New Hashtable
                End If

                ' Header record layout: field 2 holds the data record count and field 3 the field
                ' count of a data record.
                lintNumberOfRecords = CInt(lobjData.getField(0, 2))

                If lintNumberOfRecords > 0 Then ' If no record then do nothing just end the thread
                    Dim ldblPLValue As Double = 0
                    Dim ldblPos As Double = 0
                    Dim lstrVal As New System.Text.StringBuilder
                    ' Data records sit at the tail of the record list; the loop ends at
                    ' numberOfRecords minus 2, so the last record is never read as data.
                    For j As Integer = (lobjData.numberOfRecords - lobjData.getField(0, 2)) To lobjData.numberOfRecords - 2

                        Dim lintqty As Double
                        Dim ldblavpr As Double
                        Dim ldblltp As Double
                        Dim lstrSelranex As String
                        Dim lstrExch As String
                        Dim lstrUserId As String
                        Dim lstrToken As String
                        Dim lstrDelIntra As String

                        lstrSelranex = lobjData.getFieldByName(j, ("Selranex"), 1)
                        ' M2M, P/L and average price go through FormatNumber at 4 decimals and
                        ' back to Double, so stored values are rounded; FillDataHash uses 2
                        ' decimals for non-currency rows.
                        ldblPos = CDbl(FormatNumber(CDbl(lobjData.getFieldByName(j, "M2M", 1)), 4, TriState.True))
                        ldblPLValue = CDbl(FormatNumber(CDbl(lobjData.getFieldByName(j, "P/L", 1)), 4, TriState.True))
                        ldblavpr = CDbl(FormatNumber(CDbl(lobjData.getFieldByName(j, "C/F Av Pr", 1)), 4, TriState.True))
                        lintqty = CDbl(lobjData.getFieldByName(j, ("C/F Qty"), 1))
                        ldblltp = CDbl(lobjData.getFieldByName(j, "CMP", 1))
                        lstrExch = lobjData.getFieldByName(j, ("Exch"), 1)
                        lstrToken = lobjData.getFieldByName(j, ("Select"), 1)
                        lstrUserId = lobjData.getFieldByName(j, ("UserId"), 1)
                        Dim strDealerid As String = lobjData.getFieldByName(j, ("Dealer Id"), 1)
                        lstrDelIntra = lobjData.getFieldByName(j, ("Del/Intra Day"), 1)
                        ' "Intra" or "N" maps to N, and anything else, including empty, maps to Y.
                        ' The letter is the last key part, so each instrument and user can hold
                        ' one N row and one Y row.
                        lstrDelIntra = IIf(lstrDelIntra = "Intra" OrElse lstrDelIntra = "N", "N", "Y")
                        lstrData = Nothing
                        lstrData = New Text.StringBuilder
                        lstrData.Append(lstrToken)
                        lstrData.Append("^")
                        lstrData.Append(lstrExch)
                        lstrData.Append("^")
                        lstrData.Append(lstrSelranex)
                        'token,exch,selranex,userid,dlivind

                        Dim strHash As String = lstrData.ToString
                        Dim objDataValues As DataHashValues
                        objDataValues.CFQTY = lintqty
                        objDataValues.CFAPR = ldblavpr
                        objDataValues.LTP = ldblltp
                        objDataValues.MTM = ldblPos
                        objDataValues.PL = ldblPLValue

                        'dont Update Values for the particular token in database/server in the below method
                        If mobjDataHash.Contains(strHash & "^" & lstrUserId & "^" & lstrDelIntra) = False Then
                            mobjDataHash.Add(strHash & "^" & lstrUserId & "^" & lstrDelIntra, objDataValues)
                        End If

                        ' Add the token in the token coll for the first only
                        If mobjTokenColl.Contains(strHash) = False Then
                            mobjRefreshTokenColl.Add(strHash)
                            mobjTokenColl.Add(strHash)
                            mobjTokenstring.Append(strHash & "~") 'FOR RESENDING OPENMBP MESSAGE
                            ' lstrVal collects only instruments that are new in this call, so the
                            ' OPENMBP below subscribes to just those, while mobjTokenstring keeps
                            ' the full list for later resends.
                            lstrVal.Append(strHash & "~")
                        End If
                        ' A record with exactly four fields beyond the header's field count
                        ' carries start-of-day buy and sell quantity and amount in its last four
                        ' fields. These are stored so that ReCalculateValues can read them back
                        ' through getSDBSQtyNAmnt.
                        Dim lintnewPosition As Int16 = CInt(lobjData.getField(0, 3)) + 4
                        If lintnewPosition = lobjData.getRecord(j).Length Then
                            LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lstrUserId, lstrExch, lstrSelranex, lstrToken, lobjData.getField(j, (lintnewPosition - 4)), lobjData.getField(j, (lintnewPosition - 3)), lobjData.getField(j, (lintnewPosition - 2)), lobjData.getField(j, (lintnewPosition - 1)), strDealerid)

                        End If
                    Next

                    Dim dblM2MValue As Double = 0
                    Dim dblPLValueNew As Double = 0

                    ' Totals are summed over every row in the hash, not only the added ones, and
                    ' written straight into the text boxes; mdblM2MTotal and mdblPLTotal are left
                    ' as they were.
                    For Each lobjDataValues As DataHashValues In mobjDataHash.Values
                        dblM2MValue += lobjDataValues.MTM
                        dblPLValueNew += lobjDataValues.PL
                    Next

                    txtMTM.Text = FormatNumber(dblM2MValue, 4, TriState.True).Replace(",", "")
                    ' The colour compares the value parsed back from the rounded text with the
                    ' unrounded sum; see SetBackColor for how the two are weighed.
                    txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), dblM2MValue)

                    txtPL.Text = FormatNumber(dblPLValueNew, 4, TriState.True).Replace(",", "")
                    txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), dblPLValueNew)


                    Dim dblTotalValue As Double = dblM2MValue + dblPLValueNew

                    txtTotal.Text = FormatNumber(dblTotalValue, 4, TriState.True).Replace(",", "")
                    txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), dblTotalValue)

                    If lstrVal.ToString.Length > 0 Then

                        sendOpenMBPMessage(lstrVal.ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in MTMToolbar in FillDataHash " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Updates one hash row from a trade message and reports whether a row with the built key
    ''' existed; False makes both callers fetch the row instead. pintTotalRecinData is ByRef and is
    ''' only incremented, so callers pass a counter that starts at zero.
    ''' </summary>
    Private Function ReCalculateValues(ByVal pstrMsg As String, Optional ByVal pblnCreateIntra As Boolean = False, Optional ByRef pintTotalRecinData As Int16 = 0) As Boolean
        '' Declared the variables

        Dim lstrTokenExchSelranexUserDelIntra As New System.Text.StringBuilder
        'To create tokenexchmktUser to check for a match in datahash table
        Dim lblnToken As Boolean = False 'used to check whether a token is present in server message
        Dim lobjData As New RecordSplitter.RecordHelper(pstrMsg)
        Try

            mintExchId = lobjData.getField(0, 3) ' Assign ExchangeId from servlet
            mintSelranexId = lobjData.getField(0, 6) ' Assign MarketId from servlet
            mstrTokenVal = lobjData.getField(0, 7) ' Assign Token from servlet
            mMPCnid = CShort(lobjData.getField(0, 8))
            mstruserID = lobjData.getField(0, 4) ' Assign UserId from servlet
            mstrAdminUSID = lobjData.getField(0, 58)
            mdblPL = CDbl(lobjData.getField(0, 33)) ' assign PL value from sevlet
            ' Reads the start-of-day figures stored earlier from a fetched row. Example:
            ' start-of-day buy 10 for 1000 and sell 4 for 420 give a net quantity of 10 − 4 = 6
            ' and a net amount of 420 − 1000 = −580.
            mSDvalue = StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, mintExchId, mintSelranexId, mstrTokenVal, mstrAdminUSID)
            mSdNetAmnt = mSDvalue.SDSellAmount - mSDvalue.SDBuyAmount
            mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity

            If pblnCreateIntra = False Then
                ' CNID chooses the source fields: 21 to 24 feed a Y row and 17 to 20 feed an N
                ' row. Cases 2 to 6 also remove start-of-day amounts from the day figures, while
                ' case 1 adds the start-of-day net amount instead.
                Select Case mMPCnid
                    Case 1 'DealerOwn trade
                        'First we have to check the intraday data so we check then either intraday data exists or not.
                        Dim lblnIntraExists As Boolean = False
                        mlngBuyQty = CLng(lobjData.getField(0, 21))
                        mlngSellQty = CLng(lobjData.getField(0, 23))
                        mdblBuyVal = CDbl(lobjData.getField(0, 22))
                        mdblSellVal = CDbl(lobjData.getField(0, 24))
                        'first check for Intraday part
                        mlngBuytrdlmtQty = CLng(lobjData.getField(0, 17))
                        mlngSelltrdlmtQty = CLng(lobjData.getField(0, 19))

                        ' Example: day buy 5 for 500 and sell 2 for 210, with net amount −580 and
                        ' net quantity 6, give a CF value of 210 − 500 − 580 = −870 and a CF
                        ' quantity of 5 − 2 + 6 = 9 on the Y row.
                        If mlngBuyQty > 0 OrElse mlngSellQty > 0 OrElse mSDvalue.SDBuyQuantity > 0 OrElse mSDvalue.SDSellQuantity > 0 Then
                            mdblCFVal = mdblSellVal - mdblBuyVal + mSdNetAmnt
                            mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                            mstrDelIntra = "Y"
                            lblnIntraExists = True
                            pintTotalRecinData += 1
                            '' Here we are Checking whether trdel_lim part has value to update either intra or DN
                        End If
                        ' Nonzero quantities in fields 17 or 19 add a second count, so a message
                        ' with both parts yields 2 and the caller runs a second pass with
                        ' pblnCreateIntra True for the N row.
                        If mlngBuytrdlmtQty > 0 OrElse mlngSelltrdlmtQty > 0 Then

                            pintTotalRecinData += 1

                        End If
                        ' When the Y row was computed, the N figures below are skipped; the second
                        ' pass handles them if the count reached 2.
                        If lblnIntraExists = True Then
                            Exit Select

                        End If
                        'Check for trdel_lim part if intraday is not present. 

                        mlngBuyQty = CLng(lobjData.getField(0, 17))
                        mlngSellQty = CLng(lobjData.getField(0, 19))
                        mdblBuyVal = CDbl(lobjData.getField(0, 18))
                        mdblSellVal = CDbl(lobjData.getField(0, 20))
                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty
                        mstrDelIntra = "N"
                    Case 3, 4, 6 ' ClientOwn Intraday trade
                        mlngBuyQty = CLng(lobjData.getField(0, 21))
                        mlngSellQty = CLng(lobjData.getField(0, 23))
                        mdblBuyVal = CDbl(lobjData.getField(0, 22))
                        mdblSellVal = CDbl(lobjData.getField(0, 24))
                        ' Start-of-day buy and sell figures are taken out of the day figures, and
                        ' only the net quantity is added back; for example, a day buy of 12 with a
                        ' start-of-day buy of 10 leaves 2.
                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount
                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "Y"

                    Case 2, 5 'ClientOwn
                        mlngBuyQty = CLng(lobjData.getField(0, 17))
                        mlngSellQty = CLng(lobjData.getField(0, 19))
                        mdblBuyVal = CDbl(lobjData.getField(0, 18))
                        mdblSellVal = CDbl(lobjData.getField(0, 20))
                        mlngBuyQty -= mSDvalue.SDBuyQuantity
                        mdblBuyVal -= mSDvalue.SDBuyAmount
                        mlngSellQty -= mSDvalue.SDSellQuantity
                        mdblSellVal -= mSDvalue.SDSellAmount
                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty
                        mstrDelIntra = "N"
                End Select
            Else
                '' The Below code is to update GridOriginal Data for only DayNetpos screen
                mlngBuyQty = CLng(lobjData.getField(0, 17))
                mlngSellQty = CLng(lobjData.getField(0, 19))
                mdblBuyVal = CDbl(lobjData.getField(0, 18))
                mdblSellVal = CDbl(lobjData.getField(0, 20))
                mdblCFVal = mdblSellVal - mdblBuyVal
                mlngCfQty = mlngBuyQty - mlngSellQty
                mstrDelIntra = "N"
            End If

            ' The average price is CF value divided by CF quantity with the sign dropped, and a
            ' zero quantity gives 0 instead of a division. Example: −870 / 9 = −96.67, stored as
            ' 96.67 before the scaling below.
            mdblCfApr = IIf(mlngCfQty <> 0, CDbl(mdblCFVal / mlngCfQty), 0) ' Calculate CF WAvPr with CFValue & CFQty
            mdblCfApr = Math.Abs(mdblCfApr)

            mlngBroadLot = CLng(lobjData.getField(0, 54))
            ' Both branches scale the average, CF value and P/L by 0.0001. Currency rows also
            ' divide the average by the lot and keep 4 decimals of CF value, while other rows keep
            ' 2; for example, a raw non-currency average of 2500000 becomes 250.
            If mintSelranexId = General.SELRANEX_CURRENCY_VALUE Then
                If mintExchId = General.EX_NSE_VALUE Then
                    mlngBroadLot = 1000
                End If
                mdblCfApr = CDbl((mdblCfApr * 0.0001) / mlngBroadLot)
                mdblCFVal = CDbl(FormatNumber(CDbl(mdblCFVal * 0.0001), 4, TriState.True))
                mdblPL = (mdblPL * 0.0001)
            Else
                mdblCfApr = CDbl(mdblCfApr * 0.0001)
                mdblCFVal = CDbl(FormatNumber(CDbl(mdblCFVal * 0.0001), 2))
                mdblPL = (mdblPL * 0.0001)
            End If

            Dim objDataValues As DataHashValues


            ' Built in the same token^exch^selranex^userid^Y/N order as FillDataHash. The match is
            ' on text, so the message fields must read exactly like the parsed row's fields ("7"
            ' and "07" differ).
            lstrTokenExchSelranexUserDelIntra.Append(mstrTokenVal).Append("^").Append(mintExchId).Append("^").Append(mintSelranexId).Append("^").Append(mstruserID).Append("^").Append(mstrDelIntra)

            ' Without a local database, LTP and MTM are reset to 0. The next broadcast then
            ' differs from the stored LTP, so RefreshMTM recomputes the row.
            If mobjDataHash.ContainsKey(lstrTokenExchSelranexUserDelIntra.ToString) Then
                lblnToken = True
                Dim DelPartCFLTP As Double = 0
                Dim DelMTMValue As Double = 0

                objDataValues.CFAPR = mdblCfApr
                objDataValues.CFQTY = mlngCfQty

                objDataValues.PL = mdblPL
                objDataValues.LTP = 0
                objDataValues.MTM = 0

                If gblnLDBSelf OrElse gblnLDBAll Then
                    ' Takes the last traded price from the local market table and scales it by
                    ' 0.001 for currency or 0.0001 otherwise, then divides it by the lot so it
                    ' matches the scaled average price.
                    Dim objLTPValues As CurrentMarketByPrice.structLTPValues = CurrentMarketByPrice.GetLTP(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, CInt(mintExchId), CInt(mintSelranexId), CInt(mstrTokenVal), gblnLDBSelf)
                    DelPartCFLTP = CDbl(objLTPValues.LTP)

                    If DelPartCFLTP <> 0 Then
                        If mintSelranexId = General.SELRANEX_CURRENCY_VALUE Then
                            DelPartCFLTP = CDbl((DelPartCFLTP * 0.001) / mlngBroadLot)

                        Else
                            DelPartCFLTP = CDbl((DelPartCFLTP * 0.0001) / mlngBroadLot)
                        End If
                    End If

                    ' A long position gains when the price is above the average and a short one
                    ' when it is below; both then subtract PL. Example: LTP 105, average 100,
                    ' quantity −3, lot 1, PL 2 gives (100 − 105) × 3 × 1 − 2 = −17. A zero
                    ' quantity leaves MTM at 0.
                    If mlngCfQty <> 0 Then
                        If mlngCfQty > 0 Then
                            DelMTMValue = (DelPartCFLTP - mdblCfApr) * Math.Abs(mlngCfQty) * mlngBroadLot - mdblPL
                        Else
                            DelMTMValue = (mdblCfApr - DelPartCFLTP) * Math.Abs(mlngCfQty) * mlngBroadLot - mdblPL
                        End If
                        objDataValues.MTM = DelMTMValue
                    End If
                    objDataValues.LTP = DelPartCFLTP
                End If
                ' Remove and then Add replace the stored copy for this key, which is needed
                ' because the structure was filled locally.
                mobjDataHash.Remove(lstrTokenExchSelranexUserDelIntra.ToString)
                mobjDataHash.Add(lstrTokenExchSelranexUserDelIntra.ToString, objDataValues)

                Dim dblM2MValue As Double = 0
                Dim dblPLValueNew As Double = 0

                ' The totals are re-summed over the whole hash and shown, as in
                ' addEntryInDataHash; the member totals are not touched.
                For Each lobjDataValues As DataHashValues In mobjDataHash.Values
                    dblM2MValue += lobjDataValues.MTM
                    dblPLValueNew += lobjDataValues.PL
                Next

                ' Update M2M value with desired format
                Try
                    txtMTM.Text = FormatNumber(dblM2MValue, 4, TriState.True).Replace(",", "")
                    txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), dblM2MValue)


                    txtPL.Text = FormatNumber(dblPLValueNew, 4, TriState.True).Replace(",", "")
                    txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), dblPLValueNew)

                    Dim dblTotalValue As Double = dblM2MValue + dblPLValueNew

                    txtTotal.Text = FormatNumber(dblTotalValue, 4, TriState.True).Replace(",", "")
                    txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), dblTotalValue)
                Catch ex As Exception

                    Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
                End Try
            End If
        Catch ex As Exception

            Logger.WriteLog("Error in Recalculate Values" & ex.Message)
        End Try
        ' An exception thrown before the key lookup also returns False, which sends the caller to
        ' a fetch.
        Return lblnToken
    End Function

    ''' <summary>
    ''' Narrows the shared request to one user, exchange and token by writing slots 15, 0 and 11,
    ''' then waits for the reply (no callback is given). It returns an empty string if the request
    ''' throws.
    ''' </summary>
    Private Function GetDataFromServletBySync(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String) As String
        Dim lstrResult As String = ""
        Try
            mstrValueParameters(15) = pstrUsID
            mstrValueParameters(0) = pstrExch
            mstrValueParameters(11) = pstrToken
            lstrResult = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, False, "")
            Try
                ' With gblnRefreshBooksOnBroadcast set, start-of-day figures are stored from the
                ' rows that carry four extra fields, by the same rule as FillDataHash, before the
                ' caller merges the reply.
                If gblnRefreshBooksOnBroadcast Then

                    Dim lobjData As New RecordSplitter.RecordHelper(lstrResult)
                    If lobjData.getField(0, 0) = "1" OrElse lobjData.getField(0, 1) = "NULL" Then
                    Else
                        ' The check keeps the start index, numberOfRecords minus the header count,
                        ' from going negative.
                        If lobjData.numberOfRecords >= CDbl(lobjData.getField(0, 2)) Then
                            Dim lintnewPosition As Int16 = CInt(lobjData.getField(0, 3)) + 4
                            For i As Integer = (lobjData.numberOfRecords - lobjData.getField(0, 2)) To (lobjData.numberOfRecords - 2)
                                If lintnewPosition = lobjData.getRecord(i).Length Then
                                    LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lobjData.getFieldByName(i, "USERID", 1), lobjData.getFieldByName(i, "EXCH", 1), lobjData.getFieldByName(i, "SELRANEX", 1), lobjData.getFieldByName(i, "SELECT", 1), lobjData.getField(i, (lintnewPosition - 4)), lobjData.getField(i, (lintnewPosition - 3)), lobjData.getField(i, (lintnewPosition - 2)), lobjData.getField(i, (lintnewPosition - 1)), lobjData.getFieldByName(i, "Dealer Id", 1))

                                End If
                            Next
                        End If

                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

            Logger.WriteLog("Err While Calling servlet Sync in NetPosition " & Date.Now)
        End Try
        Return lstrResult
    End Function

    ''' <summary>
    ''' Fill Data In Hash Table
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub FillDataHash(ByVal pstrResult As String)
        ' Callback for the full ListNetPosition reply. A valid reply rebuilds all state from
        ' scratch: new token lists, a new hash, an emptied subscription string and zero totals,
        ' then one row per data record.
        SyncLock Me
            Try
                Dim lstrData As New System.Text.StringBuilder
                Dim objRecordSplitter As New RecordSplitter.RecordHelper(pstrResult)

                ' On an error header, the old hash, lists and totals are kept; only SetTotals and
                ' the resend below still run.
                If objRecordSplitter.getField(0, 0) = "1" Or objRecordSplitter.getField(0, 1) = "NULL" Then
                Else

                    'Hdr|~Op|~TotalRecords|~NumberOfFields

                    mobjTokenColl = New ArrayList
                    mobjRefreshTokenColl = New ArrayList
                    mobjDataHash = New Hashtable
                    mobjTokenstring.Length = 0
                    mdblM2MTotal = 0
                    mdblPLTotal = 0


                    Dim lintNumberOfRecords As Int32 = CInt(objRecordSplitter.getField(0, 2))

                    If lintNumberOfRecords > 0 Then ' If no record then do nothing just end the thread

                        Dim dblM2MValue As Double = 0
                        Dim dblPLValue As Double = 0

                        Dim dblM2M As Double = 0
                        Dim dblPL As Double = 0

                        Dim lintqty As Double
                        Dim ldblavpr As Double
                        Dim ldblltp As Double
                        Dim lstrSelranex As String
                        Dim lstrExch As String
                        Dim lstrUserId As String
                        Dim lstrToken As String
                        Dim lstrDelIntra As String

                        ' Currency rows keep 4 decimals of M2M, P/L and average price, and other
                        ' rows keep 2. The totals are summed from these rounded values.
                        For j As Int32 = (objRecordSplitter.numberOfRecords - objRecordSplitter.getField(0, 2)) To objRecordSplitter.numberOfRecords - 2
                            lstrSelranex = objRecordSplitter.getFieldByName(j, ("Selranex"), 1)
                            If lstrSelranex = General.SELRANEX_CURRENCY_VALUE Then
                                dblM2M = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "M2M", 1)), 4, TriState.True))
                                dblM2MValue += dblM2M

                                dblPL = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "P/L", 1)), 4, TriState.True))
                                dblPLValue += dblPL

                                ldblavpr = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "C/F Av Pr", 1)), 4, TriState.True))
                            Else
                                dblM2M = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "M2M", 1)), 2, TriState.True))
                                dblM2MValue += dblM2M

                                dblPL = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "P/L", 1)), 2, TriState.True))
                                dblPLValue += dblPL

                                ldblavpr = CDbl(FormatNumber(CDbl(objRecordSplitter.getFieldByName(j, "C/F Av Pr", 1)), 2, TriState.True))

                            End If
                            lintqty = CDbl(objRecordSplitter.getFieldByName(j, ("C/F Qty"), 1))
                            ldblltp = CDbl(objRecordSplitter.getFieldByName(j, "CMP", 1))
                            lstrExch = objRecordSplitter.getFieldByName(j, ("Exch"), 1)
                            lstrToken = objRecordSplitter.getFieldByName(j, ("Select"), 1)
                            lstrUserId = objRecordSplitter.getFieldByName(j, "UserId", 1)
                            Dim strDealerid As String = objRecordSplitter.getFieldByName(j, ("Dealer Id"), 1)
                            lstrDelIntra = objRecordSplitter.getFieldByName(j, ("Del/Intra Day"), 1)
                            lstrDelIntra = IIf(lstrDelIntra = "Intra" OrElse lstrDelIntra = "N", "N", "Y")
                            lstrData = Nothing
                            lstrData = New Text.StringBuilder
                            lstrData.Append(lstrToken)
                            lstrData.Append("^")
                            lstrData.Append(lstrExch)
                            lstrData.Append("^")
                            lstrData.Append(lstrSelranex)
                            'token,exch,selranex,userid,dlivind

                            Dim strHash As String = lstrData.ToString
                            Dim objDataValues As DataHashValues
                            objDataValues.CFQTY = lintqty
                            objDataValues.CFAPR = ldblavpr
                            objDataValues.LTP = ldblltp
                            'load the whole data in the datahashtable.
                            objDataValues.MTM = dblM2M
                            objDataValues.PL = dblPL

                            Try
                                ' Add throws on a duplicate key. The catch logs that key and keeps
                                ' the first row, skips the token and start-of-day steps for this
                                ' record, and the loop goes on.
                                mobjDataHash.Add(strHash & "^" & lstrUserId & "^" & lstrDelIntra, objDataValues)
                                If mobjTokenColl.Contains(strHash) = False Then
                                    mobjRefreshTokenColl.Add(strHash)
                                    mobjTokenColl.Add(strHash)
                                    mobjTokenstring.Append(strHash & "~") 'FOR RESENDING OPENMBP MESSAGE
                                End If

                                Dim lintnewPosition As Int16 = CInt(objRecordSplitter.getField(0, 3)) + 4

                                If lintnewPosition = objRecordSplitter.getRecord(j).Length Then
                                    LDB.StartOfDayPositions.storeSDBSQtyNAmnt(lstrUserId, lstrExch, lstrSelranex, lstrToken, objRecordSplitter.getField(j, lintnewPosition - 4), objRecordSplitter.getField(j, lintnewPosition - 3), objRecordSplitter.getField(j, lintnewPosition - 2), objRecordSplitter.getField(j, lintnewPosition - 1), strDealerid)

                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Error in MTMToolbar in FillDataHash loop " & ex.Message)
                                Logger.WriteLog("Current Key in DataHash " & strHash & "^" & lstrUserId & "^" & lstrDelIntra)
                            End Try
                        Next

                        mdblM2MTotal = dblM2MValue
                        mdblPLTotal = dblPLValue

                    End If
                End If

                'Count the Total MTM & PL value & Set. 
                SetTotals()

                ' Sends the whole accumulated list, not only the new instruments, so every
                ' subscription is renewed after a full reload.
                If mobjTokenstring.ToString.Length > 0 Then
                    sendOpenMBPMessage(mobjTokenstring.ToString)
                End If
            Catch ex As Exception

                Logger.WriteLog("Error in MTMToolbar in FillDataHash " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds the same OPENMBP text that sendOpenMBPMessage sends, without sending it; it returns
    ''' an empty string when no instrument is subscribed.
    ''' </summary>
    Public Function GetOpenMessage() As String
        If Not mobjTokenstring Is Nothing AndAlso mobjTokenstring.Length > 0 Then
            Return "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & mobjTokenstring.ToString
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Format is OPENMBP|user|login key|token^exch^selranex~... A Nothing token list sends the full
    ''' accumulated list. pblnForceSendAllTokens ignores pstrTokens and always sends the full list.
    ''' </summary>
    Public Sub sendOpenMBPMessage(ByVal pstrTokens As String, Optional ByVal pblnForceSendAllTokens As Boolean = False)
        Try

            Dim lstrMessage As New System.Text.StringBuilder
            If pstrTokens Is Nothing Then
                pstrTokens = mobjTokenstring.ToString()
            End If

            lstrMessage.Append("OPENMBP|")
            lstrMessage.Append(gobjUtilityLoginDetails.UserId)
            lstrMessage.Append("|")
            lstrMessage.Append(gobjUtilityConnParameters.LoginKeyValue)
            lstrMessage.Append("|")
            If pblnForceSendAllTokens = False Then
                lstrMessage.Append(pstrTokens)
            Else
                If mobjTokenstring Is Nothing Then
                    GetDataByCallingServlet()
                End If
                pstrTokens = mobjTokenstring.ToString()
                lstrMessage.Append(pstrTokens)
            End If

            SendMessagesOverSocket(lstrMessage.ToString)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Releases subscriptions unless another visible window still uses them: up to two instruments
    ''' of the market-by-price window, the net position list's TokenColl, and the quote strategies'
    ''' TokenColl when auto quote entry is on. Errors are dropped.
    ''' </summary>
    Private Sub sendCloseMBPMessage()
        Dim lstrMessage As New System.Text.StringBuilder
        Dim lstrMarketByPricetoken As String = ""
        Dim lstrMarketByPricetoken_1 As String = ""
        Dim lobjMarketByPrice_tokens As String() 'Declared this to get the market byprice token and put in the pending thread msg
        Dim lobjFrmListNetPosition As frmListNetPosition
        Dim lcltTokenColl As ArrayList
        Dim lcltOpenQuoteEntryColl As ArrayList
        Dim lstrOpenPreTokens As New System.Text.StringBuilder
        Try
            If Not mobjTokenColl Is Nothing AndAlso mobjTokenColl.Count > 0 Then
                If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then
                    lobjMarketByPrice_tokens = gfrmMarketByPrice.TokenString.Split(CChar("~"))
                    ' Each market-by-price entry is split on "|" and rebuilt as field 2 ^ exchange
                    ' id of field 4 ^ field 0, the same token^exch^selranex form as mobjTokenColl.
                    Dim lobjMarketByPricePartOneToken() As String = lobjMarketByPrice_tokens(0).Split(CChar("|")) 'This is Used to get only the token
                    lstrOpenPreTokens.Append(lobjMarketByPricePartOneToken(2))
                    lstrOpenPreTokens.Append("^")
                    lstrOpenPreTokens.Append(gobjUtilityEMS.GetExchangeId(lobjMarketByPricePartOneToken(4)))
                    lstrOpenPreTokens.Append("^")
                    lstrOpenPreTokens.Append(lobjMarketByPricePartOneToken(0))
                    lstrMarketByPricetoken = lstrOpenPreTokens.ToString
                    ' A second market-by-price instrument is recognised only when the "~" split
                    ' yields exactly two parts; otherwise only the first is protected.
                    If lobjMarketByPrice_tokens.Length = 2 Then
                        Dim lobjMarketByPricePartOneToken_1() As String = lobjMarketByPrice_tokens(1).Split(CChar("|")) 'This is Used to get only the token
                        lstrOpenPreTokens = Nothing
                        lstrOpenPreTokens = New Text.StringBuilder
                        lstrOpenPreTokens.Append(lobjMarketByPricePartOneToken_1(2))
                        lstrOpenPreTokens.Append("^")
                        lstrOpenPreTokens.Append(gobjUtilityEMS.GetExchangeId(lobjMarketByPricePartOneToken_1(4)))
                        lstrOpenPreTokens.Append("^")
                        lstrOpenPreTokens.Append(lobjMarketByPricePartOneToken_1(0))
                        lstrMarketByPricetoken_1 = lstrOpenPreTokens.ToString
                    End If
                    lobjMarketByPricePartOneToken = Nothing
                    lobjMarketByPrice_tokens = Nothing
                End If

                lcltTokenColl = Nothing
                If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                    lobjFrmListNetPosition = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)
                    If lobjFrmListNetPosition.Visible AndAlso Not lobjFrmListNetPosition.TokenColl Is Nothing Then
                        lcltTokenColl = lobjFrmListNetPosition.TokenColl
                    End If
                End If
                lcltOpenQuoteEntryColl = Nothing
                If gblnAutoQuoteEntry Then
                    Try
                        If Not gobjfrmQuoteStrategies Is Nothing AndAlso Not gobjfrmQuoteStrategies.TokenColl Is Nothing Then
                            lcltOpenQuoteEntryColl = gobjfrmQuoteStrategies.TokenColl
                        End If
                    Catch ex As Exception
                    End Try
                End If


                If lcltOpenQuoteEntryColl Is Nothing Then
                    lcltOpenQuoteEntryColl = New ArrayList
                End If
                Dim lstrClosedTokens As New System.Text.StringBuilder
                For i As Integer = 0 To mobjTokenColl.Count - 1
                    ' Market-by-price keys are kept first. Any other key is closed only when
                    ' neither the open net position list (when present) nor the quote collection
                    ' holds it.
                    If CType(mobjTokenColl.Item(i), String) = lstrMarketByPricetoken OrElse CType(mobjTokenColl.Item(i), String) = lstrMarketByPricetoken_1 Then 'yes This is Market ByPrice Token, so no need to Close this token
                    ElseIf lcltTokenColl IsNot Nothing Then
                        If Not lcltTokenColl.Contains(mobjTokenColl.Item(i)) Then
                            If Not lcltOpenQuoteEntryColl.Contains(mobjTokenColl.Item(i)) Then
                                lstrClosedTokens.Append(mobjTokenColl.Item(i) & "~")
                            End If
                        End If
                    ElseIf Not lcltOpenQuoteEntryColl.Contains(mobjTokenColl.Item(i)) Then
                        lstrClosedTokens.Append(mobjTokenColl.Item(i) & "~")
                    End If
                Next
                ' When every key is still in use elsewhere, no CLOSEMBP is sent.
                If Not String.IsNullOrWhiteSpace(lstrClosedTokens.ToString) Then
                    lstrMessage = Nothing
                    lstrMessage = New System.Text.StringBuilder
                    lstrMessage.Append("CLOSEMBP|")
                    lstrMessage.Append(gobjUtilityLoginDetails.UserId)
                    lstrMessage.Append("|")
                    lstrMessage.Append(gobjUtilityConnParameters.LoginKeyValue)
                    lstrMessage.Append("|")
                    lstrMessage.Append(lstrClosedTokens.ToString)

                    Dim lstrCloseMBPMsg As String = lstrMessage.ToString()
                    SendMessagesOverSocket(lstrCloseMBPMsg)
                    Logger.WriteLog("From MTM Toolbar " & lstrCloseMBPMsg)

                    lstrClosedTokens = Nothing
                    lstrMessage = Nothing
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles broadcasts whose first two characters equal the market-by-price identifier.
    ''' BeginInvoke runs RefreshMTM on the form's thread while this thread polls every 5 ms until it
    ''' finishes, so one caller's broadcasts are applied one at a time. A message shorter than two
    ''' characters throws and is only logged.
    ''' </summary>
    Public Sub UpdateOnlineMTM(ByVal pstrBroadCastMsg As String)
        Try
            If pstrBroadCastMsg.Substring(0, 2) = MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
                Dim LObjDelegatingAddress As DataUpdate = AddressOf RefreshMTM
                IAsyncResult = BeginInvoke(LObjDelegatingAddress, New Object() {pstrBroadCastMsg})
                Do Until IAsyncResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                Loop
                EndInvoke(IAsyncResult)
                LObjDelegatingAddress = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UpdateOnlineMTM " & ex.StackTrace)
        End Try


    End Sub

    Private Sub refreshValues()

    End Sub

    ''' <summary>
    ''' Recomputes M2M for every hash row of the broadcast instrument from the new LTP, then
    ''' rebuilds both totals over all rows and shows them.
    ''' </summary>
    Public Sub RefreshMTM(ByVal pstrBroadCastMsg As String)
        Dim AvPr As Double
        Dim Qty As Double
        Dim LTP As Double
        Dim M2M As Double
        Dim PL As Double
        Dim lintSelranexId As Int32

        SyncLock Me
            Try
                ' The fixed prefix puts the broadcast itself in record 2, so every read below uses
                ' record index 2, at the field positions the POSITION enum names.
                pstrBroadCastMsg = "0|~0|1|54~" & pstrBroadCastMsg
                Dim lobjData As New RecordSplitter.RecordHelper(pstrBroadCastMsg)
                Dim DataHashKey As New Text.StringBuilder
                DataHashKey.Append(lobjData.getField(2, POSITION.CommonToken).ToString)
                DataHashKey.Append("^")
                DataHashKey.Append(lobjData.getField(2, POSITION.Exchange).ToString)
                DataHashKey.Append("^")
                DataHashKey.Append(lobjData.getField(2, POSITION.Segment).ToString)

                Dim strToken As String = DataHashKey.ToString
                lintSelranexId = CInt(lobjData.getField(2, POSITION.Segment))

                Dim strLTP As String = lobjData.getField(2, POSITION.LastTradePrice)

                If strLTP <> "" Then

                    ' The lot size comes from field 70 of the broadcast, or from field 64 when
                    ' field 70 is missing or not numeric.
                    Dim strLotSize As String = lobjData.getField(2, 70)
                    If strLotSize Is Nothing OrElse Not IsNumeric(strLotSize) Then
                        strLotSize = lobjData.getField(2, 64)                      ' if lotsize is not coming then take it from midpoint
                    End If
                    If mobjRefreshTokenColl IsNot Nothing AndAlso mobjRefreshTokenColl.Count > 0 AndAlso mobjDataHash IsNot Nothing AndAlso mobjDataHash.Count > 0 Then
                        ' For instruments not in mobjRefreshTokenColl the loop is skipped: the
                        ' totals are not rebuilt, but the text boxes are still rewritten from the
                        ' current totals.
                        If mobjRefreshTokenColl.Contains(strToken) Then

                            mdblM2MTotal = 0
                            mdblPLTotal = 0
                            cloneDataHash.Clear()
                            cloneDataHash = CType(mobjDataHash.Clone, Hashtable)
                            For Each tokenUserIdsby As String In cloneDataHash.Keys
                                ' Keys come from the clone and values from mobjDataHash, so each
                                ' row's latest stored copy is used.
                                Dim objMTMItems As DataHashValues = CType(mobjDataHash(tokenUserIdsby), DataHashValues)

                                M2M = objMTMItems.MTM
                                PL = objMTMItems.PL
                                ' Keys are token^exch^selranex^userid^Y/N, so this prefix test picks up
                                ' every user's row and both delivery and intraday rows for the
                                ' broadcast instrument.
                                If tokenUserIdsby.StartsWith(strToken) Then

                                    Qty = objMTMItems.CFQTY
                                    AvPr = objMTMItems.CFAPR
                                    LTP = objMTMItems.LTP


                                    ' A row is recomputed only when the price changed and the
                                    ' position is open; otherwise its stored MTM still counts.
                                    ' Long example: LTP 102, average 100, quantity 4, lot 50, PL
                                    ' 30 gives (102 − 100) × 4 × 50 = 400, minus 30 = 370.
                                    If LTP <> CDbl(strLTP) AndAlso Qty <> 0 Then
                                        If Qty > 0 Then
                                            M2M = (CDbl(strLTP) - AvPr) * Math.Abs(Qty) * CDbl(strLotSize)
                                        Else
                                            M2M = (AvPr - CDbl(strLTP)) * Math.Abs(Qty) * CDbl(strLotSize)
                                        End If
                                        ' Currency rows round to 4 decimals and others to 2 before
                                        ' PL is subtracted.
                                        If lintSelranexId = CDbl(General.SELRANEX_CURRENCY_VALUE) Then
                                            M2M = CDbl(FormatNumber(M2M, 4, TriState.True))
                                        Else
                                            M2M = CDbl(FormatNumber(M2M, 2, TriState.True))
                                        End If
                                        M2M = M2M - PL

                                        objMTMItems.LTP = CDbl(strLTP)
                                        objMTMItems.MTM = M2M
                                        ' Writing through the indexer stores the changed copy
                                        ' back; this is allowed during the loop because the loop
                                        ' enumerates cloneDataHash and not mobjDataHash.
                                        mobjDataHash(tokenUserIdsby) = objMTMItems

                                    End If

                                End If
                                ' Every row adds to the totals, matched or not, so after the loop
                                ' they cover the whole hash.
                                mdblM2MTotal += M2M
                                mdblPLTotal += PL

                                If mblnIsRefreshing Then
                                    Exit Sub
                                End If
                            Next
                        End If
                        Try
                            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True).Replace(",", "")
                            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)

                            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True).Replace(",", "")
                            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)

                            Dim dblTotalValue As Double = mdblM2MTotal + mdblPLTotal

                            txtTotal.Text = FormatNumber(dblTotalValue, 4, TriState.True).Replace(",", "")
                            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), dblTotalValue)
                        Catch ex As Exception

                            Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
                        End Try
                    End If
                End If

                strToken = Nothing
                lobjData = Nothing
            Catch ex As Exception

                Logger.WriteLog("Error while calculating MTM from RefreshMTM Function " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Set Total net pos value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotals()
        ' Shows the member totals without recomputing them; FillDataHash sets them just before it
        ' calls this.
        Try

            txtMTM.Text = FormatNumber(mdblM2MTotal, 4, TriState.True).Replace(",", "")
            txtMTM.ForeColor = SetBackColor(CDbl(txtMTM.Text), mdblM2MTotal)

            txtPL.Text = FormatNumber(mdblPLTotal, 4, TriState.True).Replace(",", "")
            txtPL.ForeColor = SetBackColor(CDbl(txtPL.Text), mdblPLTotal)

            Dim dblTotalValue As Double = (mdblM2MTotal + mdblPLTotal)
            txtTotal.Text = FormatNumber(dblTotalValue, 4, TriState.True).Replace(",", "")
            txtTotal.ForeColor = SetBackColor(CDbl(txtTotal.Text), dblTotalValue)
        Catch ex As Exception

            Logger.WriteLog("Error while setting Total MTM in SetTotals " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Set up the color of cells 
    ''' </summary>
    ''' <param name="pintOldValue">Old Value.</param>
    ''' <param name="pintNewValue">New Value</param>
    ''' <remarks></remarks>
    Private Function SetBackColor(ByVal pintOldValue As Double, ByVal pintNewValue As Double) As System.Drawing.Color
        ' A negative new value is red. Otherwise the colour is blue unless the new value is below
        ' the old one. Callers pass the value parsed from the 4-decimal text as old and the raw
        ' sum as new, so 10.00004 (shown as 10.0000) gives blue and 9.99996 (also shown as
        ' 10.0000) gives red.
        Try
            If Math.Abs(pintNewValue) <> pintNewValue Then
                Return Color.Red
            Else
                If pintNewValue > pintOldValue Then
                    Return Color.Blue
                ElseIf pintNewValue < pintOldValue Then
                    Return Color.Red
                Else
                    Return Color.Blue
                End If

            End If
        Catch ex As Exception

            Logger.WriteLog("Error while setting BackColor from SetBackColor " & ex.Message)
        End Try
    End Function


#End Region

#Region " Events Handlers "

    ''' <summary>
    ''' The parameter arrays must be filled before the request, because GetDataByCallingServlet
    ''' sends them as they stand.
    ''' </summary>
    Private Sub frmMTMPL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetNameParameters()
        SetValueParameters()

        GetDataByCallingServlet()
        SetSizeNLoc()


    End Sub

    ''' <summary>
    ''' CLOSEMBP is sent while mobjTokenColl is still intact, and only then are the hashes cleared.
    ''' Any failure in these steps is swallowed, so closing goes ahead.
    ''' </summary>
    Private Sub frmMTMPL_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            sendCloseMBPMessage()
            SaveWinSizenLoc()
            cloneDataHash.Clear()
            If Not mobjDataHash Is Nothing Then
                mobjDataHash.Clear()
            End If
            mobjDataHash = Nothing
            cloneDataHash = Nothing
            If Not mtmThread Is Nothing Then
                mtmThread.Abort()
                mtmThread = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores only the position stored under "ONLINEMTM". Without a saved entry, the window
    ''' starts at the top edge, half way across the main window's width.
    ''' </summary>
    Private Sub SetSizeNLoc()
        Dim lHash As Hashtable
        If gblnLDBSelf OrElse gblnLDBAll Then
            lHash = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            lHash = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If

        If lHash IsNot Nothing AndAlso lHash.ContainsKey("ONLINEMTM") Then
            Dim lobjWindow As WindowLocationAndSize = CType(lHash.Item("ONLINEMTM"), WindowLocationAndSize)
            Me.Location = lobjWindow.Location
            lobjWindow = Nothing
            lHash.Clear()
            lHash = Nothing
        Else
            Me.Left = CInt(gfrmMDIMain.Width / 2)
            Me.Top = 1
        End If
    End Sub

    ''' <summary>
    ''' Saves position and size under the same "ONLINEMTM" key that SetSizeNLoc reads, through the
    ''' SQL settings store when a local database flag is on and through UserWindowSettings
    ''' otherwise.
    ''' </summary>
    Private Sub SaveWinSizenLoc()
        Try
            Dim lHash As New Hashtable
            Dim objWindowLocationAndSize As New WindowLocationAndSize("ONLINEMTM", Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
            lHash.Add("ONLINEMTM", objWindowLocationAndSize)
            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, lHash, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lHash, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ends any drag started on one of the six labels or text boxes.
    ''' </summary>
    Private Sub lblMTM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTotal.MouseUp, lblPL.MouseUp, lblMTM.MouseUp, txtTotal.MouseUp, txtPL.MouseUp, txtMTM.MouseUp
        mblnClick = False
    End Sub

    ''' <summary>
    ''' Starts a drag: keeps the window's offset from the pointer, so the window moves with it
    ''' whichever label was pressed.
    ''' </summary>
    Private Sub frmMTMPL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            mblnClick = True
            mouse_offset = New Point(Me.Left - Control.MousePosition.X, Me.Top - Control.MousePosition.Y)
        End If
    End Sub

    Private Sub frmMTMPL_MouseMOve(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnClick AndAlso e.Button = MouseButtons.Left Then
            newLocation = Control.MousePosition
            ' Example: a window at (300, 10) with the pointer at (320, 25) gives an offset of
            ' (−20, −15); moving the pointer to (400, 60) puts the window at (380, 45).
            newLocation.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = newLocation
        End If
    End Sub


#End Region

End Class

#Region "Delegates"
Partial Class frmMTMPL
    ''' <summary>
    ''' Its signature matches RefreshMTM, so UpdateOnlineMTM can hand it to BeginInvoke together
    ''' with the broadcast text.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)
End Class

#End Region
