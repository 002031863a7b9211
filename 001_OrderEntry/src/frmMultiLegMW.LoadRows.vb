' Loads a multi-leg market watch window from a local database or a server, fills its grid and
' keeps it in step with the broadcast feed. Load reads the app settings and registers the form as
' the active watch. LoadMultiLegMW calls LoadMW, which fetches and parses the rows, selects the
' first row and starts formula evaluation on a background task; it then sends the OPEN broadcast
' message and records the price, quantity and contract column names. Row additions check a shared
' scrip limit (tokens per watch times legs) before handing the message to the helper, and closing
' sends CLOSE or REMOVE by socket or by HTTP proxy.
Imports System.Configuration
Imports System.Data.OleDb
Imports BuySellControl
Imports CommonFront.BuySellImplied
Imports System.Text
Imports System.Runtime.InteropServices

Imports Constants
Imports GetDataForStocks
Imports RecordSplitter
Imports Utilities
Imports Portfolio
Imports CommonFront
Imports CommonDialog
Imports Infrastructure
Imports MultiLegMW

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Message Publisher"

#End Region
#Region "Variable Declaration"


#End Region
#Region "Form Events"
    Private Sub frmMultiLegMW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lblnNowModELVisibility As Boolean

        Try

            Try
                ' Any failed or missing setting lands in the Catch below, which only resets the
                ' blank-row flag; settings read before the failure keep their values.
                Dim objAppSettingsReader As New System.Configuration.AppSettingsReader()
                If CBool(objAppSettingsReader.GetValue("AllowBlankRowInMW", GetType(Boolean))) = True Then
                    mblnAllowBlankRow = True
                Else
                    mblnAllowBlankRow = False
                End If
                lblnNowModELVisibility = CBool(objAppSettingsReader.GetValue("NowModel", GetType(Boolean)))
                mntAddReutersFeed.Visible = lblnNowModELVisibility

                ctlMarketWatchControl.ReqCommaInMWValues = CBool(objAppSettingsReader.GetValue("CommaInDblTypeMWValues", GetType(Boolean)))

                objAppSettingsReader = Nothing

            Catch ex As Exception
                mblnAllowBlankRow = False
            End Try

            mntAddBlankRow.Visible = mblnAllowBlankRow


            ' Shares this user's colour file path with the helper through a static field, so it
            ' holds for every open watch.
            MultiLegMW.MarketWatchHelper.mstrMWColorFilePath = modMDI.gstruserMWColorFile
            modMDI.gblnIsMBPActive = False

            'to paint maket watch when focus is on market watch 
            modMDI.gfrmActiveMarketWatch = Me

            'increment value of no. of open marketwatches
            modMDI.gintNoOfMWOpen += 1

            ' Both handlers are attached only after everything above has run, so a failure earlier
            ' in the Try leaves them unregistered.
            AddHandler HeaderDisplay, AddressOf HeaderDisplayHandler
            AddHandler ctlMarketWatchControl.RowMoved, AddressOf Me.RowMoved

        Catch ex As Exception
            CommonDialog.MyMessage.Show("Error in Load Event " & vbCrLf + ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.ERROR)
        End Try

    End Sub


#End Region
#Region "Control Events"
    ''' <summary>
    ''' Treats a row move like a click on the new row, keeping the column last selected, so
    ''' selection-dependent state follows the moved row.
    ''' </summary>
    Private Sub RowMoved(ByVal pintNewRow As Integer)
        Me.ctlMarketWatchControl_GridItemClicked(pintNewRow, mintSelectedCol)
    End Sub

