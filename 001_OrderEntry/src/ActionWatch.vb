' Shows a live list of contracts whose last traded price breaks through their known high or low.
' On load the form takes the keys of the active market watch and starts a worker thread running
' LoadContracts. LoadContracts asks the server for each key's day high, low and last close, builds
' one ActionWatchData per key in a shared dictionary, and posts the list's column setup to the
' form thread. CalculateNewHighLow then takes pipe-delimited broadcasts, finds the contract in
' that dictionary, and moves CurrentHigh or CurrentLow when the LTP passes it. Each such move adds
' a timestamped "New High" or "New Low" row through AddRecordToListView, and broadcasts for keys
' not in the dictionary are ignored.
Imports System.threading
Imports Utilities

Public Class frmActionwatch

#Region " Enums "
    ''' <summary>
    ''' Ordinals 0 to 4 line up with the record fields read in LoadContracts: 0 is the key, 2 high,
    ''' 3 low and 4 close, while field 1 is not read there.
    ''' </summary>
    Enum ListActionWatchDetails
        Key
        LTP
        High
        Low
        CLose
    End Enum
#End Region

#Region "Constants"
    ''' <summary>
    ''' Server prices in LoadContracts are integers scaled by this factor, so a high of 1234500
    ''' becomes 123.45.
    ''' </summary>
    Private Const mintDivisionFactor As Integer = 10000
    ''' <summary>
    ''' The header joins these sections with '|' inside and '~' at the end of each, so the count
    ''' here must match the ten names, types, widths and positions below and the ten fields built
    ''' per row in CalculateNewHighLow.
    ''' </summary>
    Private Const TOTAL_COLUMNS As String = "10~"
    Private Const NO_OF_ROWS As String = "1|"
    ''' <summary>
    ''' Column order is the row field order: exchange, market, symbol, the LTP that broke the level,
    ''' the action text, time, then the four contract fields.
    ''' </summary>
    Private Const COLUMNS_NM As String = "Exch|Selranex|Symbol|HighLow|Action|Time|Inst Name|Expiry Dt|Strike Prc|Opt Type~"
    Private Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SRNO|SLAO|SRNO|SRNO~"
    Private Const COLUMNS_WIDTH As String = "60|60|80|80|40|80|80|80|80|40~"
    Private Const COLUMNS_POS As String = "1|2|3|4|5|6|7|8|9|10~"
#End Region

#Region "Data Member"
    ''' <summary>
    ''' Keyed by the full '^'-joined market watch key. It is created in the Load handler before the
    ''' worker starts, filled by LoadContracts and read by CalculateNewHighLow and GetAndSetHighLow,
    ''' and it stays Nothing if no market watch was active at load.
    ''' </summary>
    Private mScriptcollectionHash As Dictionary(Of String, ActionWatchData)
#End Region

#Region "cpmForm Events"
    Private Sub frmActionwatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without an active market watch there are no keys, so nothing is loaded and the
        ' dictionary is not created.
        If Not gfrmActiveMarketWatch Is Nothing Then
            Dim strAllKey As String
            strAllKey = gfrmActiveMarketWatch.GetAllKeys()
            mScriptcollectionHash = New Dictionary(Of String, ActionWatchData)
            ' The server call and contract lookups run off the UI thread so the form shows at
            ' once, and the keys string is passed as the thread's start argument.
            Dim MyThread As Thread = New Thread(AddressOf LoadContracts)
            MyThread.Name = "Thread Load Contracts"
            MyThread.Start(strAllKey)
        End If
    End Sub

    Private Sub frmActionwatch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Records this form as the active popup in the shared global.
        gstrActivePopupWin = "frmActionwatch"
    End Sub

    Private Sub frmActionwatch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Takes the form out of the global popup switch list once it closes.
        gfrmSwitchPopupWinColl.Remove(Me)
    End Sub
