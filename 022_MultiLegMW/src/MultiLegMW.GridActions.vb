Partial Class MultiLegMW

    ''' <summary>
    ''' Type-ahead search: the key is added to the keys typed so far and the first row, after the
    ''' current one and wrapping round, whose search column starts with them is selected. When no
    ''' row matches the typed keys, the search starts again from this key alone. Returns True when
    ''' a row was selected.
    ''' </summary>
    Private Function Locatekeyword(ByVal pchrKey As Char) As Boolean
        If mobjCellData Is Nothing OrElse mobjCellData.Length = 0 OrElse mobjMWColumns Is Nothing Then Return False
        Dim lintCol As Integer = GetColumnIndexFromName(mstrSearchColumnName)
        If lintCol < 0 Then Return False
        Dim lstrTyped As String = If(mstrSearchKeyPressed, "") & pchrKey
        Dim lintRow As Integer = FindRowStartingWith(lintCol, lstrTyped)
        If lintRow < 0 Then
            lstrTyped = pchrKey.ToString
            lintRow = FindRowStartingWith(lintCol, lstrTyped)
        End If
        mstrSearchKeyPressed = lstrTyped
        If lintRow < 0 Then Return False
        OnItemClicked(lintRow, mintCurCol)
        Return True
    End Function

    Private Function FindRowStartingWith(ByVal pintCol As Integer, ByVal pstrText As String) As Integer
        Dim lintRows As Integer = mobjCellData.Length
        For lintStep As Integer = 0 To lintRows - 1
            ' A longer match may stay on the current row; a new first key moves past it.
            Dim lintRow As Integer = (Math.Max(mintCurRow, 0) + lintStep + If(pstrText.Length > 1, 0, 1)) Mod lintRows
            If mobjCellData(lintRow) IsNot Nothing AndAlso pintCol < mobjCellData(lintRow).Length AndAlso mobjCellData(lintRow)(pintCol) IsNot Nothing Then
                If mobjCellData(lintRow)(pintCol).Value.StartsWith(pstrText, StringComparison.OrdinalIgnoreCase) Then Return lintRow
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Computes one formula column for every row holding the contract, as
    ''' MarketWatchHelper.evaluateRowFormulas does for all formula columns: the cell goes up, down
    ''' or unchanged against its old value, cut to four decimals.
    ''' </summary>
    Public Sub EvaluateFormula(ByVal pobjMWRef As MWRef, ByVal pobjColumn As MWColumn)
        If pobjMWRef Is Nothing OrElse pobjColumn Is Nothing OrElse mobjCellData Is Nothing Then Return
        Dim lobjEvaluator As New Evaluator(New String() {pobjColumn.FormulaText})
        For Each lobjRow As MWRow In pobjMWRef.Rows.ToArray(GetType(MWRow))
            If lobjRow.PositionOnScreen >= mobjCellData.Length Then Continue For
            Dim lobjData As MWData = mobjCellData(lobjRow.PositionOnScreen)(pobjColumn.Position)
            If lobjData Is Nothing Then Continue For
            Dim ldblNew As Double = CDbl(lobjEvaluator.Evaluate(lobjRow.FormulaContext)(0).DoubleValue.ToString("0.0000"))
            Dim ldblOld As Double = 0
            If IsNumeric(lobjData.Value) Then ldblOld = CDbl(CDbl(lobjData.Value).ToString("0.0000"))
            If ldblNew > ldblOld Then
                lobjData.State = Constant.GridConstants.CellState.CELL_UP
            ElseIf ldblNew < ldblOld Then
                lobjData.State = Constant.GridConstants.CellState.CELL_DOWN
            Else
                lobjData.State = Constant.GridConstants.CellState.CELL_NO_CHANGE
            End If
            lobjData.Value = ldblNew.ToString("0.0000")
        Next
    End Sub
End Class

Partial Class MultiLegMW

    ''' <summary>
    ''' Tells the server the grid no longer needs the broadcasts of its contracts: a Remove message
    ''' (Remove|user|login key||leg keys joined with "~") goes out through the helpers'
    ''' SendOpenCloseMessageToServer event, as DeleteRow sends it for one row. With
    ''' pblnClearRows the rows are also taken off the grid.
    ''' </summary>
    Public Sub SendCloseBroadcast(ByVal pblnClearRows As Boolean)
        If mobjMWRows Is Nothing OrElse mobjMWRows.Length = 0 Then Return
        Dim lobjKeys As New List(Of String)
        For Each lobjRow As MWRow In mobjMWRows
            If lobjRow IsNot Nothing AndAlso lobjRow.KeysTEM IsNot Nothing Then lobjKeys.AddRange(lobjRow.KeysTEM)
        Next
        If lobjKeys.Count = 0 Then Return
        Dim lobjData As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim lstrLoginKey As String = ""
        If lobjData.ConnectionParameters IsNot Nothing Then lstrLoginKey = lobjData.ConnectionParameters.LoginKeyValue
        MarketWatchHelper.SendOpenCloseMessage("Remove|" & lobjData.UserId & "|" & lstrLoginKey & "||" & String.Join("~", lobjKeys))
        If pblnClearRows Then
            mobjMWRows = Nothing
            mobjCellData = Nothing
        End If
    End Sub
End Class

Partial Class MarketWatchHelper
    ''' <summary>Raises SendOpenCloseMessageToServer for a message the grid itself builds.</summary>
    Friend Shared Sub SendOpenCloseMessage(ByVal pstrMessage As String)
        RaiseEvent SendOpenCloseMessageToServer(pstrMessage)
    End Sub
End Class
