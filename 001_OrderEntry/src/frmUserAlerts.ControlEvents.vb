' Wires up the user-alert form's controls. It turns the chosen price type and amount/percent radio
' buttons into a numeric id, and reloads symbol, contract or index choices when the exchange or
' segment changes. It also tags the change textboxes with their unit and limits keyboard input.
' Index choices flow from the shared indices collection into IndexItem entries, and the selected
' entry's id is copied into txtIndexId. IntervalItems formats a second count as display text and
' GetTime parses that text back, so the two formats must stay in step.
Imports Constants
Imports System.ComponentModel
Imports GUI
Imports Infrastructure.General
Imports Utilities

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "CONTROLS"

#End Region

#Region " Get values from corresponding Controls "
    ''' <summary>
    ''' Maps a price-type string to its numeric id. For the LTP change, arbitrage and index change
    ''' types, the matching Percent radio button picks the percentage id and anything else picks the
    ''' amount id. A string matching no Case falls out of the Select and returns the Integer default
    ''' 0.
    ''' </summary>
    Private Function GetPriceTypeId(ByVal pstrPriceType As String) As Integer
        Select Case pstrPriceType
            Case Constants.UserAlertDetailBean.PRICETYPE_LTP
                Return Constants.UserAlertDetailBean.PRICETYPE_LTP_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE
                ' Only a checked Percent button gives the percentage id, so if neither button is
                ' checked the amount id is returned.
                If Me.rbnUALTPChangePercent.Checked = True Then
                    Return Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                Else
                    Return Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE
                End If
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPBUY
                Return Constants.UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_MBPSELL
                Return Constants.UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG
                If Me.rbnArbitragePercent.Checked = True Then
                    Return Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE
                Else
                    Return Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE
                End If
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME
                Return Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
                Return Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
                Return Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
                Return Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEX
                Return Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE
            Case Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE
                If Me.rbnUAIndexChangePercent.Checked = True Then
                    Return Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE
                Else
                    Return Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE
                End If
        End Select

    End Function
#End Region

    ''' <summary>
    ''' In index mode only the index list is refreshed. Otherwise an equity segment enables free
    ''' symbol/series entry and arbitrage, while any other segment switches to the contract selector
    ''' with that exchange's expiry dates and turns arbitrage off.
    ''' </summary>
    Private Sub cboUASegmentId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUASegmentId.SelectedIndexChanged
        Dim intExchangeId As Integer = gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text)
        Dim intMarketId As Integer = gobjUtilityEMS.GetMarketId(Me.cboUASegmentId.Text)

        If Me.rbnUAIndex.Checked = True Then
            Me.PopulateIndexNames(intExchangeId, intMarketId)
        Else
            ' Clearing first means a contract picked under the previous segment never carries over
            ' into either branch.
            ClearContract(Me.ctlContractSelector)
            If intMarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                ' Loads every symbol for this exchange and market, with all the filter arguments
                ' left empty or False.
                Me.txtUASymbol.Choices = gobjUtilityScript.GetScriptSymbols(intExchangeId, intMarketId, "", "", False, False, "", "")
                Me.pnlSymbolSeries.Enabled = True
                Me.txtUASymbol.Text = ""
                Me.txtUASeries.Text = ""
                Me.chkArbitrage.Enabled = True
                Me.ctlContractSelector.Enabled = False
            Else
                Me.pnlSymbolSeries.Enabled = False
                Me.txtUASymbol.Text = ""
                Me.txtUASeries.Text = ""
                Me.ctlContractSelector.Enabled = True
                Me.ctlContractSelector.SetExchangeMarket(CStr(intExchangeId), CStr(intMarketId))
                Me.ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(CStr(intExchangeId), "")
                Me.chkArbitrage.Enabled = False
                ' Unchecking as well as disabling stops an arbitrage alert from staying selected
                ' while the user cannot change it.
                Me.chkArbitrage.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The contract selector and expiry dates are updated before OnExchangesChanged runs. The
    ''' market id is therefore read from the segment box as it stands at that moment.
    ''' </summary>
    Private Sub cboUAEXID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUAEXID.SelectedIndexChanged
        Dim intExchangeId As Integer = gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text.Trim)
        Dim intMarketId As Integer = gobjUtilityEMS.GetMarketId(Me.cboUASegmentId.Text)
        Me.ctlContractSelector.SetExchangeMarket(CStr(intExchangeId), CStr(intMarketId))
        Me.ctlContractSelector.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(Me.cboUAEXID.Text.Trim), "")
        gobjUtilityEMS.OnExchangesChanged(Me.cboUAEXID, Me.cboUASegmentId, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Keeps only the indices whose Source equals the exchange id and whose Segment equals the
    ''' market id. Selecting the first entry raises cboUAIndexName_SelectedIndexChanged, which fills
    ''' txtIndexId. If nothing matches, the list is left empty and no index is selected.
    ''' </summary>
    Private Sub PopulateIndexNames(ByVal pintExchange As Integer, ByVal pintMarketId As Integer)
        Me.cboUAIndexName.Items.Clear()

        For Each pobjIndex As Utilities.UtilitiesHelper.Indices In gobjUtilityScript.gobjIndicesById.Values
            If pintExchange = pobjIndex.Source AndAlso _
                pintMarketId = pobjIndex.Segment Then
                Me.cboUAIndexName.Items.Add(New IndexItem(pobjIndex.Id, pobjIndex.Name))
            End If
        Next

        If Me.cboUAIndexName.Items.Count > 0 Then
            Me.cboUAIndexName.SelectedIndex = 0
        End If
    End Sub

