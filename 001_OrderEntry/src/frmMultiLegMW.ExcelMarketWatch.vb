' Exports the form's market watch grid into a new, late-bound Excel workbook and, on request,
' prepares that workbook for placing orders from worksheet formulas. OpenMWInExcelAPI rebuilds the
' script dictionary and rereads the Excel settings. It then builds a workbook only when the market
' watch control holds no worksheet yet. The build writes the visible columns' headers and data
' rows from column C, and can add two quantity columns in A and B, a help note and a second
' "Notes" sheet describing the formula parameters. The finished sheet and workbook go first into
' mobjMarketWatchHelper and are then copied into ctlMarketWatchControl, which sends every later
' call to the branch that only asks the user to reopen the market watch. After the workbook is
' shown, the server socket is initialized and the add-in is loaded, and gblnIsAtsMarketWatchOpen
' then decides whether the order collection and the optional order book, trade book, net position
' and market-by-price sheets are prepared.
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Data.OleDb
Imports System.IO
Imports GUI.Constants
Imports System.Runtime.InteropServices
Imports Microsoft
Imports Utilities
Imports Downloads
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "EXCEL-MarketWatch"

    ''' <summary>
    ''' Builds the workbook at most once per control: the worksheet check below chooses between a
    ''' full build and a reminder message. When lblnRegisterAddin is True, the build adds the
    ''' quantity columns, the help note and the Notes sheet, and gblnIsAtsMarketWatchOpen ends up
    ''' True. When it is False, only the grid is exported, the add-in is still loaded, and the flag
    ''' is cleared after a successful load.
    ''' </summary>
    Public Sub OpenMWInExcelAPI(ByVal lblnRegisterAddin As Boolean)

        ' The outer handler only logs. A failure outside the inner Try blocks, such as when naming
        ' the sheet, therefore ends the method with a log entry and no message to the user.
        Try
            Try
                ' The dictionary is replaced on every call before it is filled, so scripts from an
                ' earlier call do not remain. A failure while filling is logged, and the export
                ' goes on with whatever entries were added before the failure.
                gdctIsctiptExcelColl = New Dictionary(Of String, IScript)
                FillExcelScriptCollection()
            Catch ex As Exception
                Logger.WriteLog("Error While FillExcelScriptCollection from OpenMWInExcelAPI : " & ex.Message)
            End Try
            ' Runs whether or not the script collection filled, and before the worksheet check, so
            ' the settings are reread even when the export itself is refused.
            ReadExcelConfigration()
            Dim lngRowCounter As Short = 0
            Dim lngColCounter As Short = 3
            Dim objAddin As Object = Nothing
            Dim objWorkSheet As Object
            Dim objMyActiveSheet As Object
            Dim objMyExcelApplication As Object
            Dim objSheetRange As Object
            Dim objPriceSheet As Object = Nothing
            ' The control's worksheet is set only at the end of a successful build. After that,
            ' every later call lands in the Else branch and only shows the reopen message.
            If ctlMarketWatchControl.getExcelWorkSheet() Is Nothing Then
                objMyExcelApplication = CreateObject("Excel.Application")
                objMyExcelApplication.Visible = False

                ' Despite its name, objWorkSheet holds the workbook returned by Workbooks.Add. Its
                ' Windows and Sheets are used below, and it is the object stored later as the
                ' "application" in both the helper and the control.
                objWorkSheet = objMyExcelApplication.Workbooks.Add
                ' Set only need when the application object is first created
                objWorkSheet.Windows(1).Caption = "Market Watch - " & mstrMarketWatchName
                ' The active sheet of a fresh workbook is its first sheet. It holds the grid and
                ' is the one later handed to the helper and the control as the market watch
                ' worksheet.
                objMyActiveSheet = objWorkSheet.ActiveSheet
                ' Give a Name to the Excel Sheet
                objMyActiveSheet.Name = "Market Watch - " & mstrMarketWatchName
                'Variable to keep track of current row in Excel
                Dim lngExcelCurrentRow As Short
                'variable to keep track of current column in excel 
                Dim lngExcelCurrentCol As Short
                ' A failure anywhere from here to the add-in step shows a single error message and
                ' skips every line after the failing one, including handing the sheet to the
                ' control.
                Try
                    'Select the worksheet which is active
                    objMyActiveSheet.Select()
                    Try
                        ' Columns A and B are reserved for TotalOrderQty and TotalSentQty only
                        ' when the add-in is registered. The grid starts at column C either way,
                        ' so without the add-in, A and B stay empty.
                        If lblnRegisterAddin = True Then

                            ' ColorTranslator.ToOle turns the .NET color into the integer form
                            ' that Excel's Color properties take. Every per-cell color in the grid
                            ' is set this way.
                            objMyActiveSheet.Cells(1, 1).Interior.Color = ColorTranslator.ToOle(Color.SkyBlue)
                            objMyActiveSheet.Cells(1, 1).Font.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(1, 1).Font.Size = 10
                            objMyActiveSheet.Cells(1, 1).Font.Bold = True
                            objMyActiveSheet.Cells(1, 1).Value = "TotalOrderQty"
                            ' Locked has an effect only when the sheet is protected, and this
                            ' method does not protect it.
                            objMyActiveSheet.Cells(1, 1).Locked = True
                            objMyActiveSheet.Cells(1, 2).Interior.Color = ColorTranslator.ToOle(Color.SkyBlue)
                            objMyActiveSheet.Cells(1, 2).Font.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(1, 2).Font.Size = 10
                            objMyActiveSheet.Cells(1, 2).Font.Bold = True
                            objMyActiveSheet.Cells(1, 2).Value = "TotalSentQty"
                            objMyActiveSheet.Cells(1, 2).Locked = True
                        End If
                    Catch ex As Exception
                        ' A failure while writing these two headers is logged and shown. The grid
                        ' is still written afterwards because this Try is nested inside the larger
                        ' one.
                        Logger.WriteLog("Excel Error " & ex.Message)
                        Logger.WriteLog("Excel Error " & ex.StackTrace)
                        MyMessage.Show("Error In Setting Qty Lable : " & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogError)
                    End Try


                    ' Only columns with a positive Width are exported, packed into consecutive
                    ' sheet columns. The counter starts at 0 and is offset by 3, so the first
                    ' header lands in C. Example: widths 60, 0, 45 put the first name in C and the
                    ' third in D, with the hidden column skipped.
                    For Each objColumn As MultiLegMW.MWColumn In ctlMarketWatchControl.MW_Columns_Array
                        If objColumn.Width > 0 Then
                            objMyActiveSheet.Cells(1, lngExcelCurrentCol + 3).Value = objColumn.Name
                            objMyActiveSheet.Cells(1, lngExcelCurrentCol + 3).Interior.Color = ColorTranslator.ToOle(Color.SkyBlue)
                            objMyActiveSheet.Cells(1, lngExcelCurrentCol + 3).Font.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(1, lngExcelCurrentCol + 3).Font.Size = 10
                            objMyActiveSheet.Cells(1, lngExcelCurrentCol + 3).Font.Bold = True
                            objMyActiveSheet.Cells().Font.Bold = True
                            lngExcelCurrentCol = lngExcelCurrentCol + 1
                        End If
                    Next
                    ' Data begins one row under the headers and, like them, at column C. The
                    ' column counter is reset because the header loop left it after the last
                    ' header.
                    lngExcelCurrentRow = 2
                    lngExcelCurrentCol = 3
                    ' Each inner array is one market watch row, with its elements indexed the same
                    ' way as MW_Columns_Array. The rows are read through mobjMarketWatchHelper's
                    ' control, while the columns come from ctlMarketWatchControl directly, so both
                    ' are expected to describe the same grid.
                    For Each arsObjSinglereurityStatsArr() As MultiLegMW.MWData In mobjMarketWatchHelper.getMarketWatchControl.MWData_2D_Array
                        ' Each data row gets its own pair of quantity cells under the row-1
                        ' headers, seeded with the text "0". Only the TotalSentQty cell is marked
                        ' locked.
                        If lblnRegisterAddin = True Then
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).Interior.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).Font.Color = ColorTranslator.ToOle(Color.White)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).Font.Size = 10
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).Font.Bold = True
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).NumberFormat = "@"
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 1).Value = "0"

                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Interior.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Font.Color = ColorTranslator.ToOle(Color.White)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Font.Size = 10
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Font.Bold = True
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).NumberFormat = "@"
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Value = "0"
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 2).Locked = True

                        End If


                        ' Applying the same Width > 0 test as the header loop keeps each value
                        ' under its own header. A row with more elements than MW_Columns_Array
                        ' raises an index error, which lands in the handler at the end of the Try
                        ' and stops the export.
                        For lngCurrentAogindex As Integer = 0 To arsObjSinglereurityStatsArr.Length - 1

                            ' The column is looked up by the element's index, not by the sheet
                            ' column, because hidden columns make the two differ.
                            Dim objColumn As MultiLegMW.MWColumn
                            objColumn = ctlMarketWatchControl.MW_Columns_Array(lngCurrentAogindex)
                            If objColumn.Width > 0 Then
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).Interior.Color = ColorTranslator.ToOle(Color.Black)
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).Font.Color = ColorTranslator.ToOle(Color.White)
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).Font.Size = 10
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).Font.Bold = True
                                ' The text format is set before the value, so Excel keeps the
                                ' value exactly as given instead of turning strings that look like
                                ' numbers or dates into those types.
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).NumberFormat = "@"
                                objMyActiveSheet.Cells(lngExcelCurrentRow, lngExcelCurrentCol).Value = arsObjSinglereurityStatsArr(lngCurrentAogindex).Value
                                lngExcelCurrentCol = lngExcelCurrentCol + 1
                            End If
                        Next
                        ' Example: with three data rows, sheet rows 2, 3 and 4 are written and the
                        ' counter ends at 5, the first empty row.
                        lngExcelCurrentRow = lngExcelCurrentRow + 1
                        lngExcelCurrentCol = 3
                    Next

                    ' UsedRange covers the headers and all data rows, so every written column is
                    ' sized to its longest entry.
                    objSheetRange = objMyActiveSheet.UsedRange
                    objSheetRange.EntireColumn.AutoFit()
                    If lblnRegisterAddin = True Then
                        Try

                            ' Moving three rows past the first empty row leaves three blank rows
                            ' under the data. Continuing the example, the counter goes from 5 to
                            ' 8, the note lands in C8 and the merged example in A9:K9.
                            lngExcelCurrentRow = lngExcelCurrentRow + 3
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).Interior.Color = ColorTranslator.ToOle(Color.Black)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).Font.Color = ColorTranslator.ToOle(Color.Red)
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).Font.Size = 12
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).Font.Bold = True
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).NumberFormat = "@"
                            objMyActiveSheet.Cells(lngExcelCurrentRow, 3).Value = "* For more help refer Notes"
                            ' The merge spans columns A to K on the row after the note.
                            Dim range1 As Object = objMyExcelApplication.ActiveSheet.Range("A" & lngExcelCurrentRow + 1, "K" & lngExcelCurrentRow + 1)
                            range1.MergeCells = True
                            ' The text begins with "For Eg :", so Excel stores it as text and does
                            ' not evaluate the sample call. The call's thirteen arguments are in
                            ' the same order as sheet rows 13 to 25 of the Notes sheet describe
                            ' them.
                            range1.Value = "For Eg : =PlaceRenmerioOrder(""BUY"",""ZALVITRO"",""EQUITY"",""RIL"",""EQ"","""","""",""XX"",-1,1,45,""A001"",""False"")"
                            range1.Font.Name = "Verdana"
                            range1.Font.Size = 10
                            range1.Interior.Color = Color.SkyBlue
                            range1 = Nothing


                        Catch ex As Exception
                            ' A failure here affects only the note and its example; building the
                            ' Notes sheet is still attempted.
                            MyMessage.Show("Error In Print Note :" & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogError)
                        End Try

                        Try
                            ' Guarantees a second sheet exists by adding one after the last sheet
                            ' when the workbook was created with only one.
                            If objWorkSheet.Sheets.Count <= 1 Then
                                objWorkSheet.Sheets.Add(After:=objWorkSheet.Sheets(objWorkSheet.Sheets.Count))
                            End If
                            ' Refits the market watch sheet now that the note and the merged
                            ' example are part of its used range.
                            objSheetRange = objMyActiveSheet.UsedRange
                            objSheetRange.EntireColumn.AutoFit()
                            ' The Notes sheet is found by the default name "Sheet2". It is
                            ' selected so that the ActiveSheet calls below write to it, while
                            ' objPriceSheet keeps a direct reference for the cell values.
                            objWorkSheet.Sheets("Sheet2").Select()
                            objPriceSheet = objWorkSheet.ActiveSheet
                            objPriceSheet.name = "Notes"

                            'Merge and set Value
                            Dim range As Object
                            ' The constant -4108 is Excel's center alignment, used for both
                            ' alignments throughout the Notes sheet.
                            range = objMyExcelApplication.ActiveSheet.Range("B2:C2")
                            range.MergeCells = True
                            range.Value = "To Place Order Please use the following steps - "
                            range.Font.Name = "Verdana"
                            range.Font.Size = 10
                            range.Font.Bold = True
                            range.Font.Color = Color.Blue
                            range.VerticalAlignment = -4108
                            range.HorizontalAlignment = -4108
                            ' RGB(0, 0, 0) is black, and both the color and the weight apply to
                            ' every border of the range.
                            range.BORDERS.Color = RGB(0, 0, 0)
                            range.BORDERS.Weight = 3
                            range.EntireColumn.AutoFit()
                            range = Nothing

                        Catch ex As Exception
                            ' The steps below sit outside this Try and run against whichever sheet
                            ' is active. A failure in them goes to the handler that stops the rest
                            ' of the export.
                            MyMessage.Show("Error In Print Notes Sheet :" & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogError)
                        End Try

                        ' Sheet rows 3 to 8 form a boxed step list. Borders(7), the left edge, is
                        ' set on column B, Borders(10), the right edge, on column C, and
                        ' Borders(9), the bottom edge, closes row 8. Rows 4 and 7 get edges
                        ' without text so the box has no gaps.
                        objMyExcelApplication.ActiveSheet.Cells(3, 2).Value = "Step 1         "
                        objMyExcelApplication.ActiveSheet.Cells(3, 2).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(3, 2).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(3, 2).BORDERS(7).Weight = 3
                        objMyExcelApplication.ActiveSheet.Cells(3, 2).EntireColumn.AutoFit()

                        objMyExcelApplication.ActiveSheet.Cells(3, 3).Value = "Go To Formulas ---> Insert Function (Fx)"
                        objMyExcelApplication.ActiveSheet.Cells(3, 3).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(3, 3).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(3, 3).BORDERS(10).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(4, 3).Value = "Select the Category as RenmeRio"
                        objMyExcelApplication.ActiveSheet.Cells(4, 3).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(4, 3).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(4, 3).BORDERS(10).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(5, 2).Value = "Step 3"
                        objMyExcelApplication.ActiveSheet.Cells(5, 2).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(5, 2).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(5, 2).BORDERS(7).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(5, 3).Value = "Double Click On PlaceRenmeRioOrder"
                        objMyExcelApplication.ActiveSheet.Cells(5, 3).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(5, 3).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(5, 3).BORDERS(10).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(6, 2).Value = "OR"
                        objMyExcelApplication.ActiveSheet.Cells(6, 2).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(6, 2).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(6, 2).VerticalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Cells(6, 2).HorizontalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Cells(6, 2).BORDERS(7).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(8, 2).Value = "Step 1"
                        objMyExcelApplication.ActiveSheet.Cells(8, 2).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(8, 2).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(8, 2).BORDERS(7).Weight = 3
                        objMyExcelApplication.ActiveSheet.Cells(8, 2).BORDERS(9).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(8, 3).Value = "Type = in the Excel Cell and type - PlaceRenmeRio Order"
                        objMyExcelApplication.ActiveSheet.Cells(8, 3).Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Cells(8, 3).Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Cells(8, 3).BORDERS(10).Weight = 3
                        objMyExcelApplication.ActiveSheet.Cells(8, 3).BORDERS(9).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(4, 2).BORDERS(7).Weight = 3
                        objMyExcelApplication.ActiveSheet.Cells(7, 2).BORDERS(7).Weight = 3

                        objMyExcelApplication.ActiveSheet.Cells(6, 3).BORDERS(10).Weight = 3
                        objMyExcelApplication.ActiveSheet.Cells(7, 3).BORDERS(10).Weight = 3

                        ' Each parameter table has the same layout: a merged, centered title row,
                        ' a merged empty row, a yellow header row with red bold text, then
                        ' bordered data rows. This first table covers placing an order.
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").Value = "Following are the parameters to be inputted for placing the order - "
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").Font.Color = Color.Black
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").VerticalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").HorizontalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B10:E10").EntireColumn.AutoFit()

                        objMyExcelApplication.ActiveSheet.Range("B11:E11").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B11:E11").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B11:E11").BORDERS.Weight = 3

                        objMyExcelApplication.ActiveSheet.Range("B12:E12").Interior.Color = Color.Yellow
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B12:E12").Font.Color = Color.Red

                        ' Assigning to Cells(r, c) sets the cell's default Value through late
                        ' binding.
                        objPriceSheet.Cells(12, 2) = "Field"
                        objPriceSheet.Cells(12, 3) = "Description"
                        objPriceSheet.Cells(12, 4) = "Input Value"
                        objPriceSheet.Cells(12, 5) = "Eg. To Place Order in Zalvitro" & vbLf & "for Reliance"

                        ' Borders and font are applied at once to the whole block of sheet rows 13
                        ' to 25, one row for each argument of the order-placing function.
                        objMyExcelApplication.ActiveSheet.Range("B13:E25").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B13:E25").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B13:E25").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B13:E25").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B13:E25").EntireColumn.AutoFit()

                        ' Setting ColumnWidth on a single cell resizes its whole column, so these
                        ' lines give columns B to E fixed widths and row 12 a fixed height. The
                        ' later tables set the same widths again on the same columns.
                        objMyExcelApplication.ActiveSheet.Range("B12:B12").ColumnWidth = 40.0
                        objMyExcelApplication.ActiveSheet.Range("B12:B12").RowHeight = 30.0
                        objMyExcelApplication.ActiveSheet.Range("C12:C12").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("D12:D12").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("E12:E12").ColumnWidth = 100.0

                        ' Each row holds the field name in B, its description in C, the allowed
                        ' input in D and the sample value in E. vbLf breaks a cell's text into
                        ' separate lines.
                        objPriceSheet.Cells(13, 2) = "BuyOrSell"
                        objPriceSheet.Cells(13, 3) = "This is for placing a Buy or Sell Order"
                        objPriceSheet.Cells(13, 4) = " 'Buy' Or 'Sell'"
                        objPriceSheet.Cells(13, 5) = "Buy"
                        objPriceSheet.Cells(14, 2) = "Exchange"
                        objPriceSheet.Cells(14, 3) = "This will send the Order to the Exchage on which the order is" & vbLf & "to be placed"
                        objPriceSheet.Cells(14, 4) = " 'ZALVITRO' Or 'NSE' Or 'MCX' Or 'NCDEX' Or 'USE'"
                        objPriceSheet.Cells(14, 5) = "ZALVITRO"
                        objPriceSheet.Cells(15, 2) = "Market"
                        objPriceSheet.Cells(15, 3) = "This will send to the respective Market/Segment of the" & vbLf & "Exchange"
                        objPriceSheet.Cells(15, 4) = " 'Equity' Or 'Currency' Or 'Derivative'" & vbLf & "Or 'Commodities'"
                        objPriceSheet.Cells(15, 5) = "Equity"
                        objPriceSheet.Cells(16, 2) = "Symbol"
                        objPriceSheet.Cells(16, 3) = "The symbol or scrip or contract  of the respective exchange"
                        objPriceSheet.Cells(16, 4) = "For the Scrip Reliance , it will for -" & vbLf & "NSE(EQ - Reliance)" & vbLf & "ZALVITRO EQ - RIL or 500325"
                        objPriceSheet.Cells(16, 5) = "RIL"
                        objPriceSheet.Cells(17, 2) = "Series"
                        objPriceSheet.Cells(17, 3) = "This is to be kept with the default value"
                        objPriceSheet.Cells(17, 4) = "'EQ'"
                        objPriceSheet.Cells(17, 5) = "EQ"
                        objPriceSheet.Cells(18, 2) = "Instrument"
                        objPriceSheet.Cells(18, 3) = "This is the instrument type for which orders is to be placed"
                        objPriceSheet.Cells(18, 4) = "For Equity - '' (Blank)" & vbLf &
                                                     "For Derivatiives -  'FUTSTK' Or 'OPTSTK'" & vbLf &
                                                     "For Currency -  'FUTCUR' Or 'OPTCUR'" & vbLf &
                                                     "For Commodities - 'FUTCOM' "
                        objPriceSheet.Cells(18, 5) = "''"
                        objPriceSheet.Cells(19, 2) = "Expiry"
                        objPriceSheet.Cells(19, 3) = "This is the Expiry Date for the contract"
                        objPriceSheet.Cells(19, 4) = "For Equity - '' (Blank)" & vbLf & "For Derivatives / Currency / Commodities -" & vbLf & "'24 Jan 2011'"
                        objPriceSheet.Cells(19, 5) = "''"
                        objPriceSheet.Cells(20, 2) = "OptionType"
                        objPriceSheet.Cells(20, 3) = "This is whether the option is a 'Call' or a 'Put'"
                        objPriceSheet.Cells(20, 4) = "For Options -  'CA' Or 'PA' Or 'CE' Or 'PE'" & vbLf & "Else ' (BLANK)'"
                        objPriceSheet.Cells(20, 5) = "''"
                        objPriceSheet.Cells(21, 2) = "StrikePrice"
                        objPriceSheet.Cells(21, 3) = "This is the Strike at which you will buy/sell"
                        objPriceSheet.Cells(21, 4) = "For Equity - ''(BLANK)" & vbLf &
                                                     "For Future Contracts - 1" & vbLf &
                                                     "For Options Contracts - Actual Value"
                        objPriceSheet.Cells(21, 5) = "''"
                        objPriceSheet.Cells(22, 2) = "Qty"
                        objPriceSheet.Cells(22, 3) = "This is the Quantity you want to buy"
                        objPriceSheet.Cells(22, 4) = "For Equity - Numerical Quantity" &
                                                     vbLf & "For Derivatives/Currency - Lot Size"
                        objPriceSheet.Cells(22, 5) = "500"

                        objPriceSheet.Cells(23, 2) = "Price"
                        objPriceSheet.Cells(23, 3) = "This is the price at which you want to buy the scrip or" & vbLf & "contract"
                        objPriceSheet.Cells(23, 4) = "For ALL - Numerical Value"
                        objPriceSheet.Cells(23, 5) = "1001"

                        objPriceSheet.Cells(24, 2) = "Client"
                        objPriceSheet.Cells(24, 3) = "This is the client code for which the orders are to be" & vbLf & "executed"
                        objPriceSheet.Cells(24, 4) = "Actual Client Code"
                        objPriceSheet.Cells(24, 5) = "A001"
                        objPriceSheet.Cells(25, 2) = "IsIOC"
                        objPriceSheet.Cells(25, 3) = "Where the Order is of the type Immediate Or Cancel"
                        objPriceSheet.Cells(25, 4) = "For IOC - 'True'" & vbLf & "For Non IOC - 'False'"
                        objPriceSheet.Cells(25, 5) = "FALSE"

                        ' The second table, sheet rows 27 to 32, lists the three inputs for
                        ' changing an existing order: its order id, the new quantity and the new
                        ' price.
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").Value = "Following are the parameters to be inputted for Modify the order - "
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").Font.Color = Color.Black
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").VerticalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").HorizontalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B27:E27").EntireColumn.AutoFit()

                        objMyExcelApplication.ActiveSheet.Range("B28:E28").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B28:E28").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B28:E28").BORDERS.Weight = 3

                        objMyExcelApplication.ActiveSheet.Range("B29:E29").Interior.Color = Color.Yellow
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B29:E29").Font.Color = Color.Red

                        objPriceSheet.Cells(29, 2) = "Field"
                        objPriceSheet.Cells(29, 3) = "Description"
                        objPriceSheet.Cells(29, 4) = "Input Value"
                        objPriceSheet.Cells(29, 5) = "Eg. To Modify Order in Zalvitro" & vbLf & "for Reliance"

                        objMyExcelApplication.ActiveSheet.Range("B30:E32").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B30:E32").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B30:E32").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B30:E32").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B30:E32").EntireColumn.AutoFit()

                        objMyExcelApplication.ActiveSheet.Range("B29:B29").ColumnWidth = 40.0
                        objMyExcelApplication.ActiveSheet.Range("B29:B29").RowHeight = 30.0
                        objMyExcelApplication.ActiveSheet.Range("C29:C29").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("D29:D29").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("E29:E29").ColumnWidth = 100.0

                        objPriceSheet.Cells(30, 2) = "OrderID(OEID)"
                        objPriceSheet.Cells(30, 3) = "This is for Modify a Buy or Sell Order"
                        objPriceSheet.Cells(30, 4) = "Show OrderBook OEID"
                        objPriceSheet.Cells(30, 5) = "100002014"
                        objPriceSheet.Cells(31, 2) = "Quantity"
                        objPriceSheet.Cells(31, 3) = "This will Modifing the Order Quantity."
                        objPriceSheet.Cells(31, 4) = "2"
                        objPriceSheet.Cells(31, 5) = "2"
                        objPriceSheet.Cells(32, 2) = "Price"
                        objPriceSheet.Cells(32, 3) = "This will Modifing the Order Price"
                        objPriceSheet.Cells(32, 4) = "825.50"
                        objPriceSheet.Cells(32, 5) = "825.50"


                        ' The third table, sheet rows 34 to 36, lists the single input needed to
                        ' delete an order, its order id.
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").Value = "Following are the parameters to be inputted for Delete the order - "
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").Font.Color = Color.Black
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").VerticalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").HorizontalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B34:E34").EntireColumn.AutoFit()


                        objMyExcelApplication.ActiveSheet.Range("B35:E35").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").BORDERS.Weight = 3

                        objMyExcelApplication.ActiveSheet.Range("B35:E35").Interior.Color = Color.Yellow
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B35:E35").Font.Color = Color.Red


                        objPriceSheet.Cells(35, 2) = "Field"
                        objPriceSheet.Cells(35, 3) = "Description"
                        objPriceSheet.Cells(35, 4) = "Input Value"
                        objPriceSheet.Cells(35, 5) = "Eg. To Delete Order in Zalvitro" & vbLf & "for Reliance"

                        objMyExcelApplication.ActiveSheet.Range("B36:E36").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B36:E36").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B36:E36").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B36:E36").Font.Size = 10
                        objMyExcelApplication.ActiveSheet.Range("B36:E36").EntireColumn.AutoFit()

                        objMyExcelApplication.ActiveSheet.Range("B35:B35").ColumnWidth = 40.0
                        objMyExcelApplication.ActiveSheet.Range("B35:B35").RowHeight = 30.0
                        objMyExcelApplication.ActiveSheet.Range("C35:C35").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("D35:D35").ColumnWidth = 200.0
                        objMyExcelApplication.ActiveSheet.Range("E35:E35").ColumnWidth = 100.0

                        objPriceSheet.Cells(36, 2) = "OrderID(OEID)"
                        objPriceSheet.Cells(36, 3) = "This is for Delete a Buy or Sell Order"
                        objPriceSheet.Cells(36, 4) = "Show OrderBook OEID"
                        objPriceSheet.Cells(36, 5) = "100002014"

                        ' The closing warning uses a larger font and refers to the order-changing
                        ' formulas described above.
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").MergeCells = True
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").Value = "NOTE : Never use cell reference in EditOrder Formulas; instead directly put cell values "
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").Font.Name = "Verdana"
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").Font.Size = 14
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").Font.Bold = True
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").Font.Color = Color.Black
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").VerticalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").HorizontalAlignment = -4108
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").BORDERS.Color = RGB(0, 0, 0)
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").BORDERS.Weight = 3
                        objMyExcelApplication.ActiveSheet.Range("B38:E38").EntireColumn.AutoFit()

                        ' This runs after the fixed widths above, so for the columns in the Notes
                        ' sheet's used range, the fitted widths are the ones that remain.
                        objSheetRange = objPriceSheet.UsedRange
                        objSheetRange.EntireColumn.AutoFit()
                    End If
                    ' Selecting the market watch sheet by its own name makes it the active sheet
                    ' again, since the Notes sheet was left active.
                    objWorkSheet.Sheets(objMyActiveSheet.name).Select()
                    ' The sheet and the workbook are stored in the helper first and then read back
                    ' into the control, so both hold the same objects. From this point the
                    ' control's worksheet is set, and any further call refuses a second export.
                    Me.mobjMarketWatchHelper.setExcelWorkSheet(objMyActiveSheet)
                    Me.mobjMarketWatchHelper.setExcelApplication(objWorkSheet)
                    ' This copies gblnIsAtsMarketWatchOpen before the add-in block below sets it.
                    ' The control gets the value this call settles on once that block has run.
                    ctlMarketWatchControl.mblnIsAutoMarketWatch = gblnIsAtsMarketWatchOpen
                    ctlMarketWatchControl.setExcelWorkSheet(Me.mobjMarketWatchHelper.getExcelWorkSheet)
                    ctlMarketWatchControl.setExcelApplication(Me.mobjMarketWatchHelper.getExcelApplication)
                    ' The application becomes visible only after every cell has been written.
                    objMyExcelApplication.Visible = True
                    ' Called after the workbook is visible and before the add-in is loaded.
                    InitializeServerSocket()
                    Try
                        ' Both branches load the same add-in file from the application's startup
                        ' folder and differ only in the flag and when it is set. In the True
                        ' branch, the flag is set before loading, so it stays True even if loading
                        ' throws. In the other branch, it is cleared only after a successful load.
                        If lblnRegisterAddin = True Then

                            gblnIsAtsMarketWatchOpen = True
                            objAddin = objMyExcelApplication.AddIns.Add(Application.StartupPath & "\RenmeRioAddIn.xla", True)
                            ' Switching Installed off and then on makes Excel unload and reload
                            ' the add-in, so it is loaded even if Excel already listed it as
                            ' installed.
                            objAddin.Installed = False
                            objAddin.Installed = True
                        Else
                            objAddin = objMyExcelApplication.AddIns.Add(Application.StartupPath & "\RenmeRioAddIn.xla", True)
                            objAddin.Installed = False
                            objAddin.Installed = True
                            gblnIsAtsMarketWatchOpen = False
                        End If
                    Catch ex As Exception
                        ' A failed add-in load shows a message, but the remaining steps still run
                        ' with the flag as the branch left it.
                        MyMessage.Show("Error In Register Excel AddIns : " & ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogError)
                    End Try
                    ctlMarketWatchControl.mblnIsAutoMarketWatch = gblnIsAtsMarketWatchOpen
                    ' The order collection and the optional sheets are prepared only while the
                    ' flag is set. Each sheet is controlled by its own global switch, and each
                    ' receives the workbook.
                    If gblnIsAtsMarketWatchOpen Then
                        ' An existing gobjExcelOrderColl keeps its entries; only a missing one is
                        ' replaced with an empty Hashtable.
                        If Not gobjExcelOrderColl Is Nothing Then

                        Else
                            gobjExcelOrderColl = New Hashtable
                        End If
                        If gblnOpenExcelOrderBook Then
                            SetOrderBookInExcelSheet(objWorkSheet)
                        End If
                        If gblnOpenExcelTradeBook Then
                            SetTradeBookInExcelSheet(objWorkSheet)
                        End If
                        If gblnOpenExcelNetPosition Then
                            SetNetPositionInExcelSheet(objWorkSheet)
                        End If
                        If gblnOpenExcelMBP Then
                            SetMarketByPriceInExcelSheet(objWorkSheet)
                        End If
                    End If
                Catch ex As Exception
                    ' The default cursor is restored before the error message appears.
                    Cursor = Cursors.Default
                    MyMessage.Show("Some Error Occured While opening excel file" & vbNewLine & ex.Message, gstrMyTitle, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.DialogError)
                End Try
            Else
                ' The export runs on its own thread: the message is shown on the window's (Mono shows no window that another thread makes).
                Me.BeginInvoke(New MethodInvoker(Sub() MessageBox_Show(Me, "Please reopen MarketWatch To open Excel(ATS) again", gstrMyTitle, Me.Text, MessageBoxIcon.Information)))
            End If
        Catch ex As Exception
            ' This handler only writes to the log; the user sees nothing.
            Logger.WriteLog("Erro in Print Excel : " & ex.Message)
        End Try

    End Sub
#End Region
End Class
