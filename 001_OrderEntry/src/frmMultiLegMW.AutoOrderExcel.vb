' Opens an Excel workbook that the user picks through late-bound COM, checks that its first sheet
' belongs to this market watch window, clears the book sheets, loads the FasTrade add-in and gives
' the sheet and workbook to the market watch helper and control. Three flags read from the
' application settings then decide which data is fetched from the server. Each fetch builds paired
' name and value arrays before the request and passes the raw response to a converter. The same
' order-list request is reused to fill an "OrderBook" sheet that is created or renamed in a given
' workbook.
Imports SocketConnection.SocketClass
Imports MultiLegMW.clsMWVariables
Imports SocketErrorHandler.clsSocketErrorHanlder
Imports Constants
Imports Constants.ServerResponseKeyConstants
Imports System.Configuration
Imports Infrastructure
Imports Infrastructure.Interface
Imports CommonDialog

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Excel related"
    Public Sub OpenAutoOrderExcel()
        Dim dlgOpenFile As New OpenFileDialog
        dlgOpenFile.Filter = "Microsoft Excel Workbooks (*.xls,*.xlsx)|*.xls;*.xlsx"
        dlgOpenFile.Title = "Open FasTrade AutoOrder File"
        Dim xlsObject, xlsObject1, objWorkBook As Object
        objWorkBook = Nothing

        Dim strExcelSheetName As String = ""
        ' The flags are reloaded on every call, before the dialog opens, so a cancelled dialog
        ' still refreshes them.
        ReadExcelConfigration()
        Try
            If dlgOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strFilePath As String = dlgOpenFile.FileName.ToString()
                Dim strFileName() As String = strFilePath.Split("\")
                ' Only the text after the last backslash is tested, and ".xlsx" already contains
                ' ".xls", so either extension passes; other files fall through and nothing opens.
                If strFileName.Length > 0 AndAlso (strFileName(strFileName.Length - 1).ToString().Contains(".xls") Or strFileName(strFileName.Length - 1).ToString().Contains(".xlsx")) Then

                    ' objWorkBook holds the started Excel application and xlsObject holds the
                    ' opened workbook; making Excel visible lets the user work in the sheets.
                    objWorkBook = CreateObject("Excel.Application")
                    objWorkBook.Visible = True
                    xlsObject = objWorkBook.Workbooks.Open(dlgOpenFile.FileName.ToString())
                    xlsObject.Activate()
                    Dim objSheet As Object
                    ' This runs once the workbook is open, before any sheet is cleared or any
                    ' server request is made.
                    InitializeServerSocket()

                    ' Only sheets whose names contain OrderBook, TradeBook, NetPosition or
                    ' SelranexByPrice are cleared. A name such as "OrderBook2" also matches. Every
                    ' other sheet is skipped by Continue For, and the empty branches fall through
                    ' to the Clear below.
                    For Each objSheet In xlsObject.Worksheets
                        strExcelSheetName = strExcelSheetName + objSheet.Name
                        If objSheet.Name.ToString.Contains("OrderBook") Then

                        ElseIf objSheet.Name.ToString.Contains("TradeBook") Then

                        ElseIf objSheet.Name.ToString.Contains("NetPosition") Then

                        ElseIf objSheet.Name.ToString.Contains("SelranexByPrice") Then

                        Else
                            Continue For
                        End If
                        If xlsObject.Sheets(1).Name.ToString.Contains("Market Watch - " & mstrMarketWatchName) Then xlsObject.Worksheets(objSheet.Name.ToString.Trim).Cells.Clear()


                    Next
                    xlsObject1 = xlsObject.Sheets(1)
                    xlsObject1.select()
                    ' The first sheet must be named "Market Watch - " followed by this window's
                    ' name, or the workbook is rejected. The book sheets are cleared only when the
                    ' first sheet passes this check.
                    If xlsObject1.Name.ToString.Contains("Market Watch - " & mstrMarketWatchName) Then
                        ' The add-in is loaded from the application's startup folder, so the file
                        ' must ship beside the executable.
                        objWorkBook.AddIns.Add(FileName:=System.Windows.Forms.Application.StartupPath + "\FasTradeAddIn.xla")

                        Dim i As Integer
                        ' Setting Installed to False and then True on the first add-in named
                        ' FasTradeAddIn.xla makes Excel load it even if it was already marked
                        ' installed; Exit For stops after that first match.
                        For i = 1 To objWorkBook.Addins.Application.AddIns.Count
                            If objWorkBook.Addins.Application.AddIns.Item(i).Name = "FasTradeAddIn.xla" Then
                                objWorkBook.Addins.Application.AddIns.Item(i).Installed = False
                                objWorkBook.Addins.Application.AddIns.Item(i).Installed = True
                                Exit For
                            End If
                        Next
                        ' The helper receives the sheet and workbook first, and the control reads
                        ' them back through the helper's getters, so both hold the same objects.
                        mobjMarketWatchHelper.setExcelWorkSheet(xlsObject1)
                        ctlMarketWatchControl.setExcelWorkSheet(mobjMarketWatchHelper.getExcelWorkSheet())
                        mobjMarketWatchHelper.setExcelApplication(xlsObject)
                        ctlMarketWatchControl.setExcelApplication(mobjMarketWatchHelper.getExcelApplication())

                        ' Each block below runs only if its flag from ReadExcelConfigration is
                        ' True. The name and value arrays are filled just before each request,
                        ' because the server call reads them by position.
                        If gblnOpenExcelOrderBook = True Then
                            SetOrderNameParameters()
                            SetOrdersValueParameters()
                            Dim strResponse As String = GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, mstrOrderNameParameters, mstrOrderValuesParameters)
                            ConvertServeletResponseToSocketResponse(strResponse)
                        End If
                        If gblnOpenExcelTradeBook = True Then
                            SetTradeNameParameters()
                            SetTradeValueParameters()
                            Dim strTradeBookResponse As String = GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValuesParameters)
                            ConvertTradeBookServeletResponseToSocketResponse(strTradeBookResponse)
                        End If
                        If gblnOpenExcelNetPosition = True Then
                            SetNameParameters()
                            SetValueParameters()
                            ' Net positions use a literal request name and the shared
                            ' mstrNameParameters and mstrValueParameters arrays instead of the
                            ' order-specific ones.
                            Dim strNetPositionResponse As String = GetDataFromServer("ListNetPosition", mstrNameParameters, mstrValueParameters)
                            ConvertNetPositionServeletResponseToSocketResponse(strNetPositionResponse)
                        End If
                        ' The auto market watch flag is set only on this success path and copied
                        ' into the control.
                        gblnIsAtsMarketWatchOpen = True
                        ctlMarketWatchControl.mblnIsAutoMarketWatch = gblnIsAtsMarketWatchOpen
                    Else
                        MyMessage.Show("Please Select Valid Excel File..", gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
                        If Not IsNothing(objWorkBook) Then
                            ' On rejection the workbook closes without saving, Excel quits and the
                            ' COM reference is released.
                            xlsObject.Close(False)
                            objWorkBook.Quit()
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(objWorkBook)
                        End If
                        objWorkBook = Nothing
                        objWorkBook = Nothing
                    End If

                End If
            End If
        Catch ee As Exception
            ' Any exception in the block, including a failed Open or a failed server call, shows
            ' the same message as a rejected file.
            MyMessage.Show("Please Select Valid Excel File..", gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)

            If objWorkBook IsNot Nothing Then
                objWorkBook.Workbooks.Close()
            End If
            objWorkBook = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' GetValue throws if a key is missing or cannot convert to Boolean. Flags read before that key
    ''' keep their new values, and later ones keep whatever they held before; the error is only
    ''' logged.
    ''' </summary>
    Private Sub ReadExcelConfigration()
        Try
            Dim objAppReader As New AppSettingsReader
            gblnOpenExcelOrderBook = CBool(objAppReader.GetValue("IsOrderBookOpen", GetType(System.Boolean)))
            gblnOpenExcelTradeBook = CBool(objAppReader.GetValue("IsTradeBookOpen", GetType(System.Boolean)))
            gblnOpenExcelNetPosition = CBool(objAppReader.GetValue("IsNetPositionOpen", GetType(System.Boolean)))
            gblnOpenExcelMBP = CBool(objAppReader.GetValue("IsMBPOpen", GetType(System.Boolean)))
        Catch ee As Exception
            Logger.WriteLog("Error While Reading Excel Configtation : " & ee.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The string is split on commas and fields 0, 1 and 3 are parsed as integers; field 2 is
    ''' ignored. For "5,2,x,7" the call gets 5, 2 and 7. Fewer than four fields or a non-numeric
    ''' field throws out of this method.
    ''' </summary>
    Public Sub SetExcelValue(ByVal str As String)
        Dim str1() As String = str.Split(","c)
        SendOrderStatusToExcel("Market Watch - " & mstrMarketWatchName, CInt(str1(0)), CInt(str1(1)), CInt(str1(3)))
    End Sub
    Public Function GetExcelPaintMessage(ByRef pobjMWRef As MultiLegMW.MWRef) As String
        ' Passes this window's name along so the helper builds the message for this market watch.
        Return mobjMarketWatchHelper.GetPaintExcelMessage(mstrMarketWatchName, pobjMWRef)
    End Function


    ''' <summary>
    ''' With two or fewer sheets a new sheet is appended after the last one and named OrderBook;
    ''' with more, the sheet named "Sheet3" is renamed instead. The market watch sheet is selected
    ''' again afterwards so it stays active. If oWB is Nothing the order data is still fetched.
    ''' </summary>
    Public Sub SetOrderBookInExcelSheet(ByRef oWB As Object)
        Dim objSelectedSheet As Object = Nothing
        Try
            If oWB IsNot Nothing Then
                If oWB.Sheets.Count <= 2 Then
                    objSelectedSheet = oWB.Sheets.Add(After:=oWB.Sheets(oWB.Sheets.Count))
                    objSelectedSheet.Name = "OrderBook"

                    oWB.Sheets("Market Watch - " & mstrMarketWatchName).Select()
                Else
                    ' With no sheet named "Sheet3", this throws; the error is logged and the order
                    ' request below is skipped, since it sits in the same Try.
                    oWB.Sheets("Sheet3").Select()
                    objSelectedSheet = oWB.ActiveSheet
                    objSelectedSheet.name = "OrderBook"
                    oWB.Sheets("Market Watch - " & mstrMarketWatchName).Select()
                End If
            End If

            SetOrderNameParameters()
            SetOrdersValueParameters()
            Dim strResponse As String = GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, mstrOrderNameParameters, mstrOrderValuesParameters)
            ConvertServeletResponseToSocketResponse(strResponse)
        Catch ee As Exception
            Logger.WriteLog("Error In Export OrderBook In Excel : " & ee.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Position i in this array names the value at position i in mstrOrderValuesParameters, so both
    ''' arrays must have at least 20 elements and change together. Index 15 (token) is set out of
    ''' sequence but keeps its pairing.
    ''' </summary>
    Private Sub SetOrderNameParameters()
        mstrOrderNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrOrderNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrOrderNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrOrderNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrOrderNameParameters(3) = SearchConstants.PARAMMARKET
        mstrOrderNameParameters(4) = SearchConstants.PARAMSERIES
        mstrOrderNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrOrderNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrOrderNameParameters(7) = SearchConstants.PARAMUSER
        mstrOrderNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrOrderNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrOrderNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrOrderNameParameters(11) = SearchConstants.PARAMGROUP
        mstrOrderNameParameters(12) = OrderBean.f_BookType
        mstrOrderNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrOrderNameParameters(14) = OrderBean.f_Status
        mstrOrderNameParameters(16) = SearchConstants.PARAMEXPIRYDATE
        mstrOrderNameParameters(17) = SearchConstants.PARAMORDERNUMBER
        mstrOrderNameParameters(18) = "StartTime"
        mstrOrderNameParameters(19) = "EndTime"
    End Sub
    Private Sub SetOrdersValueParameters()
        ' Exchange, segment and market take numeric zero; every other filter takes an empty
        ' string, and indices 18 and 19 repeat their own names as values.
        mstrOrderValuesParameters(0) = 0
        mstrOrderValuesParameters(1) = 0
        mstrOrderValuesParameters(2) = ""
        mstrOrderValuesParameters(15) = ""
        mstrOrderValuesParameters(3) = 0
        mstrOrderValuesParameters(4) = ""
        mstrOrderValuesParameters(5) = ""
        mstrOrderValuesParameters(6) = ""
        mstrOrderValuesParameters(7) = ""
        mstrOrderValuesParameters(8) = ""
        mstrOrderValuesParameters(9) = ""
        mstrOrderValuesParameters(10) = ""
        mstrOrderValuesParameters(11) = ""
        mstrOrderValuesParameters(12) = ""
        mstrOrderValuesParameters(13) = ""
        mstrOrderValuesParameters(14) = ""
        mstrOrderValuesParameters(16) = ""
        mstrOrderValuesParameters(17) = ""
        mstrOrderValuesParameters(18) = "StartTime"
        mstrOrderValuesParameters(19) = "EndTime"
    End Sub

#End Region

End Class
