' Builds the per-leg column names and values for rows of a multi-leg watch, reads fields of the
' grid's current row from its key, and handles the form's menu and grid events. GetNamesArray and
' GetValueArray return parallel twelve-slot lists, so value n fills column name n for the same
' leg. GetValue and GetCurrentScrip both split the grid's current key on "^", with the token
' first, the exchange second and the market third. GetCurrentScrip caches its lookup in
' mstrCurrentKey and mobjCurrentScrip until that key changes. Blank rows take negative tokens from
' mlngBlankRowImageIndex, which SetMaxBlackRowImageIndex first lowers below any token already in
' the grid, and the symbol-watch and Excel paths resolve scripts from the same keys through the
' shared script utilities.
Imports System.Speech.Synthesis
Imports System.Web
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports CommonDialog.MyMessage
Imports Utilities.UtilitiesHelper
Imports MultiLegMW
Imports Infrastructure

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Declarations"

#End Region

#Region "GetMWName and ColName Array"

    ''' <summary>
    ''' Returns the twelve column names for one leg, each a fixed prefix with the leg number
    ''' appended; leg 2 gives "MWTMWID2" through "MWTLegId2". The positions must stay aligned with
    ''' the slots that GetValueArray fills, because callers pair the two lists by index.
    ''' </summary>
    Private Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList

        Dim objList As ArrayList = New ArrayList
        objList.Insert(0, "MWTMWID" & pintLegId)
        objList.Insert(1, "MWTSegmentId" & pintLegId)
        objList.Insert(2, "MWTEXID" & pintLegId)
        objList.Insert(3, "MWTToken" & pintLegId)
        objList.Insert(4, "SCSymbol" & pintLegId)
        objList.Insert(5, "SCSeries" & pintLegId)
        objList.Insert(6, "NCNInstrumentName" & pintLegId)
        objList.Insert(7, "NCNExpiryDate" & pintLegId)
        objList.Insert(8, "NCNStrikePrice" & pintLegId)
        objList.Insert(9, "NCNOptionType" & pintLegId)
        objList.Insert(10, "MWTRowNo" & pintLegId)
        objList.Insert(11, "MWTLegId" & pintLegId)

        Return objList

    End Function

    ''' <summary>
    ''' Builds the twelve values that match GetNamesArray for one leg. With pblnAddBlankRow, only
    ''' the watch id, -1 for segment and exchange, the leg id and a new negative token are set, and
    ''' the other slots stay empty strings. Otherwise the values come from mobjSearchedScript, which
    ''' must be assigned before the call.
    ''' </summary>
    Private Function GetValueArray(ByVal pintLegId As Integer, Optional ByVal pblnAddBlankRow As Boolean = False, Optional ByVal pstrRowNo As String = Nothing) As ArrayList

        Dim objList As ArrayList = New ArrayList

        If pblnAddBlankRow Then

            ' All twelve slots are pre-filled because the assignments by index below can only
            ' overwrite existing items, not add new ones.
            For i As Integer = 0 To 11

                objList.Insert(i, "")
            Next


            objList.Item(0) = mlngMarketWatchId.ToString()
            objList.Item(1) = "-1".ToString()
            objList.Item(2) = "-1".ToString()
            objList.Item(11) = pintLegId.ToString()

            ' The counter is decremented before use, so each blank row gets its own token; from -3
            ' the next blank row gets -4. Negative tokens mark rows that have no real script.
            mlngBlankRowImageIndex -= 1

            objList.Item(3) = mlngBlankRowImageIndex.ToString()


        Else

            ' Insert at consecutive indexes on an empty list appends in order, so the slot numbers
            ' here match the names list.
            objList.Insert(0, mlngMarketWatchId.ToString)
            objList.Insert(1, mobjSearchedScript.MarketId.ToString)
            objList.Insert(2, mobjSearchedScript.ExchangeId.ToString)
            objList.Insert(3, mobjSearchedScript.Id.ToString)
            objList.Insert(4, mobjSearchedScript.Symbol.ToString)

            ' Equity scripts are cast to SecurityBase and supply only the series. Any other market
            ' is cast to ContractBase and supplies instrument name, expiry, strike and option
            ' type, with the series left empty. Either cast throws if the script is not of that
            ' type.
            If mobjSearchedScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim objSecurityScript As Utilities.SecurityBase = CType(mobjSearchedScript, Utilities.SecurityBase)

                objList.Insert(5, objSecurityScript.Series.ToString)
                objList.Insert(6, "")
                objList.Insert(7, "")
                objList.Insert(8, "")
                objList.Insert(9, "")
            Else
                Dim objCOntractScript As Utilities.ContractBase = CType(mobjSearchedScript, Utilities.ContractBase)

                objList.Insert(5, "")
                objList.Insert(6, objCOntractScript.InstrumentName.ToString) 'Instrument name
                objList.Insert(7, objCOntractScript.ExpiryDate.ToString) 'expiry date
                objList.Insert(8, UtilitiesHelper.UtilityScript.GetActualStrikePrice(objCOntractScript.StrikePrice.ToString, objCOntractScript.MarketId)) 'strike price
                objList.Insert(9, objCOntractScript.OptionType.ToString) 'option type
            End If

            ' When the caller gives no row number, the grid's current MaxRow is stored.
            If pstrRowNo Is Nothing Then

                objList.Insert(10, ctlMarketWatchControl.MaxRow.ToString)
            Else

                objList.Insert(10, pstrRowNo) 'for excel download in multileg
            End If
            objList.Insert(11, pintLegId.ToString)

        End If

        Return objList

    End Function

#End Region

#Region "GetCurrentScrip"

    ''' <summary>
    ''' Returns the script for the grid's current row. A new lookup runs only when the current key
    ''' differs from mstrCurrentKey, so repeated calls on the same row reuse mobjCurrentScrip. The
    ''' split key is passed as exchange (second part), token (first part) and market (third part).
    ''' </summary>
    Public Function GetCurrentScrip() As Utilities.IScript
        Dim strCurrentKey As String
        strCurrentKey = ctlMarketWatchControl.GetCurrentKey
        If mstrCurrentKey <> strCurrentKey Then
            mstrCurrentKey = strCurrentKey
            Dim arrSplitKeys() As String
            arrSplitKeys = mstrCurrentKey.Split(CChar("^"))
            mobjCurrentScrip = gobjUtilityScript.GetScript(CInt(arrSplitKeys(1)), CLng(arrSplitKeys(0)), CInt(arrSplitKeys(2)))
        End If
        Return mobjCurrentScrip
    End Function
