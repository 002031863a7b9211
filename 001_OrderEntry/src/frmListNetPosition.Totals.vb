' Keeps the net-position grid's totals row and status-bar summaries in step with its data rows,
' and handles user actions on that grid. CalculateTotals reads one row's quantities and values
' into form-level fields and combines them with the running totals. The results go into the grid's
' last row, which holds the totals, and into the two status-bar panels that
' Initialize_customComponent adds. ClearALLTotalVariables then zeroes the shared fields for the
' next call. The event handlers open a conversion dialog for one checked position or switch the
' view to a double-clicked client, and both then call ListNetPositions to reload the list.
Imports System.Data.SqlClient
Imports Constants
Imports GUI
Imports System.Windows.Forms.ListViewItem
Imports Downloads
Imports KeyMaps
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm

#Region "Public Enumerators"
    ''' <summary>
    ''' Column positions of the net-position grid, numbered from Id = 0 in declaration order.
    ''' </summary>
    Public Enum LIST_NET_POSTION
        Id = 0
        Client
        Symbol
        BF_Qty
        BF_AvgPrice
        BF_Value
        DaysPos_BuyQty
        DaysPos_BuyAvgPrice
        DaysPos_BuyValue
        DayPos_SellQty
        DayPos_SellAvgPrice
        DayPos_SellValue
        CF_Qty
        CF_AvgPrice
        CF_Value
        CMP
        MTM
        UserId
        Exchange
        Market
        Segment
        Exch
        Seg
        Selranex
        Delivery_IntraDay
        ''' <summary>
        ''' Equals the number of members above it (25 here), so it can serve as a column count; any
        ''' new column must go before it.
        ''' </summary>
        SIZE
    End Enum
    ''' <summary>
    ''' Parameter slots numbered from Exchange = 0, so Token is 11 and StrikePrice is 16.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange
        Market
        Segment
        Symbol
        Series
        IntraDay
        InstrumentType
        OptionType
        Account
        Group
        Aggregate
        Token
        BroughtForward
        CarryForward
        DaysPosition
        USID
        StrikePrice
        ''' <summary>
        ''' Equals the count of preceding members (17); new members go above it to keep it correct.
        ''' </summary>
        SIZE
    End Enum
#End Region

#Region " Listview Column Structure"

    ''' <summary>
    ''' Plain value record of column settings; nothing in this file fills or reads it.
    ''' </summary>
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure

#End Region

#Region "MyColumnHeader Class"
    ''' <summary>
    ''' A new column header built from an existing one.
    ''' </summary>
    Public Class MyColumnHeader
        Inherits ColumnHeader

        ''' <summary>
        ''' Copies only Text, TextAlign and Width; the source header's other properties, such as Tag
        ''' or ImageIndex, are not carried over.
        ''' </summary>
        Sub New(ByVal pobjColumnHeader As ColumnHeader)
            MyBase.new()
            Me.Text = pobjColumnHeader.Text
            Me.TextAlign = pobjColumnHeader.TextAlign
            Me.Width = pobjColumnHeader.Width
        End Sub
    End Class
