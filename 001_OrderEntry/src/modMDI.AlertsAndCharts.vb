' Opens and reuses the market statistics picker and sends the scrips the user picks back to the
' calling form by reflection. It also handles user price alerts as they are hit and builds chart
' areas, series and legends. When AlertHitCollectionChanged sees an added hit notification, it
' starts the UserAlertDetail update in the local SQLite table on a background delegate, has
' ShowAlert open an AlertWindow on the UI thread, and then removes the notification from
' gobjUserAlertsHit. The chart properties are module-wide settings that CreateChartArea copies
' into each new area, so they must be set before the area is built. Smaller helpers map alert
' condition, value and price type codes to display text, open web reports, and read or append
' lines of a links file in the startup folder.
Imports System.Threading
Imports System.Reflection
Imports GUI
Imports CommonDialog
Imports CommonDialog.Alert
Imports System.ComponentModel
Imports System.Drawing
Imports Utilities.Connection
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Runtime.CompilerServices
Imports System.Runtime.Remoting.Messaging
Imports System.Text
Imports Common
Imports Utilities
Imports Infrastructure

Partial Module modMDI

    '*User Alert Related

    '****************************************************************
    'Variable for setting Title
    '****************************************************************
    'Variable to lock the connection to update corresponding alert in db

#Region "Methods"
    '**************************************************************************/
    '* Inputs: pintExchangeId - ExchangeId of the exchange
    '*         pintMarketId - Market Id of the market
    '*         pobjMarketStatisticsFormObject - Object of the Market Statistics Form
    '*         pobjCallerForm - Calling form
    '*         pstrReceiveScripsFucnName - Function Name to be called
    '* Returns:
    '* Description: This function will open the market Statistics form
    '*************************************************************************/
    Public Sub ShowMarketStatistics(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjMarketStatisticsFormObject As Object, _
                                    ByVal pobjCallerForm As Object, ByVal pobjMdiParent As System.Windows.Forms.Form, ByVal pstrReceiveScripsFucnName As String, _
                                    Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", _
                                    Optional ByVal pstrExpiryDate As String = "", Optional pblnAutoRefresh As Boolean = True, Optional ByVal pblnMultiSelect As Boolean = True)
        ' The form comes in untyped and ByRef, so the caller keeps the instance between calls; on
        ' first use it is Nothing, and the cast gives Nothing.
        Try
            Dim objMarketStatistics As Search.frmMarketStatistics = CType(pobjMarketStatisticsFormObject, Search.frmMarketStatistics)

            ' Reuse path: a live form for the same exchange, market and caller is only updated
            ' with the new multi-select, receive function name and local-database flag, then
            ' brought forward instead of being rebuilt.
            If objMarketStatistics IsNot Nothing AndAlso Not objMarketStatistics.IsDisposed AndAlso objMarketStatistics.ExchangeId = pintExchangeId AndAlso objMarketStatistics.MarketId = pintMarketId AndAlso objMarketStatistics.Caller Is pobjCallerForm Then
                objMarketStatistics.ExchangeId = pintExchangeId
                objMarketStatistics.MarketId = pintMarketId
                objMarketStatistics.MultiSelect = pblnMultiSelect
                objMarketStatistics.Show()
                objMarketStatistics.Focus()
                objMarketStatistics.ReceiveFunctionName = pstrReceiveScripsFucnName

                ' ISLDB is True when either gblnLDBAll or gblnLDBSelf is set; the new-form path
                ' below applies the same rule.
                If gblnLDBAll OrElse gblnLDBSelf Then
                    objMarketStatistics.ISLDB = True
                Else
                    objMarketStatistics.ISLDB = False
                End If
                Exit Sub
            End If
            ' Any other existing form (another exchange, market or caller, or one already
            ' disposed) is closed. A new delegate to the same method removes the handler an
            ' earlier call attached, so the replaced form can no longer deliver selections.
            If pobjMarketStatisticsFormObject IsNot Nothing Then
                RemoveHandler objMarketStatistics.SelectionFinished, New Search.frmMarketStatistics.SelectionDone(AddressOf ReceiveSelectedScript)
                objMarketStatistics.Close()
                objMarketStatistics = Nothing
            End If
            ' The statistics form reads the exchanges, markets and scrips through the shared business logic.
            Search.frmMarketStatistics.BusinessLogic = gobjBusinessLogic
            objMarketStatistics = New Search.frmMarketStatistics
            ' Written back through the ByRef parameter so that the next call can find and reuse
            ' this instance.
            pobjMarketStatisticsFormObject = objMarketStatistics

            ' An owned form stays above its owner; with no parent given, the statistics window
            ' stands on its own.
            If pobjMdiParent IsNot Nothing Then
                objMarketStatistics.Owner = pobjMdiParent
            End If
            objMarketStatistics.Caller = pobjCallerForm 'Setting the calling form
            objMarketStatistics.ReceiveFunctionName = pstrReceiveScripsFucnName 'Function to be called in calling form

            If gblnLDBAll OrElse gblnLDBSelf Then
                objMarketStatistics.ISLDB = True
            Else
                objMarketStatistics.ISLDB = False
            End If
            objMarketStatistics.MultiSelect = pblnMultiSelect
            ' Expiry lists are loaded only when the script utility exists and the market id is
            ' above the equity value constant; for other ids the form's expiry lists are not set.
            If gobjUtilityScript IsNot Nothing AndAlso (pintMarketId > Constants.General.SELRANEX_EQUITY_VALUE) Then
                objMarketStatistics.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                objMarketStatistics.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)
            End If
            objMarketStatistics.ExchangeId = pintExchangeId
            objMarketStatistics.MarketId = pintMarketId
            objMarketStatistics.Show()
            objMarketStatistics.Focus()
            ' The exact type check means only a frmMultiLegMW itself, not a subclass, pins the
            ' form. The first entry of its helper's exchange or market list replaces the passed id
            ' and is fixed with FixExchange or FixMarket, but only when it is non-blank and parses
            ' to a positive integer. For example, "3" pins exchange 3 and "  " is skipped. A
            ' non-numeric entry makes Integer.Parse throw, and the Catch below reports it.
            If pobjCallerForm IsNot Nothing AndAlso pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                Dim objMW As frmMultiLegMW = CType(pobjCallerForm, frmMultiLegMW)
                If objMW.MarketWatchHelper IsNot Nothing Then
                    If objMW.MarketWatchHelper.Exchanges IsNot Nothing AndAlso objMW.MarketWatchHelper.Exchanges.Count > 0 AndAlso Not objMW.MarketWatchHelper.Exchanges.Item(0).ToString.Trim.Length <= 0 AndAlso Integer.Parse(objMW.MarketWatchHelper.Exchanges.Item(0)) > 0 Then
                        objMarketStatistics.ExchangeId = Integer.Parse(objMW.MarketWatchHelper.Exchanges.Item(0))
                        objMarketStatistics.FixExchange()
                    End If
                    If objMW.MarketWatchHelper.Markets IsNot Nothing AndAlso objMW.MarketWatchHelper.Markets.Count > 0 AndAlso Not objMW.MarketWatchHelper.Markets.Item(0).ToString.Trim.Length <= 0 AndAlso Integer.Parse(objMW.MarketWatchHelper.Markets.Item(0)) > 0 Then
                        objMarketStatistics.MarketId = Integer.Parse(objMW.MarketWatchHelper.Markets.Item(0))
                        objMarketStatistics.FixMarket()
                    End If
                End If
            End If
            ' The handler is attached once per new form; the reuse path does not attach it again,
            ' so each selection reaches ReceiveSelectedScript once.
            AddHandler objMarketStatistics.SelectionFinished, New Search.frmMarketStatistics.SelectionDone(AddressOf ReceiveSelectedScript)
        Catch ex As Exception
            ' On failure the cursor is restored and the message is shown under the caller's text,
            ' or an empty one when there is no caller.
            If pobjCallerForm IsNot Nothing Then pobjCallerForm.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, If(pobjCallerForm Is Nothing, "", pobjCallerForm.Text), CustomDialogIcons.cdiError)
        End Try

        If pobjCallerForm IsNot Nothing Then pobjCallerForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles SelectionFinished from statistics forms by calling, through reflection, the method
    ''' named in e.ReceiveScripFuncName on the form in e.Caller, passing the same sender and event
    ''' arguments.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Dim objForm As Object = e.Caller
        Dim objScriptCollection As ScriptCollection = e.Script
        Dim objInvokingValues As Object() = {sender, e}

        Dim InvokeFlags As Integer
        ' Only MissingMethodException is swallowed; an exception thrown inside the receiving
        ' method comes back wrapped by reflection and is not caught here.
        Try
            ' InvokeFlags starts at 0, so the comparison with 2 is False and adds no bits. The
            ' result is the public, non-public, instance, static and invoke-method flags, so
            ' private and shared receivers are found as well.
            InvokeFlags = (InvokeFlags = 2) Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.InvokeMethod Or BindingFlags.Static

            ' Only an exact frmMultiLegMW that is neither disposed nor disposing, or an exact
            ' ScriptAddControl, receives the call; any other caller, including Nothing, is
            ' silently ignored.
            If objForm IsNot Nothing AndAlso objForm.GetType Is GetType(frmMultiLegMW) AndAlso Not CType(objForm, frmMultiLegMW).IsDisposed AndAlso Not CType(objForm, frmMultiLegMW).Disposing Then
                objForm.GetType.InvokeMember(e.ReceiveScripFuncName, InvokeFlags, Nothing, objForm, objInvokingValues)
            ElseIf objForm IsNot Nothing AndAlso objForm.GetType Is GetType(OrderEntry.ScriptAddControl) Then
                objForm.GetType.InvokeMember(e.ReceiveScripFuncName, InvokeFlags, Nothing, objForm, objInvokingValues)
            End If
        Catch ex As System.MissingMethodException
            'Handling when Recieve scrip function of any form is not there and does not throw the Exception to user
        End Try
    End Sub


    ''' <summary>
    ''' Opens a report address either in the default browser or in an in-app links window shown as
    ''' an MDI child, depending on the OpenReportsInBrowser setting; a Nothing or blank address does
    ''' nothing.
    ''' </summary>
    Public Sub OpenWebReport(ByVal pstrURL As String, ByVal pstrTitle As String)
        Dim appSettings As New System.Configuration.AppSettingsReader
        Dim blnOpenReportInBrowser As Boolean
        If Not (pstrURL Is Nothing OrElse Not pstrURL.Trim.Length > 0) Then
            Try
                ' A missing or non-Boolean setting throws here; the error is logged and the flag
                ' stays False, so the report opens inside the application.
                blnOpenReportInBrowser = appSettings.GetValue("OpenReportsInBrowser", GetType(Boolean))

            Catch ex As Exception
                Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file in OpenWebReport" & ex.Message)
            End Try
            If blnOpenReportInBrowser Then
                ' Process.Start hands the address to the shell, which opens it with the system's
                ' default handler.
                Process.Start(pstrURL)
            Else
                Dim fr_useLinks As frmUseFullLinks = New frmUseFullLinks(pstrURL, pstrTitle)
                fr_useLinks.MdiParent = gfrmMDIMain
                fr_useLinks.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Encodes three characters for use in a request address; a Nothing or blank value is returned
    ''' unchanged, and anything else comes back trimmed.
    ''' </summary>
    Public Function CastHTTPRequest(ByVal pstrUrl As String) As String
        'Description : cast to handle the special chars & symbol
        If Not (pstrUrl Is Nothing OrElse Not pstrUrl.Trim.Length > 0) Then
            ' Percent must be encoded first: "a&b c" becomes "a%26b%20c", whereas encoding % last
            ' would turn that %26 into %2526.
            pstrUrl = pstrUrl.Trim.Replace("%", "%25")
            pstrUrl = pstrUrl.Trim.Replace("&", "%26")
            pstrUrl = pstrUrl.Trim.Replace(" ", "%20")
        End If
        Return pstrUrl
    End Function
    ''' <summary>
    ''' Returns Nothing when the file is not in the startup folder, an empty list for an empty file,
    ''' and otherwise one trimmed entry per non-blank line. After a read error, the error is logged
    ''' and whatever was gathered so far is returned.
    ''' </summary>
    Public Function ReadUsefullLinks(ByVal pstrFileName As String) As ArrayList
        Dim strwriter As System.IO.StreamReader = Nothing
        Dim arrList As ArrayList = Nothing

        If System.IO.File.Exists(Application.StartupPath & "\" & pstrFileName) Then
            Try
                Dim strcontent As String
                Dim arr() As String
                Dim i As Integer
                Try
                    arrList = New ArrayList
                    strwriter = System.IO.File.OpenText(Application.StartupPath & "\" & pstrFileName)
                    strcontent = strwriter.ReadToEnd()
                    If strcontent.Trim.Length > 0 Then
                        ' Each piece is trimmed before it is kept, which also strips line-break
                        ' characters left at its ends, and blank pieces are dropped, so blank
                        ' lines never become entries.
                        arr = strcontent.Split(vbCrLf)
                        For i = 0 To arr.Length - 1
                            If arr(i).Trim.Length > 0 Then
                                arrList.Add(arr(i).Trim)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in ReadUsefullLinks" & ex.Message)
                End Try

            Finally
                ' Closing in Finally releases the file even when reading failed part way.
                If strwriter IsNot Nothing Then
                    strwriter.Close()
                    strwriter = Nothing
                End If
            End Try
            Return arrList
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Writes a line break before the content, so each appended call adds its text on a new line
    ''' after the existing ones. With pblnAppendToFile False the file is replaced and starts with an
    ''' empty line, which ReadUsefullLinks skips. Errors are logged, not raised.
    ''' </summary>
    Public Sub WriteLinkToFile(ByVal pstrFileName As String, ByVal pstrFileContent As String, Optional ByVal pblnAppendToFile As Boolean = True)
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            'to append to file in run time
            sw = New System.IO.StreamWriter(Application.StartupPath & "\" & pstrFileName, pblnAppendToFile)
            sw.Write(vbCrLf)
            sw.Write(pstrFileContent)
            sw.Flush()
        Catch ex As Exception
            Logger.WriteLog("Error in WriteLinkToFile" & ex.Message)
        Finally
            If sw IsNot Nothing Then
                sw.Close()
                sw = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Maps condition text to its numeric id; text matching none of the three cases falls through,
    ''' and the function returns Integer's default, 0.
    ''' </summary>
    Public Function GetTypeId(ByVal pstrType As String) As Integer
        Select Case pstrType
            Case Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL
                Return Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
            Case Constants.UserAlertDetailBean.TYPE_LESS_EQUAL
                Return Constants.UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
            Case Constants.UserAlertDetailBean.TYPE_EQUAL
                Return Constants.UserAlertDetailBean.TYPE_EQUAL_VALUE

        End Select
    End Function
    ''' <summary>
    ''' Inverse of GetTypeId; an id matching none of the three cases gives Nothing.
    ''' </summary>
    Public Function GetTypeValue(ByVal pintType As Integer) As String
        Dim strTypeValue As String = Nothing
        Select Case pintType
            Case Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                strTypeValue = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL
            Case Constants.UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                strTypeValue = Constants.UserAlertDetailBean.TYPE_LESS_EQUAL
            Case Constants.UserAlertDetailBean.TYPE_EQUAL_VALUE
                strTypeValue = Constants.UserAlertDetailBean.TYPE_EQUAL

        End Select
        Return strTypeValue
    End Function
    ''' <summary>
    ''' Starts from the amount type and changes it only for the percentage tag, so any other tag
    ''' gives the amount id and the result is always one of two ids.
    ''' </summary>
    Public Function GetValueTypeId(ByVal pstrValueType As String) As Integer
        Dim intValueType As Integer = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
        Select Case pstrValueType
            Case Constants.General.AMOUNT_TAG
                intValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
            Case Constants.General.PERCENTAGE_TAG
                intValueType = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
        End Select
        Return intValueType
    End Function

    ''' <summary>
    ''' Inverse of GetValueTypeId with the same default: any id other than the percentage one gives
    ''' the amount tag.
    ''' </summary>
    Public Function GetValueType(ByVal pintValueType As Integer) As String
        Dim strValueType As String = Constants.General.AMOUNT_TAG
        Select Case pintValueType
            Case Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                strValueType = Constants.General.AMOUNT_TAG
            Case Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                strValueType = Constants.General.PERCENTAGE_TAG
        End Select
        Return strValueType
    End Function
    'Generic method to get price types based on price type
    Public Function GetPriceTypeName(ByVal pintPriceTypeId As Integer) As String
        Dim strPriceType As String = Nothing
        ' Each id returns its own name, except the three percentage ids, which share the name of
        ' their amount counterpart (LTP change, arbitrage, index change), so the name alone cannot
        ' tell them apart. An unknown id returns Nothing because the function ends without a
        ' Return.
        Select Case pintPriceTypeId
            Case Constants.UserAlertDetailBean.PRICETYPE_LTP_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_LTP
            Case Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_MBPBUY
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_MBPSELL
            Case Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
            Case Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_INDEX
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
            Case Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
        End Select
    End Function


    ''' <summary>
    ''' Acts only on Add and only on the first new item. It starts the database update, shows the
    ''' alert, and removes the notification from gobjUserAlertsHit; a Remove change reaching this
    ''' handler is ignored by the Action check.
    ''' </summary>
    Private Sub AlertHitCollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs)
        If e.Action = NotifyCollectionChangedAction.Add Then
            Try
                Dim objAlert As UserAlertHitNotification = CType(e.NewItems(0), UserAlertHitNotification)

                'Update/In the Db against this object in User Alert table
                Dim ACB As New AsyncCallback(AddressOf HandleUpdateCallBack)
                ' BeginInvoke runs UpdateAlert on a thread-pool thread and HandleUpdateCallBack
                ' ends it. Nothing here waits for it, so the window can appear before the row is
                ' written.
                Dim objDelegateUpdate As New del_AlertUpdate(AddressOf UpdateAlert)
                objDelegateUpdate.BeginInvoke(objAlert, ACB, Nothing)

                'Display alert
                ShowAlert(objAlert)
                'Remove from the collection
                gobjUserAlertsHit.Remove(objAlert)
            Catch ex As Exception
                Logger.WriteLog("Error in AlertHitCollectionChanged." & ex.Message)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Writes the hit count, last hit time, updating user and current time into the UserAlertDetail
    ''' row matched by alert id and price type; errors are logged and never leave the method.
    ''' </summary>
    Private Sub UpdateAlert(ByVal pobjUserAlertHitNotification As UserAlertHitNotification)
        'Add for locking
        SyncLock gobjUserAlertConnection
            If pobjUserAlertHitNotification IsNot Nothing Then
                Try
                    Dim objSQliteCommand As Finisar.SQLite.SQLiteCommand
                    Dim sqlString As StringBuilder
                    sqlString = New StringBuilder

                    sqlString.Append("UPDATE UserAlertDetail SET ")
                    sqlString.Append(" UADCOUNT = ")
                    sqlString.Append(pobjUserAlertHitNotification.NoOfTimesHit)
                    sqlString.Append(",")
                    sqlString.Append(" UADLASTHITTIME = ")
                    sqlString.Append(LocalDbUtility.GetSQLDateValue(pobjUserAlertHitNotification.LastHitAt))
                    sqlString.Append(",")
                    sqlString.Append(" UADLASTUPDATEDBY = ")
                    sqlString.Append(gobjUtilityLoginDetails.UserId)
                    sqlString.Append(",")
                    sqlString.Append(" UADLASTUPDATEDAT = ")
                    ' The current time is passed as day/month/year text with a 24-hour clock, the
                    ' form GetSQLDateValue is given here.
                    sqlString.Append(LocalDbUtility.GetSQLDateValue(Date.Now.ToString("dd/MM/yyyy HH:mm:ss")))
                    sqlString.Append(" Where UADUAID = ")
                    sqlString.Append(pobjUserAlertHitNotification.AlertID)
                    sqlString.Append(" AND ")
                    sqlString.Append(" UADPRICETYPE =")
                    sqlString.Append(pobjUserAlertHitNotification.PriceType)
                    objSQliteCommand = gobjUserAlertConnection.CreateCommand()
                    objSQliteCommand.CommandType = CommandType.Text
                    objSQliteCommand.CommandText = sqlString.ToString()
                    objSQliteCommand.ExecuteNonQuery()
                Catch ex As Exception
                    Logger.WriteLog("Error in UpdateAlert " & ex.Message)
                End Try

            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Completes the asynchronous UpdateAlert call. The result is cast to the remoting AsyncResult
    ''' to recover the delegate that started it, and EndInvoke finishes that call on the callback
    ''' thread. UpdateAlert catches its own errors, so there is nothing for EndInvoke to rethrow
    ''' from it.
    ''' </summary>
    Private Sub HandleUpdateCallBack(ByVal pIAsynResult As IAsyncResult)
        Dim objResult As AsyncResult = CType(pIAsynResult, AsyncResult)
        Dim caller As del_AlertUpdate = CType(objResult.AsyncDelegate, del_AlertUpdate)
        caller.EndInvoke(objResult)
    End Sub
    ''' <summary>
    ''' The window must be created on the UI thread. From any other thread, the method re-posts
    ''' itself through gfrmMDIMain.BeginInvoke, reusing del_AlertUpdate because the signature
    ''' matches. It then polls every 5 ms until that call completes and ends it, so the caller stays
    ''' blocked until the window is shown.
    ''' </summary>
    Private Sub ShowAlert(ByVal pobjUserAlertNotification As UserAlertHitNotification)
        If gfrmMDIMain.InvokeRequired Then
            Dim pIAsynResult As IAsyncResult = gfrmMDIMain.BeginInvoke(New del_AlertUpdate(AddressOf ShowAlert), New Object() {pobjUserAlertNotification})
            While pIAsynResult.IsCompleted = False
                Threading.Thread.Sleep(5)
            End While
            gfrmMDIMain.EndInvoke(pIAsynResult)
        Else
            ' The window gets the hit time as a long time string, the hit and total counts,
            ' header, remarks, alert id, price type, scrip key and condition.
            Dim Wind As New AlertWindow(pobjUserAlertNotification.LastHitAt.ToLongTimeString, pobjUserAlertNotification.NoOfTimesHit, pobjUserAlertNotification.TotalCount, pobjUserAlertNotification.Header(), pobjUserAlertNotification.Remarks, pobjUserAlertNotification.AlertID, pobjUserAlertNotification.PriceType, pobjUserAlertNotification.Key, pobjUserAlertNotification.Condition)
            ' The window's details, delete and scrip events go to the handlers below.
            AddHandler Wind.OnOpenDetails, AddressOf OpenAlertDetails
            AddHandler Wind.OnDeleteAlert, AddressOf OnDeleteAlert
            AddHandler Wind.OnOpenScriptdetails, AddressOf SelectScripInMW

            Wind.Show()
            ' After showing, the alert's scrip is highlighted in the active market watch with
            ' pblnSelectRow False.
            SelectScripInMW(pobjUserAlertNotification.Key, False)
        End If

    End Sub
    ''' <summary>
    ''' Only the alert id is passed on; the price type argument is not used, so deletion is by alert
    ''' id alone.
    ''' </summary>
    Private Sub OnDeleteAlert(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        frmListUserAlerts.DeleteAlert(pstrAlertId)
    End Sub


    ''' <summary>
    ''' Opens a new alert editor for the id on every call, even if one is already open; it is owned
    ''' by the main form only when gblnMDIChild is set.
    ''' </summary>
    Private Sub OpenAlertDetails(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        Dim objUserAlerts As New frmUserAlerts
        objUserAlerts.UserAlertId = pstrAlertId
        If gblnMDIChild Then
            objUserAlerts.Owner = gfrmMDIMain
        End If
        objUserAlerts.Show()
    End Sub

    ''' <summary>
    ''' Does nothing unless an active market watch exists and is visible and the key has
    ''' non-whitespace text; the row-select flag is passed through unchanged.
    ''' </summary>
    Private Sub SelectScripInMW(ByVal pstrScriptKey As String, ByVal pblnSelectRow As Boolean)
        If gfrmActiveMarketWatch IsNot Nothing AndAlso gfrmActiveMarketWatch.Visible AndAlso Not String.IsNullOrWhiteSpace(pstrScriptKey) Then
            gfrmActiveMarketWatch.SelectScrip(pstrScriptKey, pblnSelectRow)
        End If
    End Sub
#End Region

#Region "Property"


    ''' <summary>
    ''' These chart settings are module-wide, so every area built by CreateChartArea uses the same
    ''' values; each property only reads or writes its field.
    ''' </summary>
    Public Property IS3DENABLE() As Boolean
        Get
            Return _is3DEnable
        End Get
        Set(ByVal value As Boolean)
            _is3DEnable = value
        End Set
    End Property

    Public Property ISCLUSTERED() As Boolean
        Get
            Return _isClustered
        End Get
        Set(ByVal value As Boolean)
            _isClustered = value
        End Set
    End Property

    Public Property ISRIGHTANGLEAXES() As Boolean
        Get
            Return _isRightAngleAxes
        End Get
        Set(ByVal value As Boolean)
            _isRightAngleAxes = value
        End Set
    End Property

    ''' <summary>
    ''' Inclination, perspective, rotation and wall width are copied into each new area's 3D style,
    ''' so changes affect only areas created afterwards.
    ''' </summary>
    Public Property INCLINATION() As Integer
        Get
            Return _intInclination
        End Get
        Set(ByVal value As Integer)
            _intInclination = value
        End Set
    End Property

    Public Property PERSPECTIVE() As Integer
        Get
            Return _intPerspective
        End Get
        Set(ByVal value As Integer)
            _intPerspective = value
        End Set
    End Property

    Public Property ROTATION() As Integer
        Get
            Return _intRotation
        End Get
        Set(ByVal value As Integer)
            _intRotation = value
        End Set
    End Property

    Public Property WALLWIDTH() As Integer
        Get
            Return _intWallWidth
        End Get
        Set(ByVal value As Integer)
            _intWallWidth = value
        End Set
    End Property


    ''' <summary>
    ''' Point depth and point gap depth are applied at the end of CreateChartArea, together with the
    ''' other 3D settings.
    ''' </summary>
    Public Property POINTDEPTH() As Integer
        Get
            Return _intPointDepth
        End Get
        Set(ByVal value As Integer)
            _intPointDepth = value
        End Set
    End Property

    Public Property POINTGAPDEPTH() As Integer
        Get
            Return _intPointGapDepth
        End Get
        Set(ByVal value As Integer)
            _intPointGapDepth = value
        End Set
    End Property


    Public Property ISAUTOPOSITION() As Boolean
        Get
            Return _isAutoPosition
        End Get
        Set(ByVal value As Boolean)
            _isAutoPosition = value
        End Set
    End Property

    Public Property POSITIONX() As Integer
        Get
            Return _posistionX
        End Get
        Set(ByVal value As Integer)
            _posistionX = value
        End Set
    End Property

    Public Property POSITIONY() As Integer
        Get
            Return _posistionY
        End Get
        Set(ByVal value As Integer)
            _posistionY = value
        End Set
    End Property

    Public Property POSITIONHEIGHT() As Integer
        Get
            Return _posistionHeight
        End Get
        Set(ByVal value As Integer)
            _posistionHeight = value
        End Set
    End Property

    Public Property POSITIONWIDTH() As Integer
        Get
            Return _posistionWidth
        End Get
        Set(ByVal value As Integer)
            _posistionWidth = value
        End Set
    End Property

    Public Property INNERPOSITIONX() As Integer
        Get
            Return _innrtPosistionX
        End Get
        Set(ByVal value As Integer)
            _innrtPosistionX = value
        End Set
    End Property

    Public Property INNERPOSITIONY() As Integer
        Get
            Return _innerPosistionY
        End Get
        Set(ByVal value As Integer)
            _innerPosistionY = value
        End Set
    End Property

    Public Property INNERPOSITIONHEIGHT() As Integer
        Get
            Return _innrePosistionHeight
        End Get
        Set(ByVal value As Integer)
            _innrePosistionHeight = value
        End Set
    End Property

    Public Property INNERPOSITIONWIDTH() As Integer
        Get
            Return _innerPosistionWidth
        End Get
        Set(ByVal value As Integer)
            _innerPosistionWidth = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Empties areas, series and legends so that a chart can be rebuilt with CreateChartArea,
    ''' CreateSeries and CreateChartLegend, reusing the same names.
    ''' </summary>
    Public Sub ClearChartArea(ByRef crtChart As System.Windows.Forms.DataVisualization.Charting.Chart)
        crtChart.ChartAreas.Clear()
        crtChart.Series.Clear()
        crtChart.Legends.Clear()
    End Sub

    ''' <summary>
    ''' Adds a named series bound to the area named in pcrtAreaName, which should already exist from
    ''' CreateChartArea; CreateChartLegend later finds the series by this name.
    ''' </summary>
    Public Sub CreateSeries(ByRef crtChart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal pstrSeriesName As String, ByVal pcrtType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType, ByVal pcrtAreaName As String)
        Dim series1 As New System.Windows.Forms.DataVisualization.Charting.Series


        series1.Name = pstrSeriesName

        ' Range columns take two Y values per point, the bottom and top of each column, drawn as
        ' red cylinders at alpha 220.
        If pcrtType = DataVisualization.Charting.SeriesChartType.RangeColumn Then
            series1.ChartType = pcrtType
            series1.Color = Drawing.Color.FromArgb(220, 255, 0, 0)
            series1("DrawingStyle") = "Cylinder"
            series1.YValuesPerPoint = 2
        ElseIf pcrtType = DataVisualization.Charting.SeriesChartType.Spline Then
            series1.BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            series1.SmartLabelStyle.Enabled = False
            series1.ChartType = DataVisualization.Charting.SeriesChartType.Spline
            series1.Color = Drawing.Color.FromArgb(150, 188, 143, 143)
        Else
            series1.ChartType = pcrtType
            series1.Color = Drawing.Color.FromArgb(220, 218, 165, 32)
        End If

        series1.ChartArea = pcrtAreaName

        crtChart.Series.Add(series1)
    End Sub

    ''' <summary>
    ''' Adds an area and applies the module's 3D settings, a fixed dark axis and grid style and a
    ''' translucent blue-to-clear gradient, then lets the chart place the area and its plot
    ''' automatically.
    ''' </summary>
    Public Sub CreateChartArea(ByRef crtChart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal level As Integer, ByVal AreaName As String, ByVal ShowBorder As Boolean)
        crtChart.ChartAreas.Add(AreaName)
        crtChart.ChartAreas(AreaName).BackColor = System.Drawing.Color.Transparent

        crtChart.ChartAreas(AreaName).Area3DStyle.Enable3D = _is3DEnable
        crtChart.ChartAreas(AreaName).Area3DStyle.Inclination = _intInclination
        crtChart.ChartAreas(AreaName).Area3DStyle.IsClustered = _isClustered
        crtChart.ChartAreas(AreaName).Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        crtChart.ChartAreas(AreaName).Area3DStyle.Perspective = _intPerspective
        crtChart.ChartAreas(AreaName).Area3DStyle.Rotation = _intRotation
        crtChart.ChartAreas(AreaName).Area3DStyle.WallWidth = _intWallWidth
        '----------------------------------------------


        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
        ' X labels show the day number followed by the abbreviated month name, so the axis is
        ' expected to hold date values.
        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Format = "dd MMM"
        ' Axis lines and major grids use dark grey, 64 in each colour channel, at alpha 64.
        crtChart.ChartAreas(AreaName).AxisX.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        crtChart.ChartAreas(AreaName).AxisX.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))

        crtChart.ChartAreas(AreaName).AxisY.LabelStyle.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
        crtChart.ChartAreas(AreaName).AxisY.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        crtChart.ChartAreas(AreaName).AxisY.MajorGrid.LineColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))


        ' The back colour is light blue at alpha 64, fading from top to bottom into transparent.
        crtChart.ChartAreas(AreaName).BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(228, Byte), Integer))
        crtChart.ChartAreas(AreaName).BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        crtChart.ChartAreas(AreaName).BackSecondaryColor = System.Drawing.Color.Transparent
        crtChart.ChartAreas(AreaName).BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        crtChart.ChartAreas(AreaName).ShadowColor = System.Drawing.Color.Transparent
        ' The Y axis is not forced to include zero, so values between 980 and 1020 fill the plot
        ' instead of sitting in a thin band at the top.
        crtChart.ChartAreas(AreaName).AxisY.IsStartedFromZero = False

        '----------------------------------------------

        crtChart.ChartAreas(AreaName).Area3DStyle.PointDepth = _intPointDepth
        crtChart.ChartAreas(AreaName).Area3DStyle.PointGapDepth = _intPointGapDepth

        ' Automatic positioning lets the chart lay out the area and its inner plot itself.
        crtChart.ChartAreas(AreaName).Position.Auto = True
        crtChart.ChartAreas(AreaName).InnerPlotPosition.Auto = True


    End Sub

    ''' <summary>
    ''' The series must already exist under pstrSeriesName for the lookup to succeed; the legend is
    ''' named pstrLegendName and shows the series name as its entry text.
    ''' </summary>
    Public Sub CreateChartLegend(ByRef crtChart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal pstrLegendName As String, ByVal pstrSeriesName As String)
        Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
        legend1.Name = pstrLegendName
        crtChart.Legends.Add(legend1)
        crtChart.Series(pstrSeriesName).Legend = legend1.Name
        crtChart.Series(pstrSeriesName).LegendText = pstrSeriesName
    End Sub

End Module