#End Region

#Region "GetValue"

    ''' <summary>
    ''' Answers named field requests for the current grid row. EXCHANGE, MARKET and TOKEN are
    ''' returned as strings straight from the split key. SYMBOL, SERIES, SEGMENT and EXPIRYDATE go
    ''' through GetCurrentScrip, and BACKOFFICEID comes from the login details. Unknown names, an
    ''' empty name or a row with no key give Nothing, and an exception is logged while the value set
    ''' so far is returned.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim objValue As Object = Nothing

        'Added this to resolve the issue of individual scrip level expiry notification in multileg. As multilegs expiry notification is hadled in diff way
        If pstrName.Trim.ToUpper = "Nothing".Trim.ToUpper Then Return objValue

        'Added for new token as key
        Dim Key As String = ctlMarketWatchControl.GetCurrentKey()
        If Key Is Nothing Then Return Nothing

        Dim arrSplitKeys() As String
        arrSplitKeys = Key.Split(CChar("^"))

        Dim pobjContractBase As Utilities.ContractBase

        Try
            If pstrName IsNot Nothing AndAlso pstrName.Trim.Length > 0 Then
                Select Case pstrName.Trim.ToUpper
                    Case "EXCHANGE"
                        objValue = arrSplitKeys(1)

                    Case "MARKET"
                        objValue = arrSplitKeys(2)

                    Case "SEGMENT"
                        'gives the segment id through the instrument name

                        If Key IsNot Nothing Then
                            ' For SEGMENT, an equity script gives the fixed equity segment
                            ' constant. A market id above the equity value is cast to a contract,
                            ' and its segment is found from its instrument name. A lower market id
                            ' leaves Nothing.
                            Dim obScript As Utilities.IScript = GetCurrentScrip()
                            If obScript IsNot Nothing Then
                                ' supposed to have this as win property of marketwatch
                                If obScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                                    objValue = Constants.General.SGT_EQUITY_VALUE
                                ElseIf obScript.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                                    pobjContractBase = CType(obScript, Utilities.ContractBase)
                                    If pobjContractBase IsNot Nothing Then
                                        objValue = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(pobjContractBase.InstrumentName, "N").ToString
                                    End If
                                End If
                            End If
                        End If


                    Case "TOKEN"
                        objValue = arrSplitKeys(0)

                    Case "SYMBOL"
                        Dim obScript As Utilities.IScript = GetCurrentScrip()
                        If obScript IsNot Nothing Then
                            objValue = obScript.Symbol
                        End If

                    Case "SERIES"
                        Dim pobjSecurityBase As Utilities.SecurityBase
                        ' A contract script cannot be cast to SecurityBase, so the cast throws;
                        ' the catch below logs it and Nothing is returned.
                        pobjSecurityBase = CType(GetCurrentScrip(), Utilities.SecurityBase)
                        If pobjSecurityBase IsNot Nothing Then
                            objValue = pobjSecurityBase.Series
                        End If

                    Case "EXPIRYDATE"
                        'supposed to have this as win property of marketwatch
                        If Key IsNot Nothing Then
                            Dim obScript As Utilities.IScript = GetCurrentScrip()
                            ' The comparison uses the exact runtime type, so only an object whose
                            ' type is ContractBase itself returns DisplayExpiryDate. An object of
                            ' a derived type yields Nothing.
                            If obScript IsNot Nothing AndAlso obScript.GetType Is GetType(Utilities.ContractBase) Then
                                pobjContractBase = CType(obScript, Utilities.ContractBase)
                                If pobjContractBase IsNot Nothing Then
                                    objValue = pobjContractBase.DisplayExpiryDate
                                End If
                            End If
                        End If


                    Case "BACKOFFICEID"
                        objValue = gobjUtilityLoginDetails.UserBackOfficeId

                End Select

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in frmMultiLegMW.GetValue : " & ex.Message)
            Return objValue
        End Try

        Return objValue


    End Function
