' Loads the "Sensex" market watch indices from the server, subscribes to each one over the socket
' and resends those subscriptions. It also builds layered chart areas that give a series its own Y
' axis, styles chart titles, probes font styles, and restarts the direct broadcast process after
' rewriting its multicast settings. InitializeSensexLogIndicesCollection finds the watch ID,
' requests its contents and passes a successful response to LoadIndicesCollection. That method
' fills the module-level index dictionaries, writes one log header file per symbol and sends
' OPENMBP requests. ReSendOpenMBPForSensexIndices replays the keys in those dictionaries, so it
' has nothing to send until a load has filled them. CheckAndStartDirectBcastProcess kills the old
' process, then calls SaveMulticastSettings, then starts the new process, so the new process reads
' the updated config.
Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports System.Configuration
Imports System.Reflection
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports System.Xml
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Microsoft.VisualBasic.PowerPacks
Imports Infrastructure

Imports GUI.MDIFinalVersion
Imports InheritedList.ListenerData
Imports InheritedList.ListenerEvent
Imports HTTPRequestHelper.HTTPHelper
Imports System.Net
Imports ElreLio.ReportFormulas
Imports GUI_SocketController.SocketControllerBroadcast
Imports Utilities.UtilitiesNotifications

Partial Module modMDI

    ''' <summary>
    ''' Gives the series an extra Y axis by stacking two chart areas on the geometry of area. One
    ''' area hosts the real series with its axis markings hidden; a transparent cover area shows
    ''' only a titled Y axis. For a series named "Nifty", the areas are "ChartArea_Nifty" and
    ''' "AxisY_ChartArea_Nifty", and the hidden series is "Nifty_Copy".
    ''' </summary>
    Public Sub CreateYAxis(ByVal chart As Chart, ByVal area As ChartArea, ByVal series As Series, ByVal axisOffset As Single, ByVal labelsSize As Single, ByVal pstrAxisTital As String)
        'First, we add a new chartArea for this series.
        Dim areaCurrent As ChartArea = chart.ChartAreas.Add("ChartArea_" & series.Name)
        ' The 3D settings come from shared module fields and are repeated on the cover area, so
        ' both areas project the same way and their axes line up.
        areaCurrent.Area3DStyle.Enable3D = _is3DEnable
        areaCurrent.BackColor = Color.Transparent
        areaCurrent.BorderColor = Color.Transparent
        areaCurrent.Area3DStyle.Inclination = _intInclination
        areaCurrent.Area3DStyle.IsClustered = _isClustered
        areaCurrent.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        areaCurrent.Area3DStyle.Perspective = _intPerspective
        areaCurrent.Area3DStyle.Rotation = _intRotation
        areaCurrent.Area3DStyle.WallWidth = _intWallWidth

        areaCurrent.AxisX.LabelStyle.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
        areaCurrent.AxisX.LabelStyle.Format = "dd MMM"
        areaCurrent.AxisX.LineColor = Color.FromArgb(64, 64, 64, 64)
        areaCurrent.AxisX.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        areaCurrent.AxisY.LabelStyle.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
        areaCurrent.AxisY.LineColor = Color.FromArgb(64, 64, 64, 64)
        areaCurrent.AxisY.MajorGrid.LineColor = Color.FromArgb(64, 64, 64, 64)

        areaCurrent.BackColor = Color.FromArgb(64, 165, 191, 228)
        areaCurrent.BackGradientStyle = GradientStyle.TopBottom
        areaCurrent.BackSecondaryColor = Color.Transparent
        areaCurrent.BorderColor = Color.FromArgb(64, 64, 64, 64)
        areaCurrent.ShadowColor = Color.Transparent
        ' Only the data area gets the doubled point depth; the cover area keeps the default depth.
        areaCurrent.Area3DStyle.PointDepth = _intPointDepth * 2
        areaCurrent.Area3DStyle.PointGapDepth = _intPointGapDepth

        'In this way, the new chart area's position  
        'and inner plot position are synchronized with 
        'those of the area parameter.
        areaCurrent.Position.FromRectangleF(area.Position.ToRectangleF)
        ' The copied position and inner plot rectangle make this area overlay area exactly, so the
        ' series is drawn in the same place as the series in area.
        areaCurrent.InnerPlotPosition.FromRectangleF(area.InnerPlotPosition.ToRectangleF)

        'We remove all axis markings, grids and labels. Only the axis line 
        'should appear to be present.
        areaCurrent.AxisX.MajorGrid.Enabled = False
        areaCurrent.AxisX.MajorTickMark.Enabled = False
        areaCurrent.AxisX.LabelStyle.Enabled = False

        areaCurrent.AxisY.MajorGrid.Enabled = False
        areaCurrent.AxisY.MajorTickMark.Enabled = False
        areaCurrent.AxisY.LabelStyle.Enabled = False
        areaCurrent.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero
        ' Must run before the cover area is named, because that name is built from
        ' series.ChartArea, which becomes "ChartArea_" plus the series name here.
        series.ChartArea = areaCurrent.Name

        'We cover up the series' data points by making them labels. 
        Dim areaCurrentCover As ChartArea = chart.ChartAreas.Add("AxisY_" & series.ChartArea)
        areaCurrentCover.AxisY.Title = pstrAxisTital
        areaCurrentCover.AxisY.TitleFont = New Font("Verdana", 12, FontStyle.Bold)
        areaCurrentCover.BackColor = Color.Transparent
        areaCurrentCover.BorderColor = Color.Transparent
        ' The cover area copies the new data area's geometry, which equals area's, so the axis
        ' shifts below start from the same rectangle.
        areaCurrentCover.Position.FromRectangleF(chart.ChartAreas(series.ChartArea).Position.ToRectangleF)
        areaCurrentCover.InnerPlotPosition.FromRectangleF(chart.ChartAreas(series.ChartArea).InnerPlotPosition.ToRectangleF)
        areaCurrentCover.Area3DStyle.Enable3D = _is3DEnable
        areaCurrentCover.Area3DStyle.Inclination = _intInclination
        areaCurrentCover.Area3DStyle.IsClustered = _isClustered
        areaCurrentCover.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        areaCurrentCover.Area3DStyle.Perspective = _intPerspective
        areaCurrentCover.Area3DStyle.Rotation = _intRotation
        Dim DPCurrent As DataPoint
        Dim seriesCurrent As Series = chart.Series.Add(series.Name & "_Copy")
        seriesCurrent.ChartType = series.ChartType
        ' The copy takes only the X value and the first Y value of each point; the cover area's Y
        ' axis scales itself from these values, so its labels match the real data.
        For Each DPCurrent In series.Points
            seriesCurrent.Points.AddXY(DPCurrent.XValue, DPCurrent.YValues(0))
        Next
        seriesCurrent.IsVisibleInLegend = False
        ' Transparent points and border plus legend hiding leave only the cover area's Y axis
        ' visible.
        seriesCurrent.Color = Color.Transparent
        seriesCurrent.BorderColor = Color.Transparent
        seriesCurrent.ChartArea = areaCurrentCover.Name
        areaCurrentCover.AxisX.LineWidth = 0
        areaCurrentCover.AxisX.MajorGrid.Enabled = False
        areaCurrentCover.AxisX.MinorGrid.Enabled = False
        areaCurrentCover.AxisX.MajorTickMark.Enabled = False
        areaCurrentCover.AxisX.LabelStyle.Enabled = False
        areaCurrentCover.AxisY.MajorGrid.Enabled = False
        areaCurrentCover.AxisY.MinorGrid.Enabled = False
        areaCurrentCover.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero
        ' Moving the cover area left by axisOffset (in chart-percentage units) puts its Y axis
        ' beside the existing one, and widening the inner plot offset by labelsSize leaves room
        ' for its labels.
        areaCurrentCover.Position.X -= axisOffset
        areaCurrentCover.InnerPlotPosition.X += labelsSize
    End Sub

    ''' <summary>
    ''' Styles only the first title in the chart's Titles collection, so the chart must already have
    ''' one. Otherwise indexing throws, and the error appears in a message box rather than in the
    ''' log.
    ''' </summary>
    Public Sub ShowChartTital(ByRef pcrtChart As Chart, ByVal pstrChartTital As String)
        Try
            pcrtChart.Titles(0).Text = pstrChartTital
            pcrtChart.Titles(0).Font = New Font("Verdana", 12, FontStyle.Regular)
            pcrtChart.Titles(0).ForeColor = Color.Blue
            pcrtChart.Titles(0).BorderColor = Color.FromArgb(220, 26, 59, 105)
            pcrtChart.Titles(0).BackColor = Color.FromArgb(220, 211, 223, 240)
            pcrtChart.Titles(0).Alignment = ContentAlignment.BottomRight
            pcrtChart.Titles(0).ToolTip = "Title"
            ' This second assignment replaces the BottomRight alignment set above, so the title
            ' ends up top-centre.
            pcrtChart.Titles(0).Alignment = ContentAlignment.TopCenter
        Catch ex As Exception
            MsgBox("Error In Display ChartTital : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the market watch named Sensex, asks the server for its contents and passes a
    ''' successful response to LoadIndicesCollection. Any exception is logged and the dictionaries
    ''' keep whatever they already held.
    ''' </summary>
    Public Sub InitializeSensexLogIndicesCollection()
        Try
            Dim strMWID As String = String.Empty
            ' Without the index market watch list there is no watch ID to send, so nothing is
            ' loaded.
            If gobjIndexMarketWatchColl Is Nothing Then Exit Sub
            For Each objMarketWatch As LDB.LocalMarketWatch.MarketWatch In gobjIndexMarketWatchColl
                ' The match trims the name and ignores case, and only the first watch named Sensex
                ' is used.
                If objMarketWatch.Name.Trim.ToUpper = "Sensex".ToUpper Then
                    strMWID = CStr(objMarketWatch.Id)
                    Exit For
                End If
            Next
            If String.IsNullOrEmpty(strMWID) Then
                Exit Sub
            End If
            ' The dictionaries are created only when missing, so entries from an earlier load
            ' survive. LoadIndicesCollection then skips NSE keys that were already subscribed.
            If gdctcollNSEIndices Is Nothing Then
                gdctcollNSEIndices = New Dictionary(Of String, String)
            End If
            If gdctcollZALVITROIndices Is Nothing Then
                gdctcollZALVITROIndices = New Dictionary(Of String, String)
            End If
            Dim alstValues As New ArrayList
            Dim alstKeys As New ArrayList
            'ADD MARKET WATCH USE ID TO THE REQUEST
            alstKeys.Add("marketwatchusid")
            ' Keys and values are kept as parallel lists, so each Add to alstKeys must be paired
            ' with an Add to alstValues in the same order.
            alstValues.Add(gobjUtilityLoginDetails.UserLoginId)

            'ADD MARKET WATCH ID TO THE REQUEST
            alstKeys.Add("MWID")
            alstValues.Add(strMWID)

            ' The mode pair is added only for HTTP connections; socket connections send the
            ' request without it.
            If gblnConnectOnHTTP Then
                alstKeys.Add(MODE_STRING)
                alstValues.Add(PROXY_STRING)
            End If
            alstKeys.Add(gobjUtilityConnParameters.LoginKeyName)
            alstValues.Add(gobjUtilityConnParameters.LoginKeyValue)
            alstKeys.Add(gobjUtilityConnParameters.ThickClientParameter)
            alstValues.Add(gobjUtilityConnParameters.ThickClientValue)
            Dim strResponse As String = GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, CType(alstKeys.ToArray(GetType(String)), String()), CType(alstValues.ToArray(GetType(String)), String()), False, Nothing, False, "")
            Dim pobjRecordHelper As New RecordHelper(strResponse)
            ' Field 0 of record 0 carries the status; on failure, field 1 of that record is
            ' appended to the log text.
            If pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                LoadIndicesCollection(pobjRecordHelper)
            Else
                Logger.WriteLog("Error while loading IndicesCollection." & pobjRecordHelper.getField(0, 1))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading SensexLogIndicesCollection." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the response by record index and fills four dictionaries keyed by the ZALVITRO key
    ''' "token^col2^col3" and its NSE counterpart "NSEId^NSE exchange^equity segment". It also
    ''' writes a header-only log file per symbol and sends OPENMBP subscriptions. Any exception ends
    ''' the whole pass, leaving the records already processed in place.
    ''' </summary>
    Private Sub LoadIndicesCollection(ByVal pobjRecordHelper As RecordHelper)
        Dim i As Short
        Dim intCnt As Short = 0
        intCnt = intCnt + 1
        intCnt = intCnt + 1
        Dim shrRecordCount As Short
        Dim arrRecord() As String
        Dim shrTokenDetail As Short
        Dim shrTokenDetailRecords As Short
        Dim objSecurityDetails As SecurityBase
        Dim objSecDetails As SecurityBase
        Dim strKey As String
        Dim strVal As String
        Dim strnonready As String
        Dim StrZALVITROMsgFileHeader As String
        Try
            ' The first block's record count is read from field 2 of record 2. CInt then CShort
            ' means a count above 32767 overflows, and the catch stops the load.
            shrRecordCount = CShort(CInt(pobjRecordHelper.getField(intCnt, 2)))
            intCnt = intCnt + 1
            ' Skips past the first block's records. With a count of 4, records 3 to 6 are passed
            ' over, record 7 holds the token-detail count, and the token records start at record
            ' 8.
            For i = 0 To shrRecordCount - 1
                intCnt = intCnt + 1
            Next
            If pobjRecordHelper.numberOfRecords() > intCnt Then
                shrTokenDetail = 0
                shrTokenDetail = CShort(CInt(pobjRecordHelper.getField(intCnt, 2)))
                intCnt = intCnt + 1
                ' Set once per call, so every log file written in this pass shares the same
                ' timestamp in its name.
                gstrSensexMessageLogCreationTime = Now.ToString("dd-MM-yyyy hh-mm-ss")
                For shrTokenDetailRecords = 0 To shrTokenDetail - 1
                    arrRecord = pobjRecordHelper.getRecord(intCnt)
                    strKey = ""
                    strVal = ""
                    ' Column 4 is the ZALVITRO token. If no script is found for it, reading its ISIN
                    ' throws, and the catch stops all remaining records.
                    objSecurityDetails = gobjUtilityScript.GetScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CLng(arrRecord(4)), CInt(Constants.General.SELRANEX_EQUITY_VALUE))
                    objSecDetails = gobjUtilityScript.GetSecurityWithISIN_No(Constants.General.EX_NSE_VALUE, objSecurityDetails.ISIN)
                    ' Built from columns 4, 2 and 3 of the record; the same key is used in every
                    ' ZALVITRO dictionary and in the OPENMBP request below.
                    strKey = arrRecord(4) & "^" & arrRecord(2) & "^" & arrRecord(3)
                    ' When no NSE security shares the ISIN, strVal stays empty, and that record is
                    ' left out of the two cross-mapping dictionaries and out of the NSE
                    ' subscription.
                    If objSecDetails IsNot Nothing Then
                        strVal = CStr(objSecDetails.Id) & "^" & Constants.General.EX_NSE_VALUE & "^" & Constants.General.SELRANEX_EQUITY_VALUE
                    End If


                    ' Only the keys of this dictionary are used, by ReSendOpenMBPForSensexIndices,
                    ' so the value is always empty.
                    If gdctcollZALVITROIndices IsNot Nothing Then
                        If Not gdctcollZALVITROIndices.ContainsKey(strKey) Then
                            gdctcollZALVITROIndices.Add(strKey, "")
                        End If
                    Else
                        gdctcollZALVITROIndices = New Dictionary(Of String, String)
                        gdctcollZALVITROIndices.Add(strKey, "")
                    End If
                    'ZALVITRO filter from indices
                    If gdctZALVITROKeyNameMapping Is Nothing Then
                        gdctZALVITROKeyNameMapping = New Dictionary(Of String, String)
                    End If
                    ' For a duplicate key the first symbol stored is kept.
                    If Not gdctZALVITROKeyNameMapping.ContainsKey(strKey) Then
                        gdctZALVITROKeyNameMapping.Add(strKey, objSecurityDetails.Symbol)
                    End If

                    'Create dictionary containing ZALVITRO keys and NSE keys for indices
                    If gdctcollBSENSEIndices IsNot Nothing Then
                        If Not gdctcollBSENSEIndices.ContainsKey(strKey) Then
                            If objSecDetails IsNot Nothing Then
                                ' Maps the ZALVITRO key to the NSE key, while
                                ' gdctcollNSEBSEIndices below holds the reverse mapping from NSE
                                ' key to ZALVITRO key.
                                gdctcollBSENSEIndices.Add(strKey, strVal)
                            End If
                        End If
                    Else
                        gdctcollBSENSEIndices = New Dictionary(Of String, String)
                        If objSecDetails IsNot Nothing Then
                            gdctcollBSENSEIndices.Add(strKey, strVal)
                        End If

                    End If


                    'ZALVITRO NSE Identification
                    If gdctcollNSEBSEIndices IsNot Nothing Then
                        If Not gdctcollNSEBSEIndices.ContainsKey(strVal) Then
                            If objSecDetails IsNot Nothing Then
                                gdctcollNSEBSEIndices.Add(strVal, strKey)

                            End If
                        End If
                    Else
                        gdctcollNSEBSEIndices = New Dictionary(Of String, String)
                        If objSecDetails IsNot Nothing Then
                            gdctcollNSEBSEIndices.Add(strVal, strKey)
                        End If

                    End If

                    ' Two comma-separated column lists, the first prefixed "(ZALVITRO)" and the
                    ' second "(NSE)", joined by "~", written as the first line of each log file.
                    StrZALVITROMsgFileHeader = "(ZALVITRO)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1,Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10,TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2~(NSE)MessageIdentifier,Time,Exchange,Segment,Token,NSEToken,ZALVITROToken,VolumeTradedToday,LastTradePrice,NetChangeIndicator,NetChange,NetChangePercentage,LastTradeQty,LastTradeTime,AvgTradePrice,Quantity1,Price1,NumberOfOrders1,Quantity2,Price2,NumberOfOrders2,Quantity3,Price3,NumberOfOrders3,Quantity4,Price4,NumberOfOrders4,Quantity5,Price5,NumberOfOrders5,Quantity6,Price6,NumberOfOrders6,Quantity7,Price7,NumberOfOrders7,Quantity8,Price8,NumberOfOrders8,Quantity9,Price9,NumberOfOrders9,Quantity10,Price10,NumberOfOrders10,TotalBuyQty,TotalSellQty,ClosePrice,OpenPrice,HighPrice,LowPrice,Low52,High52,VALUETRADEDTODAY,NUMBEROFTRADESTODAY,UPPERCIRCUIT,LOWERCIRCUIT,BuyAvgPrice,SellAvgPrice,LastUpdateTime,TotalTradedValue,DailyPriceRange,OpenInterest,CA,Filler1,Filler2"

                    'Code for writing file
                    File.WriteAllText(Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\SensexMessageLog_" & objSecurityDetails.Symbol & "_" & gstrSensexMessageLogCreationTime & ".txt", StrZALVITROMsgFileHeader & ControlChars.CrLf)

                    'The OPENMBP request sent to the socket controller for an index is stored in gdctcollNSEIndices.
                    'If the socket controller is disconnected, this collection would be streamed again,
                    'so do not send the request again for the indices where the request was sent before.

                    If (gdctcollNSEIndices IsNot Nothing) Then
                        If objSecDetails IsNot Nothing Then
                            If Not gdctcollNSEIndices.ContainsKey(strVal) Then
                                gdctcollNSEIndices.Add(strVal, "")
                                strnonready = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strVal
                                SendMessagesOverSocket(strnonready)

                            End If
                        End If
                    Else
                        gdctcollNSEIndices = New Dictionary(Of String, String)
                        If strVal.Length > 0 Then
                            gdctcollNSEIndices.Add(strVal, "")
                            strnonready = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strVal
                            SendMessagesOverSocket(strnonready)
                        End If
                    End If
                    ' Advances to the next token record; this must stay inside the loop so that
                    ' each iteration reads a new record.
                    intCnt = intCnt + 1
                    'Send OPENMBP request for the ZALVITRO key also
                    strnonready = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strKey

                    ' Unlike the NSE request, this ZALVITRO request is sent for every record,
                    ' whether or not the key was seen before.
                    SendMessagesOverSocket(strnonready)

                Next

            End If

        Catch ex As Exception
            Logger.WriteLog("Error While Fill LoadIndicesCollection(Sensex Log )" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Sends the subscriptions again for every stored ZALVITRO key and then every NSE key, but only
    ''' while the Sensex message log is on. The dictionary values are ignored.
    ''' </summary>
    Public Sub ReSendOpenMBPForSensexIndices()
        Try
            If gblnSensexMessageLog Then
                If gdctcollZALVITROIndices IsNot Nothing Then
                    For Each key As KeyValuePair(Of String, String) In gdctcollZALVITROIndices
                        ' Same "OPENMBP|userId|loginKey|key" format that LoadIndicesCollection
                        ' sends, so a replay matches the original subscription.
                        Dim strnossync As String = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & key.Key.ToString
                        SendMessagesOverSocket(strnossync)
                    Next
                End If
                If gdctcollNSEIndices IsNot Nothing Then
                    For Each key As KeyValuePair(Of String, String) In gdctcollNSEIndices
                        Dim strnossync As String = "OPENMBP|" & CStr(gobjUtilityLoginDetails.UserId) & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & key.Key.ToString
                        SendMessagesOverSocket(strnossync)
                    Next
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While Fill ReSendOpenMBPForSensexIndices(Sensex Log )" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tests whether a bold variant of the font can be created; the Font constructor throws
    ''' ArgumentException when the family lacks that style. The trial font is disposed before the
    ''' result is returned, and other exception types are not caught.
    ''' </summary>
    Public Function SupportBold(ByVal font As Font) As Boolean
        Try
            Using boldFont As New Font(font, FontStyle.Bold)

                Return True
            End Using
        Catch excep As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same probe as SupportBold, using the italic style.
    ''' </summary>
    Public Function SupportItalic(ByVal font As Font) As Boolean
        Try
            Using italicFont As New Font(font, FontStyle.Italic)

                Return True
            End Using
        Catch excep As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same probe as SupportBold, using the regular style, which some families do not offer.
    ''' </summary>
    Public Function SupportRegular(ByVal font As Font) As Boolean
        Try
            Using regularFont As New Font(font, FontStyle.Regular)

                Return True
            End Using
        Catch excep As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the first IPv4 address of this host into all four ZALVITRO multicast interface settings of the
    ''' broadcast process config. Any failure is swallowed, leaving the file unchanged.
    ''' </summary>
    Public Sub SaveMulticastSettings()
        Try

            Dim ZALVITROInterface As String = ""
            Dim ZALVITRODerivativeInterface As String = ""
            Dim ZALVITROCurrencyInterface As String = ""
            Dim ZALVITROCommodityInterface As String = ""
            Dim strFilePath As String
            Dim myconfigxmldoc As ConfigXmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode
            'ZALVITROMulticast
            Dim ad As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())


            ' Prefers an IPv4 address; if none exists, the first address of any family is used,
            ' and an empty address list throws into the silent catch.
            Dim ipInterface As IPAddress = Array.Find(ad.AddressList, Function(a) a.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)
            If ipInterface Is Nothing Then ipInterface = ad.AddressList(0)
            ZALVITROInterface = ipInterface.ToString
            ZALVITRODerivativeInterface = ipInterface.ToString
            ZALVITROCurrencyInterface = ipInterface.ToString
            ZALVITROCommodityInterface = ipInterface.ToString
            strFilePath = Application.StartupPath & "/" & "DirectController.exe.config"
            myconfigxmldoc = New ConfigXmlDocument()
            myconfigxmldoc.Load(Application.StartupPath & "\DirectController.exe.config")
            ' If the appSettings node is missing, SelectSingleNode yields nothing, the next step
            ' throws, and the file is not saved.
            nodes = myconfigxmldoc.SelectSingleNode("configuration/appSettings").ChildNodes
            For Each node In nodes
                ' Keys are trimmed and compared without regard to case. A child without a key
                ' attribute, such as a comment node, throws before Save, so no setting is written.
                If node.Attributes("key").Value.Trim.ToUpper = "BSEEQMultiCastInterfaceIP".ToUpper() Then
                    node.Attributes("value").Value = ZALVITROInterface
                ElseIf node.Attributes("key").Value.Trim.ToUpper = "ZALVITRODerivativeMultiCastInterfaceIP".ToUpper() Then
                    node.Attributes("value").Value = ZALVITRODerivativeInterface
                ElseIf node.Attributes("key").Value.Trim.ToUpper = "ZALVITROCurrencyMultiCastInterfaceIP".ToUpper() Then
                    node.Attributes("value").Value = ZALVITROCurrencyInterface
                ElseIf node.Attributes("key").Value.Trim.ToUpper = "ZALVITROCommodityMultiCastInterfaceIP".ToUpper() Then
                    node.Attributes("value").Value = ZALVITROCommodityInterface
                End If
            Next
            ' Saving overwrites the config in place, and only the four matched values change.
            myconfigxmldoc.Save(Application.StartupPath & "\DirectController.exe.config")

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Does nothing unless direct broadcast is configured. The order is: stop running copies,
    ''' rewrite the multicast interfaces, then start a hidden process. Failures in any step are
    ''' logged and the rest of the steps are skipped.
    ''' </summary>
    Public Sub CheckAndStartDirectBcastProcess()
        Try
            If gblnDirectBroadcastConfigured = True Then
                Try

                    Dim objProces As ProcessStartInfo

                    KillDirectBcastProcess()
                    SaveMulticastSettings()
                    objProces = New ProcessStartInfo(Application.StartupPath & "\DirectController")
                    objProces.WindowStyle = ProcessWindowStyle.Hidden
                    Process.Start(objProces)
                Catch ex As Exception
                    Logger.WriteLog("Error While Start Process : " & ex.Message)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("CheckAndStartDirectBcastProcess : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Kills every running process with the configured name; each failure is logged on its own, so
    ''' one refusal does not stop the others.
    ''' </summary>
    Public Sub KillDirectBcastProcess()
        Dim objProcess As Process
        For Each objProcess In Process.GetProcessesByName(gstrDirectBcastProcessName)
            Try
                objProcess.Kill()
            Catch ex As Exception
                Logger.WriteLog("Error While Kill Process : " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The title check ignores case through ToUpper, and the result is returned as the text "1" or
    ''' "2".
    ''' </summary>
    Private Function GetDefaultKeymappingBasedOnTitle() As String
        If gstrMyTitle.ToUpper.Contains("ONWEB") Then
            Return CStr(1)
        Else
            Return CStr(2)
        End If
    End Function

End Module
