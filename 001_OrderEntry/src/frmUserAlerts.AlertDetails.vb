' Loads one user alert and its price-type conditions from the shared SQLite alert connection and
' moves them between a delimited record string and the form's controls. GetAlertDetails joins the
' alert and detail rows and writes them as '~'-separated sections of '|'-separated fields. The
' fill methods read fields through mobjRecordHelper by section offset and field name.
' FillControlsWithValues fills the alert inputs, and FillControlsWithPriceTypeDetails ticks
' price-type check boxes and fills the inputs linked to them. Controls bind to fields by their
' name minus its first three characters, so renaming a control changes which field or price type
' it follows.
Imports System.Text
Imports Infrastructure
Imports Infrastructure.Interface
Imports Finisar.SQLite
Imports Utilities
Imports GUI
Imports Bratenex10.Infrastructure.Controls

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Variabales "
#End Region

#Region "DataBase Handling"
    ''' <summary>
    ''' Builds the record string for the alert whose UAID is mlngId. Sections are joined by '~' and
    ''' fields by '|', in this order: '0||', '1', the alert header, the alert row, the detail row
    ''' count, the detail header, then one section per detail row. With three detail rows the result
    ''' has nine sections. With no rows only the first three sections are produced, ending in '~'.
    ''' On any exception the error is logged and "" is returned.
    ''' </summary>
    Private Function GetAlertDetails() As String
        ' Holds the connection's lock for the whole query and build, so code that also locks
        ' gobjUserAlertConnection cannot run commands on it at the same time.
        SyncLock gobjUserAlertConnection
            Dim objDataAdapter As SQLiteDataAdapter = Nothing
            Dim objDataSet As DataSet = New DataSet
            Dim objAlertCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
            Dim objDataRow As DataRow
            Dim sbRecords As New StringBuilder
            ' Detail sections are collected apart and appended after the alert part at the end, so
            ' every detail follows the detail header whichever loop pass read it.
            Dim sbLastHitTime As New StringBuilder
            Try
                objAlertCommand.CommandType = CommandType.Text
                ' This is an inner join, so an alert with no live detail rows returns nothing.
                ' Only rows whose alert and detail ROWSTATE are both above zero are read.
                objAlertCommand.CommandText = " SELECT " & _
                            "UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UASeries,UAInstrumentName,UAExpiryDate,UAStrikePrice,UAOptionType,UAIndexName,UACount," & _
                            "UAValidUpto,UAInterval,UAREMARKS, " & _
                            " UADID,UADPriceType,UADType,UADValueType,UADValue,UADCount,UADLastHitTime " & _
                            " FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID " & _
                            " Where UAID = " & _
                            mlngId & _
                            " and UAROWSTATE >0" & _
                            " AND UADROWSTATE > 0"

                objDataAdapter = New SQLiteDataAdapter(objAlertCommand)
                objDataAdapter.Fill(objDataSet)
                ' Fixed leading sections, then the 28 alert column names. The values written below
                ' must keep this exact order.
                sbRecords.Append("0||~1~")
                sbRecords.Append("UAID|UAUSID|UAEXID|UASegmentId|UAToken|UANSEToken|UABSEToken|UASymbol|UASeries|UAInstrumentName|UAExpiryDate|UAStrikePrice|UAOptionType|UAIndexName|UACount|UAValidUpto|UAInterval|UAActive|UAREMARKS|UACreatedBy|UACreatedAt|UALastUpdatedAt|UALastUpdatedBy|UAFIELD1|UAFIELD2|UAFIELD3|UAFIELD4|UAROWSTATE")
                sbRecords.Append("~")
                ' Starts at 0, so the first row's UAID differs and writes the alert part. Later
                ' rows share the same UAID, because the query filters on one id, and add only
                ' detail sections.
                Dim lngId As Integer
                For lngIndex As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
                    objDataRow = objDataSet.Tables(0).Rows(lngIndex)
                    ' Each detail section opens with '~', which also separates it from the detail
                    ' header or the previous detail.
                    sbLastHitTime.Append("~")
                    If lngId <> objDataRow("UAID") Then
                        lngId = objDataRow("UAID")
                        sbRecords.Append(lngId)
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UAUSID"))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UAEXID"))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UASegmentId"))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UAToken"))
                        sbRecords.Append("|")
                        ' Exchange tokens go through GetFormattedValue as integers, while the text
                        ' columns below go through GetStringValue.
                        sbRecords.Append(LocalDbUtility.GetFormattedValue(objDataRow("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetFormattedValue(objDataRow("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UASymbol")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UASeries")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAInstrumentName")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAExpiryDate")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAStrikePrice")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAOptionType")))
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAIndexName")))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UACount"))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UAValidUpto"))
                        sbRecords.Append("|")
                        sbRecords.Append(objDataRow("UAInterval"))
                        sbRecords.Append("|")
                        ' UAActive is written as 1 and UACreatedBy as "1". The seven
                        ' created/updated/FIELD columns are left empty and UAROWSTATE is "1", so
                        ' all 28 header positions are filled.
                        sbRecords.Append(1)
                        sbRecords.Append("|")
                        sbRecords.Append(LocalDbUtility.GetStringValue(objDataRow("UAREMARKS")))
                        sbRecords.Append("|")
                        sbRecords.Append("1")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("")
                        sbRecords.Append("|")
                        sbRecords.Append("1")
                        sbRecords.Append("~")
                        ' This is the total row count, which equals the number of detail rows
                        ' because every row belongs to the one alert.
                        sbRecords.Append(objDataSet.Tables(0).Rows.Count)
                        sbRecords.Append("~")
                        sbRecords.Append("UADID|UADUAID|UADPriceType|UADType|UADValueType|UADValue|UADCount|UADLastSentTime|UADCreatedBy|UADCreatedAt|UADLastUpdatedBy|UADLastUpdatedAt|UADFIELD1|UADFIELD2|UADFIELD3|UADFIELD4|UADROWSTATE")
                    End If
                    ' Writes 17 fields per detail in the detail header's order. UADLastHitTime
                    ' fills the UADLastSentTime position, and the last nine fields, UADROWSTATE
                    ' included, are empty.
                    sbLastHitTime.Append(objDataRow("UADID"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UAID"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADPriceType"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADType"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADValueType"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADValue"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADCount"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append(objDataRow("UADLastHitTime"))
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                    sbLastHitTime.Append("|")
                    sbLastHitTime.Append("")
                Next

                ' The alert part comes first, then every detail section.
                Return sbRecords.ToString & sbLastHitTime.ToString
            Catch ex As Exception
                Logger.WriteLog("Error in GetAlertDetails." & ex.Message)
            Finally
                If objDataAdapter IsNot Nothing Then
                    objDataAdapter = Nothing
                End If
                If objDataSet IsNot Nothing Then
                    objDataSet = Nothing
                End If
            End Try
            ' Reached only after an exception, so callers get an empty string rather than a
            ' partial record.
            Return ""
        End SyncLock
    End Function


#End Region
    ''' <summary>
    ''' Restores the price-type section from the detail rows. For detail i it ticks the check box
    ''' whose Tag equals the price type name, ignoring case. It then fills the text, combo and radio
    ''' inputs whose names, after the 3-character prefix, start with that check box's name after its
    ''' prefix; for example, chkXyz links to txtXyzValue. Detail i is read at ROW_DATA_START + 3 +
    ''' i, matching GetAlertDetails' order of alert row, count, detail header, details.
    ''' </summary>
    Private Sub FillControlsWithPriceTypeDetails(ByVal pobjControl As Control)

        ' Reads the detail count, which sits in the section after the alert row.
        Dim lngPriceTypeCount As Integer = mobjRecordHelper.getField(Constants.General.ROW_DATA_START + 1, 0)
        ' Both maps are rebuilt on each call and keyed by detail index. mobjControlNames gets a
        ' key only for details whose check box was found.
        mobjControlNames = New Hashtable
        mobjAssignedPriceTypes = New Hashtable
        Dim lngAssignedPriceCount As Integer = 0
        For lngIndex As Integer = 0 To lngPriceTypeCount - 1
            Dim strOldvalue As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_PriceType, Constants.General.ROW_DATA_START + 2)
            Dim strClientalue As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_Count, Constants.General.ROW_DATA_START + 2)
            mobjAssignedPriceTypes.Add(lngIndex, GetPriceTypeName(strOldvalue))
            For Each lobjControl As Control In pobjControl.Controls
                Try
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX AndAlso lobjControl.Tag IsNot Nothing Then
                        If lobjControl.Tag.ToString().ToUpper.Equals(GetPriceTypeName(strOldvalue).ToUpper) Then
                            CType(lobjControl, CheckBox).Checked = True
                            ' Hashtable.Add throws on a repeated key, so if two check boxes carry
                            ' the same tag only the first is recorded. The exception is caught and
                            ' logged below.
                            mobjControlNames.Add(lngIndex, CType(lobjControl, CheckBox).Name.Substring(3))
                            If strClientalue <> "" AndAlso CDbl(strClientalue) > 0 Then

                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failure on one control is logged and the scan moves on to the next
                    ' control.
                    Logger.WriteLog(ex.Message)
                End Try
            Next

        Next
        Dim lobjInnerControl As Control
        For Each lobjControl As Control In pobjControl.Controls
            ' Every control is compared with every recorded price type, and ContainsKey skips
            ' details that had no matching check box.
            For lngIndex As Integer = 0 To mobjAssignedPriceTypes.Count - 1
                If mobjControlNames.ContainsKey(lngIndex) AndAlso lobjControl.Name.Substring(3).StartsWith(mobjControlNames(lngIndex)) Then
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                        Dim strValue As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_Value, Constants.General.ROW_DATA_START + 2)
                        If strValue IsNot Nothing AndAlso strValue <> "" Then
                            If CType(lobjControl, TextBox).Tag IsNot Nothing Then
                                ' Stored amounts and percentages are divided by their factors for
                                ' display. An untagged box shows the stored text unchanged.
                                If CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                                    strValue = CType(strValue, Double) / Constants.General.AMOUNT_FACTOR
                                ElseIf CType(lobjControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                                    strValue = CType(strValue, Double) / Constants.General.PERCENTAGE_FACTOR
                                End If
                            End If
                        Else
                            strValue = ""
                        End If
                        CType(lobjControl, TextBox).Text = strValue
                    End If
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then
                        ' The combo shows the text GetTypeValue returns for the stored detail
                        ' type.
                        CType(lobjControl, ComboBox).Text = GetTypeValue(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_Type, Constants.General.ROW_DATA_START + 2))
                    End If
                    ' A radio button is checked when its Tag equals GetValueType of the stored
                    ' value type, ignoring case. Radios inside a matching panel are handled the
                    ' same way below.
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_RADIO_BUTTON Then
                        Dim strValue As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                        If CType(lobjControl, RadioButton).Tag.ToString.ToUpper = GetValueType(strValue).ToString.ToUpper Then
                            CType(lobjControl, RadioButton).Checked = True
                        End If
                    End If
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                        For Each lobjInnerControl In lobjControl.Controls
                            If lobjInnerControl.GetType().ToString() = Constants.General.TYPE_RADIO_BUTTON Then
                                Dim strValue As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START + 3 + lngIndex, Constants.UserAlertDetailBean.f_ValueType, Constants.General.ROW_DATA_START + 2)
                                If CType(lobjInnerControl, RadioButton).Tag.ToString.ToUpper = GetValueType(strValue).ToString.ToUpper Then
                                    CType(lobjInnerControl, RadioButton).Checked = True
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Returns the first problem found as a message and focuses the offending control, or returns
    ''' "" when every ticked price type has a value and a type. GetSelectedPriceItems runs first,
    ''' and the checks then read mobjControlNames by keys 0 up to Count - 1. Problems are reported
    ''' in the order the controls appear in the collection.
    ''' </summary>
    Public Function ValidatePriceTypeDetails(ByVal pobjControl As Control) As String
        GetSelectedPriceItems(pobjControl)
        If mobjControlNames.Count = 0 Then
            Return "Please Select Any PriceType"
        End If
        For Each lobjControl As Control In pobjControl.Controls
            For lngIndex As Integer = 0 To mobjControlNames.Count - 1
                If lobjControl.Name.Substring(3).StartsWith(mobjControlNames(lngIndex).ToString()) Then
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX AndAlso CType(lobjControl, TextBox).Text = "" Then
                        CType(lobjControl, TextBox).Focus()
                        Return "Please Enter a value for the Selected PriceType"
                    End If
                    ' A combo fails when nothing is selected or its text is empty.
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then
                        If CType(lobjControl, ComboBox).SelectedIndex = -1 OrElse CType(lobjControl, ComboBox).Text = "" Then
                            CType(lobjControl, ComboBox).Focus()
                            Return "Please Select the Type for the Selected PriceType "
                        End If
                    End If
                End If
            Next
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Copies the alert row into the controls, recursing into panels other than the two price-type
    ''' panels. Each control reads the field named by its own name minus the first three characters,
    ''' so cboUAEXID reads UAEXID. An exception on one control is logged and the remaining controls
    ''' are still filled.
    ''' </summary>
    Private Sub FillControlsWithValues(ByVal pobjControlCollection As Control.ControlCollection)
        Dim strValue As String
        ' Kept across the loop so the segment text can be put back once the exchange combo is
        ' filled. Being local, it only spans the controls of one collection.
        Dim strSeg As String = ""
        For Each lobjControl As Control In pobjControlCollection
            Try
                If lobjControl.GetType().ToString() = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                    strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                    lobjControl.Text = strValue
                ElseIf lobjControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                    strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                    If strValue IsNot Nothing AndAlso strValue <> "" Then
                        ' Uses the same divide-by-factor display scaling as the price-type values.
                        If CType(lobjControl, TextBox).Tag = Constants.General.AMOUNT_TAG Then
                            strValue = CDbl(strValue.Trim) / Constants.General.AMOUNT_FACTOR
                        ElseIf CType(lobjControl, TextBox).Tag = Constants.General.PERCENTAGE_TAG Then
                            strValue = CDbl(strValue.Trim) / Constants.General.PERCENTAGE_FACTOR
                        End If
                    Else
                        strValue = ""
                    End If
                    lobjControl.Text = strValue
                ElseIf lobjControl.GetType().ToString().ToUpper = "System.Windows.Forms.RichTextBox".ToString.ToUpper Then
                    strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                    lobjControl.Text = strValue
                ElseIf lobjControl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then
                    strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))

                    ' If the segment combo was visited first, its text is reapplied after
                    ' SetExchangeId runs for the exchange.
                    If lobjControl.Name.ToUpper().ToString = "CBOUAEXID" Then
                        gobjUtilityEMS.SetExchangeId(CType(Me.cboUAEXID, ComboBox), strValue)
                        If strSeg <> "" Then
                            Me.cboUASegmentId.Text = strSeg
                        End If
                    End If
                    If lobjControl.Name.ToUpper().ToString = "CBOUASEGMENTID" Then
                        ' The stored segment id is shown as the text GetMarketString returns.
                        strSeg = gobjUtilityEMS.GetMarketString(strValue)
                        Me.cboUASegmentId.Text = strSeg
                    End If
                    If lobjControl.Name.ToUpper().ToString = "CBOUAINDEXNAME" Then

                        strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                        ' A stored index name makes the combo visible with a single IndexItem
                        ' built from UAToken and the name, then selects it. The empty case leaves
                        ' the contract fields to the block after the loop.
                        If strValue <> "" Then
                            Dim strToken As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, "UAToken")
                            lobjControl.Visible = True
                            Me.cboUAIndexName.Items.Clear()
                            Me.cboUAIndexName.Items.Add(New IndexItem(strToken, strValue))
                            Me.cboUAIndexName.SelectedIndex = 0
                        Else
                            Me.cboUAIndexName.Text = ""
                        End If
                    End If
                    If lobjControl.Name.ToUpper().ToString = "CBOUAINTERVAL" Then
                        strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                        For Index As Integer = 0 To Me.cboUAInterval.Items.Count - 1
                            ' Selects the first interval item whose GetTime equals the stored
                            ' interval; if none matches, the selection is left as it was. CDbl
                            ' throws on an empty value, and the catch logs it.
                            If IntervalItems.GetTime(CType(Me.cboUAInterval.Items(Index), IntervalItems).ToString) = CDbl(strValue) Then
                                Me.cboUAInterval.SelectedItem = Me.cboUAInterval.Items(Index)
                                Exit For
                            End If
                        Next
                    End If
                ElseIf lobjControl.GetType().ToString() = Constants.General.TYPE_DATE_TIME_PICKER Then
                    strValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lobjControl.Name.ToString.Substring(3))
                    ' Any date picker in the collection writes to dtpUAValidUpto. Date.Parse
                    ' throws on an unparsable value, and the catch logs it.
                    Me.dtpUAValidUpto.Value = Date.Parse(strValue)
                ElseIf lobjControl.GetType().ToString() = Constants.General.TYPE_PANEL AndAlso lobjControl.Name.ToUpper <> "PNLINDEXALERT" AndAlso lobjControl.Name.ToUpper <> "PNLSECURITYALERT" Then
                    FillControlsWithValues(lobjControl.Controls)
                End If
            Catch ex As Exception
                Logger.WriteLog(ex.Message)
            End Try

        Next
        ' Runs at the end of every call, nested panel calls included. With no index name and a
        ' segment other than the equity value, the contract selector is loaded from the alert's
        ' exchange, segment, instrument, symbol, expiry, strike and option type. The plain symbol
        ' and series boxes are then cleared.
        If Me.cboUAIndexName.Text = "" Then
            If mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId) <> Constants.General.SELRANEX_EQUITY_VALUE Then
                Me.ctlContractSelector.SetExchangeMarket(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId))
                Me.ctlContractSelector.InstrumentName = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_InstrumentName)
                Me.ctlContractSelector.Symbol = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_Symbol)
                ' Expiry is converted to the selector's string form from the stored expiry,
                ' exchange and segment.
                Me.ctlContractSelector.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExId), mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_ExpiryDate), mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_SegmentId))
                Me.ctlContractSelector.DisplayStrikePrice = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_StrikePrice)
                Me.ctlContractSelector.OptionType = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserAlertBean.f_OptionType)
                Me.ctlContractSelector.PopulateCurrentToken()
                Me.txtUASymbol.Text = ""
                Me.txtUASeries.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables the inputs whose names, after the 3-character prefix, start with the ticked check
    ''' box's name. It searches the security or the index panel, depending on which alert-type radio
    ''' is checked. Unticking also clears combo selections and text boxes. Panels are only enabled
    ''' or disabled, so their contents keep their values.
    ''' </summary>
    Private Sub chkPriceType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.GetType().ToString().ToUpper = Constants.General.TYPE_CHECK_BOX.ToUpper Then
            Dim lblnChecked As Boolean = CType(sender, CheckBox).Checked
            Dim lobjSegPanel As Control = Nothing
            If Me.rbnUASecurity.Checked Then
                lobjSegPanel = Me.pnlSecurityAlert
            ElseIf Me.rbnUAIndex.Checked Then
                lobjSegPanel = Me.pnlIndexAlert
            End If

            For Each lobjControl As Control In lobjSegPanel.Controls
                ' Both names are upper-cased, so the prefix match ignores case.
                If lobjControl.Name.ToUpper.Substring(3).StartsWith(CType(sender, Control).Name.Substring(3).ToUpper) Then
                    If lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                        If Not lblnChecked Then
                            CType(lobjControl, ComboBox).SelectedIndex = -1
                        End If
                        lobjControl.Enabled = lblnChecked
                    ElseIf lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                        If Not lblnChecked Then
                            lobjControl.Text = ""
                        End If
                        lobjControl.Enabled = lblnChecked
                    ElseIf lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_PANEL.ToUpper Then
                        lobjControl.Enabled = lblnChecked
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears every combo and text box directly in the panel, then disables them and any child
    ''' panels. Only the panel's own controls are walked, so nested panels are disabled but their
    ''' contents are not cleared.
    ''' </summary>
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As Panel)

        For Each lobjControl As Control In pobjControl.Controls
            If lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                CType(lobjControl, ComboBox).SelectedIndex = -1
                lobjControl.Enabled = False
            ElseIf lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                lobjControl.Text = ""
                lobjControl.Enabled = False
            ElseIf lobjControl.GetType().ToString().ToUpper = Constants.General.TYPE_PANEL.ToUpper Then
                lobjControl.Enabled = False
            End If
        Next
    End Sub
End Class