#End Region

#Region "Close Menu Click"
    Private Sub mntClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Show Header Menu Click"
    Private Sub mntHeaderDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntHeaderDisplay.Click
        ' Flips the shared SHOW_HEADER flag and saves it to one of two stores. The SQLite
        ' user-screen-fields table is used when either gblnLDBSelf or gblnLDBAll is False.
        ' Otherwise the SQL store is used, and its connection is opened first if it is missing or
        ' closed. The grid and menu caption are changed by HeaderDisplayHandler, not here.
        SHOW_HEADER = Not SHOW_HEADER
        If gblnLDBSelf = False OrElse gblnLDBAll = False Then
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(SHOW_HEADER))
        Else
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, CStr(SHOW_HEADER))
        End If

    End Sub

    ''' <summary>
    ''' Applies a header visibility to the grid and sets the menu caption to the opposite action. It
    ''' then invalidates the grid and calls FillData(True) so the change is shown at once.
    ''' </summary>
    Public Sub HeaderDisplayHandler(ByVal pblnShowHeader As Boolean)
        ctlMarketWatchControl.ShowHeader(pblnShowHeader)
        If pblnShowHeader Then
            mntHeaderDisplay.Text = "Hide Header"
        Else
            mntHeaderDisplay.Text = "Show Header"
        End If
        ctlMarketWatchControl.Invalidate()
        ctlMarketWatchControl.FillData(True)
    End Sub

#End Region


#Region "Send Set  Columns Message"


    ''' <summary>
    ''' Sends the column layout as one pipe-separated SETCOLUMNS string carrying the user id, the
    ''' login key, the fixed field 61 and the structure from MessageConverter. NewMsgStructureSent
    ''' is called only after SendMessagesOverSocket returns without throwing. A blank structure is
    ''' logged and nothing is sent.
    ''' </summary>
    Public Sub SendSetColumnsMsg()
        Dim objMsgConv As MessageConverter
        Dim strColMsg As String = ""
        Dim strSocketString As String

        Try
            objMsgConv = New MessageConverter()
            strColMsg = objMsgConv.GetNewMessageStructure

            If strColMsg.Trim.Length > 0 Then

                strSocketString = "SETCOLUMNS|" & gobjUtilityLoginDetails.UserId & "|" & _
                            gobjUtilityConnParameters.LoginKeyValue & "|61|" & strColMsg
                SendMessagesOverSocket(strSocketString)
                objMsgConv.NewMsgStructureSent()

            Else
                Logger.WriteLog("Columns were blank while setting 61Message.")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SendSetColumnMsg : " & ex.Message)
        End Try

    End Sub

#End Region


