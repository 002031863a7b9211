''' <summary>
''' Keeps the latest trade messages in a queue shared by every instance and rebuilds the status
''' strip from it on each new trade.
''' </summary>
Public Class TradeTickerController
    'Collection to contain Tickers Messages
    Private Shared mobjTradeTickerQueue As New Queue
    Private mobjTickerMessagesList As ArrayList = New ArrayList

    'Class object for getting trade messages
    Private mobjTradeInfo As New TradeInfoRetriever
    Private mobjSbar As System.Windows.Forms.StatusStrip

    Public Sub New(ByRef pobjSbar As System.Windows.Forms.StatusStrip)
        mobjSbar = pobjSbar
        ' A session's ticker starts empty: the shared queue drops the trades of the last session's user.
        mobjTradeTickerQueue.Clear()
    End Sub


    ''' <summary>
    ''' A message that yields no trade data leaves the queue and strip unchanged. Errors are logged,
    ''' not thrown.
    ''' </summary>
    Public Sub SetMessageOnTicker(ByVal pstrTradeMessage As String)
        'Variable Declaration
        Dim mobjTickerData As New TradeTickerData
        Dim strBuffString As New Text.StringBuilder
        Dim objTradeTickerDataEnum As IEnumerator
        Dim mobjPanel As System.Windows.Forms.ToolStripStatusLabel

        Dim i As Long

        Try
            'This variable contains the trade details like symbol, Series, Quantity, Price etc.
            'It is used for storing the data that is to be displayed on the ticker
            mobjTickerData = mobjTradeInfo.GetCurrentTradeInfo(modMDI.gobjTransactionConn, _
                                        modMDI.gobjUtilityLoginDetails.UserId, pstrTradeMessage, i, Nothing)
            'Gets the current trade info stores it into a string
            If mobjTickerData IsNot Nothing Then
                strBuffString.Append(mobjTickerData.Symbol)
                strBuffString.Append(" ")
                strBuffString.Append(mobjTickerData.Series)
                strBuffString.Append(" ")
                strBuffString.Append(mobjTickerData.Quantity)
                strBuffString.Append(" @ ")
                strBuffString.Append(mobjTickerData.Price)

                mobjTickerData.TradeTickerMsg = strBuffString.ToString()

                'Sets the color according to the buy sell
                If mobjTickerData.BuySell = Constants.General.BUY_VALUE Then
                    mobjTickerData.MsgColor = TradeTickerSettings.BuyColor
                ElseIf mobjTickerData.BuySell = Constants.General.SELL_VALUE Then
                    mobjTickerData.MsgColor = TradeTickerSettings.SellColor
                End If

                mobjTradeTickerQueue.Enqueue(mobjTickerData)

                'If the Number of Messages Entered by the User is Less than
                'No of Messages Added Till Now

                While mobjTradeTickerQueue.Count > CInt(TradeTickerSettings.NoOfPanels)
                    ' Oldest messages go first; with NoOfPanels "3" and four queued, one is
                    ' dropped.
                    mobjTradeTickerQueue.Dequeue()
                End While

                ' Every item on the strip is replaced by one sunken, auto-sized label per queued
                ' message.
                mobjSbar.Items.Clear()

                'a temporary array list to copy trade ticker to show the items in the panels
                'Copies the Ticker Collection to the list
                mobjTickerMessagesList.Clear()
                mobjTickerMessagesList.AddRange(mobjTradeTickerQueue)

                objTradeTickerDataEnum = mobjTickerMessagesList.GetEnumerator

                'Adds the items to the Collection
                While objTradeTickerDataEnum.MoveNext()
                    'Creates New Panel
                    mobjPanel = New System.Windows.Forms.ToolStripStatusLabel

                    'Sets the Panel Properties
                    mobjPanel.AutoSize = True
                    mobjPanel.BorderStyle = Border3DStyle.Sunken
                    ' The panel shows the trade's text in its side's colour.
                    mobjPanel.Text = CType(objTradeTickerDataEnum.Current, TradeTickerData).TradeTickerMsg
                    If Not String.IsNullOrEmpty(CType(objTradeTickerDataEnum.Current, TradeTickerData).MsgColor) Then mobjPanel.ForeColor = Color.FromArgb(CInt(CType(objTradeTickerDataEnum.Current, TradeTickerData).MsgColor))

                    mobjSbar.Items.Add(mobjPanel)
                End While

            End If
            objTradeTickerDataEnum = Nothing
            mobjTickerData = Nothing
            strBuffString = Nothing
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetMessageOnTicker:" & ex.Message)
        End Try
    End Sub

    Public Sub DrawMessagesOnSbPanel(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusStrip)

    End Sub
End Class
