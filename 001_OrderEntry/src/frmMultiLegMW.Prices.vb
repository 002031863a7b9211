' Serves the multi-leg market watch form with price lookups, key export, grid display toggles,
' saving of the column layout, activation handling and the opening of detail windows. The price
' getters build a column name from the side or LTP, an optional exchange prefix and a leg-name
' prefix, then read the cell at the current row or at a keyed row, returning "0" when the column
' or row is missing. Activation records the form as gfrmActiveMarketWatch and starts two shared
' timers; their handlers stop themselves, send an open broadcast from that form, and marshal onto
' the UI thread to send close broadcasts from inactive windows. All detail windows share one
' global slot, which is reused when its Name matches the wanted kind and replaced otherwise.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Timers

Imports Utilities.DateAndTimeHelper
Imports MultiLegMW.LineColorRules

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Declarations "


#End Region

#Region " Menu code for the Window "


    ''' <summary>
    ''' Returns one string of row keys, each followed by "~". Rows whose first key starts with "-"
    ''' are skipped, a two-key row adds both keys, and a one-key row adds one. Rows with any other
    ''' key count add nothing. For example, rows {"A","EQ"}, {"-x"} and {"B"} give "A~EQ~B~".
    ''' </summary>
    Public Function GetAllKeys() As String
        Dim strAllSecurity As New System.Text.StringBuilder
        Dim i As Integer
        For i = 0 To ctlMarketWatchControl.MaxRow - 1
            If Not ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(0).StartsWith("-") Then
                If ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM.Length = 2 Then
                    strAllSecurity.Append(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(0) & "~" & ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(1) & "~")
                ElseIf ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM.Length = 1 Then
                    strAllSecurity.Append(ctlMarketWatchControl.MW_Rows_Array(i).KeysTEM(0) & "~")
                End If
            End If
        Next


        Return strAllSecurity.ToString()
    End Function

    ''' <summary>
    ''' Delegates to the grid's GetKeys(-1, -1) and keeps the result in the mstrSecurities field as
    ''' well as returning it.
    ''' </summary>
    Public Function GetAllSecurities() As String
        Dim pstrSecurities As String = ""

        mstrSecurities = ""

        mstrSecurities = ctlMarketWatchControl.GetKeys(-1, -1)

        Return mstrSecurities
    End Function

    ''' <summary>
    ''' Looks up the buy or sell price of the current row. Only the exact, case-sensitive "BUY"
    ''' selects the buy column, and any other value selects the sell column. A non-blank exchange
    ''' string is prepended directly, with no separator. If the current column's leg has a non-blank
    ''' name, "name." is prepended as well, so leg "L1", exchange "X" and "BUY" give "L1.X" &amp;
    ''' gstrBuyPriceColNm. Returns "0" when the column or current row is not found, and otherwise
    ''' the cell text.
    ''' </summary>
    Public Function GetPrice(ByVal pstrType As String, ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String

        Dim lngColIndex As Integer
        Dim lngRowIndex As Integer
        Dim strColName As String

        If pstrExchangeString.Trim = "" Then
            If pstrType = "BUY" Then
                strColName = gstrBuyPriceColNm
            Else
                strColName = gstrSellPriceColNm
            End If
        Else
            If pstrType = "BUY" Then
                strColName = pstrExchangeString & gstrBuyPriceColNm
            Else
                strColName = pstrExchangeString & gstrSellPriceColNm
            End If
        End If
        'Checking for legs
        If Not mobjMarketWatchHelper.LegNames Is Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 Then
            If Not mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) Is Nothing Then
                If mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID).ToString.Trim.Length > 0 Then
                    strColName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) & "." & strColName
                End If
            End If
        End If

        lngColIndex = ctlMarketWatchControl.GetColumnIndexFromName(strColName)
        ' Under Option Strict Off the string "-1" is converted to a number, so this is a numeric
        ' test for the not-found index.
        If lngColIndex = "-1" Then Return "0"

        lngRowIndex = ctlMarketWatchControl.CurRow
        If lngRowIndex = "-1" Then Return "0"

        Return (ctlMarketWatchControl.GetCellData(lngRowIndex, lngColIndex))

    End Function

    ''' <summary>
    ''' Follows the same naming as GetPrice with "LTP" in place of the price column. For example,
    ''' exchange "N" on a leg named "Leg2" reads column "Leg2.NLTP", and a blank exchange with no
    ''' leg name reads "LTP".
    ''' </summary>
    Public Function GetLTP(ByVal pstrExchangeString As String, Optional ByVal pstrKey As String = "") As String
        Dim lngColIndex As Integer
        Dim lngRowIndex As Integer
        Dim strColName As String

        strColName = "LTP"

        If pstrExchangeString.Trim <> "" Then
            strColName = pstrExchangeString & strColName
        End If


        If Not mobjMarketWatchHelper.LegNames Is Nothing AndAlso mobjMarketWatchHelper.LegNames.Count > 0 Then
            If Not mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) Is Nothing Then
                If mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID).ToString.Trim.Length > 0 Then
                    strColName = mobjMarketWatchHelper.LegNames.Item(ctlMarketWatchControl.GetCurrentColumnInfo.LegID) & "." & strColName
                End If
            End If
        End If

        lngColIndex = ctlMarketWatchControl.GetColumnIndexFromName(strColName)
        If lngColIndex = "-1" Then Return "0"

        lngRowIndex = ctlMarketWatchControl.CurRow
        If lngRowIndex = "-1" Then Return "0"

        Return (ctlMarketWatchControl.GetCellData(lngRowIndex, lngColIndex))
    End Function

    ''' <summary>
    ''' Unlike GetPrice, the leg is given by index rather than taken from the current column, and
    ''' there is no exchange prefix. The row is the current row when no key is given, and otherwise
    ''' the row that GetRowPositionOfKey(key, 1) finds. Returns "0" if the column or row is not
    ''' found.
    ''' </summary>
    Public Function GetArbitragPrice(ByVal pstrType As String, ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        Dim lngColIndex As Integer
        Dim lngRowIndex As Integer
        Dim strColName As String

        If pstrType = "BUY" Then
            strColName = gstrBuyPriceColNm
        Else
            strColName = gstrSellPriceColNm
        End If
        ' Convert.ToString turns a Nothing leg name into an empty string, so a missing name leaves
        ' the column name unprefixed. CInt throws if pstrLegId is not numeric, and this method has
        ' no handler.
        If Convert.ToString(mobjMarketWatchHelper.LegNames.Item(CInt(pstrLegId))).Trim <> "" Then
            strColName = mobjMarketWatchHelper.LegNames.Item(CInt(pstrLegId)) & "." & strColName
        End If
        ' The column index comes from the helper's market watch control, while the row and the
        ' cell are read from ctlMarketWatchControl.
        lngColIndex = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(strColName)
        If lngColIndex = "-1" Then Return "0"

        If pstrFindRowForKey = "" Then
            lngRowIndex = ctlMarketWatchControl.CurRow
        Else
            lngRowIndex = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
        End If

        If lngRowIndex = "-1" Then Return "0"


        Return (ctlMarketWatchControl.GetCellData(lngRowIndex, lngColIndex))
    End Function

    ''' <summary>
    ''' The same lookup as GetArbitragPrice for the LTP column, but any exception, including a
    ''' non-numeric leg id, is caught. It then returns "", which callers can tell apart from the "0"
    ''' returned when the column or row is not found.
    ''' </summary>
    Public Function GetArbitragLTP(ByVal pstrLegId As String, Optional ByVal pstrFindRowForKey As String = "") As String
        Try

            Dim lngColIndex As Integer
            Dim lngRowIndex As Integer
            Dim strColName As String
            strColName = "LTP"
            If Convert.ToString(mobjMarketWatchHelper.LegNames.Item(CInt(pstrLegId))).Trim <> "" Then
                strColName = mobjMarketWatchHelper.LegNames.Item(CInt(pstrLegId)) & "." & strColName
            End If
            lngColIndex = mobjMarketWatchHelper.getMarketWatchControl.GetColumnIndexFromName(strColName)
            If lngColIndex = "-1" Then Return "0"

            If pstrFindRowForKey = "" Then
                lngRowIndex = ctlMarketWatchControl.CurRow
            Else
                lngRowIndex = ctlMarketWatchControl.GetRowPositionOfKey(pstrFindRowForKey, 1)
            End If

            If lngRowIndex = "-1" Then Return "0"

            Return (ctlMarketWatchControl.GetCellData(lngRowIndex, lngColIndex))
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Checks or unchecks this item and sets the font item to the opposite, so the two stay
    ''' mutually exclusive. The grid's fill style is then set to match and the grid is refilled with
    ''' FillData(False).
    ''' </summary>
    Private Sub mntRect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRect.Click
        mntRect.Checked = Not mntRect.Checked
        mntFont.Checked = Not mntRect.Checked
        If mntRect.Checked Then
            ctlMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.fsBorder
        Else
            ctlMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.fsFont
        End If
        ctlMarketWatchControl.FillData(False)
    End Sub

    ''' <summary>
    ''' The layout is saved with the success message shown. The reorder flag is cleared afterwards
    ''' whether or not the save succeeded.
    ''' </summary>
    Private Sub mntSaveScreenSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSaveScreenSettings.Click
        SaveScreenSettings(False, True)

        mblnHasColumnReOrdered = False
    End Sub

    ''' <summary>
    ''' Copies each grid column's width, sort sequence and sort direction, plus its current array
    ''' index as its Position, into the selected-field entry with the same ID. Grid columns without
    ''' a matching entry are skipped. The fields are then persisted, and the message appears only
    ''' when the save returns True and pblnShowMessage is set. An empty column array skips the loop
    ''' and still saves.
    ''' </summary>
    Private Sub SaveScreenSettings(Optional ByVal pblnSuppressMessage As Boolean = False, Optional ByVal pblnShowMessage As Boolean = True)
        Dim arrColumns() As MultiLegMW.MWColumn = ctlMarketWatchControl.MW_Columns_Array
        Dim intIndex As Short
        For intIndex = 0 To CShort(arrColumns.Length - 1)
            If mobjMarketWatchController.MarketWatchSelectedFields.Contains(arrColumns(intIndex).ID) Then
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrColumns(intIndex).ID).Width = arrColumns(intIndex).Width
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrColumns(intIndex).ID).Position = intIndex
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrColumns(intIndex).ID).SortSequence = arrColumns(intIndex).SortSequence
                mobjMarketWatchController.MarketWatchSelectedFields.MarketWatchField(arrColumns(intIndex).ID).SortOrder = CInt(arrColumns(intIndex).SortDirection)
            End If
        Next

        If mobjMarketWatchController.SaveMarketWatchSelectedFields() Then
            If pblnShowMessage Then
                CommonDialog.MyMessage.Show("Screen Settings Successfully Saved.", gstrMyTitle, "Screen Settings", CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes focus straight to the grid so that keyboard input reaches it.
    ''' </summary>
    Private Sub frmMultiLegMW_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ctlMarketWatchControl.Focus()
    End Sub

    ''' <summary>
    ''' Marks this form as the active market watch, starts the broadcast timers and replays a click
    ''' on the last selected cell. If no valid cell was saved, it clicks row 0, column 1 when the
    ''' grid has rows and columns.
    ''' </summary>
    Private Sub frmMultiLegMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Clamps the saved column index, since the column count may have shrunk while the form was
        ' inactive.
        If mintSelectedCol > mintNumberOfColumns Then
            mintSelectedCol = mintNumberOfColumns
        End If

        gblnIsMBPActive = False
        gstrActivePopupWin = ""
        ' This must be set before the timers start, because their shared handlers act on
        ' gfrmActiveMarketWatch.
        gfrmActiveMarketWatch = Me
        ctlMarketWatchControl.IsActive = True
        ctlMarketWatchControl.Focus()

        Open_BroadcastControllerTimer.Start()
        Close_BroadcastControllerTimer.Start()


        If mintSelectedRow >= 0 And mintSelectedCol > 0 Then
            ctlMarketWatchControl_GridItemClicked(mintSelectedRow, mintSelectedCol)
        Else
            If ctlMarketWatchControl.MaxRow > 0 And ctlMarketWatchControl.MaxCol > 0 Then
                ctlMarketWatchControl_GridItemClicked(0, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops both timers, so no delayed broadcast fires while no market watch is active.
    ''' </summary>
    Private Sub frmMultiLegMW_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ctlMarketWatchControl.IsActive = False

        Close_BroadcastControllerTimer.Stop()
        Open_BroadcastControllerTimer.Stop()

    End Sub

#End Region

    ''' <summary>
    ''' Runs on a System.Timers thread-pool thread. It stops the timer first so that each Start
    ''' gives a single firing, then calls SendOpenBroadcastMsg on the active form directly from that
    ''' thread.
    ''' </summary>
    Private Shared Sub Open_BroadcastControllerHandler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        Open_BroadcastControllerTimer.Stop()

        gfrmActiveMarketWatch.SendOpenBroadcastMsg()
    End Sub

    ''' <summary>
    ''' Stops the timer so it fires once per Start. BeginInvoke queues the close handling on the UI
    ''' thread of the active form without blocking the timer thread.
    ''' </summary>
    Private Shared Sub Close_BroadcastControllerHandler(ByVal sender As Object, ByVal e As ElapsedEventArgs)
        Close_BroadcastControllerTimer.Stop()
        gfrmActiveMarketWatch.BeginInvoke(New MethodInvoker(AddressOf HandleCloseOfActiveMW))
    End Sub

    ''' <summary>
    ''' Every entry in gfrmMarketWatch must be a frmMultiLegMW, or the CType casts throw. Windows
    ''' whose IsActive is True are skipped. Windows with no rows are left untouched. Every other
    ''' window gets a close broadcast and, if hosted in a NestedMDIChild, that wrapper is closed.
    ''' The windows are handled one at a time on the UI thread.
    ''' </summary>
    Private Shared Sub HandleCloseOfActiveMW()
        ' Walking from the last index down means that if closing a window removes it from the
        ' collection, entries not yet visited keep their indexes.
        For i As Integer = gfrmMarketWatch.Count - 1 To 0 Step -1
                 With (gfrmMarketWatch(i))
                     If (CType(gfrmMarketWatch(i), frmMultiLegMW)).ctlMarketWatchControl.IsActive = True Then
                     Else
                         If (CType(gfrmMarketWatch(i), frmMultiLegMW)).ctlMarketWatchControl.MaxRow > 0 Then
                             CType(gfrmMarketWatch(i), frmMultiLegMW).ctlMarketWatchControl.SendCloseBroadcast(False)
                             If TypeOf (gfrmMarketWatch(i)).MdiParent Is NestedMDIChild Then
                                 CType(CType(gfrmMarketWatch(i), frmMultiLegMW).MdiParent, NestedMDIChild).PerformCloseWindow()
                             End If
                         End If
                     End If
                 End With
        Next
    End Sub


#Region " Data Binding to reflect user settings in the window "

    ''' <summary>
    ''' The mirror of mntRect_Click. Toggling one item unchecks the other, the matching fill style
    ''' is applied, and the grid is refilled.
    ''' </summary>
    Private Sub mntFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFont.Click
        mntFont.Checked = Not mntFont.Checked
        mntRect.Checked = Not mntFont.Checked

        If mntFont.Checked Then
            ctlMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.fsFont
        Else
            ctlMarketWatchControl.FillStyle = Constant.GridConstants.FillStyleBorder.fsBorder
        End If
        ctlMarketWatchControl.FillData(False)
    End Sub

#End Region

    ''' <summary>
    ''' Shows the row count of the helper's market watch control, and does nothing when the helper
    ''' has not been created.
    ''' </summary>
    Private Sub mntTotalNoofScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTotalNoofScript.Click
        If Not mobjMarketWatchHelper Is Nothing Then

            Call CommonDialog.MyMessage.Show("Total no of Scripts in " & Me.MyText & " :  " & CStr(mobjMarketWatchHelper.getMarketWatchControl.MaxRow), gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.OK, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

#Region " Reload Color Configuration "

    Private Sub mntRefreshColorSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRefreshColorSettings.Click
        Call RefreshColorSettings()
    End Sub

    ''' <summary>
    ''' Reloads the colour settings first so that the refill paints with them. SyncLock on the form
    ''' serialises this refill with any other code locking the same form, and a failure during the
    ''' refill is dropped silently.
    ''' </summary>
    Public Sub RefreshColorSettings()
        LoadUserSelectedColors()

        SyncLock Me
            Try
                ctlMarketWatchControl.FillData(True)
            Catch ex As Exception
                Return
            End Try
        End SyncLock
    End Sub

#End Region


    ''' <summary>
    ''' Reuses the shared detail window when it is a live form named "frmSecurity": it loads the new
    ''' security and brings the window to the front. Any other window in that slot is closed and
    ''' replaced by a new frmSecurity.
    ''' </summary>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmSecurity" Then
                CType(gfrmDetailsSecurityContract, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If


        gfrmDetailsSecurityContract = New Search.frmSecurity

        ' In MDI-child mode the security form is made an owned top-level window of the main MDI
        ' form rather than an MDI child, and an owner that is already set is kept.
        If gblnMDIChild Then
            If (gfrmDetailsSecurityContract.Owner Is Nothing) Then
                gfrmDetailsSecurityContract.Owner = gfrmMDIMain
            End If
        End If

        ' A failure in Show is swallowed, and the details are still loaded into the new form
        ' afterwards.
        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try
        CType(gfrmDetailsSecurityContract, Search.frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)
    End Sub
    ''' <summary>
    ''' Uses the same reuse-or-replace pattern as ShowSecurityDetails, keyed on the Name
    ''' "frmContract". A new window becomes an MDI child of this form's own MDI parent when
    ''' gblnMDIChild is set and SetMultiFrmOnwer is Nothing, and of gfrmMDIMain otherwise.
    ''' </summary>
    Public Sub ShowContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContract" Then
                CType(gfrmDetailsSecurityContract, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContract

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try
        CType(gfrmDetailsSecurityContract, Search.frmContract).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Uses the same reuse-or-replace and MDI-parent rules as ShowContracts, with the form named
    ''' "frmContractZALVITRO".
    ''' </summary>
    Public Sub ShowZALVITROContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITRO" Then
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITRO

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try
        CType(gfrmDetailsSecurityContract, Search.frmContractZALVITRO).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Uses the same pattern with the form named "frmContractZALVITRORepo", so it replaces any
    ''' other detail window that is currently open.
    ''' </summary>
    Public Sub ShowBSEREPOContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITRORepo" Then
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITRORepo

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try

        CType(gfrmDetailsSecurityContract, Search.frmContractZALVITRORepo).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub

    ''' <summary>
    ''' Uses the same pattern with the form named "frmContractNseCurrency".
    ''' </summary>
    Public Sub ShowNseCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)
        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractNseCurrency" Then
                CType(gfrmDetailsSecurityContract, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractNseCurrency

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try

        CType(gfrmDetailsSecurityContract, Search.frmContractNseCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
    End Sub
    ''' <summary>
    ''' ZALVITRO and USE share the form Name "frmContractZALVITROCurrency". A window opened for one exchange
    ''' is reused for the other, and its Exchange is overwritten.
    ''' </summary>
    Public Sub ShowZALVITROCurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROCurrency" Then
                ' ZALVITRO passes 0L as the last argument, where the USE path passes -1L.
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0L)
                ' On reuse, Exchange is assigned after ShowContracts has run. For a new window it
                ' is set before Show and before the contracts are loaded.
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITROCurrency

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_ZALVITRO
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try

        CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, 0L)
    End Sub


    ''' <summary>
    ''' Mirrors ShowZALVITROCurrencyContracts with EX_USE and -1L. A window left open by the
    ''' ZALVITRO path is reused and switched to USE.
    ''' </summary>
    Public Sub ShowUSECurrencyContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        If Not gfrmDetailsSecurityContract Is Nothing Then
            If Not gfrmDetailsSecurityContract.IsDisposed AndAlso gfrmDetailsSecurityContract.Name = "frmContractZALVITROCurrency" Then
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1L)
                CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_USE
                gfrmDetailsSecurityContract.Show()
                gfrmDetailsSecurityContract.Activate()
                Exit Sub
            Else
                gfrmDetailsSecurityContract.Close()
            End If
        End If

        gfrmDetailsSecurityContract = New Search.frmContractZALVITROCurrency

        If gblnMDIChild AndAlso (SetMultiFrmOnwer Is Nothing) Then
            gfrmDetailsSecurityContract.MdiParent = Me.MdiParent
        Else
            gfrmDetailsSecurityContract.MdiParent = gfrmMDIMain
        End If

        Try
            ' Exchange is set before Show and before ShowContracts, so the new window knows its
            ' exchange when the contracts are loaded.
            CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).Exchange = Constants.General.EX_USE
            gfrmDetailsSecurityContract.Show()
        Catch ex As Exception
        End Try

        CType(gfrmDetailsSecurityContract, Search.frmContractZALVITROCurrency).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken, -1L)
    End Sub
End Class