#Region "Grid Column Click"

    Private Sub ctlMarketWatchControl_GridColumnClicked(ByVal ColumnPosition As Integer) Handles ctlMarketWatchControl.GridColumnClicked
        ' This runs only while the first leg has a name. The part of the clicked column name
        ' before its first "." is kept and joined to gstrSymbolColNm, so "Leg1.LTP" makes the
        ' search run on "Leg1." plus the symbol column of the same leg.
        If Convert.ToString(mobjMarketWatchHelper.LegNames(0)).Trim() <> "" Then
            Dim pstrTemp As String = ctlMarketWatchControl.CurColName
            Dim pstrMwNm As String = pstrTemp.Substring(0, pstrTemp.IndexOf(".")).Trim()

            ctlMarketWatchControl.SearchColumn = pstrMwNm & "." & gstrSymbolColNm

        End If

    End Sub

#End Region

#Region "Add Blank Row"

    ''' <summary>
    ''' The menu item and AddBlankRow both call SetData with True, which is the blank-row flag.
    ''' </summary>
    Private Sub mntAddBlankRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddBlankRow.Click
        SetData(True)
    End Sub

    Private Sub AddBlankRow()

        SetData(True)
    End Sub

    ''' <summary>
    ''' Scans every row's leg keys and lowers mlngBlankRowImageIndex to the smallest negative token
    ''' found, so blank rows added later get tokens below any already in the grid. Within a row the
    ''' scan stops at the first positive token, and zero tokens are passed over. On an error the
    ''' index keeps whatever value it had reached, and the error is logged.
    ''' </summary>
    Private Sub SetMaxBlackRowImageIndex()
        Try

            Dim lngToken As Long
            Dim strKeys() As String
            For intIndex As Integer = 0 To ctlMarketWatchControl.MW_Rows_Array.Length - 1

                strKeys = ctlMarketWatchControl.MW_Rows_Array(intIndex).KeysTEM

                For intlegIndex As Integer = 0 To strKeys.Length - 1

                    lngToken = CLng(GetTokenFromSelectedLegKey(strKeys(intlegIndex)))

                    If lngToken > 0 Then
                        Exit For
                    ElseIf lngToken < 0 Then

                        If lngToken < mlngBlankRowImageIndex Then
                            mlngBlankRowImageIndex = lngToken
                        End If
                    End If

                Next

                strKeys = Nothing

            Next
        Catch ex As Exception
            Logger.WriteLog("Error in SetMaxBlackRowImageIndex : " & ex.Message)
        End Try

    End Sub

#End Region

#Region "Open Market Watch of the selected Symbol"

    ''' <summary>
    ''' The derivative watch opens only when the current row's market id is above the equity value.
    ''' Equity rows get an information message instead.
    ''' </summary>
    Private Sub mntOpenMarketWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntOpenMarketWatch.Click

        'Modified as now Market Watch for Contracts(F&O) will open only.

        If GetValue("MARKET") > Constants.General.SELRANEX_EQUITY_VALUE Then

            OpenMarketWatch()
        Else

            CommonDialog.MyMessage.Show("This is not a valid Contract To open derivative Watch.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' Fills mobjScripColl for the current symbol and opens a TemporaryMW only if the collection
    ''' has at least one script. mobjSearchEventArg and mobjTempMW keep the last request and window.
    ''' </summary>
    Private Sub OpenMarketWatch()

        PopulateScripColl()

        If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then

            mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")

            mobjTempMW = New TemporaryMW("MarketWatch For Symbol " & GetValue("SYMBOL"), mobjSearchEventArg, "Default", False, False, True)

        End If

    End Sub

    ''' <summary>
    ''' Reads the exchange, market and symbol of the current row through GetValue and rebuilds
    ''' mobjScripColl from scratch. On the two named exchanges, currency and derivative markets
    ''' fetch every script of that market for the symbol. Any other market there adds nothing. Other
    ''' exchanges fetch every script of the row's market for the symbol. Errors are logged and leave
    ''' the collection partly filled.
    ''' </summary>
    Private Sub PopulateScripColl()
        Try

            Dim eList As String

            Dim MarketType As String

            Dim _Series As String

            Dim _Symbol As String

            eList = CStr(GetValue("EXCHANGE"))

            MarketType = CStr(GetValue("MARKET"))

            _Symbol = CStr(GetValue("SYMBOL"))

            mobjScripColl = New Utilities.ScriptCollection()

            ' For ZALVITRO or NSE equity, futures are added first, then the equity script, then
            ' options. This order is the order shown in the new watch.
            If eList = Constants.General.EX_ZALVITRO_VALUE OrElse eList = Constants.General.EX_NSE_VALUE Then

                If MarketType = Constants.General.SELRANEX_EQUITY_VALUE Then

                    gobjUtilityScript.GetScrips(CInt(eList), CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE), _Symbol, mobjScripColl, "FUT", True)

                    ' The equity lookup has its own handler so that a failure there is only logged
                    ' and the option scripts are still added after it.
                    Try
                        _Series = CStr(GetValue("SERIES"))

                        mobjScripColl.Add(gobjUtilityScript.GetScript(CInt(eList), CInt(MarketType), _Symbol, _Series))
                    Catch ex As Exception

                        Logger.WriteLog("Error While Fetching Equity Script : " & ex.Message)
                    End Try

                    gobjUtilityScript.GetScrips(CInt(eList), CInt(Constants.General.SELRANEX_DERIVATIVE_VALUE), _Symbol, mobjScripColl, "OPT", True)

                ElseIf MarketType = Constants.General.SELRANEX_CURRENCY_VALUE OrElse MarketType = Constants.General.SELRANEX_DERIVATIVE_VALUE Then

                    gobjUtilityScript.GetScrips(CInt(eList), CInt(MarketType), _Symbol, mobjScripColl, "", False)
                End If
            Else

                gobjUtilityScript.GetScrips(CInt(eList), CInt(MarketType), _Symbol, mobjScripColl, "", False)
            End If

        Catch ex As Exception

            Logger.WriteLog("Error While PopulateScripColl : " & ex.Message)

        End Try

    End Sub

