' Edits an existing user alert in the SQLite alert store and copies the form's control values into
' a record helper. EditAlert holds a lock on the shared alert connection, updates the UserAlerts
' row built by GetAlertUpdateQuery, then goes through price types 1 to 14. For each type it runs
' the UPDATE from GetMiddlePartForSelectedTypes, asks GetInsertQueryForSelectedTypes for an insert
' when no row changed, or sets the row state to 0 when that type's checkbox is clear.
' GetAlertDetailsInsertQuery_1, the insert form of the middle part and
' GetAlertDetailsInsertQuery_3 fit together in that order as one INSERT. GetSelectedPriceItems
' must run before FillPriceTypeDetailsFromControls, because it fills the mobjControlNames table
' that the latter matches control names against.
Imports Constants
Imports Constants.General
Imports Finisar.SQLite
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Declaration Token"
#End Region

#Region "Private Methods"
    'To return the Middle Part for the insert/edit query
    Private Function GetMiddlePartForSelectedTypes(ByVal pintPriceType As Integer, ByVal pblnCalledFromEdit As Boolean) As String
        ' Returns "" when the checkbox for the price type is clear, which EditAlert reads as a
        ' request to remove the row. Otherwise it returns either a comma-separated value list for
        ' an insert or a complete UPDATE statement for edit mode.
        Dim lstrResult As New Text.StringBuilder
        ' These hold strings despite their prefixes. A price type that matches no Case keeps all
        ' three at "-1", so a result is still built, with a value of -1 times AMOUNT_FACTOR.
        Dim lintType As String = "-1"
        Dim lintValueType As String = "-1"
        Dim lstrValue As String = "-1"
        Select Case pintPriceType
            ' Each percentage and amount pair (arbitrage, index change, LTP change) reads the same
            ' checkbox, combo and text box, and the two cases differ only in the value type.
            Case Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                If chkArbitrage.Checked = False Then Return ""
                lintType = GetTypeId(cboArbitrage.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                lstrValue = txtArbitrage.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                If chkArbitrage.Checked = False Then Return ""
                lintType = GetTypeId(cboArbitrage.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtArbitrage.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE
                If chkIndex.Checked = False Then Return ""
                lintType = GetTypeId(cboIndex.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtIndex.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                If chkUAIndexChange.Checked = False Then Return ""
                lintType = GetTypeId(cboUAIndexChange.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtUAIndexChange.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                If chkUAIndexChange.Checked = False Then Return ""
                lintType = GetTypeId(cboUAIndexChange.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                lstrValue = txtUAIndexChange.Text
            ' Circuit types take no comparison from a combo. Upper circuit is fixed to
            ' greater-or-equal and lower circuit to less-or-equal.
            Case Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
                If chkUpperCircuit.Checked = False Then Return ""
                lintType = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtUpperCircuit.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
                If chkLowerCircuit.Checked = False Then Return ""
                lintType = Constants.UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtLowerCircuit.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_LTP_VALUE
                If chkLTP.Checked = False Then Return ""
                lintType = GetTypeId(cboLTP.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtLTP.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                If chkUALTPChange.Checked = False Then Return ""
                lintType = GetTypeId(cboUALTPChange.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE
                lstrValue = txtUALTPChange.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                If chkUALTPChange.Checked = False Then Return ""
                lintType = GetTypeId(cboUALTPChange.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtUALTPChange.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
                If chkMBPBuy.Checked = False Then Return ""
                lintType = GetTypeId(cboMBPBuy.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtMBPBuy.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
                If chkMBPSell.Checked = False Then Return ""
                lintType = GetTypeId(cboMBPSell.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtMBPSell.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
                If chkTradeVolume.Checked = False Then Return ""
                lintType = GetTypeId(cboTradeVolume.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtTradeVolume.Text
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
                If chkTradeValue.Checked = False Then Return ""
                lintType = GetTypeId(cboTradeValue.Text)
                lintValueType = Constants.UserAlertDetailBean.VALUE_TYPE_AMOUNT
                lstrValue = txtTradeValue.Text
        End Select

        ' The insert form has four values with no leading or trailing comma, because the head from
        ' GetAlertDetailsInsertQuery_1 ends with a comma and the tail from
        ' GetAlertDetailsInsertQuery_3 starts with one. Both value types are scaled by
        ' AMOUNT_FACTOR, so text 12.5 is stored as 12.5 times that factor. Empty or non-numeric
        ' text makes CDbl throw.
        If pblnCalledFromEdit = False Then
            lstrResult.Append(pintPriceType)
            lstrResult.Append(",")
            lstrResult.Append(lintType)
            lstrResult.Append(",")
            lstrResult.Append(lintValueType)
            lstrResult.Append(",")
            lstrResult.Append(CDbl(lstrValue) * CLng(Constants.General.AMOUNT_FACTOR))
        Else
            ' The statement is matched on the form's mlngId and the price type, whatever the row
            ' state. A row set to 0 when it was removed therefore comes back as 0 + 1 = 1 when its
            ' type is checked again. If no row matches, ExecuteNonQuery returns 0, and EditAlert
            ' takes that as the cue to insert.
            lstrResult.Append("UPDATE  UserAlertDetail ")
            lstrResult.Append(" SET  UADType  = " & lintType)
            lstrResult.Append(", UADValueType  = " & lintValueType)
            lstrResult.Append(", UADValue  = " & CDbl(lstrValue) * CLng(Constants.General.AMOUNT_FACTOR))
            lstrResult.Append(", UADLastUpdatedBy  =  " & gobjUtilityLoginDetails.UserId)
            lstrResult.Append(", UADLastUpdatedAt  = '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
            lstrResult.Append(", UADROWSTATE  = UADROWSTATE + 1")
            lstrResult.Append(" WHERE  UADUAID  = " & Me.mlngId & " and  UADPriceType  = " & pintPriceType)
        End If
        Return lstrResult.ToString
    End Function

    ''' <summary>
    ''' The new id is the current largest UADID plus one and is read fresh on each call, so a
    ''' largest id of 41 gives 42. The head supplies UADID and UADUAID and ends with a comma for the
    ''' middle part.
    ''' </summary>
    Private Function GetAlertDetailsInsertQuery_1(ByVal plngUAID As Long) As String
        Dim lintId As Long = GetAlertDetailsMaxId() + 1
        Dim lstrResult As New Text.StringBuilder
        lstrResult.Append("INSERT INTO UserAlertDetail(UADID,UADUAID,UADPriceType,UADType,UADValueType,UADValue,UADCount,UADCreatedBy,UADCreatedAt,UADROWSTATE) VALUES( ")
        lstrResult.Append(lintId)
        lstrResult.Append(",")
        lstrResult.Append(plngUAID)
        lstrResult.Append(",")
        Return lstrResult.ToString
    End Function

    'To get the Last Part of the Insert Query
    Private Function GetAlertDetailsInsertQuery_3() As String
        ' Closes the value list: UADCount 0, the logged-in user as creator, the local time as
        ' text, UADROWSTATE 1, then the closing parenthesis.
        Dim lstrResult As New Text.StringBuilder
        lstrResult.Append(",")
        lstrResult.Append("0")
        lstrResult.Append(",")
        lstrResult.Append(gobjUtilityLoginDetails.UserId)
        lstrResult.Append(",")
        lstrResult.Append("'" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
        lstrResult.Append(",")
        lstrResult.Append("1)")
        Return lstrResult.ToString
    End Function

    Private Function GetAlertsMaxId() As Long
        ' Uses the same LocalDbUtility helper and shared connection as the detail-id lookup below,
        ' applied to the UAID column of UserAlerts.
        Return LocalDbUtility.GetMaxId(gobjUserAlertConnection, "UserAlerts", "UAID")
    End Function

    Private Function GetAlertDetailsMaxId() As Long
        Return LocalDbUtility.GetMaxId(gobjUserAlertConnection, "UserAlertDetail", "UADID")
    End Function
    'To edit the user alert in UserAlerts
    Private Sub EditAlert()
        ' Locking the shared connection object keeps the alert update and the whole detail loop
        ' from interleaving with any other code that locks the same object.
        SyncLock gobjUserAlertConnection
            Dim lobjCommand As SQLiteCommand
            ' One command is reused for the alert update and for every detail update and insert.
            ' Removal uses its own parameterised command inside a Using block.
            lobjCommand = gobjUserAlertConnection.CreateCommand
            Try
                lobjCommand.CommandType = Data.CommandType.Text
                ' The alert row is updated first. If this throws, the outer handler logs and rethrows it, and no
                ' detail row is touched.
                lobjCommand.CommandText = GetAlertUpdateQuery()
                lobjCommand.ExecuteNonQuery()
                Dim lstrQuery As String
                ' A CDbl failure in GetMiddlePartForSelectedTypes happens outside the inner Try.
                ' It reaches the outer handler, which stops the loop for the remaining types,
                ' while the UserAlerts update already made stays in place.
                For i As Integer = 1 To 14
                    lstrQuery = GetMiddlePartForSelectedTypes(i, True)
                    ' Unchecked types give an empty string, and the detail row of such a type is
                    ' removed.
                    If String.IsNullOrWhiteSpace(lstrQuery) = False Then
                        Try
                            lobjCommand.CommandText = lstrQuery
                            ' Zero affected rows means this alert has no detail row for the type
                            ' yet. Failures here are logged, and the loop moves on to the next
                            ' type, so one bad type does not stop the others. Each statement runs
                            ' on its own, so statements that already succeeded stay applied.
                            If lobjCommand.ExecuteNonQuery() <= 0 Then
                                'Insert if Not Found
                                lstrQuery = GetInsertQueryForSelectedTypes(mlngId, i)
                                If String.IsNullOrWhiteSpace(lstrQuery) = False Then
                                    Try
                                        lobjCommand.CommandText = lstrQuery
                                        lobjCommand.ExecuteNonQuery()
                                    Catch ex As Exception
                                        Logger.WriteLog("Query " & lstrQuery)
                                        Logger.WriteLog("Error while inserting UserDetail." & ex.Message)
                                    End Try
                                End If
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Query " & lstrQuery)
                            Logger.WriteLog("Error while inserting UserDetail." & ex.Message)
                        End Try
                    Else
                        ' The row is removed as the alert list removes rows, by setting its row state to 0.
                        lstrQuery = "UPDATE UserAlertDetail SET UADROWSTATE = 0 WHERE UADUAID = @AlertId and UADPriceType = @PriceType"
                        Try
                            ' The alert id and price type go in as parameters through
                            ' frmListUserAlerts.AddParameter, and the Using block disposes this
                            ' command after each removal.
                            Using lobjDeleteCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
                                lobjDeleteCommand.CommandText = lstrQuery
                                frmListUserAlerts.AddParameter(lobjDeleteCommand, "@AlertId", mlngId)
                                frmListUserAlerts.AddParameter(lobjDeleteCommand, "@PriceType", i)
                                lobjDeleteCommand.ExecuteNonQuery()
                            End Using
                        Catch ex As Exception
                            Logger.WriteLog("Query " & lstrQuery)
                            Logger.WriteLog("Error while deleting UserDetail." & ex.Message)
                        End Try
                    End If
                Next
            Catch ex As Exception
                ' Logs the error and rethrows it to the caller. The Finally block disposes the
                ' shared command whether or not an error occurred.
                Logger.WriteLog("Error in AddNewAlert." & ex.Message)
                Throw
            Finally
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                    lobjCommand = Nothing
                End If
            End Try
        End SyncLock
    End Sub
    'To get the Query to update alert
    Private Function GetAlertUpdateQuery() As String
        ' Setting UAActive to 1 makes saving an edit re-activate the alert. CLng on the count text
        ' throws on empty or non-numeric input before any SQL runs. In that case EditAlert's
        ' handler rethrows the error and nothing is written.
        Dim lstrQuery As New Text.StringBuilder
        lstrQuery.Append("Update UserAlerts ")
        lstrQuery.Append("SET UAActive = 1")
        lstrQuery.Append(",UACount = " & CLng(txtUACount.Text))
        ' The valid-upto time is passed to the controller's ConvertDateTime already quoted, and
        ' whatever that returns goes into the statement as written.
        lstrQuery.Append(",UAValidUpto = " & gobjUserAlertController.ConvertDateTime("'" & dtpUAValidUpto.Value.ToString("yyyy-MM-dd HH:mm:ss") & "'"))
        lstrQuery.Append(",UAInterval = " & IntervalItems.GetTime(cboUAInterval.Text))
        ' Single quotes in the remarks are doubled so they stay inside the SQL string literal, so
        ' it's becomes it''s.
        lstrQuery.Append(",UAREMARKS = '" & txtUAREMARKS.Text.Replace("'", "''") & "'")
        lstrQuery.Append(",UALastUpdatedBy = " & gobjUtilityLoginDetails.UserId)
        lstrQuery.Append(",UALastUpdatedAt = '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
        lstrQuery.Append(",UAROWSTATE = UAROWSTATE +1")
        lstrQuery.Append(" WHERE UAID = " & mlngId)
        Return lstrQuery.ToString
    End Function
#End Region

#Region "Private Subs and Functions"
    ''' <summary>
    ''' Used to fill the values of selected PriceType from the controls into the Bean
    ''' </summary>
    ''' <param name="pobjControl"></param>
    ''' <remarks></remarks>

    Private Sub FillPriceTypeDetailsFromControls(ByVal pobjControl As Control)
        ' Matches each direct child whose name, after its first three characters, starts with a
        ' name stored in mobjControlNames, and writes into record fields suffixed with that
        ' entry's index. For example, if "LTP" is stored at index 2, then txtLTP, cboLTP and
        ' chkLTP fill Value2, ValueType2, Type2 and PriceType2. Names shorter than three
        ' characters make Substring throw.
        Dim lobjControl As Control
        Dim lstrValue As String
        For Each lobjControl In pobjControl.Controls
            For lstrCount As Integer = 0 To mobjControlNames.Count - 1
                If lobjControl.Name.Substring(3).StartsWith(mobjControlNames(lstrCount).ToString) Then
                    ' Empty text is stored unchanged. Amount-tagged text is multiplied by
                    ' AMOUNT_FACTOR and percentage-tagged text by PERCENTAGE_FACTOR, then turned
                    ' back into a string when assigned. The value type is derived from the same
                    ' tag.
                    If lobjControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                        lstrValue = CType(lobjControl, TextBox).Text
                        If CType(lobjControl, TextBox).Text.Trim <> "" Then
                            If CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                                lstrValue = CDbl(CType(lobjControl, TextBox).Text) * Constants.General.AMOUNT_FACTOR
                            ElseIf CType(lobjControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                                lstrValue = CDbl(CType(lobjControl, TextBox).Text) * Constants.General.PERCENTAGE_FACTOR
                            End If
                        End If
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Value & ("" & lstrCount), lstrValue)
                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_ValueType & ("" & lstrCount), CStr(GetValueTypeId(CType(lobjControl, TextBox).Tag)))
                    End If

                    If lobjControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then

                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Type & ("" & lstrCount), CStr(GetTypeId(CType(lobjControl, ComboBox).Text)))

                    End If
                    If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then

                        mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_PriceType & ("" & lstrCount), CStr(GetPriceTypeId(CType(lobjControl, CheckBox).Tag)))
                        ' Circuit checkboxes set the type field to "-1" for their index. A combo
                        ' matched later for the same index would replace that value.
                        If lobjControl.Tag = Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT OrElse lobjControl.Tag = Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT Then
                            mobjRecordHelper.setFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertDetailBean.f_Type & ("" & lstrCount), "-1")
                        End If
                    End If
                End If
            Next lstrCount
        Next lobjControl
    End Sub
    ''' <summary>
    ''' For setting the default values
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub SetDefaultValues()
        ' The integer -1 becomes the text "-1" through implicit conversion, and the valid-upto
        ' picker starts at the current time.
        txtLowerCircuit.Text = -1
        txtUpperCircuit.Text = -1
        dtpUAValidUpto.Value = Now
    End Sub

    ''' <summary>
    ''' Used to get the Selected PriceTypes in the control and Fill the HashTable
    ''' </summary>
    ''' <param name="pobjControl"></param>
    ''' <returns>Integer value for Total selected PriceTypes</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedPriceItems(ByVal pobjControl As Control) As Integer
        ' Both tables are rebuilt on each call, so any earlier selection is discarded. Only direct
        ' children that are checked checkboxes are recorded, with keys counting from 0 in control
        ' order. Three checked boxes give keys 0, 1 and 2 and a return value of 3. The second
        ' table stores each checkbox's Tag.
        Dim lstrIndex As Integer
        mobjControlNames = New Hashtable
        mobjSelectedPriceTypes = New Hashtable
        Dim lobjControl As Control
        For Each lobjControl In pobjControl.Controls
            If lobjControl.GetType.ToString = Constants.General.TYPE_CHECK_BOX Then
                If CType(lobjControl, CheckBox).Checked = True Then
                    mobjControlNames.Add(lstrIndex, lobjControl.Name.Substring(3))
                    mobjSelectedPriceTypes.Add(lstrIndex, lobjControl.Tag)
                    lstrIndex = lstrIndex + 1
                End If
            End If
        Next
        Return lstrIndex
    End Function
    ''' <summary>
    ''' Used to fill the values of the Controls into the Record
    ''' </summary>
    ''' <param name="pobjControls"></param>
    ''' <remarks></remarks>
    Private Sub FillValues(ByVal pobjControls As Control.ControlCollection)
        ' Walks the controls and writes each value into the record under the control's name
        ' without its three-character prefix. Panels found by a case-insensitive type match are
        ' walked recursively.
        Dim lstrValue As String = Nothing
        Dim lobjControl As Control
        For Each lobjControl In pobjControls

            If lobjControl.GetType.ToString.ToUpper = TYPE_PANEL.ToUpper Then
                FillValues(lobjControl.Controls)

            ElseIf lobjControl.GetType.ToString = TYPE_AUTOCOMPLETE_TEXT_BOX Then
                lstrValue = lobjControl.Text.Trim
                ' Typed autocomplete text is recorded only while the contract selector has no
                ' symbol, and only when the text is not empty.
                If ctlContractSelector.Symbol.Length = 0 AndAlso lstrValue.Length > 0 Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrValue)
                End If


            ElseIf lobjControl.GetType.ToString = TYPE_TEXT_BOX Then
                ' Text boxes are always written, including empty ones as "", with amount and
                ' percentage tags scaled as in FillPriceTypeDetailsFromControls.
                lstrValue = lobjControl.Text.Trim
                If lobjControl.Text.Trim.Length > 0 Then
                    If CType(lobjControl, TextBox).Tag = AMOUNT_TAG Then
                        lstrValue = CDbl(lobjControl.Text.Trim) * AMOUNT_FACTOR
                    ElseIf CType(lobjControl, TextBox).Tag = PERCENTAGE_TAG Then
                        lstrValue = CDbl(lobjControl.Text.Trim) * PERCENTAGE_FACTOR
                    Else
                        lstrValue = lobjControl.Text.Trim
                    End If
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrValue)

            End If
            ' Rich text boxes are stored as trimmed text, with no scaling.
            If lobjControl.GetType.ToString.ToUpper = "System.Windows.Forms.RichTextBox".ToString.ToUpper Then
                lstrValue = lobjControl.Text.Trim

                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrValue)

            End If

            If lobjControl.GetType.ToString = TYPE_COMBO_BOX Then
                lstrValue = lobjControl.Text.Trim
                ' The segment and exchange combos store ids from gobjUtilityEMS instead of their
                ' display text.
                If lobjControl.Name.ToString = "cboUASegmentId" Then
                    lstrValue = gobjUtilityEMS.GetMarketId(cboUASegmentId)
                End If
                If lobjControl.Name.ToString = "cboUAEXID" Then
                    lstrValue = gobjUtilityEMS.GetExchangeId(cboUAEXID)

                End If
                ' The index name is stored only when its combo is visible and has a selection.
                ' Otherwise it is stored as "".
                If lobjControl.Name.ToString.ToUpper = "CBOUAINDEXNAME" Then
                    If lobjControl.Visible = True Then
                        If cboUAIndexName.SelectedIndex <> -1 Then
                            Dim lobjIndexItem As IndexItem = CType(cboUAIndexName.SelectedItem, IndexItem)
                            lstrValue = lobjIndexItem.IndexName
                        Else
                            lstrValue = ""
                        End If
                    Else
                        lstrValue = ""
                    End If

                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), lstrValue)

            End If
            ' A panel whose type string equals TYPE_PANEL exactly was already walked recursively
            ' above. For panels other than the two named ones, its direct text boxes are then
            ' written again as raw trimmed text, which replaces the scaled values the recursion
            ' stored.
            If lobjControl.GetType.ToString = TYPE_PANEL Then
                If (lobjControl.Name.ToUpper <> "PNLINDEXALERT") AndAlso (lobjControl.Name.ToUpper <> "PNLSECURITYALERT") Then
                    For Each lobjChildControl As Control In lobjControl.Controls
                        If lobjChildControl.GetType.ToString = TYPE_TEXT_BOX Then
                            mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjChildControl.Name.ToString.Substring(3), lobjChildControl.Text.Trim)
                        End If
                    Next lobjChildControl
                End If
            End If


            If lobjControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                ' Picker values are stored day first, then month and four-digit year, with time to
                ' milliseconds. This differs from the year-first format used in the SQL above.
                mobjRecordHelper.setFieldByName(ROW_DATA_START, lobjControl.Name.ToString.Substring(3), Format(CType(lobjControl, DateTimePicker).Value, "dd-MM-yyyy HH:mm:ss.fff"))
            End If
            If lobjControl.GetType.ToString = "ContractSelector.ContractSelector" Then
                ' An empty expiry is stored as empty. Any other expiry is converted by
                ' GetLongExpiryDateForScript using the selector's exchange, expiry and market, and
                ' then the symbol, instrument, display strike price and option type are copied
                ' over.
                If ctlContractSelector.ExpiryDate = "" Then
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, ctlContractSelector.ExpiryDate)
                Else
                    mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_ExpiryDate, gobjUtilityScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId))
                End If
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_Symbol, ctlContractSelector.Symbol)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_InstrumentName, ctlContractSelector.InstrumentName)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_StrikePrice, ctlContractSelector.DisplayStrikePrice)
                mobjRecordHelper.setFieldByName(ROW_DATA_START, UserAlertBean.f_OptionType, ctlContractSelector.OptionType)

            End If
        Next lobjControl
    End Sub
#End Region

End Class
