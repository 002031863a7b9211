' Hosts one order-entry sub-control per leg of a multi-legged market watch row and sends all legs
' to the server as a single request. AddLegs builds or reuses the leg controls from the Markets,
' Exchanges and LegNames lists and stores them in a Hashtable keyed by leg index. Enter (or
' btnAdd_Click) validates every leg and then raises ValidationFinished. SetData then uses
' GetNamesArray and GetValuesArray to build parallel name/value lists, or asks a listener for the
' data when the market watch is local, and raises AddRow with the reply. ClearControls and
' OnVisibleChanged reset the legs between uses.
Imports GUI
Imports Utilities

Public Class ScripAddMultiLeggedDummy : Inherits cmpUserControl

    ''' <summary>
    ''' Defaults to a single leg; set it before AddLegs, which creates indices 0 to NumberOfLegs -
    ''' 1.
    ''' </summary>
    Private mintNumberOfLegs As Int32 = 1
    ''' <summary>
    ''' Maps leg index (the Int32 LegID) to its OrderEntry.ScriptAddControl. Every getter, SetData
    ''' and the focus logic read it, so it must hold keys 0 to NumberOfLegs - 1 once AddLegs has
    ''' run.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    Private mintMarketWatchId As Integer
    Private mintRowNo As Integer

    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts

    ''' <summary>
    ''' Server endpoint that SetData posts all legs to when the market watch is not local.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    Private Const mstrRowCount As String = "rowcount"

    Private mstrMarketList As New System.Collections.ArrayList()
    Private mstrExchangeList As New System.Collections.ArrayList()
    Private mstrNameList As New System.Collections.ArrayList()

    ''' <summary>
    ''' Positions of each per-leg field in the arrays from GetNamesArray and GetValuesArray. Both
    ''' insert in this order, so name i always pairs with value i. ARRAY_SIZE equals the field count
    ''' (12).
    ''' </summary>
    Private Enum Parameters
        MWTMWID = 0
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

    ''' <summary>
    ''' Signature of AddRow; the argument is the raw record string that SetData received and
    ''' checked.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    Public Event SetRowNumber()
    Public Event ValidationFinished()

    Public Event InvalidSelection(ByVal pstrMsg As String)
    Public Event ErrorOccured(ByVal pstrErrMsg As String)

    Public Event AddRow As OnAddScript

    ''' <summary>
    ''' ByRef so a handler can return the market watch record when SetData runs in local mode.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    Public Event ScripSearchControlVisible()

    Public Sub New()
        InitializeComponent()

        InitializeComponentCustomComponents()
    End Sub

    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property

    Public Property Markets() As System.Collections.ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrMarketList = Value
        End Set
    End Property
    Public Property Exchanges() As System.Collections.ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrExchangeList = Value
        End Set
    End Property
    Public Property LegNames() As System.Collections.ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            mstrNameList = Value
        End Set
    End Property

    Public Property NumberOfLegs() As Int32
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Int32)
            mintNumberOfLegs = Value
        End Set
    End Property

    Public Property BussinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    Public Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
        Set(ByVal Value As Integer)
            mintMarketWatchId = Value
        End Set
    End Property

    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New Hashtable

    End Sub

    ''' <summary>
    ''' Creates one control per leg, configures it from the per-leg lists, wires events and docks
    ''' it. Each list is indexed by leg index, so a non-empty list needs at least NumberOfLegs
    ''' entries. The DesignMode check keeps the designer from building live controls.
    ''' </summary>
    Public Sub AddLegs()
        Dim lintLoopIndex As Int32
        Dim lintHeight As Int32 = 0
        Dim lintWidth As Int32

        If Not Me.DesignMode Then
            Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
            For lintLoopIndex = 0 To (NumberOfLegs - 1)
                lclsScriptAddControl = New OrderEntry.ScriptAddControl
                With lclsScriptAddControl
                    .BusinessLogic = mobjBusinessLogic
                    .LegID = lintLoopIndex

                    ' A non-empty exchange for this leg fixes the exchange and locks it; otherwise
                    ' the leg starts on the global default exchange and stays editable.
                    If Not (mstrExchangeList Is Nothing) AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(lintLoopIndex) <> "" AndAlso mstrExchangeList(lintLoopIndex) <> 0 Then
                        .Exchange = CType(mstrExchangeList(lintLoopIndex), String)
                        .SetExchangeReadOnly = True
                    Else
                        .Exchange = gstrDefaultExchange
                    End If


                    ' The symbol-change wiring runs both ways. A leg's change reaches
                    ' ReceiveEquitySymbolChangedEvent, which re-raises EquitySymbolChanged, and
                    ' every leg subscribes to that. A symbol typed in one leg is therefore pushed
                    ' to all legs, including the one it came from. This is skipped in ISIN mode.
                    AddHandler .MyKeyDown, AddressOf InvokeKeyDown
                    If gblnUse_ISIN_4_CombinedMBP = False Then
                        AddHandler .EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent
                        AddHandler EquitySymbolChanged, AddressOf .ReceiveEquitySymbolChangedEvent
                    End If

                    ' Every leg listens for ScripSearchControlVisible, which OnVisibleChanged
                    ' raises when this control is shown again.
                    AddHandler ScripSearchControlVisible, AddressOf .ScripSearchControlMadeVisible

                    ' A preset market locks the leg's market. For the equity value the leg
                    ' switches from the contract selector to the security search panel and shows
                    ' the symbol field.
                    If Not (mstrMarketList Is Nothing) AndAlso mstrMarketList.Count > 0 AndAlso mstrMarketList(lintLoopIndex) <> "" AndAlso mstrMarketList(lintLoopIndex) <> 0 Then
                        If mstrMarketList(lintLoopIndex) = Constants.General.SELRANEX_EQUITY_VALUE Then
                            .SymbolVisible = True

                            .ctlContractSelector.Visible = False
                            .pnlSecuritySearch.Visible = True
                        End If
                        .Market = CType(mstrMarketList(lintLoopIndex), String)
                        .SetMarketReadOnly = True
                    End If

                    If Not (mstrNameList Is Nothing) AndAlso mstrNameList.Count > 0 AndAlso mstrNameList(lintLoopIndex) <> "" Then
                        .LegName = mstrNameList(lintLoopIndex)

                    End If

                    ' When the collection already holds at least NumberOfLegs controls, the stored
                    ' control for this LegID is added instead of the new one, so earlier
                    ' selections are kept. The With target was fixed when the block began, so the
                    ' property settings below still apply to the newly created control, while
                    ' lclsScriptAddControl now refers to the stored one.
                    If Not (mobjScriptAddControlCollection Is Nothing) AndAlso mobjScriptAddControlCollection.Count = mintNumberOfLegs Then
                        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(.LegID), OrderEntry.ScriptAddControl)
                        Me.Controls.Add(lclsScriptAddControl)
                    ElseIf Not (mobjScriptAddControlCollection Is Nothing) AndAlso mobjScriptAddControlCollection.Count > mintNumberOfLegs Then
                        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(.LegID), OrderEntry.ScriptAddControl)
                        Me.Controls.Add(lclsScriptAddControl)
                    Else
                        Me.Controls.Add(lclsScriptAddControl)
                    End If

                    .Dock = DockStyle.Top
                    .AutoScroll = True
                    .Visible = True
                    ' Stores the control that was added under its leg index, replacing any earlier
                    ' entry so the table holds at most one control per leg.
                    If Not (mobjScriptAddControlCollection Is Nothing) Then
                        If mobjScriptAddControlCollection.ContainsKey(.LegID) Then
                            mobjScriptAddControlCollection.Item(.LegID) = lclsScriptAddControl
                        Else
                            mobjScriptAddControlCollection.Add(.LegID, lclsScriptAddControl)
                        End If

                    End If

                    lintHeight = lintHeight + .Height
                End With
            Next
        End If


    End Sub

    ''' <summary>
    ''' Ignores null or whitespace-only symbols so that blank edits are not broadcast to the other
    ''' legs.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If pstrSymbol IsNot Nothing AndAlso pstrSymbol.Trim().Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub

    Public Sub Clear()

    End Sub
    Public Sub InvokeKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
        End If

    End Sub

    ''' <summary>
    ''' On Enter, validates legs in Hashtable enumeration order and stops at the first failure. The
    ''' number in the message counts enumeration position, which need not match LegID because
    ''' Hashtable order is not defined. On success it raises ValidationFinished and puts focus on
    ''' leg 0: the symbol text box for equity, otherwise the contract selector's first instrument
    ''' name and symbol.
    ''' </summary>
    Public Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim i As Int32 = 0, lstrErrMsg As String = "", lstrValidateMsg As String
        If e.KeyCode = Keys.Enter Then
            For Each lobjControl As OrderEntry.ScriptAddControl In mobjScriptAddControlCollection.Values
                i += 1
                lstrValidateMsg = ""
                If Not lobjControl.ValidateValues(lstrValidateMsg) Then
                    lstrErrMsg = "Invalid selection in leg." & i & " " & vbCrLf & lstrValidateMsg
                    RaiseEvent InvalidSelection(lstrErrMsg)
                    Exit Sub
                End If
            Next

            RaiseEvent ValidationFinished()

            If CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).Market = Constants.General.SELRANEX_EQUITY Then
                CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).txtSymbol.Focus()
            Else
                CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).ctlContractSelector.SetFocusToSymbol()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same validation and focus step as the Enter handler, but it walks the child controls in
    ''' Controls order and does not preselect the first instrument name.
    ''' </summary>
    Public Sub validateNReturn()
        Dim i As Int32 = 0, lstrErrMsg As String = "", lstrValidateMsg As String
        For Each lobjControl As OrderEntry.ScriptAddControl In Me.Controls
            i += 1
            lstrValidateMsg = ""
            If Not lobjControl.ValidateValues(lstrValidateMsg) Then
                lstrErrMsg = "Invalid selection in leg." & i & " " & vbCrLf & lstrValidateMsg
                RaiseEvent InvalidSelection(lstrErrMsg)
                Exit Sub
            End If
        Next

        RaiseEvent ValidationFinished()

        If CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).Market = Constants.General.SELRANEX_EQUITY Then
            CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).txtSymbol.Focus()
        Else
            CType(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
        End If


    End Sub

    ''' <summary>
    ''' Clears each leg's entries and removes the child controls only when asked. The inner Try
    ''' swallows failures here so that the collection reset below still runs. When the default
    ''' exchange is always used, the table is replaced with an empty one, so the next AddLegs builds
    ''' fresh controls instead of reusing stored ones.
    ''' </summary>
    Public Sub ClearControls(Optional ByVal pblnRemoveCntrls As Boolean = False)
        Try
            Try
                For Each lobjControl As OrderEntry.ScriptAddControl In mobjScriptAddControlCollection.Values
                    lobjControl.ClearControls()
                Next

                If pblnRemoveCntrls Then Me.Controls.Clear()

            Catch ex As Exception
            End Try

            If (OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = True) Then
                mobjScriptAddControlCollection.Clear()
                InitializeComponentCustomComponents()
            End If

        Catch ex As Exception
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Each Get* function looks up the leg control by its Int32 leg index. An unknown index gives
    ''' Nothing from the Hashtable, and the property access then throws.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.ExipiryDate

    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.StrikePrice
    End Function

    Public Function GetToken(ByVal pintLegId As Int32) As String
        Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
        lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return lclsScriptAddControl.Token
    End Function

    ''' <summary>
    ''' The leg id in element 0 is used directly as the Hashtable key. It must be boxed as the same
    ''' type as the stored Int32 key, because a Long 1, for example, does not match Int32 1.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        'arraylist(0) LegID
        'arraylist(1) Symbol
        Set(ByVal Value As ArrayList)
            Dim lclsScriptAddControl As OrderEntry.ScriptAddControl
            lclsScriptAddControl = CType(mobjScriptAddControlCollection.Item(Value.Item(0)), OrderEntry.ScriptAddControl)
            lclsScriptAddControl.Symbol = Value.Item(1)
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when a record arrives whose first field is the success flag. A failure
    ''' flag raises ErrorOccured with the second field and returns False, and no record returns
    ''' False. Remote payload for 2 legs: rowcount=2, then 12 names per leg (MWTMWID0…MWTLegId0,
    ''' MWTMWID1…MWTLegId1), then two empty pairs, giving 27 names and 27 values. Exceptions are
    ''' rethrown wrapped with the original as inner exception.
    ''' </summary>
    Public Function SetData() As Boolean
        Try
            Dim lintLoopIndex As Int32 = 0
            Dim larrParamName, larrParamValue As ArrayList
            Dim lrecRecordHelper As RecordSplitter.RecordHelper
            Dim lstrMarketWatch As String = ""

            larrParamName = New ArrayList
            larrParamValue = New ArrayList

            ' In local mode no request is made; a GetInfoOnRowAdd handler must fill
            ' lstrMarketWatch through the ByRef argument.
            If gblnMarketWatchLocal Then
                RaiseEvent GetInfoOnRowAdd(lstrMarketWatch)
            Else
                larrParamName.Add(mstrRowCount)
                larrParamValue.Add(mintNumberOfLegs.ToString())
                For lintLoopIndex = 0 To mintNumberOfLegs - 1
                    larrParamName.AddRange(GetNamesArray(lintLoopIndex))
                    larrParamValue.AddRange(GetValuesArray(lintLoopIndex))
                Next
                'Added below parameters for Multileg api call
                larrParamName.Add("")
                larrParamValue.Add("")
                larrParamName.Add("")
                larrParamValue.Add("")
                lstrMarketWatch = GetDataFromServer(mstrURL, larrParamName.ToArray(GetType(String)), larrParamValue.ToArray(GetType(String)), False, Nothing, False, "")
            End If

            ' Both paths end here, so a local reply gets the same success-flag check and AddRow
            ' event as a server reply.
            If Not lstrMarketWatch Is Nothing Then
                lrecRecordHelper = New RecordSplitter.RecordHelper(lstrMarketWatch)
                If lrecRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " + lrecRecordHelper.getField(0, 1).ToString())
                    Return False
                End If

                RaiseEvent AddRow(lstrMarketWatch)
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Shared because the names depend only on the leg index: leg 1 yields names such as MWTToken1
    ''' and SCSymbol1. Inserting at enum positions on an empty list in ascending order works like
    ''' appending.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Int32) As ArrayList
        Dim larrNames As New ArrayList
        larrNames.Insert(Parameters.MWTMWID, "MWTMWID" & pintLegId)
        larrNames.Insert(Parameters.Segment, "MWTSegmentId" & pintLegId)
        larrNames.Insert(Parameters.Exchange, "MWTEXID" & pintLegId)
        larrNames.Insert(Parameters.Token, "MWTToken" & pintLegId)
        larrNames.Insert(Parameters.Symbol, "SCSymbol" & pintLegId)
        larrNames.Insert(Parameters.Series, "SCSeries" & pintLegId)
        larrNames.Insert(Parameters.InstrumentName, "NCNInstrumentName" & pintLegId)
        larrNames.Insert(Parameters.ExpiryDate, "NCNExpiryDate" & pintLegId)
        larrNames.Insert(Parameters.StrikePrice, "NCNStrikePrice" & pintLegId)
        larrNames.Insert(Parameters.OptionType, "NCNOptionType" & pintLegId)
        larrNames.Insert(Parameters.RowNo, "MWTRowNo" & pintLegId)
        larrNames.Insert(Parameters.LegId, "MWTLegId" & pintLegId)
        Return larrNames
    End Function
    ''' <summary>
    ''' Builds this leg's values in the same order as GetNamesArray. Market and exchange names are
    ''' converted to ids through EMS. Missing series, instrument name, expiry, strike or option type
    ''' become empty strings, while Token and Symbol are read without a null check.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Int32) As ArrayList
        Dim larrTempList As New ArrayList
        Dim lobjScriptAddControl As OrderEntry.ScriptAddControl
        lobjScriptAddControl = CType(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        larrTempList.Insert(Parameters.MWTMWID, mintMarketWatchId.ToString())
        larrTempList.Insert(Parameters.Segment, mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString()))
        larrTempList.Insert(Parameters.Exchange, mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString()))
        larrTempList.Insert(Parameters.Token, lobjScriptAddControl.Token.ToString())
        larrTempList.Insert(Parameters.Symbol, lobjScriptAddControl.Symbol.ToString())
        If lobjScriptAddControl.Series IsNot Nothing Then larrTempList.Insert(Parameters.Series, lobjScriptAddControl.Series.ToString()) Else larrTempList.Insert(Parameters.Series, "")
        If lobjScriptAddControl.InstrumentName IsNot Nothing Then larrTempList.Insert(Parameters.InstrumentName, lobjScriptAddControl.InstrumentName.ToString()) Else larrTempList.Insert(Parameters.InstrumentName, "")
        ' The expiry is converted to its long form using the leg's exchange id and market id, so
        ' it depends on the same lookups used for the Segment and Exchange values.
        If lobjScriptAddControl.ExipiryDate IsNot Nothing Then larrTempList.Insert(Parameters.ExpiryDate, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(lobjScriptAddControl.Exchange.ToString())), lobjScriptAddControl.ExipiryDate.ToString(), mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString()))) Else larrTempList.Insert(Parameters.ExpiryDate, "")
        ' The displayed strike price is converted with the leg's market id before sending.
        If lobjScriptAddControl.StrikePrice IsNot Nothing Then larrTempList.Insert(Parameters.StrikePrice, UtilitiesHelper.UtilityScript.GetActualStrikePrice(lobjScriptAddControl.StrikePrice.ToString(), CInt(mobjBusinessLogic.EMS.GetMarketId(lobjScriptAddControl.Market.ToString())))) Else larrTempList.Insert(Parameters.StrikePrice, "")
        If lobjScriptAddControl.OptionType IsNot Nothing Then larrTempList.Insert(Parameters.OptionType, lobjScriptAddControl.OptionType.ToString()) Else larrTempList.Insert(Parameters.OptionType, "")
        ' Every leg carries the same row number, which comes from RowNo rather than from the leg
        ' control.
        larrTempList.Insert(Parameters.RowNo, mintRowNo.ToString)
        larrTempList.Insert(Parameters.LegId, lobjScriptAddControl.LegID.ToString())
        Return larrTempList
    End Function

    ''' <summary>
    ''' Raises SetRowNumber before the simulated Enter, so any handler that updates RowNo runs
    ''' before validation and before the later SetData call reads it.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub
    ''' <summary>
    ''' Passes focus to the first child control, which is the first leg that AddLegs added.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)

        If Me.Controls.Count > 0 Then Me.Controls(0).Focus()
    End Sub

    ''' <summary>
    ''' Hiding clears each leg's entries but keeps the controls. Showing again tells every
    ''' subscribed leg that the scrip search control is visible.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        If Not Me.Visible Then
            ClearControls()
        Else
            RaiseEvent ScripSearchControlVisible()
        End If

    End Sub


End Class