#End Region

#Region "Excel Related Codes"

    ''' <summary>
    ''' Runs the API export without the order-quantity columns, notes and add-in sheets.
    ''' </summary>
    Public Sub OpenMWInExcel()
        OpenMWInExcelAPI(False)
    End Sub

    ''' <summary>
    ''' Thread entry of the API export: the start parameter (True from the menu) says whether the
    ''' order-quantity columns, notes and add-in sheets are written too.
    ''' </summary>
    Public Sub OpenMWInExcelNormalView(ByVal pobjRegisterAddin As Object)
        OpenMWInExcelAPI(CBool(pobjRegisterAddin))
    End Sub

    ''' <summary>
    ''' Puts the script for the first leg key of each grid row into the shared gdctIsctiptExcelColl,
    ''' keyed by that key string. Only keys that split into exactly three parts are looked up. Rows
    ''' with an empty first key, an unresolved script, or no dictionary at all are skipped. An error
    ''' ends the pass, which is then logged.
    ''' </summary>
    Private Sub FillExcelScriptCollection()
        Try
            ' Here we modifying the Dictionary in order to trigger mast excel parameters like ltp,close,ltq etc.
            ' we are not giving any symobls to this collection because in multileg watch we are handling encyrption at time of sending into the connection 

            For Each objMWRow As MWRow In ctlMarketWatchControl.MW_Rows_Array

                If String.IsNullOrEmpty(objMWRow.KeysTEM(0).ToString) = False Then
                    Dim arrSplitKeys() As String = objMWRow.KeysTEM(0).ToString.Split(CChar("^"))

                    Dim objScript As Utilities.IScript = Nothing

                    If arrSplitKeys.Length = 3 Then
                        ' When gblnLDBAll or gblnLDBSelf is set, scripts come from the SQL script store.
                        If gblnLDBAll OrElse gblnLDBSelf Then
                            objScript = gobjUtilitySQLScript.GetScript(CInt(arrSplitKeys(1)), CLng(arrSplitKeys(0)), CInt(arrSplitKeys(2)))
                        Else
                            objScript = gobjUtilityScript.GetScript(CInt(arrSplitKeys(1)), CLng(arrSplitKeys(0)), CInt(arrSplitKeys(2)))
                        End If
                    End If

                    If objScript IsNot Nothing Then
                        If gdctIsctiptExcelColl IsNot Nothing Then
                            ' An existing key is overwritten rather than added again, so repeated
                            ' exports refresh the entry without a duplicate-key failure.
                            If gdctIsctiptExcelColl.ContainsKey(objMWRow.KeysTEM(0).ToString) Then
                                gdctIsctiptExcelColl.Item(objMWRow.KeysTEM(0).ToString) = objScript
                            Else
                                gdctIsctiptExcelColl.Add(objMWRow.KeysTEM(0).ToString, objScript)
                            End If
                        End If
                    End If
                End If

            Next

        Catch ex As Exception
            Logger.WriteLog("Error While FillExcelScriptCollection : " & ex.Message)
        End Try

    End Sub

#End Region

End Class
