' Adds trade, net-position and depth sheets to an Excel workbook that is passed in as a late-bound
' object, and loads scrips from a text file into the market watch. Each export first makes sure
' its named sheet exists, either by appending a sheet or by renaming an existing "SheetN", and
' then selects the "Market Watch - " sheet for the current watch again. The trade and position
' exports then fill a pair of name and value arrays, send them through GetDataFromServer and pass
' the raw response to a converter. The depth export instead sends one subscription message per
' market-watch key over the socket. The file import collects every matched script first and adds
' them in one batch.
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports Utilities
Imports System.IO

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm

#Region " Windows Forms Designer generated code "

#End Region

#Region "Variables for Excel and other Parameters"

#End Region

#Region " Export OrderBook in Excel Format "

    ''' <summary>
    ''' While the workbook has three or fewer sheets, a new sheet is appended and named TradeBook.
    ''' For example, with 3 sheets it is added after sheet 3 and becomes the fourth. With more
    ''' sheets, a sheet named "Sheet4" is renamed instead, and if it is missing the exception skips
    ''' the server request. When oWB is Nothing, no sheet work is done but the request still runs.
    ''' </summary>
    Public Sub SetTradeBookInExcelSheet(ByRef oWB As Object)
        Dim responsestring As String
        Dim oSheet As Object = Nothing
        Try
            If Not (oWB Is Nothing) Then
                If oWB.Sheets.Count <= 3 Then
                    oSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    oSheet.Name = "TradeBook"
                    ' Adding a sheet makes it active, so the market watch sheet is selected again.
                    ' A mismatch in that sheet's name throws before any data is fetched.
                    oWB.Sheets("Market Watch - " + mstrMarketWatchName).Select()
                Else
                    oWB.Sheets("Sheet4").Select()
                    oSheet = oWB.ActiveSheet()
                    oSheet.name = "TradeBook"
                    oWB.Sheets("Market Watch - " + mstrMarketWatchName).Select()
                End If
            End If
            ' Both arrays are filled at the same indexes, 0 to 20, so each name shares its
            ' position with its value.
            SetTradeNameParameters()
            SetTradeValueParameters()
            ' The whole response string goes to the converter. A failure in either the request or
            ' the conversion is only logged.
            responsestring = GetDataFromServer(OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValuesParameters, False, Nothing, False, "")
            ConvertTradeBookServeletResponseToSocketResponse(responsestring)
        Catch ex As Exception
            Logger.WriteLog("Error In Export TradeBook In Excel : " + ex.Message)
        End Try

    End Sub
    ' Set Trade Book Paraneters
    Private Sub SetTradeNameParameters()

        ' Assignments are out of order: token is at 14, and market at 3 is set after series at 4.
        ' Only the index pairs a name with its value in SetTradeValueParameters. Indexes 12 and 17
        ' take their names from TradeBean, and 19 is a literal.
        mstrTradeNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrTradeNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrTradeNameParameters(14) = SearchConstants.PARAMTOKEN
        mstrTradeNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrTradeNameParameters(4) = SearchConstants.PARAMSERIES
        mstrTradeNameParameters(3) = SearchConstants.PARAMMARKET
        mstrTradeNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = SearchConstants.PARAMUSER
        mstrTradeNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrTradeNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrTradeNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = SearchConstants.PARAMGROUP
        mstrTradeNameParameters(12) = TradeBean.f_BookType
        mstrTradeNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrTradeNameParameters(15) = SearchConstants.PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = SearchConstants.PARAMORDERNUMBER
        mstrTradeNameParameters(17) = TradeBean.f_Number
        mstrTradeNameParameters(18) = SearchConstants.PARAMTRADETIME
        mstrTradeNameParameters(19) = "ToTradeTime"
        mstrTradeNameParameters(20) = SearchConstants.PARAMSTRIKEPRICE
    End Sub

    Private Sub SetTradeValueParameters()
        ' Exchange, segment and market are sent as 0. Every other field, including both trade-time
        ' bounds at 18 and 19, is an empty string.
        mstrTradeValuesParameters(0) = 0
        mstrTradeValuesParameters(1) = 0
        mstrTradeValuesParameters(14) = ""
        mstrTradeValuesParameters(2) = ""
        mstrTradeValuesParameters(4) = ""
        mstrTradeValuesParameters(3) = 0
        mstrTradeValuesParameters(5) = ""
        mstrTradeValuesParameters(6) = ""
        mstrTradeValuesParameters(7) = ""
        mstrTradeValuesParameters(8) = ""
        mstrTradeValuesParameters(9) = ""
        mstrTradeValuesParameters(10) = ""
        mstrTradeValuesParameters(11) = ""
        mstrTradeValuesParameters(12) = ""
        mstrTradeValuesParameters(13) = ""
        mstrTradeValuesParameters(15) = ""
        mstrTradeValuesParameters(16) = ""
        mstrTradeValuesParameters(17) = ""
        mstrTradeValuesParameters(18) = ""
        mstrTradeValuesParameters(19) = ""
        mstrTradeValuesParameters(20) = ""

    End Sub