#End Region
    ''' <summary>
    ''' Loads the contracts of all keys and sets the data in the hash of action watch data
    ''' </summary>
    ''' <param name="pstrAllKey">All Keys </param>
    Public Sub LoadContracts(ByVal pstrAllKey As String)
        ' Raw server values keyed by market watch key, kept as strings until the second pass
        ' divides them.
        Dim htTodaysHigh As New Hashtable
        Dim htTodaysLow As New Hashtable
        Dim htLastClose As New Hashtable
        Dim strFields(2), strValues(2) As String

        Dim strData As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strHigh, strLow, strClose As String

        ' The keys go to the server as the same '~'-separated string the market watch returned.
        strFields(0) = "Keys"
        strValues(0) = pstrAllKey
        strData = GetDataFromServer("ListActionWatchDetails", strFields, strValues, False, Nothing, False, "")
        objRecordHelper = New RecordSplitter.RecordHelper(strData)
        ' Record 0 holds the status. On failure the tables stay empty and every contract below
        ' ends up with zero highs and lows.
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            For i As Integer = 1 To objRecordHelper.numberOfRecords - 1
                strHigh = objRecordHelper.getField(i, 2)
                strLow = objRecordHelper.getField(i, 3)
                strClose = objRecordHelper.getField(i, 4)

                ' Only non-blank numeric values are kept, and the first record for a key wins, so
                ' a later duplicate is skipped rather than raising on Add.
                If Not strHigh Is Nothing AndAlso strHigh.Trim.Length > 0 AndAlso IsNumeric(strHigh) AndAlso (htTodaysHigh.ContainsKey(objRecordHelper.getField(i, 0)) = False) Then
                    htTodaysHigh.Add(objRecordHelper.getField(i, 0), strHigh)
                End If

                If Not strLow Is Nothing AndAlso strLow.Trim.Length > 0 AndAlso IsNumeric(strLow) AndAlso (htTodaysLow.ContainsKey(objRecordHelper.getField(i, 0)) = False) Then
                    htTodaysLow.Add(objRecordHelper.getField(i, 0), strLow)
                End If

                If Not strClose Is Nothing AndAlso strClose.Trim.Length > 0 AndAlso IsNumeric(strClose) AndAlso (htLastClose.ContainsKey(objRecordHelper.getField(i, 0)) = False) Then
                    htLastClose.Add(objRecordHelper.getField(i, 0), strClose)
                End If

            Next
        End If

        Dim astrKeys() As String
        astrKeys = pstrAllKey.Split("~")
        Dim arrScriptArray() As String

        Dim objContract As IScript
        Dim objActionWatchData As ActionWatchData


        ' Keys that do not split into exactly three '^' parts are skipped, and the first part is
        ' converted with CLng.
        For Each strReqKeys As String In astrKeys
            arrScriptArray = strReqKeys.Split("^")
            If arrScriptArray.Length = 3 Then
                objContract = gobjUtilityScript.GetScript(arrScriptArray(1), CLng(arrScriptArray(0)), arrScriptArray(2))
                If Not objContract Is Nothing Then
                    ' A key repeated in the input keeps its first entry.
                    If mScriptcollectionHash.ContainsKey(strReqKeys) = False Then

                        objActionWatchData = New ActionWatchData
                        objActionWatchData.Key = strReqKeys
                        objActionWatchData.Symbol = objContract.Symbol


                        objActionWatchData.Exchange = gobjUtilityEMS.GetExchangeString(objContract.ExchangeId)
                        objActionWatchData.Market = gobjUtilityEMS.GetMarketString(objContract.MarketId)
                        ' Equity contracts leave the four derivative fields empty, while other
                        ' markets are cast to ContractBase to read them.
                        If objContract.MarketId <> Constants.General.SELRANEX_EQUITY_VALUE Then
                            objActionWatchData.InstrumentName = CType(objContract, ContractBase).InstrumentName
                            objActionWatchData.ExpiryDate = CType(objContract, ContractBase).DisplayExpiryDate
                            objActionWatchData.StrikePrice = CStr(CType(objContract, ContractBase).StrikePrice)
                            objActionWatchData.OptionType = CType(objContract, ContractBase).OptionType
                        End If
                        ' A key missing from the table reads as Nothing, which CDec turns into 0,
                        ' so the close is used instead, and if that is missing too the high stays
                        ' 0. For example, no high with a close of 1180000 gives 118.
                        objActionWatchData.ActualHigh = CDec(htTodaysHigh(strReqKeys)) / mintDivisionFactor
                        If objActionWatchData.ActualHigh = 0 Then
                            objActionWatchData.ActualHigh = CDec(htLastClose(strReqKeys)) / mintDivisionFactor
                        End If

                        ' Broadcasts are compared against the Current values, which start at the
                        ' loaded levels, while the Actual values keep the levels as loaded.
                        objActionWatchData.CurrentHigh = objActionWatchData.ActualHigh

                        objActionWatchData.ActualLow = CDec(htTodaysLow(strReqKeys)) / mintDivisionFactor
                        If objActionWatchData.ActualLow = 0 Then
                            objActionWatchData.ActualLow = CDec(htLastClose(strReqKeys)) / mintDivisionFactor
                        End If

                        objActionWatchData.CurrentLow = objActionWatchData.ActualLow
                        mScriptcollectionHash.Add(strReqKeys, objActionWatchData)
                    End If
                End If
            End If
        Next
        ' An empty string sets up the column layout, so the list shows its headers before any
        ' broadcast arrives. It is set up on the form's thread, as Mono paints a list only there.
        If lvwAction.GetItemCount = 0 Then
            Me.BeginInvoke(New Action(Of String)(AddressOf AddRecordToListView), String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Fetches market-by-price data for one contract and overwrites both its Actual and Current
    ''' high and low. Blank or non-numeric values leave the old level in place.
    ''' </summary>
    Private Sub GetAndSetHighLow(ByVal lstrEMT() As String)
        Dim strFields(6), strValues(6) As String
        Dim strData As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strHigh, strLow As String
        strFields(0) = "marketbypricesegment"
        ' Array positions 2, 1 and 0 go out as segment, source and token, and the same positions
        ' joined in the order 0, 1, 2 form the dictionary key.
        strValues(0) = lstrEMT(2)
        strFields(1) = "marketbypricesource"
        strValues(1) = lstrEMT(1)
        strFields(2) = "marketbypricetoken"
        strValues(2) = lstrEMT(0)

        strData = GetDataFromServer("GetMarketByPrice", strFields, strValues, False, Nothing, False, "")
        objRecordHelper = New RecordSplitter.RecordHelper(strData)
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim strkey As String
            Dim objActionWatchData As ActionWatchData
            strkey = lstrEMT(0) + "^" + lstrEMT(1) + "^" + lstrEMT(2)
            If mScriptcollectionHash.ContainsKey(strkey) Then
                objActionWatchData = mScriptcollectionHash(strkey)
                ' High and low come from record 5, fields 55 and 56, and are stored as read,
                ' without dividing by mintDivisionFactor.
                strHigh = objRecordHelper.getField(5, 55)
                strLow = objRecordHelper.getField(5, 56)
                If Not strHigh Is Nothing AndAlso strHigh.Trim.Length > 0 AndAlso IsNumeric(strHigh) Then
                    objActionWatchData.ActualHigh = CDec(strHigh)
                    objActionWatchData.CurrentHigh = objActionWatchData.ActualHigh
                End If

                If Not strLow Is Nothing AndAlso strLow.Trim.Length > 0 AndAlso IsNumeric(strLow) Then
                    objActionWatchData.ActualLow = CDec(strLow)
                    objActionWatchData.CurrentLow = objActionWatchData.ActualLow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calculates the new high low for a contract and accordingly updates the hash and adds a record to the listview
    ''' </summary>
    Public Sub CalculateNewHighLow(ByVal pstrBroadcast As String)
        ' Fields 2, 3 and 4 build the key and field 8 is the LTP.
        Dim astrValues() As String = pstrBroadcast.Split("|")
        Dim dblLTP As Decimal = 0.0
        Dim strKey As String
        Dim objAction As ActionWatchData
        ' The parts are taken in the order 4, 2, 3 so the key matches the form built by
        ' LoadContracts.
        strKey = astrValues(4) + "^" + astrValues(2) + "^" + astrValues(3) 'Exchange+Market+Token
        If mScriptcollectionHash.ContainsKey(strKey) Then 'If scrip in AW
            objAction = mScriptcollectionHash(strKey)
            If Not objAction Is Nothing Then
                ' The LTP is compared with the high and low kept for the contract (the day's, then each
                ' new one seen); the broadcast's own high and low already take in this LTP.
                If dblLTP = 0 AndAlso astrValues(8).Trim.Length > 0 Then 'LTP from broadcast
                    dblLTP = CDec(astrValues(8))
                End If

                ' A blank or zero LTP leaves without adding a row.
                If dblLTP = 0 Then

                    Exit Sub ' NO LTP then do not update it
                End If
                ' With CurrentHigh 120.50 and CurrentLow 118, an LTP of 121 adds a New High row
                ' and raises the high to 121, and a following 120.75 adds nothing. At most one of
                ' the two levels changes per broadcast. If no levels were loaded both are 0, so
                ' the first LTP counts as a new high and the low never moves.
                If objAction.CurrentHigh < dblLTP Then
                    objAction.CurrentHigh = dblLTP
                    Dim stbValues As New Text.StringBuilder

                    ' The ten fields follow COLUMNS_NM order, with the LTP in the HighLow column.
                    stbValues.Append(objAction.Exchange & "|")
                    stbValues.Append(objAction.Market & "|")
                    stbValues.Append(objAction.Symbol & "|")
                    stbValues.Append(dblLTP & "|")
                    stbValues.Append("New High" & "|")

                    ' The time is the local clock when the broadcast is handled, not a time taken
                    ' from the broadcast.
                    stbValues.Append(Format(Date.Now, "h:mm:ss tt") & "|")
                    stbValues.Append(objAction.InstrumentName & "|")
                    stbValues.Append(objAction.ExpiryDate & "|")
                    stbValues.Append(objAction.StrikePrice & "|")
                    stbValues.Append(objAction.OptionType)
                    AddRecordToListView(stbValues.ToString)
                ElseIf objAction.CurrentLow > dblLTP Then
                    objAction.CurrentLow = dblLTP
                    Dim stbValues As New Text.StringBuilder

                    stbValues.Append(objAction.Exchange & "|")
                    stbValues.Append(objAction.Market & "|")
                    stbValues.Append(objAction.Symbol & "|")
                    stbValues.Append(dblLTP & "|")
                    stbValues.Append("New Low" & "|")
                    stbValues.Append(Format(Date.Now, "h:mm:ss tt") & "|")
                    stbValues.Append(objAction.InstrumentName & "|")
                    stbValues.Append(objAction.ExpiryDate & "|")
                    stbValues.Append(objAction.StrikePrice & "|")
                    stbValues.Append(objAction.OptionType)
                    AddRecordToListView(stbValues.ToString)
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' On an empty list the row string is appended to the layout sections and sent in one message,
    ''' so the empty string from LoadContracts yields the headers alone. Later calls split the row
    ''' on '|' and insert it.
    ''' </summary>
    Private Sub AddRecordToListView(ByVal pstrValues As String)
        ' Any exception from the list is caught and dropped, so CalculateNewHighLow continues
        ' after a failed row.
        Try
            If lvwAction.Items.Count = 0 Then
                ' The message is "0|", an empty field and "|", then the row count, column count,
                ' names, types, widths, positions and the values, each section closed by its own
                ' separator.
                lvwAction.SetMessage("0" & "|" & String.Empty & "|" & NO_OF_ROWS & TOTAL_COLUMNS & COLUMNS_NM & COLUMNS_TYPE & COLUMNS_WIDTH & COLUMNS_POS & pstrValues)
                lvwAction.LabelEdit = True
                lvwAction.CheckBoxes = False
                lvwAction.FullRowSelect = True
            Else
                Dim strarr() As String
                strarr = Split(pstrValues, "|")
                lvwAction.insertItem(strarr)
                ' After the insert, row 0 is refreshed.
                lvwAction.RefreshRow(0)
                strarr = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class

''' <summary>
''' Holds one contract's display fields and price levels. The string fields default to empty, so
''' equity contracts show blank derivative columns. Actual values hold the levels set at load or by
''' GetAndSetHighLow, and Current values hold the running extremes moved by CalculateNewHighLow.
''' </summary>
Public Class ActionWatchData
    Public Property Key As String = String.Empty
    Public Property Symbol As String = String.Empty
    Public Property Exchange As String = String.Empty
    Public Property Market As String = String.Empty
    Public Property InstrumentName As String = String.Empty
    Public Property ExpiryDate As String = String.Empty
    Public Property StrikePrice As String = String.Empty
    Public Property OptionType As String = String.Empty
    Public Property ActualHigh As Decimal = 0.0
    Public Property ActualLow As Decimal = 0.0
    Public Property CurrentHigh As Decimal = 0.0
    Public Property CurrentLow As Decimal = 0.0

End Class
