' Lets a user record an error rectification for one series at a given price and quantity, with a
' buy client and a sell client, each given a client type and back-office id. The load handler
' looks up the contract selected in the market watch and keeps its symbol, tick size and board
' lot. Those values drive arrow-key stepping of price and quantity, and decide whether the
' contract's exchange ids go out with the request. Submit checks that the inputs are non-empty,
' sends the name/value pairs to the server as AddErrorRectification and shows the server's reply.
Option Explicit On

Imports System
Imports Utilities.ContractBase
Imports CommonDialog
Imports Constants

Public Class frmErrorRectification

    ''' <summary>
    ''' Raw tick size of the loaded contract, 0 when none was found; the price key handler divides
    ''' it by 100 to get its step.
    ''' </summary>
    Dim mdblTickSize As Double
    ''' <summary>
    ''' Board lot of the loaded contract, 0 when none was found; the quantity key handler uses it as
    ''' its step.
    ''' </summary>
    Dim mdblBoardLotQuantity As Double
    ''' <summary>
    ''' Symbol of the loaded contract. The key handlers and submit compare it, ignoring case, with
    ''' the series text, so editing the series code turns off stepping and leaves out the contract
    ''' ids.
    ''' </summary>
    Dim mstrSeriesCode As String
    ''' <summary>The contract selected in the market watch when the form opened (Nothing when none).</summary>
    Dim mobjContract As Utilities.ContractBase

    ''' <summary>
    ''' InitializeComponent must run first, because the custom setup fills controls that it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    Private Sub InitializeComponentCustom()

        ctlBuyClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails
        ctlSellClientBackOffice.LoginDetails = gobjBusinessLogic.LoginDetails
        FillClientTypes(cboBuyClientType)
        FillClientTypes(cboSellClientType)

        txtPrice.Text = "0.0"
        txtQuantity.Text = "0"

    End Sub

    ''' <summary>
    ''' Both sides get the same three types in the same order. Index 0 makes Own the default, and
    ''' the type-change handlers answer Own by putting BROKER_ID in the back-office control.
    ''' </summary>
    Private Shared Sub FillClientTypes(ByRef pcboClientType As GUI.cmpCombobox)

        pcboClientType.Items.Clear()
        pcboClientType.Items.Add(General.OWN)
        pcboClientType.Items.Add(General.INSTITUTION)
        pcboClientType.Items.Add(General.CLIENT)
        pcboClientType.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The contract is the one selected in the market watch, on its exchange and in its segment.
    ''' Without one, tick and lot stay 0, so arrow keys do nothing.
    ''' </summary>
    Private Sub frmErrorRectification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objTick As Utilities.ContractBase = Nothing

        ' The series code starts as the market-watch symbol even when no contract is found. The
        ' stored symbol stays empty in that case, so stepping stays off.
        txtSeriesCode.Text = gstrFNOSymbol
        mdblTickSize = 0
        mdblBoardLotQuantity = 0
        mstrSeriesCode = ""

        ' The lookup runs only for a known exchange and a segment above equity. The exchange name
        ' is mapped to its numeric id, and the contract is fetched by that id, the token and the
        ' segment.
        If Not gstrFNOExchange Is Nothing AndAlso gintCurrentSegment > CInt(General.SELRANEX_EQUITY_VALUE) Then
            ' TryCast gives Nothing when the script found is not a ContractBase, which leads to
            ' the not-found message.
            objTick = TryCast(gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(gobjBusinessLogic.EMS.GetExchangeId(gstrFNOExchange)), glngFNOToken, gintCurrentSegment), Utilities.ContractBase)
        End If
        mobjContract = objTick

        If Not objTick Is Nothing Then
            txtSeriesCode.Text = objTick.Symbol
            mstrSeriesCode = objTick.Symbol
            mdblTickSize = objTick.TickSize
            mdblBoardLotQuantity = objTick.BoardLotQuantity
        Else
            MyMessage.Show("Contract not Found in LDB", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
        End If

        txtQuantity.Focus()

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        Dim objClient As RecordSplitter.RecordHelper
        Dim strPairs(12), strValues(12), strData As String

        strData = ""

        Try

            ' When validation fails, the form stays open with focus on the first empty field, and
            ' nothing is sent.
            If ValidateDetails() = False Then
                Exit Sub
            End If

            ' Slots 0 to 6 carry series, price, quantity, buy type, buy id, sell type and sell id
            ' in that order, under the order requests' names (the sell side's with a 2 after them,
            ' as a second leg's); 7 to 10 the exchange, market, masters id and exchange token of
            ' the contract the form opened on, as an order sends them, while the series code is
            ' still its symbol.
            strPairs(0) = OrderBean.f_Symbol : strValues(0) = txtSeriesCode.Text.Trim
            strPairs(1) = OrderBean.f_Price : strValues(1) = txtPrice.Text.Trim
            strPairs(2) = OrderBean.f_Volume : strValues(2) = txtQuantity.Text.Trim
            strPairs(3) = OrderBean.f_IntuitionalClient : strValues(3) = cboBuyClientType.Text.Trim
            strPairs(4) = UserBean.f_BackOfficeId : strValues(4) = ctlBuyClientBackOffice.SubUserBackOfficeId
            strPairs(5) = OrderBean.f_IntuitionalClient & "2" : strValues(5) = cboSellClientType.Text.Trim
            strPairs(6) = UserBean.f_BackOfficeId & "2" : strValues(6) = ctlSellClientBackOffice.SubUserBackOfficeId
            If mobjContract IsNot Nothing AndAlso mstrSeriesCode.ToUpper = txtSeriesCode.Text.Trim.ToUpper Then
                strPairs(7) = OrderBean.f_Destination : strValues(7) = CStr(mobjContract.ExchangeId)
                strPairs(8) = OrderBean.f_Market : strValues(8) = CStr(mobjContract.MarketId)
                strPairs(9) = OrderBean.f_Token : strValues(9) = CStr(mobjContract.Id)
                strPairs(10) = OrderBean.f_NseToken : strValues(10) = CStr(mobjContract.Token)
            End If

            ' Any exception while building or sending the request is swallowed, so the reply below
            ' is parsed from whatever strData holds at that point.
            strData = modMDI.GetDataFromServer("AddErrorRectification", strPairs, strValues, False, Nothing, False, "")

        Catch ex As Exception

        End Try

        objClient = New RecordSplitter.RecordHelper(strData)

        ' The reply's first record holds a status in field 0 and a message in field 1. A nonzero
        ' status shows the message as an error; zero shows it as information.
        If CDbl(objClient.getField(0, 0)) <> 0 Then
            MyMessage.Show(objClient.getField(0, 1).ToString, gstrMyTitle, Me.MyText, CustomDialogIcons.Error)
        Else
            MyMessage.Show(objClient.getField(0, 1).ToString, gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' Checks only that each input is non-empty, in screen order; numbers are not parsed here. The
    ''' first empty input gets a message and focus, and the inputs after it are not checked.
    ''' </summary>
    Function ValidateDetails() As Boolean

        If txtSeriesCode.Text.Trim = "" Then
            MyMessage.Show("Please Enter a Series Code", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            txtSeriesCode.Focus()
            Return False
        End If
        If txtPrice.Text.Trim = "" Then
            MyMessage.Show("Please Enter Price", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            txtPrice.Focus()
            Return False
        End If
        If txtQuantity.Text.Trim = "" Then
            MyMessage.Show("Please Enter Quantity", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            txtQuantity.Focus()
            Return False
        End If

        If cboBuyClientType.Text.Trim = "" Then
            MyMessage.Show("Please  Select Buy Client Type", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            cboBuyClientType.Focus()
            Return False
        End If

        If ctlBuyClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            MyMessage.Show("Please  Select Buy Client id", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            ctlBuyClientBackOffice.Focus()
            Return False
        End If

        If cboSellClientType.Text.Trim = "" Then
            MyMessage.Show("Please  Select Sell Client Type", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            cboSellClientType.Focus()
            Return False
        End If

        If ctlSellClientBackOffice.SubUserBackOfficeId.Trim = "" Then
            MyMessage.Show("Please  Select Sell Client id", gstrMyTitle, Me.MyText, CustomDialogIcons.Information)
            ctlSellClientBackOffice.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown

        Try

            Dim dblTickSize As Double = 0

            If mdblTickSize = 0 Then Exit Sub

            dblTickSize = 0

            ' The step is the tick size over 100, and it applies only while the series text still
            ' matches the loaded symbol. For example, tick 5 gives 0.05, so Down turns 10.00 into
            ' 9.95 and Up turns it into 10.05.
            If mstrSeriesCode.ToUpper = txtSeriesCode.Text.Trim.ToUpper Then
                dblTickSize = Double.Parse(mdblTickSize.ToString) / 100
            End If

            If dblTickSize > 0 Then

                ' Text that is not a number makes Convert throw, and the empty Catch leaves the
                ' price as it was.
                If e.KeyCode = Keys.Down Then
                    ' A price of exactly one tick is left as is. A smaller price goes negative and
                    ' is clamped to 0, for example 0.0 Down gives -0.05 and then 0.
                    If Convert.ToDouble(txtPrice.Text) <> dblTickSize Then
                        txtPrice.Text = Convert.ToDouble(txtPrice.Text) - dblTickSize
                    End If
                    If Convert.ToDouble(txtPrice.Text) < 0 Then txtPrice.Text = "0"
                Else
                    If e.KeyCode = Keys.Up Then
                        txtPrice.Text = Convert.ToDouble(txtPrice.Text) + dblTickSize
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown

        Try

            Dim lngLotSize As Long = 0

            If mdblBoardLotQuantity = 0 Then Exit Sub
            lngLotSize = 0
            ' Unlike the price handler, a mismatched series sets the step to 0 but the keys are
            ' still handled, so the value does not change.
            If mstrSeriesCode.Trim.ToUpper = txtSeriesCode.Text.Trim.ToUpper Then
                lngLotSize = CLng(mdblBoardLotQuantity)
            End If

            If e.KeyCode = Keys.Down Then
                ' With a lot of 50: Down turns 100 into 50, leaves 50 as 50, and turns 0 into -50,
                ' which is reset to one lot (50) rather than 0. Up adds 50.
                If Convert.ToInt16(txtQuantity.Text.Trim()) <> lngLotSize Then
                    txtQuantity.Text = Convert.ToInt16(txtQuantity.Text.Trim()) - lngLotSize
                End If
                If Convert.ToInt16(txtQuantity.Text) < 0 Then txtQuantity.Text = CStr(lngLotSize)
            Else
                If e.KeyCode = Keys.Up Then
                    ' The text is read as Int16, so once it passes 32767 the next key throws an
                    ' overflow. The empty Catch swallows it and the quantity stops changing.
                    txtQuantity.Text = Convert.ToInt16(txtQuantity.Text.Trim()) + lngLotSize
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboBuyClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBuyClientType.SelectedIndexChanged

        ' Own fills the back-office id with BROKER_ID. Any other type enables the control and
        ' resets its display so a client can be picked.
        If cboBuyClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            ctlBuyClientBackOffice.SetTxtBackOfficeId = BROKER_ID
        Else
            ctlBuyClientBackOffice.Enabled = True
            ctlBuyClientBackOffice.ResetControlDisplay = True
        End If

    End Sub

    Private Sub cboSellClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSellClientType.SelectedIndexChanged

        ' Applies the same rule as the buy side, for the sell leg.
        If cboSellClientType.Text.Trim.ToUpper = General.OWN.ToUpper Then
            ctlSellClientBackOffice.SetTxtBackOfficeId = BROKER_ID
        Else
            ctlSellClientBackOffice.Enabled = True
            ctlSellClientBackOffice.ResetControlDisplay = True
        End If

    End Sub

End Class