#End Region

#Region "Export Positions in Excel format"
    ''' <summary>
    ''' This mirrors the trade export, but with a threshold of four sheets and "Sheet5" as the
    ''' fallback. For example, a 3-sheet workbook becomes 4 sheets with TradeBook, then 5 sheets
    ''' with NetPosition, when both exports run in that order.
    ''' </summary>
    Public Sub SetNetPositionInExcelSheet(ByRef oWB As Object)
        Dim responsestring As String
        Dim oSheet As Object = Nothing
        Try
            If Not (oWB Is Nothing) Then
                If oWB.Sheets.Count <= 4 Then
                    oSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    oSheet.Name = "NetPosition"
                    oWB.Sheets("Market Watch - " + mstrMarketWatchName).Select()
                Else
                    oWB.Sheets("Sheet5").Select()
                    oSheet = oWB.ActiveSheet()
                    oSheet.name = "NetPosition"
                    oWB.Sheets("Market Watch - " + mstrMarketWatchName).Select()
                End If
            End If
            SetNameParameters()
            SetValueParameters()
            ' The request name is a literal here, not an OrderConstants value.
            responsestring = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters, False, Nothing, False, "")
            ConvertNetPositionServeletResponseToSocketResponse(responsestring)
        Catch ex As Exception
            Logger.WriteLog("Error In Export OrderBook In Excel : " + ex.Message)
        End Try
    End Sub

    'Set Main Parameters for Excel format
    Private Sub SetNameParameters()

        ' The index layout differs from the trade arrays: market is at 1 and segment at 2. Index 8
        ' takes its name from UserBean and is paired with the login id in SetValueParameters.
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

    ' Set Value Paramneters For Excel
    Private Sub SetValueParameters()

        ' All values are strings. Group is "Y", aggregate is "0", brought-forward is "N", and
        ' carry-forward and day's position are "Y".
        mstrValueParameters(0) = "0"
        mstrValueParameters(1) = "0"
        mstrValueParameters(2) = "0"
        mstrValueParameters(11) = ""
        mstrValueParameters(3) = ""
        mstrValueParameters(4) = ""
        mstrValueParameters(5) = ""
        mstrValueParameters(6) = ""
        mstrValueParameters(7) = ""
        mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
        mstrValueParameters(9) = "Y"
        mstrValueParameters(10) = "0"

        mstrValueParameters(12) = "N"
        mstrValueParameters(13) = "Y"
        mstrValueParameters(14) = "Y"

        mstrValueParameters(15) = ""

    End Sub

#End Region

#Region "Export MarketByPrice in Excel format"
    ''' <summary>
    ''' The threshold of five follows the two earlier exports. For example, the 5-sheet workbook
    ''' from above gets SelranexByPrice as its sixth sheet.
    ''' </summary>
    Public Sub SetMarketByPriceInExcelSheet(ByRef oWB As Object)

        Dim oSheet As Object = Nothing
        Try
            If Not (oWB Is Nothing) Then
                ' Above five sheets, no SelranexByPrice sheet is added and no depth subscription is
                ' sent. Unlike the other exports, no existing sheet is reused.
                If oWB.Sheets.Count <= 5 Then

                    ' Subscriptions are sent before the sheet is added, so they go out even if
                    ' adding or naming the sheet then fails.
                    RegisterMBPScript()
                    oSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))

                    oSheet.Name = "SelranexByPrice"

                    oWB.Sheets("Market Watch - " + mstrMarketWatchName).Select()
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In Export SelranexByPrice In Excel : " + ex.Message)
        End Try
    End Sub
    Private Sub RegisterMBPScript()
        ' The keys come back as one "~"-joined string, which overwrites the mstrSecurities field.
        ' A null result is turned into "" so that one check covers both cases, and then nothing is
        ' sent.
        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)

        If mstrSecurities Is Nothing Then
            mstrSecurities = ""
        End If
        If mstrSecurities <> "" Then
            Dim mstrArray() As String = mstrSecurities.Split("~"c)
            Dim strMessage As String
            Dim iLoop As Integer
            ' For example, "A~B" produces two messages, one per key, sent in the order returned.
            For iLoop = 0 To mstrArray.Length - 1
                strMessage = ""
                ' Each key is converted from the market-watch format to the MBP format and then
                ' wrapped as an Excel-originated message. An exception stops the loop and leaves
                ' the remaining keys unsent.
                strMessage = GetMBPFormatKeyFrom_TEM_Key(mstrArray(iLoop))
                strMessage = modMDI.GetMBPMessageString(MBPMessageCalledFrom.Excel, True, strMessage)
                SendMessagesOverSocket(strMessage)
            Next
        End If


    End Sub

#End Region

    Private Sub mntAddBulkOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddBulkOrder.Click
        ' Bulk upload is opened with no argument.
        gfrmMDIMain.OpenUploadBulkOrders(Nothing)
    End Sub

    ''' <summary>
    ''' Reads the chosen file line by line, turns each recognised line into a script, and adds all
    ''' of them to the market watch after the file is closed.
    ''' </summary>
    Private Sub mntAddScripsFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddScripsFromFile.Click
        Dim lobjReader As IO.StreamReader = Nothing
        Dim lstrLine As String
        Dim lobjScriptCollection As Utilities.ScriptCollection
        Dim lobjScript As Utilities.IScript
        Dim larrScripDetails() As String
        Dim lintExchangeID, lintMarketId As Integer
        Dim llngExpiryDate As Long
        Dim lstrStrikePrice As String

        lobjScriptCollection = New Utilities.ScriptCollection

        opfOpenScripFile.Multiselect = False
        ' The dialog suggests this name, and only a single file can be picked.
        opfOpenScripFile.FileName = "ScripsFile.txt"

        If opfOpenScripFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                lobjScript = Nothing
                lobjReader = New StreamReader(opfOpenScripFile.FileName)
                ' Peek returns -1 at end of file. Empty or whitespace-only lines are skipped.
                While (lobjReader.Peek <> -1)
                    lstrLine = lobjReader.ReadLine()
                    If lstrLine IsNot Nothing AndAlso lstrLine.Trim.Length > 0 Then
                        ' Fields are split on commas and not trimmed. The field count decides the
                        ' format. Eight fields pass fields 2, 4, 7 and 3 to GetScript, along with
                        ' the exchange, market, expiry (field 5) and strike (field 6). Three
                        ' fields are exchange, market and token. One field is a ZALVITRO scrip code.
                        ' Any other count is skipped without logging.
                        larrScripDetails = lstrLine.Split(",")
                        If larrScripDetails IsNot Nothing Then
                            ' The script is reset for each line, so a line that matches no format
                            ' cannot add the previous line's script again.
                            lobjScript = Nothing

                            If larrScripDetails.Length = 8 Then
                                lintExchangeID = gobjUtilityEMS.GetExchangeId(larrScripDetails(0))
                                ' An exchange id of zero or less leaves the script Nothing and the
                                ' line is dropped. The market id is not checked.
                                If lintExchangeID > 0 Then
                                    lintMarketId = gobjUtilityEMS.GetMarketId(larrScripDetails(1))
                                    llngExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(lintExchangeID, larrScripDetails(5), lintMarketId)
                                    lstrStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(larrScripDetails(6), lintMarketId)
                                    ' When the helper yields a blank strike, "-1" is passed
                                    ' instead.
                                    If lstrStrikePrice.Trim.Length = 0 Then
                                        lstrStrikePrice = "-1"
                                    End If
                                    ' For ZALVITRO equity with field 3 blank, field 2 is looked up as a
                                    ' ZALVITRO scrip code.
                                    If lintExchangeID = EX_ZALVITRO_VALUE AndAlso lintMarketId = SELRANEX_EQUITY_VALUE AndAlso larrScripDetails(3).Trim.Length = 0 Then
                                        lobjScript = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(larrScripDetails(2))
                                    Else
                                        ' The argument order is: symbol field 2, field 4, the
                                        ' expiry as text, the strike, field 7 and field 3.
                                        lobjScript = gobjBusinessLogic.ScriptDetails.GetScript(lintExchangeID, lintMarketId, larrScripDetails(2), larrScripDetails(4), llngExpiryDate.ToString, lstrStrikePrice, larrScripDetails(7), larrScripDetails(3))
                                    End If
                                End If
                            ElseIf larrScripDetails.Length = 3 Then
                                lintExchangeID = gobjUtilityEMS.GetExchangeId(larrScripDetails(0))
                                lintMarketId = gobjUtilityEMS.GetMarketId(larrScripDetails(1))
                                ' CLng throws on a non-numeric token. That ends the whole read
                                ' loop, so later lines are not read, but scripts already collected
                                ' are still added below.
                                lobjScript = gobjBusinessLogic.ScriptDetails.GetScriptByToken(lintExchangeID, CLng(larrScripDetails(2)), lintMarketId, False)
                            ElseIf larrScripDetails.Length = 1 Then
                                lobjScript = gobjBusinessLogic.ScriptDetails.GetSecurityWithZalvitroScripCode(larrScripDetails(0))
                            End If
                            ' Lookups that return Nothing are dropped silently.
                            If lobjScript IsNot Nothing Then
                                lobjScriptCollection.Add((lobjScript))
                            End If
                        End If
                    End If
                End While
            Catch ex As Exception
                Logger.WriteLog("Error in mntAddScripsFromFile_Click" & ex.Message)
            Finally
                ' The reader is closed whether reading finished or failed.
                If (lobjReader IsNot Nothing) Then
                    lobjReader.Close()
                    lobjReader = Nothing
                End If
            End Try
            Try
                ' This runs after a read failure too, so a partial collection is still added.
                ' Colours are refreshed after the new rows exist, and then the collection is
                ' emptied.
                AddSearchedScrips(Nothing, lobjScriptCollection, False)
                RefreshColorSettings()
                lobjScriptCollection.Clear()
                lobjScriptCollection = Nothing
            Catch ex As Exception

            End Try

        End If
    End Sub
End Class