#Region "Textboxes change Tag On Checked Changed"

    ''' <summary>
    ''' Both radio buttons share this handler, so it runs for the button being unchecked as well as
    ''' the one being checked. The If chain reads whichever is checked now. If neither is checked,
    ''' Tag keeps its old value.
    ''' </summary>
    Private Sub rbnUALTPChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUALTPChangePercent.CheckedChanged, rbnUALTPChangeAmount.CheckedChanged
        If Me.rbnUALTPChangeAmount.Checked = True Then
            Me.txtUALTPChange.Tag = Constants.General.AMOUNT_TAG
        ElseIf Me.rbnUALTPChangePercent.Checked = True Then
            Me.txtUALTPChange.Tag = Constants.General.PERCENTAGE_TAG
        End If
    End Sub

    Private Sub rbnArbitrageAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnArbitragePercent.CheckedChanged, rbnArbitrageAmount.CheckedChanged
        If Me.rbnArbitrageAmount.Checked = True Then
            Me.txtArbitrage.Tag = Constants.General.AMOUNT_TAG
        ElseIf Me.rbnArbitragePercent.Checked = True Then
            Me.txtArbitrage.Tag = Constants.General.PERCENTAGE_TAG
        End If
    End Sub

    Private Sub rbnUAIndexChangeAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUAIndexChangePercent.CheckedChanged, rbnUAIndexChangeAmount.CheckedChanged
        If Me.rbnUAIndexChangeAmount.Checked = True Then
            Me.txtUAIndexChange.Tag = Constants.General.AMOUNT_TAG
        ElseIf Me.rbnUAIndexChangePercent.Checked = True Then
            Me.txtUAIndexChange.Tag = Constants.General.PERCENTAGE_TAG
        End If
    End Sub

#End Region

    Private Sub frmUserAlerts_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    ''' <summary>
    ''' Empty text clears the id and stops. Otherwise the selected item is cast to IndexItem, which
    ''' holds because PopulateIndexNames adds only IndexItem objects.
    ''' </summary>
    Private Sub cboUAIndexName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUAIndexName.SelectedIndexChanged
        If Me.cboUAIndexName.Text = "" Then
            Me.txtIndexId.Text = ""
            Exit Sub
        End If

        If cboUAIndexName.SelectedIndex <> -1 Then
            Dim pobjIndexItem As IndexItem = DirectCast(Me.cboUAIndexName.SelectedItem, IndexItem)
            Me.txtIndexId.Text = pobjIndexItem.IndexId
        End If
    End Sub

    ''' <summary>
    ''' Every key is swallowed, so the interval can only be chosen from the dropdown list and never
    ''' typed.
    ''' </summary>
    Private Sub cboUAInterval_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboUAInterval.KeyDown
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Allows only the top-row digits (KeyValue 48–57), numpad digits (96–105) and Backspace (8).
    ''' For example, 'A' (65) fails all three tests and is suppressed. Delete and the arrow keys are
    ''' suppressed too.
    ''' </summary>
    Private Sub txtUACount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUACount.KeyDown
        Dim blnIsValid As Integer

        If (e.KeyValue < 48 OrElse e.KeyValue > 57) AndAlso e.KeyValue <> 8 _
                AndAlso (e.KeyValue < 96 OrElse e.KeyValue > 105) Then
            blnIsValid = 0
        Else : blnIsValid = 1
        End If

        If blnIsValid = 0 Then
            e.Handled = True
            e.SuppressKeyPress = True
        Else
            e.Handled = False
            e.SuppressKeyPress = False
        End If

    End Sub

    Public Delegate Sub AlertSavedEventHandler()
