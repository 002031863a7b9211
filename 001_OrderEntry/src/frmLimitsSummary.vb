' Shows a user's trading limits, either as a labelled summary or as a list in ctlLimitsSummary, by
' posting one set of name/value parameters to the limits-summary URL. On Load the form fills the
' combos and the parameter names. Refresh and Details then fill the matching values from the
' controls before calling GetDataFromServer. Every reply is checked for a non-zero status in field
' (0, 0) before it is shown. Both arrays are shared across calls and indexed by LimitsSummary, so
' each name and its value sit at the same index.
Imports CommonDialog
Imports Constants
Imports Utilities
Imports RecordSplitter
Imports GUI

Public Class frmLimitsSummary
    Inherits cmpForm

    ''' <summary>
    ''' Gives the index of each request parameter in the two arrays below, counting from
    ''' BackOfficeId at 0 to Market at 8.
    ''' </summary>
    Enum LimitsSummary

        BackOfficeId
        Segment
        Exchange
        Group
        Details
        ShowExchange
        ShowMarket
        ShowSegment
        Market

        SIZE
    End Enum

#Region "Declaration Part"

    ''' <summary>
    ''' Filled once on Load and read by each request, which pairs it index by index with
    ''' mstrSummaryParameterValues. Slots that Load does not set stay Nothing.
    ''' </summary>
    Dim mstrSummaryParameterNames(11) As String
    Dim mstrSummaryParameterValues(11) As String
    Private mobjRecordHelper As RecordHelper