#End Region

    ''' <summary>
    ''' Delegate type for any Sub that takes one broadcast-message string.
    ''' </summary>
    Private Delegate Sub DataUpdate(ByVal pstrBroadCastMsg As String)

    ''' <summary>
    ''' Reads the row at pintItemIndx and merges it into the totals kept in the grid's last row.
    ''' Plain add (both flags False): the caller's ByRef running totals grow by this row, the totals
    ''' row and status bar are written, and the shared fields are cleared. New record: the running
    ''' totals are first reloaded from the totals row, then this row is added and everything is
    ''' written back. Remove: the totals are reloaded and this row is subtracted, but the result is
    ''' returned only through the ByRef arguments and nothing is written to the grid.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintItemIndx As Short, ByVal pblnRemove As Boolean, ByRef lintTotalBQTY As Int32, ByRef ldblTotalBVAL As Double, ByRef lintTotalSQTY As Int32, ByRef ldblTotalSVAL As Double, ByRef lintTotalCFQTY As Int32, ByRef ldblTotalCFVAL As Double, ByRef ldblTotalPL As Double, ByRef ldblTotalMTM As Double, ByRef ldblTotalMTMPL As Double, Optional ByVal pblnIsNewRec As Boolean = False)
        Dim strItemArray As Object
        Dim strBVAL As String
        Dim strSVAL As String
        Dim strPL As String
        Dim strMTM As String
        Dim strMTMPL As String
        Dim intQtyDecimal As Int32
        Try
            Dim strBQTY As String
            Dim strSQTY As String
            Dim strCFQTY As String
            Dim strCFVAL As String
            Dim strSelranex As String

            ' Values are rounded to 2 decimals by default and to 4 for currency rows; the same
            ' precision then applies to every total in this call.
            intQtyDecimal = 2
            '************************Getting Bought QTY and CFQTY of a Selected Record. 
            With ctlInheritedList
                'Get values of the listview item
                strItemArray = .GetModelObject(pintItemIndx)
                ' The Selranex cell decides the precision. A row in the currency segment gets 4
                ' decimals.
                strSelranex = .GetValueOfObjectAt(strItemArray, lintSelranexColIndx).Trim
                If strSelranex = General.SELRANEX_CURRENCY_VALUE Then
                    intQtyDecimal = 4
                End If
                strBQTY = .GetValueOfObjectAt(strItemArray, lintBQTYColIndx).Trim
                ' An empty cell counts as 0. Text that is not a whole number makes Int32.Parse
                ' throw, and the Catch below logs it, so the totals row is left as it was.
                lintBQTY = Int32.Parse(CStr(IIf(strBQTY.Length > 0, strBQTY, 0)))
                strBVAL = .GetValueOfObjectAt(strItemArray, lintBVALColIndx).Trim
                ldblBVAL = CType(IIf(strBVAL.Length > 0, strBVAL, 0), Double)
                strSQTY = .GetValueOfObjectAt(strItemArray, lintSQTYColIndx).Trim
                lintSQTY = Int32.Parse(CStr(IIf(strSQTY.Length > 0, strSQTY, 0)))
                strSVAL = .GetValueOfObjectAt(strItemArray, lintSVALColIndx).Trim
                ldblSVAL = CType(IIf(strSVAL.Length > 0, strSVAL, 0), Double)

                strCFQTY = .GetValueOfObjectAt(strItemArray, lintCFQTYColIndx).Trim
                lintCFQTY = Int32.Parse(CStr(IIf(strCFQTY.Length > 0, strCFQTY, 0)))
                strCFVAL = .GetValueOfObjectAt(strItemArray, lintCFVALColIndx).Trim
                ldblCFVAL = CType(IIf(strCFVAL.Length > 0, strCFVAL, 0), Double)

                strPL = .GetValueOfObjectAt(strItemArray, lintPLIndex).Trim
                lDblPL = CType(IIf(strPL.Length > 0, strPL, 0), Double)

                strMTM = .GetValueOfObjectAt(strItemArray, lintMTMIndex).Trim
                ldblMTM = CType(IIf(strMTM.Length > 0, strMTM, 0), Double)

                strMTMPL = .GetValueOfObjectAt(strItemArray, lintMTMPLIndex).Trim
                ldblMTMPL = CType(IIf(strMTMPL.Length > 0, strMTMPL, 0), Double)
            End With
            '************************End Getting Bought QTY and CFQTY of a Selected Record. 
            lintCnt = ctlInheritedList.GetItemCount - 1

            '***************************Calculating Totals and Setting It.********************
            If Not pblnIsNewRec Then
                If Not pblnRemove Then
                    lintTotalBQTY += lintBQTY
                    ' FormatNumber rounds the sum to intQtyDecimal places, and the string is
                    ' converted back to Double. For example, 1200.4 + 35.678 gives 1236.08 at 2
                    ' decimals.
                    ldblTotalBVAL = FormatNumber(ldblTotalBVAL + ldblBVAL, intQtyDecimal, TriState.True)
                    lintTotalSQTY += lintSQTY
                    ldblTotalSVAL = FormatNumber(ldblTotalSVAL + ldblSVAL, intQtyDecimal, TriState.True)
                    lintTotalCFQTY += lintCFQTY
                    ldblTotalCFVAL = FormatNumber(ldblTotalCFVAL + ldblCFVAL, intQtyDecimal, TriState.True)
                    ldblTotalPL = FormatNumber(ldblTotalPL + lDblPL, intQtyDecimal, TriState.True)
                    ldblTotalMTM = FormatNumber(ldblTotalMTM + ldblMTM, intQtyDecimal, TriState.True)
                    ldblTotalMTMPL = FormatNumber(ldblTotalMTMPL + ldblMTMPL, intQtyDecimal, TriState.True)

                    ' Every total is written into the totals row, one column index per figure.
                    ' RefreshRow then repaints just that row.
                    ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalBQTY), lintCnt, lintBQTYColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalBVAL), lintCnt, lintBVALColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalSQTY), lintCnt, lintSQTYColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalSVAL), lintCnt, lintSVALColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalCFQTY), lintCnt, lintCFQTYColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalCFVAL), lintCnt, lintCFVALColIndx, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalPL), lintCnt, lintPLIndex, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTM), lintCnt, lintMTMIndex, True)
                    ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTMPL), lintCnt, lintMTMPLIndex, True)
                    ctlInheritedList.RefreshRow(lintCnt)
                    sbarTotal.Text = "Tot. Recs.= " & lintCnt
                    ' In this path the status-bar texts use the already-rounded totals without
                    ' formatting them again. In the new-record path they are passed through
                    ' FormatNumber.
                    sbpNetMTM.Text = "Net MTM+PL =" & ldblTotalMTMPL
                    sbpNetValue.Text = "Net Value = " & (ldblTotalBVAL - ldblTotalSVAL).ToString
                    ' Zeroes both the per-row and the total fields so the next call starts clean.
                    Call ClearALLTotalVariables()
                    Exit Sub
                End If
                ' Remove path: the totals row is taken as the starting point, replacing whatever
                ' the caller passed in.
                With ctlInheritedList
                    'Get values of the listview item
                    strItemArray = .GetModelObject(lintCnt)
                    strBQTY = .GetValueOfObjectAt(strItemArray, lintBQTYColIndx).Trim
                    lintTotalBQTY = Int32.Parse(CStr(IIf(strBQTY.Length > 0, strBQTY, 0)))
                    strBVAL = .GetValueOfObjectAt(strItemArray, lintBVALColIndx).Trim
                    ldblTotalBVAL = CType(IIf(strBVAL.Length > 0, strBVAL, 0), Double)
                    strSQTY = .GetValueOfObjectAt(strItemArray, lintSQTYColIndx).Trim
                    lintTotalSQTY = Int32.Parse(CStr(IIf(strSQTY.Length > 0, strSQTY, 0)))
                    strSVAL = .GetValueOfObjectAt(strItemArray, lintSVALColIndx).Trim
                    ldblTotalSVAL = CType(IIf(strSVAL.Length > 0, strSVAL, 0), Double)

                    strCFQTY = .GetValueOfObjectAt(strItemArray, lintCFQTYColIndx).Trim
                    lintTotalCFQTY = Int32.Parse(CStr(IIf(strCFQTY.Length > 0, strCFQTY, 0)))
                    strCFVAL = .GetValueOfObjectAt(strItemArray, lintCFVALColIndx).Trim
                    ldblTotalCFVAL = CType(IIf(strCFVAL.Length > 0, strCFVAL, 0), Double)

                    strPL = .GetValueOfObjectAt(strItemArray, lintPLIndex).Trim
                    ldblTotalPL = CType(IIf(strPL.Length > 0, strPL, 0), Double)

                    strMTM = .GetValueOfObjectAt(strItemArray, lintMTMIndex).Trim
                    ldblTotalMTM = CType(IIf(strMTM.Length > 0, strMTM, 0), Double)

                    strMTMPL = .GetValueOfObjectAt(strItemArray, lintMTMPLIndex).Trim
                    ldblTotalMTMPL = CType(IIf(strMTMPL.Length > 0, strMTMPL, 0), Double)
                End With
                ' The selected row's figures are subtracted; for example, a bought total of 500
                ' less a row's 120 leaves 380. These results stay in the ByRef arguments only.
                lintTotalBQTY -= lintBQTY
                ldblTotalBVAL = FormatNumber(ldblTotalBVAL - ldblBVAL, intQtyDecimal, TriState.True)
                lintTotalSQTY -= lintSQTY
                ldblTotalSVAL = FormatNumber(ldblTotalSVAL - ldblSVAL, intQtyDecimal, TriState.True)
                lintTotalCFQTY -= lintCFQTY
                ldblTotalCFVAL = FormatNumber(ldblTotalCFVAL - ldblCFVAL, intQtyDecimal, TriState.True)
                ldblTotalPL = FormatNumber(ldblTotalPL - lDblPL, intQtyDecimal, TriState.True)
                ldblTotalMTM = FormatNumber(ldblTotalMTM - ldblMTM, intQtyDecimal, TriState.True)
                ldblTotalMTMPL = FormatNumber(ldblTotalMTMPL - ldblMTMPL, intQtyDecimal, TriState.True)
            Else
                ' New-record path: the current totals are reloaded from the totals row so the new
                ' row is added once on top of what is already shown.
                With ctlInheritedList
                    'Get values of the listview item
                    strItemArray = .GetModelObject(lintCnt)
                    strBQTY = .GetValueOfObjectAt(strItemArray, lintBQTYColIndx).Trim
                    lintTotalBQTY = Int32.Parse(CStr(IIf(strBQTY.Length > 0, strBQTY, 0)))
                    strBVAL = .GetValueOfObjectAt(strItemArray, lintBVALColIndx).Trim
                    ldblTotalBVAL = CType(IIf(strBVAL.Length > 0, strBVAL, 0), Double)

                    strSQTY = .GetValueOfObjectAt(strItemArray, lintSQTYColIndx).Trim
                    lintTotalSQTY = Int32.Parse(CStr(IIf(strSQTY.Length > 0, strSQTY, 0)))
                    strSVAL = .GetValueOfObjectAt(strItemArray, lintSVALColIndx).Trim
                    ldblTotalSVAL = CType(IIf(strSVAL.Length > 0, strSVAL, 0), Double)

                    strCFQTY = .GetValueOfObjectAt(strItemArray, lintCFQTYColIndx).Trim
                    lintTotalCFQTY = Int32.Parse(CStr(IIf(strCFQTY.Length > 0, strCFQTY, 0)))
                    strCFVAL = .GetValueOfObjectAt(strItemArray, lintCFVALColIndx).Trim
                    ldblTotalCFVAL = CType(IIf(strCFVAL.Length > 0, strCFVAL, 0), Double)

                    strPL = .GetValueOfObjectAt(strItemArray, lintPLIndex).Trim
                    ldblTotalPL = CType(IIf(strPL.Length > 0, strPL, 0), Double)

                    strMTM = .GetValueOfObjectAt(strItemArray, lintMTMIndex).Trim
                    ldblTotalMTM = CType(IIf(strMTM.Length > 0, strMTM, 0), Double)

                    strMTMPL = .GetValueOfObjectAt(strItemArray, lintMTMPLIndex).Trim
                    ldblTotalMTMPL = CType(IIf(strMTMPL.Length > 0, strMTMPL, 0), Double)
                End With
                lintTotalBQTY += lintBQTY
                ldblTotalBVAL = FormatNumber(ldblTotalBVAL + ldblBVAL, intQtyDecimal, TriState.True)
                lintTotalSQTY += lintSQTY
                ldblTotalSVAL = FormatNumber(ldblTotalSVAL + ldblSVAL, intQtyDecimal, TriState.True)
                lintTotalCFQTY += lintCFQTY
                ldblTotalCFVAL = FormatNumber(ldblTotalCFVAL + ldblCFVAL, intQtyDecimal, TriState.True)
                ldblTotalPL = FormatNumber(ldblTotalPL + lDblPL, intQtyDecimal, TriState.True)
                ldblTotalMTM = FormatNumber(ldblTotalMTM + ldblMTM, intQtyDecimal, TriState.True)
                ldblTotalMTMPL = FormatNumber(ldblTotalMTMPL + ldblMTMPL, intQtyDecimal, TriState.True)

                ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalBQTY), lintCnt, lintBQTYColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalBVAL), lintCnt, lintBVALColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalSQTY), lintCnt, lintSQTYColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalSVAL), lintCnt, lintSVALColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(lintTotalCFQTY), lintCnt, lintCFQTYColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalCFVAL), lintCnt, lintCFVALColIndx, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalPL), lintCnt, lintPLIndex, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTM), lintCnt, lintMTMIndex, True)
                ctlInheritedList.SetModifiedValueToRecord(CStr(ldblTotalMTMPL), lintCnt, lintMTMPLIndex, True)
                ctlInheritedList.RefreshRow(lintCnt)
                sbarTotal.Text = "Tot. Recs.= " & lintCnt
                ' Net MTM+PL and net value (bought value minus sold value) are formatted at the
                ' same precision as the row. For example, 1500.25 bought minus 400 sold shows
                ' 1,100.25 when FormatNumber groups digits.
                sbpNetMTM.Text = "Net MTM+PL =" & FormatNumber(ldblTotalMTMPL, intQtyDecimal, TriState.True)
                sbpNetValue.Text = "Net Value = " & FormatNumber((ldblTotalBVAL - ldblTotalSVAL), intQtyDecimal, TriState.True)
                Call ClearALLTotalVariables()
            End If
        Catch ex As Exception
            ' The message and the stack trace are logged as two separate lines; the exception is
            ' not rethrown.
            Logger.WriteLog("Error in NetPos calculatetotals " & ex.Message)
            Logger.WriteLog("Error in NetPos calculatetotals " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every form-level total and per-row field that CalculateTotals fills. It must run
    ''' after each completed calculation so values from one row do not leak into the next.
    ''' </summary>
    Private Sub ClearALLTotalVariables()
        lintTotalBQTY = 0
        ldblTotalBVAL = 0
        lintTotalSQTY = 0
        ldblTotalSVAL = 0
        lintTotalCFQTY = 0
        ldblTotalCFVAL = 0
        ldblTotalPL = 0
        ldblTotalMTM = 0
        ldblTotalMTMPL = 0

        lintBQTY = 0
        ldblBVAL = 0
        lintSQTY = 0
        ldblSVAL = 0
        lintCFQTY = 0
        ldblCFVAL = 0
        lDblPL = 0
        ldblMTM = 0
        ldblMTMPL = 0
    End Sub

#Region " Initialize Cotnrol "
    ''' <summary>
    ''' The two panels only become visible once they are added to the status strip. CalculateTotals
    ''' sets their text either way.
    ''' </summary>
    Private Sub Initialize_customComponent()
        sbarStatusStrip.Items.Add(sbpNetValue)
        sbarStatusStrip.Items.Add(sbpNetMTM)
    End Sub
#End Region

    ''' <summary>
    ''' Any change of report type only flags the grid's columns as changed; the grid acts on that
    ''' flag.
    ''' </summary>
    Private Sub cboReportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportType.SelectedIndexChanged
        ctlInheritedList.ColumnsChanged = True
    End Sub

    ''' <summary>
    ''' Opens the position-conversion dialog for exactly one checked position that has a non-zero
    ''' carried-forward quantity, then reloads the list.
    ''' </summary>
    Private Sub MarkForDeliveryOrIntradayNew(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPositionConversion.Click
        Try
            If ctlInheritedList.GetItemCount > 0 Then
                ' An empty first cell in row 0 means the grid has no real positions, even when
                ' rows exist.
                If ctlInheritedList.GetItemAt(0, 0) <> "" Then
                    If ctlInheritedList.CheckedObjects.Count = 0 Then
                        MessageBox_Show(Me, "Please Select Position to Mark as CNC or Intraday", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    MessageBox_Show(Me, "There are no positions to mark.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Only a single checked row is accepted, because the dialog works on one position
                ' at a time.
                If ctlInheritedList.CheckedObjects.Count > 1 Then
                    MessageBox_Show(Me, "Multiple records not allowed for Marking Intraday or CNC.", gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                'Disable the button till the time operation is over
                EnableDisableButtons(False)
                Dim lintCFQtyColIndex As Integer = -1
                Dim lintPosRef As Integer = 0
                ' The position is the first and only checked row. Its columns are looked up by
                ' header text, so renaming a header breaks the lookup.
                lintPosRef = ctlInheritedList.CheckedIndices(0)
                lintCFQtyColIndex = ctlInheritedList.GetColumnIndex("C/F Qty")
                Dim lintExchColIndex As Integer
                Dim lintSelranexColIndex As Integer
                Dim lintSelectColIndex As Integer
                Dim lintUserIdIndex As Integer
                lintSelectColIndex = ctlInheritedList.GetColumnIndex("Select")
                lintExchColIndex = ctlInheritedList.GetColumnIndex("Exch")
                lintSelranexColIndex = ctlInheritedList.GetColumnIndex("Selranex")
                lintUserIdIndex = ctlInheritedList.GetColumnIndex("UserId")
                ' -1 means the C/F Qty column is not shown. Without it the open quantity cannot be
                ' checked, so the user is asked to add the column.
                If lintCFQtyColIndex <> -1 Then
                    Dim strCheckedValue As String
                    Dim strToken As String
                    Dim lintUniqueIndex As Integer
                    Dim strUniqueId As String
                    Dim strExch, strSelranex, strUserIdValue As String

                    ' The value under the Select column is passed to the dialog as the token,
                    ' together with exchange, segment, user id and the unique identifier.
                    strToken = ctlInheritedList.GetItemAt(lintPosRef, lintSelectColIndex)
                    strExch = ctlInheritedList.GetItemAt(lintPosRef, lintExchColIndex)
                    strSelranex = ctlInheritedList.GetItemAt(lintPosRef, lintSelranexColIndex)
                    strUserIdValue = ctlInheritedList.GetItemAt(lintPosRef, lintUserIdIndex)
                    lintUniqueIndex = ctlInheritedList.GetColumnIndex(KeyMapConstants.UniqueIdentifier)
                    strUniqueId = ctlInheritedList.GetItemAt(lintPosRef, lintUniqueIndex)

                    strCheckedValue = ctlInheritedList.GetItemAt(lintPosRef, lintCFQtyColIndex)
                    ' An empty or non-numeric cell makes CType throw. The Catch logs it, and the
                    ' buttons are re-enabled after the Try.
                    If CType(strCheckedValue.Trim, Integer) = 0 Then
                        MessageBox_Show(Me, "No open position for this record.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        ' Re-enables explicitly because Exit Sub here skips the re-enable at the
                        ' end of the method.
                        EnableDisableButtons(True)
                        Exit Sub
                    End If
                    Dim frmobj As New frmPositionConversion(strToken, strExch, strSelranex, strUserIdValue, strUniqueId)
                    ' Shown modally, so the list is reloaded only after the dialog closes.
                    frmobj.ShowDialog()
                    ListNetPositions(True, False, "", "", "", Nothing, "")
                Else
                    MessageBox_Show(Me, "Please select the CFQty Column from the Select Column Option", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("frmListNetPosition MarkForDeliveryOrIntraday Exception = " & ex.Message)
        End Try
        ' Reached after normal completion or a caught exception, but not after an Exit Sub inside
        ' the Try.
        EnableDisableButtons(True)
    End Sub

    ''' <summary>
    ''' Double-clicking a row switches the view to that row's client, or back to the user's own
    ''' positions.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Try
            If ctlInheritedList.GetItemCount > 0 Then

                If ctlInheritedList.SelectedItem Is Nothing Then Exit Sub

                ' The client code is read from the column found by the header text Client.
                Dim strClientCode As String = ctlInheritedList.SelectedItem.GetSubItem(ctlInheritedList.GetColumnIndex("Client")).Text

                If Not String.IsNullOrEmpty(strClientCode) Then

                    ' The comparison ignores case. Clicking the logged-in user's own code clears
                    ' the account filter instead of selecting it as a client.
                    If scNetPosition.SelectedLoginId.ToUpper = strClientCode.ToUpper Then
                        scNetPosition.SelectedAccount = ""
                        ' The first report type is selected in both branches. If the index
                        ' actually changes, the handler above also flags the columns as changed
                        ' before the list is reloaded.
                        cboReportType.SelectedIndex = 0
                    Else
                        scNetPosition.SelectedAccount = strClientCode
                        cboReportType.SelectedIndex = 0
                    End If

                    ListNetPositions(True, True, "", "", "", Nothing, "")
                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, so a failed double-click leaves the current view unchanged.
            Logger.WriteLog("Error while ctlInheritedList_DoubleClick : " + ex.Message)
        End Try

    End Sub

End Class