End Class

''' <summary>
''' A ListViewItem used as a combobox entry. ToString returns the name, so the combobox shows the
''' name while IndexId carries the id.
''' </summary>
Public Class IndexItem
    Inherits ListViewItem
    Private mstrIndexId As String
    Private mstrIndexName As String

    Public Sub New(ByVal pstrIndexId As String, ByVal pstrIndexName As String)
        Me.mstrIndexId = pstrIndexId
        Me.mstrIndexName = pstrIndexName
        Me.Text = Me.mstrIndexName
    End Sub

    ''' <summary>
    ''' The setters change only the fields. Text keeps the name given to the constructor, though
    ''' ToString follows IndexName.
    ''' </summary>
    Public Property IndexId() As String
        Get
            Return Me.mstrIndexId
        End Get
        Set(ByVal Value As String)
            Me.mstrIndexId = Value
        End Set
    End Property

    Public Property IndexName() As String
        Get
            Return Me.mstrIndexName
        End Get
        Set(ByVal Value As String)
            Me.mstrIndexName = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Me.mstrIndexName
    End Function
End Class

''' <summary>
''' Wraps an interval in seconds so a list can show it as "sec", "min" or "m:s min" text.
''' </summary>
Public Class IntervalItems
    Private mintSeconds As Integer

    Public Sub New(ByVal pintSeconds As Integer)
        Me.mintSeconds = pintSeconds
    End Sub

    Public Overrides Function ToString() As String
        ' Examples: 45 gives "45 sec", 120 gives "2 min" and 90 gives "1:30 min". Seconds are not
        ' zero-padded, so 65 gives "1:5 min".
        Dim pintMinute As Integer = CInt(Math.Floor(Me.mintSeconds / 60))
        Dim pintSeconds As Integer = Me.mintSeconds Mod 60

        If pintMinute = 0 Then
            Return pintSeconds & " sec"
        ElseIf pintSeconds = 0 Then
            Return pintMinute & " min"
        Else
            Return pintMinute & ":" & pintSeconds & " min"
        End If
    End Function

    ''' <summary>
    ''' Inverse of ToString. "1:30 min" splits into 1 and "30 min", giving 60 + 30 = 90. "2 min"
    ''' gives 120. Text in any other shape makes CInt throw.
    ''' </summary>
    Public Shared Function GetTime(ByVal pstrTime As String) As Integer
        If pstrTime.Contains("sec") Then
            Return CInt(pstrTime.Replace(" sec", "").Trim)
        ElseIf pstrTime.Contains(":") Then
            Dim pstrDetails() As String = pstrTime.Split(CChar(":"))
            Dim pintMin As Integer = CInt(pstrDetails(0))
            Dim pintSec As Integer = CInt(pstrDetails(1).Replace(" min", "").Trim)
            Return (pintMin * 60) + pintSec
        Else
            Return CInt(pstrTime.Replace(" min", "").Trim) * 60
        End If

    End Function
End Class
