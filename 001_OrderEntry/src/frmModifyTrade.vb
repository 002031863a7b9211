' Lets a user change the back-office id of one trade or of a batch of trades, and sends the new
' value to the server. A caller first calls EditTrade or EditMultipleTrades. Both put the trade id
' text in lblTrId and set mlngNoOfTrades. btnSave_Click later reads these two values to build the
' request and to decide whether to ask for confirmation. EditTrade reads the current trade either
' from the local database or from the server, fills the read-only labels and pre-fills the
' editable boxes. The batch path shows only the trade count.
Imports LDB
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Imports Constants

Partial Public Class frmModifyTrade
    Inherits GUI.cmpForm

#Region " Global Variables "

    ''' <summary>
    ''' Slot numbers into the parallel name and value arrays that are passed to GetDataFromServer:
    ''' slot 0 holds the trade id, slot 1 the back-office id and slot 2 the participant code.
    ''' </summary>
    Public Enum ModifyTrade
        TRADEID = 0
        BACKOFFICEID = 1
        PARTICIPANTCODE = 2
    End Enum

    ''' <summary>
    ''' Set to 1 by EditTrade and to the caller's count by EditMultipleTrades. In btnSave_Click, a
    ''' value above 1 brings up a Yes/No confirmation before the request is sent.
    ''' </summary>
    Private mlngNoOfTrades As Long

    ''' <summary>
    ''' Set only by the Boolean constructor, so it stays False when the parameterless constructor is
    ''' used. It decides whether a successful save shows a confirmation message.
    ''' </summary>
    Dim mblnIsOpenFromTrades As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub New(ByVal pblnIsOpenFromTrade As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mblnIsOpenFromTrades = pblnIsOpenFromTrade
        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " General Procedures and Functions "

    ''' <summary>
    ''' Returns an empty string on success. Otherwise it returns the error text, either from an
    ''' exception or from field 1 of the reply's first record, so the caller can tell whether the
    ''' form is ready to show.
    ''' </summary>
    Public Function EditTrade(ByVal plngTradeId As Long) As String
        Dim strDataReceived As String = ""
        Dim strArr() As String = New String(3) {}
        Dim strValuesArr() As String = New String(3) {}
        Dim objExchangeRecHelper As RecordHelper
        Dim strErrorDescription As String
        Dim lblTradeNo As String
        Dim lblSymbolDisplay As String
        Dim lblInstNameDisplay As String
        Dim lblExpiryDateDisplay As String
        Dim lblStrikePriceDisplay As String
        Dim lblOptTypeDisplay As String
        Dim lblTradeTimeDisplay As String
        Dim lblPriceDisplay As String
        Dim lblQtyDisplay As String
        Dim lblExchvalue As String
        Dim lblTrId As String
        Dim lblBackOfficeIdValue As String
        Dim lblCurrentParticipantCode As String
        Dim blnLocal As Boolean = False

        ' Only slot 0 is filled for the pre-edit request. The Long trade id is implicitly
        ' converted to its string form.
        strArr(ModifyTrade.TRADEID) = "tradeid"
        strValuesArr(ModifyTrade.TRADEID) = plngTradeId

        Me.Cursor = Cursors.WaitCursor
        Me.lblInfo.Text = "Single Trade Modification"
        ' Single-trade layout: the detail panel is shown, Panel2 moves down below it and the form
        ' grows to fit both.
        mlngNoOfTrades = 1
        Me.Panel1.Visible = True
        Me.Panel2.Location = New Point(0, 112)
        Me.Size = New Size(872, 250)

        Try
            ' Takes the local-database path when FetchFromLocalDatabase returns True for this
            ' user, and otherwise asks the server for the same pre-edit record.
            If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) = True Then

                Dim objTrade As New LDB.Trade
                ' Holds the lock on the shared transaction connection while it opens the table and
                ' runs the query, so no other user of that connection runs in between.
                SyncLock gobjTransactionConn
                    LDB.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                    strDataReceived = objTrade.GetPreEditTradeUsingTradeId(gobjTransactionConn, plngTradeId)
                End SyncLock
                ' Remembers the source of the record, because local and server records name the
                ' exchange field differently.
                blnLocal = True
            Else
                strDataReceived = GetDataFromServer(Constants.TradeBean.SERVLET_NAME_PRE_EDIT_TRADE, strArr, strValuesArr, False, Nothing, False, "")
            End If

        Catch ex As Exception
            ' A failure while fetching is logged and returned as text without showing a dialog.
            ' The caller decides what to do with it.
            Logger.WriteLog(ex.Message)
            Me.Cursor = Cursors.Default
            Return ex.Message
        End Try
        objExchangeRecHelper = New RecordHelper(strDataReceived)


        Try
            ' Field 0 of the first record is the status. If it equals the success flag, the data
            ' fields can be read by name from ROW_DATA_START. Otherwise field 1 holds the error
            ' description.
            If objExchangeRecHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                lblTrId = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Id)

                If blnLocal Then
                    ' A local record carries the exchange in f_Exchange.
                    lblExchvalue = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Exchange) ''lblExchvalue  
                Else
                    ' A server record carries it in f_Source.
                    lblExchvalue = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Source) ''lblExchvalue  
                End If

                lblSymbolDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Symbol) ''lblSymbolDisplay
                lblInstNameDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_InstrumentType) ''lblInstNameDisplay
                lblExpiryDateDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ExpiryDate) ''lblExpiryDateDisplay
                lblStrikePriceDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_StrikePrice) ''lblStrikePriceDisplay
                lblOptTypeDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_OptionType) ''lblOptTypeDisplay
                lblTradeTimeDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_TradeTime) ''lblTradeTimeDisplay
                lblPriceDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Price) ''lblPriceDisplay
                lblQtyDisplay = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Volume) ''lblQtyDisplay
                lblTradeNo = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_Number) ''lblTradeNoDisplay
                lblBackOfficeIdValue = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_BackOfficeId) ''lblBackOfficeIdValue
                lblCurrentParticipantCode = objExchangeRecHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.TradeBean.f_ParticipantCode) ''lblparticipantvalue

                Me.lblTrId.Text = lblTrId
                Me.lblExchvalue.Text = lblExchvalue
                Me.lblInstNameDisplay.Text = lblInstNameDisplay
                Me.lblSymbolDisplay.Text = lblSymbolDisplay
                Me.lblExpiryDateDisplay.Text = lblExpiryDateDisplay
                Me.lblStrikePriceDisplay.Text = lblStrikePriceDisplay
                Me.lblOptTypeDisplay.Text = lblOptTypeDisplay
                Me.lblTradeTimeDisplay.Text = lblTradeTimeDisplay
                Me.lblPriceDisplay.Text = lblPriceDisplay
                Me.lblQtyDisplay.Text = lblQtyDisplay
                Me.lblTradeNoDisplay.Text = lblTradeNo
                Me.lblBackOfficeIdValue.Text = lblBackOfficeIdValue
                Me.lblparticipantvalue.Text = lblCurrentParticipantCode
                ' Mono sizes a bordered label to its text alone and then draws no line the label can't
                ' hold whole, so each value label is made as large as its text and its border.
                For Each lobjLabel As Label In Panel1.Controls.OfType(Of Label)().Where(Function(l) l.BorderStyle <> BorderStyle.None)
                    lobjLabel.AutoSize = False
                    lobjLabel.Size = TextRenderer.MeasureText(lobjLabel.Text, lobjLabel.Font) + New Size(4, 4)
                Next

                ' The editable boxes start with the current values, so saving without typing
                ' anything resends the existing back-office id and participant code.
                Me.txtBackOfficeId.Text = lblBackOfficeIdValue
                Me.txtParticipantCode.Text = lblCurrentParticipantCode
            Else
                strErrorDescription = objExchangeRecHelper.getField(0, 1).ToString
                Return strErrorDescription
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Return ex.Message
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Takes the ids as one ready-made string and stores it unchanged in lblTrId, where
    ''' btnSave_Click sends it as the tradeid value. Nothing is fetched from the server. The detail
    ''' panel is hidden and the form shrinks so that only the count and the edit boxes remain.
    ''' </summary>
    Public Sub EditMultipleTrades(ByVal pstrTradeIds As String, ByVal plngCount As Long)
        Me.lblTrId.Text = pstrTradeIds
        Me.lblInfo.Text = "Number of trades being modified : " & plngCount
        mlngNoOfTrades = plngCount
        Me.Panel1.Visible = False
        Me.Panel2.Location = New Point(0, 19)
        Me.Size = New Size(570, 130)
    End Sub

#End Region

#Region " Control Events "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the input, asks for confirmation on batches, and sends the edit request. It then
    ''' closes the form on success or shows the server's error and keeps the form open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim objExchangeRecHelper As RecordHelper
        Dim strArr() As String = New String(5) {}
        Dim strMessage As String
        Dim strValuesArr() As String = New String(5) {}

        ' The back-office id must not be empty after trimming. The participant code is sent even
        ' when it is empty.
        If Me.txtBackOfficeId.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the new Backoffice Id", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Me.txtBackOfficeId.Focus()
            Exit Sub
        End If
        If mlngNoOfTrades > 1 Then
            ' Answering No cancels the save before any request is built.
            If MyMessage.Show("Modifying " & mlngNoOfTrades & " trades. Are you sure?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.No Then Exit Sub
        End If
        Try
            strArr(ModifyTrade.TRADEID) = "tradeid"
            strValuesArr(ModifyTrade.TRADEID) = Me.lblTrId.Text.Trim
            strArr(ModifyTrade.BACKOFFICEID) = Constants.TradeBean.f_BackOfficeId
            strValuesArr(ModifyTrade.BACKOFFICEID) = Me.txtBackOfficeId.Text.Trim
            strArr(ModifyTrade.PARTICIPANTCODE) = Constants.TradeBean.f_ParticipantCode
            strValuesArr(ModifyTrade.PARTICIPANTCODE) = Me.txtParticipantCode.Text.Trim


            Me.Cursor = Cursors.WaitCursor
            strMessage = GetDataFromServer(Constants.TradeBean.SERVLET_NAME_EDIT_TRADE, strArr, strValuesArr, False, Nothing, False, "")

            objExchangeRecHelper = New RecordHelper(strMessage)
            ' A numeric status above 0 means an error, and field 1 carries its message. For
            ' example, a status of 0 counts as success. A status that is not numeric makes CInt
            ' throw, which lands in the Catch below.
            If CInt(objExchangeRecHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objExchangeRecHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Exit Sub
            Else
                ' Only forms built with the Boolean constructor and True confirm a success.
                ' Otherwise the form just closes.
                If mblnIsOpenFromTrades = True Then
                    MyMessage.Show("Record modified Successfully", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
            End If

            ' Reached only when the server accepted the change; an error reply leaves the form
            ' open for another try.
            Clear_TextFields()
            Me.Close()
            Me.Cursor = Cursors.Default
        Catch objExp As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(objExp.Message, Me.Text, CStr(0))
        End Try

    End Sub

    ''' <summary>
    ''' Empties every detail label and both edit boxes. lblTrId is left as it is.
    ''' </summary>
    Public Sub Clear_TextFields()
        Me.lblExchvalue.Text = ""
        Me.lblInstNameDisplay.Text = ""
        Me.lblSymbolDisplay.Text = ""
        Me.lblExpiryDateDisplay.Text = ""
        Me.lblStrikePriceDisplay.Text = ""
        Me.lblOptTypeDisplay.Text = ""
        Me.lblTradeTimeDisplay.Text = ""
        Me.lblPriceDisplay.Text = ""
        Me.lblQtyDisplay.Text = ""
        Me.lblTradeNoDisplay.Text = ""
        Me.lblBackOfficeIdValue.Text = ""
        Me.lblparticipantvalue.Text = ""
        Me.txtBackOfficeId.Text = ""
        Me.txtParticipantCode.Text = ""

    End Sub

    Private Sub frmModifyTrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The participant code box cannot be edited. Its text comes only from EditTrade's pre-fill
        ' and stays empty for a batch, yet it is always sent on save.
        Me.txtParticipantCode.Enabled = False
    End Sub

#End Region

End Class
