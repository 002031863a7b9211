' Validates a new or edited user alert, writes it to the SQLite user-alert database and closes the
' form. btnSave_Click checks the security, contract or index choice, then the date, interval,
' count, volume and price-type inputs, and stops at the first failure with a warning. In add mode,
' AddNewAlert holds the lock on the shared connection. It runs the header insert built by
' GetAlertInsertQuery, which also fixes the new alert id. It then runs one detail insert per
' selected price type, built by GetInsertQueryForSelectedTypes. The remaining helpers reset,
' disable or wire up the controls inside the alert panels.
Imports System.Text
Imports System.Globalization
Imports GUI
Imports System.Data

Imports CommonDialog
Imports Utilities
Imports Constants
Imports Infrastructure
Imports ContractSelector
Imports Finisar.SQLite

Partial Public Class frmUserAlerts
    Inherits cmpForm

#Region "Global Declarations"

    ' event raised when an alert is saved, so the caller can refresh

#End Region

    ''' <summary>
    ''' Looks only at direct children of the group box and matches types by comparing upper-cased
    ''' full type names. Combo boxes lose their selection and text boxes are emptied before both are
    ''' disabled, panels are only disabled, and check boxes are left as they are.
    ''' </summary>
    Private Shared Sub DisablePriceTypeOptions(ByVal pobjControl As GroupBox)
        Dim lpBox As Control
        For Each lpBox In pobjControl.Controls
            If lpBox.GetType.ToString.ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                DirectCast(lpBox, ComboBox).SelectedIndex = -1
                lpBox.Enabled = False
            ElseIf lpBox.GetType.ToString.ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                lpBox.Text = ""
                lpBox.Enabled = False
            ElseIf lpBox.GetType.ToString.ToUpper = Constants.General.TYPE_PANEL.ToUpper Then
                lpBox.Enabled = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each call adds another subscription, so calling it twice for the same panel makes
    ''' chkPriceType_CheckedChanged run twice per change; only direct child check boxes are wired.
    ''' </summary>
    Private Sub SetEventHandler(ByVal pAlertPanel As Panel)
        For Each lpControl As Control In pAlertPanel.Controls
            If lpControl.GetType.ToString.ToUpper = Constants.General.TYPE_CHECK_BOX.ToUpper Then
                AddHandler DirectCast(lpControl, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same wiring as the Panel overload, for controls held in a GroupBox.
    ''' </summary>
    Private Sub SetEventHandler(ByVal pAlertPanel As GroupBox)
        For Each lpControl As Control In pAlertPanel.Controls
            If lpControl.GetType.ToString.ToUpper = Constants.General.TYPE_CHECK_BOX.ToUpper Then
                AddHandler DirectCast(lpControl, CheckBox).CheckedChanged, AddressOf chkPriceType_CheckedChanged
            End If
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Expects one of the two alert-type radio buttons to be checked; with neither, the container
    ''' stays Nothing and the loop throws.
    ''' </summary>
    Private Sub DisableNonEditableRecords(ByVal pobjControl As Control, ByVal pblnEnabled As Boolean)
        Dim lpobjContainerControl As Control = Nothing
        If rbnUASecurity.Checked Then
            lpobjContainerControl = pnlSecurityAlert
        ElseIf rbnUAIndex.Checked Then
            lpobjContainerControl = pnlIndexAlert
        End If
        For Each lpobjControlSub As Control In lpobjContainerControl.Controls
            ' Names are compared after their first three characters, so a control "chkAbc" matches
            ' "txtAbcValue" and "cboAbcType"; any name shorter than three characters makes
            ' Substring throw.
            If lpobjControlSub.Name.ToUpper.Substring(3).StartsWith(pobjControl.Name.Substring(3).ToUpper()) Then ' checking is name of elements only

                If lpobjControlSub.GetType.ToString.ToUpper = Constants.General.TYPE_COMBO_BOX.ToUpper Then
                    ' Values are cleared only when disabling, so enabling again keeps whatever the
                    ' user had entered.
                    If Not pblnEnabled Then
                        DirectCast(lpobjControlSub, ComboBox).SelectedIndex = -1
                    End If
                    lpobjControlSub.Enabled = pblnEnabled
                ElseIf lpobjControlSub.GetType.ToString.ToUpper = Constants.General.TYPE_TEXT_BOX.ToUpper Then
                    If Not pblnEnabled Then
                        lpobjControlSub.Text = ""
                    End If
                    lpobjControlSub.Enabled = pblnEnabled
                ElseIf lpobjControlSub.GetType.ToString.ToUpper = Constants.General.TYPE_PANEL.ToUpper Then
                    lpobjControlSub.Enabled = pblnEnabled
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Every validation failure shows a warning and returns before anything is written, so the
    ''' database is touched only once all checks pass.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If rbnUASecurity.Checked Then
            If cboUAEXID.Text = "" Then
                MyMessage.Show("Please Select an Exchange", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            ElseIf cboUASegmentId.Text = "" Then
                MyMessage.Show("Please Select A Market", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            End If
            Dim lobjSelectedSecurity As SecurityBase
            ' Equity markets identify the security by symbol and series; every other market goes
            ' through the contract selector.
            If gobjUtilityEMS.GetMarketId(Me.cboUASegmentId.Text.ToUpper) = Constants.General.SELRANEX_EQUITY_VALUE Then
                If txtUASymbol.Text.Trim = "" Then
                    ' The warning fires here only when symbol and series are both blank; if either
                    ' is filled, the lookup below decides.
                    If txtUASeries.Text.Trim = "" Then
                        MyMessage.Show("Please select a valid Security", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                        Return
                    End If
                End If
                lobjSelectedSecurity = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text.ToUpper), gobjUtilityEMS.GetMarketId(Me.cboUASegmentId.Text.ToUpper), Me.txtUASymbol.Text, Me.txtUASeries.Text)
                ' Tokens are reset on every save so values from an earlier attempt never leak into
                ' the insert; the two exchange tokens stay "-1" unless the arbitrage lookup fills
                ' them.
                txtUAToken.Text = ""
                txtUANSEToken.Text = "-1"
                txtUABSEToken.Text = "-1"

                If lobjSelectedSecurity IsNot Nothing Then

                    txtUAToken.Text = lobjSelectedSecurity.Id
                    ' With arbitrage on, the selected security's id goes into its own exchange's
                    ' token box, and the matching security on the other exchange is found by ISIN;
                    ' if none is found that box keeps "-1".
                    If chkArbitrage.Checked Then

                        If gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text.ToUpper) = Constants.General.EX_ZALVITRO_VALUE Then
                            txtUABSEToken.Text = lobjSelectedSecurity.Id
                            Dim lobjNSESecurity As SecurityBase = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, lobjSelectedSecurity.ISIN)
                            If lobjNSESecurity IsNot Nothing Then
                                txtUANSEToken.Text = lobjNSESecurity.Id
                            End If
                        ElseIf gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text.ToUpper) = Constants.General.EX_NSE_VALUE Then
                            txtUANSEToken.Text = lobjSelectedSecurity.Id
                            Dim lobjZALVITROSecurity As SecurityBase = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_ZALVITRO_VALUE, lobjSelectedSecurity.ISIN)
                            If lobjZALVITROSecurity IsNot Nothing Then
                                txtUABSEToken.Text = lobjZALVITROSecurity.Id
                            End If
                        End If
                    End If

                Else
                    ' A symbol and series that name no security (a symbol picked without its series) can't be saved.
                    MyMessage.Show("Please select a valid Security", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return
                End If
            Else
                ' The "select a contract" warning needs all five selector fields empty; a partly
                ' filled contract goes to IsValidContract, whose empty result means it is valid.
                If Me.ctlContractSelector.InstrumentName = "" AndAlso Me.ctlContractSelector.Symbol = "" AndAlso Me.ctlContractSelector.ExpiryDate = "" AndAlso Me.ctlContractSelector.DisplayStrikePrice = "" AndAlso Me.ctlContractSelector.OptionType = "" Then
                    MyMessage.Show("Please Select a contract", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return
                Else
                    Dim lstrContractResult As String = ""
                    lstrContractResult = Me.ctlContractSelector.IsValidContract()
                    If lstrContractResult <> "" Then
                        MyMessage.Show(lstrContractResult, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                        Return
                    Else
                        Me.txtUAToken.Text = Me.ctlContractSelector.CurrentToken
                        txtUANSEToken.Text = "-1"
                        txtUABSEToken.Text = "-1"
                    End If
                End If
            End If
        Else
            ' The index branch forces the exchange and segment combos to their first items so
            ' GetAlertInsertQuery still has ids to write.
            Me.cboUAEXID.SelectedIndex = 0
            Me.cboUASegmentId.SelectedIndex = 0

            If cboUAIndexName.SelectedIndex = -1 Then
                MyMessage.Show("Please select an Index", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Return
            End If
        End If
        ' ToLongDateString drops the time, so the comparison is against today at midnight; a
        ' valid-upto of today passes even at 15:30, while yesterday fails.
        Dim lstrValidUptoDate As Date = CType(dtpUAValidUpto.Text, Date)
        Dim lcurDateTime As DateTime = DateTime.Now
        If lstrValidUptoDate < CDate(lcurDateTime.ToLongDateString) Then
            MyMessage.Show("Please select a Valid Date Greater than or Equal to the Current Date.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        If String.IsNullOrWhiteSpace(cboUAInterval.Text) Then
            MyMessage.Show("Please select an Interval.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        If String.IsNullOrWhiteSpace(txtUACount.Text) Then
            MyMessage.Show("Please enter the number of Count for which the Alert is to be hit.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        If Me.txtTradeVolume.Text.Trim <> "" Then
            ' ValidateVolume returns the text "Success" when the volume passes the given bounds,
            ' and otherwise returns the message to show.
            Dim lstrTradeVolume As String = UtilityValidateChar.ValidateVolume(Me.txtTradeVolume.Text, 9999999999L, 0L, 0, True)
            If lstrTradeVolume <> "Success" Then
                MyMessage.Show(lstrTradeVolume, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                Me.txtTradeVolume.Focus()
                Return
            End If
        End If
        ' The integer -1 is converted implicitly to the text "-1".
        Me.txtUpperCircuit.Text = -1
        Me.txtLowerCircuit.Text = -1

        Dim lstrResult As String = ""
        ' Only the panel of the chosen alert type is validated; a non-blank result is the message
        ' to show.
        If rbnUASecurity.Checked Then
            lstrResult = ValidatePriceTypeDetails(pnlSecurityAlert)
        ElseIf rbnUAIndex.Checked Then
            lstrResult = ValidatePriceTypeDetails(pnlIndexAlert)
        End If
        If lstrResult.Trim <> "" Then
            MyMessage.Show(lstrResult, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Return
        End If

        ' The cursor is reset on both the error path and the success path; on an exception the
        ' form stays open with the user's input intact.
        Me.Cursor = Cursors.WaitCursor
        Dim lngAlertId As Long
        Try


            If mlngId = Constants.General.ADD_MODE Then
                ' lngAlertId is filled by reference through AddNewAlert and GetAlertInsertQuery,
                ' so the controller receives the id that was just inserted.
                AddNewAlert(lngAlertId)

                gobjUserAlertController.AlertAdded(lngAlertId)

            Else
                EditAlert()
                gobjUserAlertController.AlertEdited(mlngId)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Me.Cursor = Cursors.Default
            Return

        End Try

        Me.Cursor = Cursors.Default
        ' AlertSaved is raised only after a successful write.
        RaiseEvent AlertSaved()
        Me.Close()

    End Sub


    ''' <summary>
    ''' The lock serialises use of the shared connection with any other code that locks the same
    ''' object, and it also covers the max-id read inside GetAlertInsertQuery.
    ''' </summary>
    Private Sub AddNewAlert(ByRef plngUAID As Long)
        SyncLock gobjUserAlertConnection
            Dim lobjCommand As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
            Try
                lobjCommand.CommandType = CommandType.Text
                ' Building the header query assigns plngUAID, so it must run before the detail
                ' queries that reference that id.
                lobjCommand.CommandText = GetAlertInsertQuery(plngUAID)
                lobjCommand.ExecuteNonQuery()
                Dim lstrInsertQuery As String

                ' Price types 1 to 14 are tried in turn; a type the user did not select yields an
                ' empty query and is skipped.
                For lintCount As Integer = 1 To 14
                    lstrInsertQuery = GetInsertQueryForSelectedTypes(plngUAID, lintCount)
                    If Not String.IsNullOrWhiteSpace(lstrInsertQuery) Then
                        ' A failed detail insert is only logged, so the header row and the other
                        ' detail rows are still kept.
                        Try
                            lobjCommand.CommandText = lstrInsertQuery
                            lobjCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            Logger.WriteLog("Query " & lstrInsertQuery)
                            Logger.WriteLog("Error while inserting UserDetail." + ex.Message)
                        End Try
                    End If
                Next
            Catch ex As Exception
                Logger.WriteLog("Error in AddNewAlert." + ex.Message)
                Throw
            Finally
                If lobjCommand IsNot Nothing Then
                    lobjCommand = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Three column lists are used: equity security, derivative contract and index. The values
    ''' appended below must follow the same order as the chosen list.
    ''' </summary>
    Private Function GetAlertInsertQuery(ByRef pintUAID As Long) As String
        Dim lstrSQLQuery As New StringBuilder

        Dim lintExchange As String = gobjUtilityEMS.GetExchangeId(cboUAEXID.Text)
        Dim lstrMarket As String = gobjUtilityEMS.GetMarketId(cboUASegmentId.Text)

        ' The new id is one more than what GetAlertsMaxId returns and is passed back to the caller
        ' through the ByRef parameter.
        pintUAID = GetAlertsMaxId() + 1


        Try
            If Not rbnUAIndex.Checked Then
                If lstrMarket = Constants.General.SELRANEX_EQUITY_VALUE Then
                    lstrSQLQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UASeries,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
                Else
                    lstrSQLQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UANSEToken,UABSEToken,UASymbol,UAInstrumentName,UAExpiryDate,UAStrikePrice,UAOptionType,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
                End If
            Else
                lstrSQLQuery.Append("INSERT INTO UserAlerts(UAID,UAUSID,UAEXID,UASegmentId,UAToken,UAIndexName,UACount,UAValidUpto,UAActive,UAInterval,UAREMARKS,UACreatedBy,UACreatedAt,UAROWSTATE) VALUES( ")
            End If

            lstrSQLQuery.Append(pintUAID)
            lstrSQLQuery.Append(",")
            lstrSQLQuery.Append(gobjUtilityLoginDetails.UserId) ' user id of the logged-in user
            lstrSQLQuery.Append(",")
            lstrSQLQuery.Append(lintExchange)
            lstrSQLQuery.Append(",")
            lstrSQLQuery.Append(lstrMarket)
            lstrSQLQuery.Append(",")
            If Not rbnUAIndex.Checked Then
                lstrSQLQuery.Append(txtUAToken.Text)
                lstrSQLQuery.Append(",")
                lstrSQLQuery.Append(txtUANSEToken.Text)
                lstrSQLQuery.Append(",")
                lstrSQLQuery.Append(txtUABSEToken.Text)
                ' Text values are wrapped in single quotes with embedded quotes doubled, so
                ' "O'Neil" is written as 'O''Neil'.
                lstrSQLQuery.Append(",'")

                If lstrMarket = Constants.General.SELRANEX_EQUITY_VALUE Then
                    lstrSQLQuery.Append(Replace(txtUASymbol.Text, "'", "''"))
                    lstrSQLQuery.Append("','")
                    lstrSQLQuery.Append(Replace(txtUASeries.Text, "'", "''"))
                    lstrSQLQuery.Append("',")
                Else
                    lstrSQLQuery.Append(Replace(ctlContractSelector.Symbol, "'", "''"))
                    lstrSQLQuery.Append("','")
                    lstrSQLQuery.Append(Replace(ctlContractSelector.InstrumentName, "'", "''"))
                    lstrSQLQuery.Append("',")
                    ' The expiry text from the selector is converted for the script's exchange and
                    ' market before it is written.
                    lstrSQLQuery.Append(gobjUtilityScript.GetLongExpiryDateForScript(lintExchange, ctlContractSelector.ExpiryDate, lstrMarket))
                    lstrSQLQuery.Append(",")
                    ' NumberStyles.Number accepts thousands separators, so "1,250.50" is parsed
                    ' and written as 1250.50 regardless of the machine's culture.
                    lstrSQLQuery.Append(Decimal.Parse(ctlContractSelector.DisplayStrikePrice.Trim, NumberStyles.Number, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
                    lstrSQLQuery.Append(",'")
                    lstrSQLQuery.Append(Replace(ctlContractSelector.OptionType, "'", "''"))
                    lstrSQLQuery.Append("',")
                End If

            Else
                lstrSQLQuery.Append(txtIndexId.Text)
                lstrSQLQuery.Append(",'")
                lstrSQLQuery.Append(Replace(cboUAIndexName.Text, "'", "''"))
                lstrSQLQuery.Append("',")
            End If
            ' A non-numeric count throws here. The exception is logged, rethrown through
            ' AddNewAlert and shown by btnSave_Click.
            lstrSQLQuery.Append(Long.Parse(txtUACount.Text.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
            lstrSQLQuery.Append(",")
            ' The valid-upto value is formatted as a quoted yyyy-MM-dd HH:mm:ss string and then
            ' passed through the controller's ConvertDateTime before it is appended.
            lstrSQLQuery.Append(gobjUserAlertController.ConvertDateTime("'" & dtpUAValidUpto.Value.ToString("yyyy-MM-dd HH:mm:ss") & "'"))
            lstrSQLQuery.Append(",")
            ' New alerts are always inserted with UAActive set to 1.
            lstrSQLQuery.Append("1")
            lstrSQLQuery.Append(",")
            ' The interval's display text is turned into the stored value by
            ' IntervalItems.GetTime.
            lstrSQLQuery.Append(IntervalItems.GetTime(cboUAInterval.Text))
            lstrSQLQuery.Append(",'")
            lstrSQLQuery.Append(Replace(txtUAREMARKS.Text, "'", "''"))
            lstrSQLQuery.Append("',")
            lstrSQLQuery.Append(gobjUtilityLoginDetails.UserId)
            lstrSQLQuery.Append(",")
            ' The creation time uses the local clock in the same yyyy-MM-dd HH:mm:ss form.
            lstrSQLQuery.Append("'" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'")
            lstrSQLQuery.Append(",")
            lstrSQLQuery.Append("1)")
        Catch ex As Exception
            Logger.WriteLog(" Error in GetInsertQuery ")
            Throw
        End Try
        Return lstrSQLQuery.ToString
    End Function


    ''' <summary>
    ''' Returns an empty string when the price type has no middle part, which is how AddNewAlert
    ''' knows to skip it.
    ''' </summary>
    Private Function GetInsertQueryForSelectedTypes(ByVal plngUserAlertID As Long, ByVal pintPriceType As Integer) As String
        Dim lstrMiddlePart As String = GetMiddlePartForSelectedTypes(pintPriceType, False)
        If Not String.IsNullOrWhiteSpace(lstrMiddlePart) Then
            ' The first part carries the alert id, so it is rebuilt on every call.
            mstrFirstPart = GetAlertDetailsInsertQuery_1(plngUserAlertID)
            ' The last part is built once and cached in the field, then reused by later calls and
            ' later saves on the same form.
            If mstrLastPart Is Nothing Then
                mstrLastPart = GetAlertDetailsInsertQuery_3()
            End If
            Return mstrFirstPart + lstrMiddlePart + mstrLastPart
        End If
        Return ""
    End Function

End Class
