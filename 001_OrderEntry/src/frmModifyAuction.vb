' Shows one auction's exchange, symbol, series and number, and places a new order against it or
' edits an existing order's quantity, price and pro/client flag. EditAuction fetches the auction
' from the server, fills the display labels and sets the order id to zero, so a later Save adds an
' order. If a caller instead sets OrderId (with OrderRowState) to a nonzero value, Save edits that
' order. btnSave_Click builds index-paired name/value arrays, posts them to the add or edit URL,
' and reads the reply through RecordHelper. The pro-client checkbox drives the back-office id
' control, fixing it to BROKER_ID while checked.
Imports CommonDialog
Imports Constants
Imports RecordSplitter
Imports Utilities

Public Class frmModifyAuction
    ''' <summary>
    ''' Zero selects add mode in btnSave_Click, and any other value selects edit mode; EditAuction
    ''' resets it to zero.
    ''' </summary>
    Private mlngOrderId As Int64 = 0
    Private mlngAuctionId As Int64 = 0
    ''' <summary>
    ''' Sent back unchanged as the row state of an edit request.
    ''' </summary>
    Private mlngOrderRowState As Int64

    Public Enum ModifyAuction
        AUCTIONID = 0
        BACKOFFICEID
        PARTICIPANTCODE
    End Enum

    ''' <summary>
    ''' Column positions within record 1 of the pre-add reply. AuId also names slot 0 of that
    ''' request's arrays.
    ''' </summary>
    Public Enum PreAddAuction
        AuId = 0
        Exchange
        Symbol
        Series
        AuctionNo
    End Enum

    Public Sub New()
        InitializeComponent()
        InitializeCustomComponent()
    End Sub

    Public Property OrderId() As Int64
        Get
            Return mlngOrderId
        End Get
        Set(ByVal Value As Int64)
            mlngOrderId = Value
        End Set
    End Property

    Public Property AuctionId() As Int64
        Get
            Return mlngAuctionId
        End Get
        Set(ByVal Value As Int64)
            mlngAuctionId = Value
        End Set
    End Property

    Public Property OrderRowState() As Int64
        Get
            Return mlngOrderRowState
        End Get
        Set(ByVal Value As Int64)
            mlngOrderRowState = Value
        End Set
    End Property


    ''' <summary>
    ''' Runs from the constructor after the designer controls exist, so the back-office control gets
    ''' the login details before the form is shown.
    ''' </summary>
    Private Sub InitializeCustomComponent()
        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
        ' Mono sizes a bordered auto-size label for its border only with compatible text rendering, and
        ' paints no line of text that the label can't hold whole.
        For Each lblValue As Label In New Label() {lblExchvalue, lblSymbolDisplay, lblSeriesDisplay, lblAuctionNoDisplay}
            lblValue.UseCompatibleTextRendering = True
        Next
    End Sub
    ''' <summary>
    ''' Clears only the four auction labels; quantity, price and back-office entries keep their
    ''' values.
    ''' </summary>
    Public Sub Clear_TextFields()
        lblExchvalue.Text = ""
        lblSymbolDisplay.Text = ""
        lblSeriesDisplay.Text = ""
        lblAuctionNoDisplay.Text = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim objRecordHelper As RecordHelper
            Dim strData As String
            If mlngOrderId = 0 Then
                Dim strBackOfficeId As String
                ' When the control's sub-user detail matches its typed text, the resolved
                ' back-office id is used; otherwise the raw text is. This value feeds only the
                ' self-order check, since the request sends SubUserLoginId.
                If ctlBackOfficeId.SubUserDetail = ctlBackOfficeId.MyTextData Then
                    strBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
                Else
                    strBackOfficeId = ctlBackOfficeId.MyTextData
                End If
                ' Validation is on the resolved login id, not the typed text, so text that
                ' resolves to no login is rejected here.
                If String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserLoginId.Trim()) Then
                    MyMessage.Show("Please Select Backoffice id.", gstrMyTitle, "")
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If
                ' Blocks an order for the logged-in user's own id (compared trimmed and
                ' upper-cased) while the global flag is on, unless pro-client is checked.
                If gblnDisallowOrderEntryForSelfFOR_C_OR_T = True AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper() = strBackOfficeId.Trim.ToUpper AndAlso chkProClient.Checked = False Then
                    MyMessage.Show("Order entry for self not allowed.", gstrMyTitle, "")
                    ctlBackOfficeId.Focus()
                    Exit Sub
                End If

                ' Names and values pair by index; slots 0 to 7 are filled for the add request.
                Dim aryParameters(10) As String
                Dim aryValues(10) As String
                aryParameters(0) = UserBean.f_BackOfficeId
                aryValues(0) = ctlBackOfficeId.SubUserLoginId
                aryParameters(1) = OrderBean.f_Volume
                aryValues(1) = txtQtyDisplay.Text
                aryParameters(2) = AuctionBean.f_Id
                ' The Int64 id converts implicitly to text in the String slot.
                aryValues(2) = mlngAuctionId
                aryParameters(3) = OrderBean.f_Symbol
                aryValues(3) = lblSymbolDisplay.Text
                aryParameters(4) = OrderBean.f_Series
                aryValues(4) = lblSeriesDisplay.Text
                aryParameters(5) = OrderBean.f_Destination
                ' The label holds the exchange display string, so it is mapped back to an id,
                ' reversing the GetExchangeString call in EditAuction.
                aryValues(5) = gobjUtilityEMS.GetExchangeId(lblExchvalue.Text)
                aryParameters(6) = OrderBean.f_Price
                aryValues(6) = txtPriceDisplay.Text
                aryParameters(7) = OrderBean.f_ProClientIndicator
                If chkProClient.Checked Then
                    ' Pro-client indicator: "2" when the box is checked, "1" otherwise.
                    aryValues(7) = "2"
                Else
                    aryValues(7) = "1"
                End If

                Cursor = Cursors.WaitCursor
                strData = GetDataFromServer(OrderConstants.URL_ADD_ORDER, aryParameters, aryValues, False, Nothing, False, "")
            Else
                ' An edit sends only volume, price, id, row state and the indicator. Symbol,
                ' series, exchange and back office are not re-sent.
                Dim aryParameters(8) As String
                Dim aryValues(8) As String
                aryParameters(0) = OrderBean.f_Volume
                aryValues(0) = txtQtyDisplay.Text
                aryParameters(1) = OrderBean.f_Price
                aryValues(1) = txtPriceDisplay.Text
                aryParameters(2) = OrderBean.f_Id
                aryValues(2) = mlngOrderId
                aryParameters(3) = OrderBean.f_RowState
                aryValues(3) = mlngOrderRowState
                aryParameters(4) = OrderBean.f_ProClientIndicator
                If chkProClient.Checked Then
                    aryValues(4) = "2"
                Else
                    aryValues(4) = "1"
                End If
                Cursor = Cursors.WaitCursor
                strData = GetDataFromServer(OrderConstants.URL_EDIT_ORDER, aryParameters, aryValues, False, Nothing, False, "")
            End If
            objRecordHelper = New RecordHelper(strData)
            Dim strMessage As String
            ' A first field such as "3" compares above zero and marks failure, with the message in
            ' field 1. The cursor is reset here because the reset after Close is not reached on
            ' this path.
            If objRecordHelper.getField(0, 0) > 0 Then     'error has occured at the server
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Cursor = Cursors.Default
                Exit Sub
            Else
                strMessage = objRecordHelper.getField(0, 1)
                ' An empty success text falls back to the add message, in edit mode as well.
                If strMessage.Trim.Length <= 0 Then strMessage = "Order Added Successfully"
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text)
            End If
            ' The form clears and closes once the server has accepted the order.
            Clear_TextFields()
            Me.Close()
            Cursor = Cursors.Default
        Catch ex As Exception
            ' On any exception the form stays open with its entries intact, so the user can
            ' correct them and save again.
            Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, CStr(0))
        End Try
    End Sub

    ''' <summary>
    ''' The owner calls this before showing the form. It returns True only when record 1 has at
    ''' least AuctionNo + 1 = 5 fields. A server error shows a warning and returns False; a shorter
    ''' record returns False with no message.
    ''' </summary>
    Public Function EditAuction(ByVal plngAuctionId As Int64) As Boolean
        Dim aryParameters(3) As String
        Dim aryValues(3) As String
        Clear_TextFields()
        mlngAuctionId = plngAuctionId
        aryParameters(PreAddAuction.AuId) = AuctionBean.f_Id
        aryValues(PreAddAuction.AuId) = mlngAuctionId
        Dim strData As String = GetDataFromServer(AuctionConstants.URL_PREADD_AUCTION_ORDER, aryParameters, aryValues, False, Nothing, False, "")
        Dim obj As New RecordHelper(strData)
        If obj.getField(0, 0) > 0 Then     'error has occured at the server
            MyMessage.Show(obj.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Return False
        Else
            If obj.getRecord(1).Length >= PreAddAuction.AuctionNo + 1 Then
                ' The id is replaced with the one the server returned.
                mlngAuctionId = obj.getField(1, PreAddAuction.AuId)
                lblExchvalue.Text = gobjUtilityEMS.GetExchangeString(obj.getField(1, PreAddAuction.Exchange))
                lblSymbolDisplay.Text = obj.getField(1, PreAddAuction.Symbol)
                lblSeriesDisplay.Text = obj.getField(1, PreAddAuction.Series)
                lblAuctionNoDisplay.Text = obj.getField(1, PreAddAuction.AuctionNo)
                mlngOrderId = 0
                ' Assigning Checked its current value raises no CheckedChanged, so the handler is
                ' called directly to apply the back-office state every time.
                If gblnProOrders Then
                    chkProClient.Enabled = True
                    If gblnDefaultSettingOfProClientIfApplicable Then
                        chkProClient.Checked = True
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    Else
                        chkProClient.Checked = False
                        chkProClient_CheckedChanged(Nothing, Nothing)
                    End If
                Else
                    chkProClient.Checked = False
                    chkProClient_CheckedChanged(Nothing, Nothing)
                    ' Disabled only after the unchecked state has been applied through the
                    ' handler.
                    chkProClient.Enabled = False
                End If

                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checking locks the back-office control to BROKER_ID. Unchecking clears it only if it still
    ''' holds BROKER_ID, so an id the user chose is kept, and the control is enabled again.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeId.Enabled = False

        Else
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlBackOfficeId.Text.Trim.ToUpper = BROKER_ID Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
        End If
    End Sub

    Private Sub frmModifyAuction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gblnProOrders Then
            chkProClient.Enabled = True
        Else
            chkProClient.Enabled = False
        End If
        ' Removing before adding leaves exactly one numeric-key filter on each box, even if the
        ' handler was already attached.
        RemoveHandler txtPriceDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPriceDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        RemoveHandler txtQtyDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyDisplay.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub
End Class