#End Region
#Region "All Subs & Functions"

    '@Desc::This routine will send an open brodcast
    '       message to the server.
    Public Sub SendOpenBroadcastMsg()
        Dim lstrMessageToSend As String
        Dim lobjUtilParams As UtilitiesHelper.UtilityConnParameters

        ' With condensed messages on, the column set is sent before OPEN, so the server knows the
        ' columns when it starts sending data.
        If modMDI.gblnUseConsizedMWMsg Then
            SendSetColumnsMsg()
        End If


        ' Arguments -1, -1 ask the grid for the keys of every row. An empty watch may return
        ' Nothing, which becomes "" so the message still ends with an empty securities field.
        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)

        If mstrSecurities Is Nothing Then
            mstrSecurities = ""
        End If

        lobjUtilParams = modMDI.gobjUtilityConnParameters
        ' Format is OPEN|userId|loginKey|watchId|keys, for example "OPEN|7|k|12|…" for watch 12.
        lstrMessageToSend = "OPEN|" + CStr(modMDI.gobjUtilityLoginDetails.UserId) + "|" + lobjUtilParams.LoginKeyValue + "|" + CStr(Me.mlngMarketWatchId) + "|" + mstrSecurities

        modMDI.SendMessagesOverSocket(lstrMessageToSend)

        lobjUtilParams = Nothing

    End Sub


    '@Desc::This routine will send an remove broadcast
    '       message to the server.
    Public Sub SendCloseBroadcastMsg(Optional ByVal plngMarketWatchID As Long = -1)
        Dim lstrMessageToSend As String
        ' -1 means no id was given, so the form's own watch id is used; any other value closes a
        ' different watch through this form.
        If plngMarketWatchID = -1 Then
            plngMarketWatchID = Me.mlngMarketWatchId
        End If

        ' CLOSE goes out when direct broadcast is configured and REMOVE otherwise; both carry user
        ' id, login key and watch id.
        If modMDI.gblnDirectBroadcastConfigured Then
            lstrMessageToSend = "CLOSE|" + CStr(modMDI.gobjUtilityLoginDetails.UserId) + "|" + modMDI.gobjUtilityConnParameters.LoginKeyValue + "|" + CStr(plngMarketWatchID)
        Else
            lstrMessageToSend = "REMOVE|" + CStr(modMDI.gobjUtilityLoginDetails.UserId) + "|" + modMDI.gobjUtilityConnParameters.LoginKeyValue + "|" + CStr(plngMarketWatchID)
        End If

        If modMDI.gblnConnectOnHTTP = False Then
            modMDI.SendMessagesOverSocket(lstrMessageToSend)
        Else

            Dim lobjGetDataForStocks As DataForStocks.GetDataForStocks
            Dim larrParameters As ArrayList
            Dim larrValues As ArrayList

            ' The HTTP path wraps the single message as MESSAGE0 with MESSAGECOUNT 1 in PROXY
            ' mode, adds the login key and thick-client pairs, and posts them to the broadcast
            ' servlet. Parameter and value lists are matched by position, so they must be added in
            ' pairs.
            lobjGetDataForStocks = modMDI.GetNewDataForStocksObject()
            larrParameters = New ArrayList()
            larrValues = New ArrayList()

            larrParameters.Add("MODE")
            larrValues.Add("PROXY")

            larrParameters.Add("MESSAGECOUNT")
            larrValues.Add("1")

            larrParameters.Add("MESSAGE0")
            larrValues.Add(lstrMessageToSend)

            larrParameters.Add(modMDI.gobjUtilityConnParameters.LoginKeyName)
            larrValues.Add(modMDI.gobjUtilityConnParameters.LoginKeyValue)
            larrParameters.Add(modMDI.gobjUtilityConnParameters.ThickClientParameter)
            larrValues.Add(modMDI.gobjUtilityConnParameters.ThickClientValue)

            lobjGetDataForStocks.GetDataFromServer(Constants.BroadcastMessageBean.URL_BROADCAST_SERVLET, larrParameters.ToArray(GetType(System.String)), larrValues.ToArray(GetType(System.String)), False, Nothing)

        End If

    End Sub
    Public Sub UpdateMWWithBlankData(pblnMulticastConfigured As Boolean)
        ' Runs dsfg once for each contract index, in parallel; each call takes its own snapshot of
        ' the contract table.
        Parallel.For(0, mobjMarketWatchHelper.MW_Datahash.Values.Count, AddressOf dsfg)
    End Sub

    ''' <summary>
    ''' Blanks the market data of the pintIndex-th contract of MW_Datahash: the identity fields
    ''' (message id, time, exchange, market and the three tokens, the first seven) stay, every later
    ''' field is emptied with no up/down state, and the contract's cells are repainted.
    ''' </summary>
    Private Sub dsfg(ByVal pintIndex As Integer)
        ' The hash table cannot be indexed by position, so its values are copied into a list and
        ' the pintIndex-th one is used. A contract added or removed during the loop can shift
        ' which row an index names.
        Dim lobjContracts As New ArrayList(mobjMarketWatchHelper.MW_Datahash.Values)
        Dim lobjMWRef As MWRef = CType(lobjContracts(pintIndex), MWRef)
        If lobjMWRef Is Nothing OrElse lobjMWRef.MWDataArray Is Nothing Then Return
        ' The lock keeps blanking and repainting of one contract from interleaving with other code
        ' that locks the same row object. For a 20-field array, fields 7 to 19 are cleared.
        SyncLock lobjMWRef
            For lintField As Integer = 7 To lobjMWRef.MWDataArray.Length - 1
                If lobjMWRef.MWDataArray(lintField) IsNot Nothing Then
                    lobjMWRef.MWDataArray(lintField).Value = ""
                    lobjMWRef.MWDataArray(lintField).State = Constant.GridConstants.CellState.CELL_NO_CHANGE
                End If
            Next
            mobjMarketWatchHelper.PaintTick(lobjMWRef)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs after a load: evaluates the formula columns of every loaded contract, so formula cells
    ''' hold values before the first broadcast arrives.
    ''' </summary>
    Private Sub dddf()
        ' With no helper or no formula columns there is nothing to evaluate.
        If mobjMarketWatchHelper Is Nothing OrElse mobjMarketWatchHelper.MW_Formula_Columns Is Nothing Then Return
        EvaluateFormulasFromBroadcast(New ArrayList(mobjMarketWatchHelper.MW_Datahash.Values))
    End Sub
    Public Sub ForceRefresh()
        ' Passes True to the grid's FillData to redraw it from the current row data.
        Me.ctlMarketWatchControl.FillData(True)
    End Sub
    Public Sub SelectScrip(ByVal pstrKey As String, ByVal pblnSelectRow As Boolean)
        Dim lstrStocks() As String
        Dim lstrToken As String
        Dim lstrExch As String
        Dim lstrSelranex As String
        Dim lstrTemp As New StringBuilder
        Dim lobjRow As MWRef

        ' The incoming key is token^exchange^selranex and needs at least three parts or the
        ' indexing below throws; the hash key is rebuilt as selranex^token^exchange, so "123^1^2"
        ' looks up "2^123^1".
        lstrStocks = pstrKey.Split(CChar("^"))
        lstrTemp = New System.Text.StringBuilder()
        lstrToken = lstrStocks(0)
        lstrExch = lstrStocks(1)
        lstrSelranex = lstrStocks(2)

        lstrTemp.Append(lstrSelranex)
        lstrTemp.Append("^")
        lstrTemp.Append(lstrToken)
        lstrTemp.Append("^")
        lstrTemp.Append(lstrExch)

        ' If scrip is TA then ADD this scrip in Multileg MarketWatch row for Marketwatch
        If Me.mobjMarketWatchHelper.MaxLegs = 1 AndAlso mobjMarketWatchHelper.MW_Datahash.Contains(lstrTemp.ToString) = False Then
            Dim lobjScript As IScript
            Dim lobjScripts As ScriptCollection
            lobjScript = modMDI.gobjUtilityScript.GetScript(CInt(lstrToken), CLng(lstrSelranex), CInt(lstrExch))
            lobjScripts = New ScriptCollection()
            lobjScripts.Add(lobjScript)
            Me.AddSearchedScrips(Nothing, lobjScripts, True)

        End If
        If mobjMarketWatchHelper.MW_Datahash.Contains(lstrTemp.ToString) = True Then
            Dim lintIndexOfRow As Integer

            ' The second argument gives the number of keys that make up a row key; this single-leg
            ' lookup passes 1.
            lintIndexOfRow = Me.ctlMarketWatchControl.GetRowPositionOfKey(lstrTemp.ToString(), 1)

            lobjRow = CType(mobjMarketWatchHelper.MW_Datahash(lstrTemp.ToString()), MWRef)
            If Not lobjRow Is Nothing Then
                ' Starting the row's alert before repainting lets the repaint show the alert
                ' state.
                lobjRow.StartAlert()
                Me.ctlMarketWatchControl.RePaintRow(lintIndexOfRow)
            End If
            If pblnSelectRow = True Then
                Me.ctlMarketWatchControl.OnItemClicked(lintIndexOfRow, 0)
            End If
        End If
    End Sub

    Public Sub AddRowToMW(ByVal pstrMessage As String)
        Dim lstrMessageToDisplay As String
        Dim lintCtr As Integer
        ' A fixed watch rejects every addition with a warning and adds nothing.
        If mblnISFixedMW = False Then
            If Me.mobjMarketWatchHelper.NoOfLegs = 1 Then
                ' A limit of 0 means no limit. A single-leg watch counts rows; a multi-leg watch
                ' counts rows times legs, so with 3 legs, 34 rows and a limit of 100, 102 >= 100
                ' blocks the add.
                If modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
                    lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
                    CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
                    Exit Sub
                End If
            ElseIf modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow * mobjMarketWatchHelper.NoOfLegs >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
                lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
                CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
                Exit Sub
            End If


            ' On a local watch the helper's result is not checked and the row-ever counter always
            ' rises.
            If modMDI.gblnMarketWatchLocal = True Then

                mobjMarketWatchHelper.AddRow(pstrMessage)
                mintMaxRowEver += 1
            Else
                If mobjMarketWatchHelper.AddRow(pstrMessage) = True Then
                    mintMaxRowEver += 1
                    ' After a server-side add succeeds, focus returns to the leg-0 entry control
                    ' in the scrip-add form: equity markets focus the symbol text box, other
                    ' markets the contract selector, and a blank market focuses the container.
                    ' Only the first leg-0 control found is used.
                    For lintCtr = 0 To gfrmScripAdd.getctlScript.Controls.Count - 1

                        If gfrmScripAdd.getctlScript.Controls(lintCtr).GetType Is GetType(OrderEntry.ScriptAddControl) Then
                            If CType(gfrmScripAdd.getctlScript.Controls(lintCtr), OrderEntry.ScriptAddControl).LegID = 0 Then
                                If CType(gfrmScripAdd.getctlScript.Controls(lintCtr), OrderEntry.ScriptAddControl).Market.Trim.Length > 0 Then
                                    If CType(gfrmScripAdd.getctlScript.Controls(lintCtr), OrderEntry.ScriptAddControl).Market = Constants.General.SELRANEX_EQUITY Then
                                        CType(gfrmScripAdd.getctlScript.Controls(lintCtr), OrderEntry.ScriptAddControl).txtSymbol.Focus()
                                    Else
                                        CType(gfrmScripAdd.getctlScript.Controls(lintCtr), OrderEntry.ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
                                    End If
                                    Exit For
                                Else
                                    gfrmScripAdd.getctlScript.Focus()
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    gfrmScripAdd.RefreshForm()
                    ' Re-clicking the current cell refreshes the selection state for the row the
                    ' add left current.
                    Me.ctlMarketWatchControl_GridItemClicked(ctlMarketWatchControl.CurRow, ctlMarketWatchControl.CurCol)
                    Dim lstValues As New StringBuilder

                    ' The current row's keys are joined with "~" (keys {"A","B"} give "A~B~") and
                    ' published through OnScriptsAdded. A row whose first key starts with "-" adds
                    ' nothing, and rows with other key counts also leave the string empty, but the
                    ' event is still raised.
                    If Not ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM(0).StartsWith("-") Then
                        If ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM.Length = 2 Then
                            lstValues = lstValues.Append(ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM(0) + "~" + ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM(1) + "~")

                        ElseIf ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM.Length = 1 Then
                            lstValues = lstValues.Append(ctlMarketWatchControl.MW_Rows_Array(ctlMarketWatchControl.CurRow).KeysTEM(0) + "~")
                        End If
                    End If
                    RaiseEvent OnScriptsAdded(lstValues.ToString)

                End If

            End If
        Else
            CommonDialog.MyMessage.Show("Addition Of Scrip Not Allowed.", modMDI.gstrMyTitle, "Fixed MarketWatch", CustomDialogIcons.warning)
        End If


    End Sub

    ''' <summary>
    ''' Same scrip-limit check as AddRowToMW, then the message goes straight to the helper, with no
    ''' counter, focus or event work.
    ''' </summary>
    Private Sub AddRowsToMW(ByVal pstrMessage As String)
        Dim lstrMessageToDisplay As String
        If Me.mobjMarketWatchHelper.NoOfLegs = 1 Then
            If modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
                lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
                CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
                Exit Sub
            End If
        ElseIf modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow * Me.mobjMarketWatchHelper.NoOfLegs >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
            lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
            CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
            Exit Sub
        End If


        If modMDI.gblnMarketWatchLocal = True Then

            mobjMarketWatchHelper.AddRow(pstrMessage)
        Else

            mobjMarketWatchHelper.AddRow(pstrMessage)
        End If
    End Sub
    Public Sub OnValidationFinished()

        Dim intLegIDCtr As Integer
        ' The duplicate-leg check is skipped only when the flag is on, the watch has more than one
        ' leg and the scrip-add form exists. Otherwise each leg's token^exchangeId^marketId key is
        ' looked up.
        If (modMDI.gblnIS_USE AndAlso (Me.mobjMarketWatchHelper.MaxLegs > 1 AndAlso Not modMDI.gfrmScripAdd Is Nothing)) Then
        Else
            ' Check whether scrip is acutally present in that leg.
            For intLegIDCtr = 0 To modMDI.gfrmScripAdd.getctlScript.NumberOfLegs - 1
                If Me.mobjMarketWatchHelper.MW_Datahash.Contains(modMDI.gfrmScripAdd.getctlScript.GetToken(intLegIDCtr) + "^" + modMDI.gobjUtilityEMS.GetExchangeId((modMDI.gfrmScripAdd.getctlScript.GetExchange(intLegIDCtr))) + "^" + modMDI.gobjUtilityEMS.GetMarketId(modMDI.gfrmScripAdd.getctlScript.GetMarket(intLegIDCtr))) Then
                    CommonDialog.MyMessage.Show("Scrip " + gfrmScripAdd.getctlScript.GetSymbol(intLegIDCtr) + " for Exchange  " + gfrmScripAdd.getctlScript.GetExchange(intLegIDCtr) + " is already present in leg " + CStr(intLegIDCtr + 1), gstrMyTitle, Me.Text, CustomDialogIcons.ERROR)
                    ' On a duplicate, the existing row is found using the leg count as key length
                    ' and clicked, so the user sees it; SetData is then not reached.
                    Dim lintRow As Integer = Me.ctlMarketWatchControl.GetRowPositionOfKey(modMDI.gfrmScripAdd.getctlScript.GetToken(intLegIDCtr) + "^" + modMDI.gobjUtilityEMS.GetExchangeId((modMDI.gfrmScripAdd.getctlScript.GetExchange(intLegIDCtr))) + "^" + modMDI.gobjUtilityEMS.GetMarketId(modMDI.gfrmScripAdd.getctlScript.GetMarket(intLegIDCtr)), modMDI.gfrmScripAdd.getctlScript.NumberOfLegs)

                    Me.ctlMarketWatchControl.OnItemClicked(lintRow, Me.ctlMarketWatchControl.CurCol)
                    Exit Sub
                End If
            Next
        End If

        ' The new data is placed at the row after the last current one, since MaxRow is used as
        ' the target row.
        gfrmScripAdd.getctlScript.RowNo = Me.ctlMarketWatchControl.MaxRow
        gfrmScripAdd.getctlScript.SetData()
    End Sub
    ''' <summary>
    ''' Both branches add the message as a row and write the raw message to the log.
    ''' </summary>
    Private Sub OnDataReceived(ByVal pstrMessage As String)
        Dim lblnRes As Boolean

        If modMDI.gblnMarketWatchLocal = True Then

            lblnRes = mobjMarketWatchHelper.AddRow(pstrMessage)
            Logger.WriteLog(pstrMessage)

        Else
            lblnRes = mobjMarketWatchHelper.AddRow(pstrMessage)
            Logger.WriteLog(pstrMessage)

        End If

    End Sub

    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        Try
            ' LoadMW throws on failure, and that lands in this method's Catch, so the broadcast
            ' and column setup below run only after a successful load.
            If LoadMW(CInt(Me.mlngMarketWatchId)) = True Then
                ' The external feed menu is offered only for single-leg watches.
                If CInt(mobjMarketWatchHelper.MaxLegs) > 1 Then
                    Me.mntAddReutersFeed.Visible = False
                Else
                    Me.mntAddReutersFeed.Visible = True
                End If
                Me.SendOpenBroadcastMsg()
                mstrMarketWatchName = Me.MyText
                Try
                    ' Column names are matched upper-cased and trimmed, by substring for price and
                    ' quantity and exactly for CONTRACT. Matches set shared global names, so the
                    ' last watch loaded decides them; errors here are swallowed so loading
                    ' continues.
                    For Each objColumn As MWColumn In Me.ctlMarketWatchControl.MW_Columns_Array
                        If UCase(objColumn.Name.Trim).IndexOf("ASK PRICE") > -1 Then
                            modMDI.gstrSellPriceColNm = "ASK PRICE"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("ASK QTY") > -1 Then
                            modMDI.gstrSellQtyColNm = "ASK QTY"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID PRICE") > -1 Then
                            modMDI.gstrBuyPriceColNm = "BID PRICE"
                        End If
                        If UCase(objColumn.Name.Trim).IndexOf("BID QTY") > -1 Then
                            modMDI.gstrBuyQtyColNm = "BID QTY"
                        End If

                        If UCase(objColumn.Name.Trim) = "CONTRACT" Then
                            modMDI.gstrSymbolColNm = "CONTRACT"
                        End If

                    Next
                    Me.mobjMarketWatchHelper.MW_SearchColumn = modMDI.gstrSymbolColNm
                Catch ex As Exception

                End Try
                ctlMarketWatchControl.HighlightedDecimal = modMDI.gintHighlightedDecInMBPMW
                mobjMarketWatchHelper.LoadUserSelectedColors()
                SetMaxBlackRowImageIndex()
            End If
            ' A watch in a Multiple Market Watch pane is activated as a click activates it (Mono's Show activates
            ' no form that a pane holds): it becomes the active watch, its first row selected and its feed kept.
            If SetMultiFrmOnwer IsNot Nothing AndAlso Not ctlMarketWatchControl.IsActive Then OnActivated(EventArgs.Empty)
        Catch ex As Exception
            Logger.WriteLog("Error in LoadMultilegMW." + ex.Message)
        End Try

    End Sub
    Private Function LoadMW(ByVal pintMarketWatchId As Integer) As Boolean
        Try
            Dim lstrMessage As String
            ' The row-ever counter restarts at 0 and is set to the loaded row count on success.
            mintMaxRowEver = 0
            ' A temporary watch always reads from the local database, even when the user's watches
            ' are on the server.
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMarketWatchController = New LDB.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, pintMarketWatchId)
                lstrMessage = GetDataFromLocalDB(mobjMarketWatchController, Nothing)
            Else

                Dim lstrURL As String
                Dim larrParameters As New ArrayList()
                Dim larrValues As New ArrayList()

                lstrURL = Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH

                mblnLoaded = False
                larrParameters.Add("marketwatchusid")
                larrValues.Add(gobjUtilityLoginDetails.UserLoginId)
                larrParameters.Add("MWID")
                larrValues.Add(pintMarketWatchId.ToString)

                ' PROXY mode is sent only over HTTP; the user id, watch id, login key and
                ' thick-client pairs are always sent.
                If gblnConnectOnHTTP Then
                    larrParameters.Add("MODE")
                    larrValues.Add("PROXY")
                End If
                larrParameters.Add(modMDI.gobjUtilityConnParameters.LoginKeyName)
                larrValues.Add(modMDI.gobjUtilityConnParameters.LoginKeyValue)
                larrParameters.Add(modMDI.gobjUtilityConnParameters.ThickClientParameter)
                larrValues.Add(modMDI.gobjUtilityConnParameters.ThickClientValue)

                lstrMessage = GetDataFromServer(lstrURL, larrParameters.ToArray(GetType(System.String)), larrValues.ToArray(GetType(System.String)), False, Nothing, False, "")

            End If
            ' The reply's first record decides the outcome: field 0 equal to the success flag
            ' means load; otherwise field 1 carries the message shown to the user. The helper is
            ' also kept in a form field.
            Dim lobjRecordHelper As New RecordHelper(lstrMessage)
            mobjRecordHelperExcelSELRANEX = lobjRecordHelper

            If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                SetMessage(lstrMessage)
                mintMaxRowEver = ctlMarketWatchControl.MaxRow

                ' Selecting cell 0,0 sets the selection before mblnLoaded turns True.
                ctlMarketWatchControl_GridItemClicked(0, 0)
                mblnLoaded = True
                ' Formula evaluation runs on a pool thread so the form is not held up; it relies
                ' on the rows SetMessage has just filled.
                Task.Factory.StartNew(Sub()
                                          dddf()
                                      End Sub)

            Else
                CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), modMDI.gstrMyTitle, "Error while loading MarketWatch.", CustomDialogIcons.warning)
            End If
        Catch ex As Exception
            mblnLoaded = False
            ' The inner exception is kept as the cause; callers must catch this.
            Throw New Exception("Error while load MarketWatch : ", ex)
        End Try
        Return mblnLoaded

    End Function
    ''' <summary>
    ''' Returns True, after warning the user, when the scrip limit is reached. With no helper it
    ''' returns False without checking.
    ''' </summary>
    Public Function checkForMaxScrips() As Boolean
        Dim lblnErr As Boolean = False
        Dim lstrMessageToDisplay As String
        If Not Me.mobjMarketWatchHelper Is Nothing AndAlso mobjMarketWatchHelper.NoOfLegs = 1 Then
            If modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
                lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
                CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
                lblnErr = True

            End If
        ElseIf Not Me.mobjMarketWatchHelper Is Nothing AndAlso modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso (Me.ctlMarketWatchControl.MaxRow * mobjMarketWatchHelper.NoOfLegs >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW) Then
            lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
            CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
            lblnErr = True

        End If
        Return lblnErr
    End Function

    ''' <summary>
    ''' Only applies the scrip-limit check and warns when the watch is full.
    ''' </summary>
    Public Sub AddScript(ByVal pstrMarket As String)
        Dim lstrMessageToDisplay As String
        If Me.mobjMarketWatchHelper.NoOfLegs = 1 Then
            If modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
                lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
                CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
                Exit Sub
            End If
        ElseIf modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW <> 0 AndAlso Me.ctlMarketWatchControl.MaxRow * mobjMarketWatchHelper.NoOfLegs >= modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW Then
            lstrMessageToDisplay = "Maximum Limit of Scrips Cant Be Greater Than  " & modMDI.MAX_MARKET_WATCH_TOKENS_PER_MW
            CommonDialog.MyMessage.Show(lstrMessageToDisplay, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.warning)
            Exit Sub
        End If


    End Sub

    Private Sub Shiftwindows(ByVal e As KeyEventArgs)
        Dim sintNxtTab As Short
        Dim blnTabSelected As Boolean
        Try
            ' Shift moves to the next tab tagged "1", wrapping: with 5 tabs and the last selected,
            ' the search starts at 0. If none is found from there on, it searches again from the
            ' first tab. This branch returns before the Tab-key check, so Shift+Tab is handled
            ' here.
            If e.Shift Then
                sintNxtTab = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedIndex + 1)

                For i As Short = sintNxtTab To gfrmMDIMain.TabMenu.TabCount - 1

                    If gfrmMDIMain.TabMenu.TabPages(CInt(i)).Tag = "1" Then
                        gfrmMDIMain.TabMenu.SelectedIndex = i
                        blnTabSelected = True
                        Exit For
                    End If
                Next i

                If (Not blnTabSelected) Then
                    For i As Short = 0 To gfrmMDIMain.TabMenu.TabCount - 1

                        If gfrmMDIMain.TabMenu.TabPages(CInt(i)).Tag = "1" Then
                            gfrmMDIMain.TabMenu.SelectedIndex = CInt(i)
                            blnTabSelected = True
                            Exit For
                        End If
                    Next i
                End If

                Exit Sub
            End If
            If e.KeyCode = Keys.Tab Then
                ' A plain Tab first tries to cycle pop-up windows; only if that returns False does
                ' it step to the next tab, whatever its tag, wrapping after the last.
                If Not ShiftBetweenPopupWindows(False) Then
                    gfrmMDIMain.TabMenu.SelectedIndex = IIf(gfrmMDIMain.TabMenu.SelectedIndex = gfrmMDIMain.TabMenu.TabPages.Count - 1, 0, gfrmMDIMain.TabMenu.SelectedIndex + 1)
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ShiftWindows " + ex.Message)
            Logger.WriteLog("Error in ShiftWindows " + ex.StackTrace)

        End Try
    End Sub

#End Region
End Class
