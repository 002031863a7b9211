Imports RecordSplitter
Imports GUI.cmpForm

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variable Declarations"
    ' Variable for the index of External Order No columns
    Private mintExOrderNoIndex As Int16
    'Variable used to populate Market Watch
    Private mobjTempMW As TemporaryMW
    'Variable used to populate MW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection
    ' Variable to check whether Focus is on order list

    Private Delegate Sub RefreshBook()

    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)

        Me.ctlInheritedList.Focus()
        ' Setting focus to first item in the order list
        If (pblnModifyOrder = False) Then
            ' The first row is selected only when nothing is selected, so a user's selection is
            ' kept.
            If Me.ctlInheritedList.GetItemCount() > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.SetFocusNSelection(0, True)
                End If
            End If
        Else
            'Reason for adding code => Re Selection of order after modification of an order
            If Me.ctlInheritedList.GetItemCount() > 0 Then
                If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                    Me.ctlInheritedList.SetFocusNSelection(0, True)
                ElseIf Me.ctlInheritedList.GetItemCount() > 1 Then
                    Me.ResendReq(False)
                End If
            End If
        End If
    End Sub

    ''***************************************************************************************************** 
    ''  Procedure Name  :       OpenMarketWatch
    ''  Created On      :       3rd Wednesday February 2008
    ''  Purpose         :       This Function is Used to Open MW of Scripts present in Order/Trade/Bulk/MF List on ctrl+w
    ''***************************************************************************************************** 

    Private Sub OpenMarketWatch()

        ' The list can only be read for instruments when it has rows, so nothing opens on an empty
        ' list.
        If Me.ctlInheritedList.GetItemCount > 0 Then
            ' Shoul be if there are scripts in the MW
            PopulateScripColl()
            ' The collection is read from the field that PopulateScripColl fills, not from its
            ' return value. It stays empty when the required columns are missing, so no window
            ' opens.
            If mobjScripColl IsNot Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Orders", mobjSearchEventArg, "Default", False, False, True)
            End If
        End If

    End Sub

    ''***************************************************************************************************** 
    ''  Procedure Name  :       PopulateScripColl
    ''  Created On      :       3rd Wednesday February 2008
    ''  Purpose         :       This Function is Used to get the Scriptcollection which is passed as an argument to Temporary MW
    ''***************************************************************************************************** 

    Private Function PopulateScripColl() As Utilities.ScriptCollection

        Dim arrList As New ArrayList
        Dim mstrToken As String

        ' If the key map gives back Nothing, reading ActualColumnName throws. A value of another
        ' type makes DirectCast throw.
        Dim strExchCds() As String = Me.ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim strMktids() As String = Me.ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim objScrip As Utilities.IScript
        Dim strToken() As String = Me.ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        ' The collection is recreated before the column check. An early exit therefore leaves it
        ' empty and never holds instruments from an earlier call.
        mobjScripColl = New Utilities.ScriptCollection()
        ' Only the first entry is checked. Nothing there means the column is not part of the
        ' form's column settings.
        If strExchCds(0) Is Nothing OrElse strMktids(0) Is Nothing OrElse strToken(0) Is Nothing Then
            MessageBox_Show(Me, "Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Function
        End If
        Dim intIndex As Integer
        Dim strExCd As String
        ' The three arrays are read in parallel, one entry per selected row. The market and token
        ' arrays must be at least as long as the exchange array.
        For intIndex = 0 To strExchCds.Length - 1

            ' Proceed only if the values are not nothing
            If strExchCds(intIndex).Trim.Length > 0 AndAlso strMktids(intIndex).Trim.Length > 0 AndAlso strToken(intIndex).Trim.Length > 0 Then
                strExCd = gobjUtilityEMS.GetExchangeId(strExchCds(intIndex).Trim())
                Dim strSelranexId As String = gobjUtilityEMS.GetMarketId(strMktids(intIndex).Trim())

                Dim strScripToken As String = strToken(intIndex).Trim
                ' For example, token "1234", exchange id "1" and market id "2" give "1234^1^2".
                ' Rows for the same instrument then add it only once.
                mstrToken = strScripToken & "^" & strExCd & "^" & strSelranexId

                If arrList.Contains(mstrToken) = False Then
                    arrList.Add(mstrToken)
                    ' CInt and CLng throw if the ids or the token are not numeric.
                    objScrip = gobjUtilityScript.GetScript(CInt(strExCd), CLng(strScripToken), CInt(strSelranexId))

                    ' An unknown script is skipped, but its key stays in arrList, so later rows
                    ' with that key are not looked up again.
                    If objScrip IsNot Nothing Then
                        mobjScripColl.Add(objScrip)
                    End If
                End If
            End If
        Next intIndex

    End Function

    ''' <summary>
    ''' There is no Handles clause, so this runs only when attached with AddHandler.
    ''' </summary>
    Private Sub ctlInheritedList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = False
    End Sub

    Private Sub ctlInheritedList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnFocusOnOrdList = True
    End Sub

    Private Sub frmListBankTransactions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ctlInheritedList.Focus()
        If Me.ctlInheritedList.GetItemCount > 0 Then
            If Me.ctlInheritedList.SelectedItems.Count = 0 Then
                Me.ctlInheritedList.SetFocusNSelection(0, True)
            End If
        End If

    End Sub

    'This function will do copy of ExchangeTradeNo to Clipboard for selected row of OrderList, TradeList or BulkList
    Public Sub CopyOrderNumerInClipBoard()
        Dim llngOrderNumber As String

        'If rows are selected in OrderList and if External order no column governed in the column setting of form

        'Format Changes: As soon as value of External Order no was copied and J, N, or O keys
        'are pressed & final value was selected for pasting operation, visible value would be subject to
        'character / case masking. This attach a different behaviour that which was copied to clipboard.
        'That is, Orignal value copied to clipboard was concealed & masked irrespective of level1/level2 account.
        'The solution for the same is provided in the form of removing extra 2 columns that caused a coercion in
        'existing behaviour. One is coding based & other is new column (of OrderNumber) addition.
        'Due to this addition of column the existing logic values were mapped onto next column, as it were.
        'It should have been mapped to original column previously existing.
        If Me.ctlInheritedList.SelectedItems.Count > 0 Then
            ' -1 means the order number column is not among the shown columns. Otherwise it is the
            ' sub-item index.
            If mintExOrderNoIndex > -1 Then
                'Value of 'TRNumber' column should be copied to clipboard
                llngOrderNumber = Me.ctlInheritedList.SelectedItems.Item(0).SubItems(mintExOrderNoIndex).Text

                '' If Order number is nonzero. 
                If llngOrderNumber IsNot Nothing AndAlso llngOrderNumber.Trim.Length > 0 Then
                    'Copy order number to clipboard
                    Clipboard.SetDataObject(llngOrderNumber)
                End If
            Else
                'Message should prompt if column is not selected
                MessageBox_Show(Me, " Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", MessageBoxIcon.Information)
            End If
        Else
            'If no rows are selected in OrderList, TradeList or BulkList
            MessageBox_Show(Me, " Please select a record. ", gstrMyTitle, " No record Selected.", MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is refreshed before mobjOrderScreen exists or while a layout is being loaded or
    ''' saved.
    ''' </summary>
    Private Sub RefreshPaymentBook()

        'refresh pending book
        If mobjOrderScreen Is Nothing OrElse gblnLoadSaveLayOut = True Then
            Exit Sub
        End If
        ' In local database mode the screen is told about the column change before listing.
        ' Otherwise the list is rebuilt first and the column indexes are read again afterwards, so
        ' cached positions match the new column order.
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjOrderScreen.ColumnSettingChanged()
            ListPaymnts(False, True, "", "", "", "", "", "", Nothing)
        Else
            Me.ListPaymnts(True, True, "", "", "", "", "", "", Nothing)
            Me.InitializeColumnIndexes()
        End If
        Return
    End Sub

#End Region

#Region "Delegate"

    Private Delegate Sub del_EnabledDisable(ByVal pblnEnabled As Boolean)

    Public Delegate Sub ResendTransEventEventHandler(ByVal plngOrderId As Long)

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

#End Region

#Region "Enumarations"

    ''' <summary>
    ''' Enum defining the options present in right click menu and details in order list
    ''' </summary>
    Public Enum OrderList

        ''' <summary>
        ''' Values start at 0 in declaration order. SIZE is 21, the number of entries before it.
        ''' </summary>
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Status
        Token
        ExpiryDate
        OrderNumber
        StartTime
        EndTime
        StrikePrice
        SIZE

    End Enum

    ''' <summary>
    ''' Enum defining the options present in right click menu and details in trade list
    ''' </summary>
    Public Enum TradeList

        ''' <summary>
        ''' This differs from OrderList: it has no Status, StartTime or EndTime and adds TRNumber.
        ''' From Token on, the values are not the same as in OrderList, for example Token is 14 here
        ''' and 15 there. SIZE is 19.
        ''' </summary>
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType          '' 5
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        StrikePrice
        SIZE

    End Enum

#End Region

#Region "Events"
    ''' <summary>
    ''' listPayments 
    ''' </summary>
    Public Delegate Sub del_ListPayments(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, _
                                    ByVal pstrOrdNum As String, ByVal pstrUsId As String, _
                                    ByVal pstrExch As String, ByVal pstrToken As String, _
                                    ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
    ''' <summary>
    ''' RefreshForm
    ''' </summary>
    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

#End Region

End Class