#End Region

    ''' <summary>
    ''' Sends the request with Details set to N. A non-blank sub-user back-office id shows one
    ''' summary in the labels; a blank one shows the list. Clear_LabelFields runs first, so the
    ''' three Show check boxes are always unchecked afterwards.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim pstrResult As String
        Dim pobjException As Exception
        Clear_LabelFields()
        If rbGroup.Checked = False AndAlso RbIndividual.Checked = False Then
            MyMessage.Show("Please select Group / Individual", gstrMyTitle, CStr(0))
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor


        ' The value array is not cleared here, so the ShowExchange, ShowMarket and ShowSegment
        ' slots keep whatever the last Details request stored, and are Nothing before any.
        mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
        mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
        mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
        If rbGroup.Checked = True Then
            mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
        End If
        If RbIndividual.Checked = True Then mstrSummaryParameterValues(LimitsSummary.Group) = "N"
        mstrSummaryParameterValues(LimitsSummary.Details) = "N"

        Try
            pstrResult = GetDataFromServer(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordHelper(pstrResult)
            ' A reply whose first field does not convert to a number makes CDbl throw, which the
            ' Catch below reports as a critical error.
            If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Text, CustomDialogIcons.Error)
                Exit Try
            End If
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length <> 0 Then
                ShowSummary(pstrResult)
            Else
                ShowList(pstrResult)
            End If
        Catch pobjException
            ' The cursor is reset before the dialog opens so that the message is not shown under
            ' the wait cursor.
            Cursor = Cursors.Default
            MyMessage.Show(pobjException.Message, gstrMyTitle, Text, CustomDialogIcons.Critical)
        End Try
        mobjRecordHelper = Nothing
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Empties every value label, unchecks the three Show check boxes and clears the list, so no
    ''' earlier reply stays on screen.
    ''' </summary>
    Private Sub Clear_LabelFields()
        lblBuyIntraDayTradesDisplay.Text = ""
        lblBuyDeliveryDisplay.Text = ""
        lblMTMDisplay.Text = ""
        lblIntradayTurnOverTotalDisplay.Text = ""
        lblDeliveryTurnOverTotalDisplay.Text = ""
        lblSellIntraDayTradesDisplay.Text = ""
        lblSellDeliveryTradesDisplay.Text = ""
        lblMarginUnusedDisplay.Text = ""
        lblMTMRealizedDisplay.Text = ""
        lblGrossExposureTradeDisplay.Text = ""
        lblIntraDayTurnoverTradeDisplay.Text = ""
        lblDeliveryTurnoverTradeDisplay.Text = ""
        lblOutstandingIntradayBuyDisplay.Text = ""
        lblOutstandingDelBuyDisplay.Text = ""
        lblMarginUsedDisplay.Text = ""
        lblMTMUnRealizedDisplay.Text = ""
        lblGrossExposureOrdersDisplay.Text = ""
        lblIntraDayTurnoverOrderDisplay.Text = ""
        lblDeliveryTurnoverorderDisplay.Text = ""
        lblOutstandingIntradaySellDisplay.Text = ""
        lblOutstandingDeliverySellDisplay.Text = ""
        lblMarginAvailableDisplay.Text = ""
        lblGrossExposureTotalDisplay.Text = ""
        chkExchange.Checked = False
        chkMarket.Checked = False
        chkSegment.Checked = False
        ctlLimitsSummary.Items.Clear()
    End Sub

    Private Sub frmLimitsSummary_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)

        ' The combos are filled first so that the default exchange can be selected among their
        ' items.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        ' Starts with Group selected, so the Refresh check for a Group or Individual choice only
        ' fails after the user clears both.
        rbGroup.Checked = True

        ' Each name lands at its enum index. For example, MPGROUP goes to index 3 (Group), so on
        ' the server it pairs with the Y or N stored at index 3 of the value array.
        mstrSummaryParameterNames(LimitsSummary.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrSummaryParameterNames(LimitsSummary.Exchange) = Constants.MarginPositionBean.f_ExId
        mstrSummaryParameterNames(LimitsSummary.Segment) = Constants.MarginPositionBean.f_CnId
        mstrSummaryParameterNames(LimitsSummary.Market) = Constants.MarginPositionBean.f_MarketId
        mstrSummaryParameterNames(LimitsSummary.Group) = "MPGROUP"
        mstrSummaryParameterNames(LimitsSummary.Details) = "MPDETAILS"
        mstrSummaryParameterNames(LimitsSummary.ShowExchange) = "MPSHOWEXCHANGE"
        mstrSummaryParameterNames(LimitsSummary.ShowMarket) = "MPSHOWMARKET"
        mstrSummaryParameterNames(LimitsSummary.ShowSegment) = "MPSHOWSEGMENT"
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ctlLimitsSummary.ScreenId = Constants.ScreenConstants.SCREEN_LIMIT_SUMMARY
        ' Mono sizes these bordered value labels lower than their text and then paints no text at
        ' all, so each is given a size that holds a value.
        For Each lblValue As Label In Panel2.Controls.OfType(Of Label)().Where(Function(l) l.Name.EndsWith("Display"))
            lblValue.AutoSize = False
            ' The width fits a nine-digit value with two decimals. The height is one text line
            ' plus the border: Height minus ClientSize.Height. For example, a 20-pixel label with
            ' a 16-pixel client area adds 4 pixels to the text height.
            lblValue.Size = New Size(TextRenderer.MeasureText("000000000.00", lblValue.Font).Width, TextRenderer.MeasureText("0", lblValue.Font).Height + lblValue.Height - lblValue.ClientSize.Height)
        Next
    End Sub

    ''' <summary>
    ''' Always asks for the detailed list and always shows it in ctlLimitsSummary. Unlike Refresh,
    ''' it also sends the three Show flags taken from the check boxes.
    ''' </summary>
    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Dim pstrResult As String
        Dim pobjException As Exception
        Dim pintCount As Integer

        If ctlBackOfficeId.SubUserBackOfficeId = "" Then
            MyMessage.Show("Please enter a valid BackOffice Id", gstrMyTitle, CStr(0))
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        ' Every value is reset to an empty string first, so nothing from an earlier request is
        ' sent again. Group stays empty only if neither radio button is checked.
        For pintCount = 0 To mstrSummaryParameterValues.Length - 1
            mstrSummaryParameterValues(pintCount) = ""
        Next

        mstrSummaryParameterValues(LimitsSummary.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId
        mstrSummaryParameterValues(LimitsSummary.Exchange) = gobjUtilityEMS.GetExchangeId(cboExchange)
        mstrSummaryParameterValues(LimitsSummary.Market) = gobjUtilityEMS.GetMarketId(cboMarket)
        mstrSummaryParameterValues(LimitsSummary.Segment) = gobjUtilityEMS.GetSegmentId(cboSegment)
        If rbGroup.Checked = True Then
            mstrSummaryParameterValues(LimitsSummary.Group) = "Y"
        End If
        If RbIndividual.Checked = True Then mstrSummaryParameterValues(LimitsSummary.Group) = "N"
        mstrSummaryParameterValues(LimitsSummary.Details) = "Y"

        If chkExchange.Checked = True Then
            mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowExchange) = "N"
        End If

        If chkMarket.Checked = True Then
            mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowMarket) = "N"
        End If

        If chkSegment.Checked = True Then
            mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "Y"
        Else
            mstrSummaryParameterValues(LimitsSummary.ShowSegment) = "N"
        End If
        Try
            pstrResult = GetDataFromServer(Constants.RmsConstants.URL_VIEW_LIMITSSUMMARY, mstrSummaryParameterNames, mstrSummaryParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordHelper(pstrResult)
            If CDbl(mobjRecordHelper.getField(0, 0)) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), gstrMyTitle, Text, CustomDialogIcons.Error)
                Exit Try
            End If
            ShowList(pstrResult)
        Catch pobjException
            Cursor = Cursors.Default
            MyMessage.Show(pobjException.Message, gstrMyTitle, Text, CustomDialogIcons.Critical)
        End Try
        mobjRecordHelper = Nothing
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the raw reply by splitting on the pipe character, not through RecordHelper. It fills
    ''' the labels only when there are exactly 26 fields. Any other count leaves every label blank,
    ''' because Clear_LabelFields has just run.
    ''' </summary>
    Private Sub ShowSummary(ByVal pstrResult As String)
        Dim pstrDataRecords() As String
        Clear_LabelFields()
        pstrDataRecords = pstrResult.Split("|"c)

        If pstrDataRecords.Length = 26 Then
            ' Fields 3 to 10 are the buy and sell trades and the outstanding positions. Fields 0
            ' to 2 are not shown.
            lblBuyIntraDayTradesDisplay.Text = pstrDataRecords(3)
            lblBuyDeliveryDisplay.Text = pstrDataRecords(4)
            lblSellIntraDayTradesDisplay.Text = pstrDataRecords(5)
            lblSellDeliveryTradesDisplay.Text = pstrDataRecords(6)
            lblOutstandingIntradayBuyDisplay.Text = pstrDataRecords(7)
            lblOutstandingDelBuyDisplay.Text = pstrDataRecords(8)

            lblOutstandingIntradaySellDisplay.Text = pstrDataRecords(9)
            lblOutstandingDeliverySellDisplay.Text = pstrDataRecords(10)

            lblGrossExposureTotalDisplay.Text = pstrDataRecords(12)
            lblGrossExposureTradeDisplay.Text = pstrDataRecords(13)
            lblGrossExposureOrdersDisplay.Text = pstrDataRecords(14)

            lblIntradayTurnOverTotalDisplay.Text = pstrDataRecords(15)
            lblDeliveryTurnOverTotalDisplay.Text = pstrDataRecords(16)
            lblIntraDayTurnoverTradeDisplay.Text = pstrDataRecords(17)
            lblDeliveryTurnoverTradeDisplay.Text = pstrDataRecords(18)
            lblIntraDayTurnoverOrderDisplay.Text = pstrDataRecords(19)
            lblDeliveryTurnoverorderDisplay.Text = pstrDataRecords(20)


            ' The margin and MTM fields do not follow label order: margin used is field 11,
            ' realized and unrealized MTM are 21 and 22, available and unused margin are 23 and
            ' 24, and total MTM is 25.
            lblMarginAvailableDisplay.Text = pstrDataRecords(23)
            lblMarginUsedDisplay.Text = pstrDataRecords(11)
            lblMarginUnusedDisplay.Text = pstrDataRecords(24)

            lblMTMDisplay.Text = pstrDataRecords(25)
            lblMTMRealizedDisplay.Text = pstrDataRecords(21)

            lblMTMUnRealizedDisplay.Text = pstrDataRecords(22)
        End If
    End Sub

    ''' <summary>
    ''' Parses the reply again and repeats the status check, here with Convert.ToInt16. The list is
    ''' replaced only on success, so an error leaves the earlier rows in place.
    ''' </summary>
    Public Sub ShowList(ByVal pstrResult As String)
        Dim objRecord As New RecordHelper(pstrResult)

        If Convert.ToInt16(objRecord.getField(0, 0)) <> 0 Then
            Cursor = Cursors.Default
            MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.Error)
        Else
            ctlLimitsSummary.Items.Clear()
            ctlLimitsSummary.SetMessage(objRecord)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Passes all three combos to gobjUtilityEMS so that a new exchange is handled together
        ' with the market and segment choices.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Does the same when the market changes, again passing the exchange and segment combos
        ' along with the market combo.
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

End Class
