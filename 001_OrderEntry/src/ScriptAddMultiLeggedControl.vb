' Builds a vertical stack of per-leg ScriptAddControl children when the control loads, one per
' leg, and indexes them by leg id in a hashtable. Each leg is seeded from the parallel Markets,
' Exchanges and LegNames lists, so those lists, NumberOfLegs and BussinessLogic must be assigned
' before Load, because AddLegs reads them only once. Enter in any leg, or the Add button,
' validates every leg in turn and raises ValidationFinished only if all legs pass. SetData then
' gets a response either from the host (local market watch) or by posting one name/value block per
' leg to the server, and it reports the result through AddRow or ErrorOccured.
Imports Utilities
Imports Constants.General

Public Class ScriptAddMultiLeggedControl
    Inherits GUI.cmpUserControl

#Region "Constants and Attributes"

    ''' <summary>
    ''' Number of legs AddLegs creates at load time; SetData also sends it as the row count and
    ''' loops over it. It must still match the legs built on Load, because later changes neither add
    ''' nor remove children.
    ''' </summary>
    Private mintNumberOfLegs As Integer = 1
    ''' <summary>
    ''' Hashtable keyed by the Integer leg id (0 to NumberOfLegs-1), holding each ScriptAddControl;
    ''' every getter and SetData look legs up here.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    ''' <summary>
    ''' Sent as the first value of every leg block in GetValuesArray.
    ''' </summary>
    Private mintMarketWatchId As Integer
    ''' <summary>
    ''' Sent as the eleventh value (index 10) of every leg block, so it must be assigned before
    ''' SetData runs.
    ''' </summary>
    Private mintRowNo As Integer
    ''' <summary>
    ''' Passed to each leg on creation, and used to turn market and exchange names into ids and to
    ''' fetch symbols and expiry dates.
    ''' </summary>
    Private mobjBusinessLogic As BusinessLogic
    Private mfrmContractSearchForm As Search.frmSearchContracts
    Private mfrmSecuritySearchForm As Search.frmSearchContracts

    ''' <summary>
    ''' Relative address that SetData posts to when the market watch is not local.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
    ''' <summary>
    ''' First request name; its value is the leg count.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"

    ''' <summary>
    ''' Markets, Exchanges and LegNames are parallel lists indexed by leg id; when one is non-empty
    ''' it needs an entry for every leg, because AddLegs reads element intCount directly. A blank or
    ''' zero entry means no preset for that leg.
    ''' </summary>
    Private mstrMarketList As New ArrayList
    Private mstrExchangeList As New ArrayList
    Private mstrNameList As New ArrayList

    ''' <summary>
    ''' Names the twelve per-leg positions in the order used by GetNamesArray and GetValuesArray;
    ''' ARRAY_SIZE equals that count, 12.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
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

#End Region

    ''' <summary>
    ''' Only the empty leg table is created here; the legs themselves are added later, in the Load
    ''' handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustomComponents()
    End Sub

#Region "Public Methods"

    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property

    Public Property Markets() As ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal Value As ArrayList)
            mstrMarketList = Value
        End Set
    End Property

    Public Property Exchanges() As ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal Value As ArrayList)
            mstrExchangeList = Value
        End Set
    End Property

    Public Property LegNames() As ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal Value As ArrayList)
            mstrNameList = Value
        End Set
    End Property

    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal Value As Integer)
            mintNumberOfLegs = Value
        End Set
    End Property

    Public Property BussinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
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

#End Region

#Region "Public Events"

    ''' <summary>
    ''' Signature of AddRow; the handler receives the raw response string on success.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)

    ''' <summary>
    ''' Raised by the Add button before validation starts, so a handler can update RowNo before the
    ''' values are built.
    ''' </summary>
    Public Event SetRowNumber()

    Public Event ValidationFinished()

    Public Event InvalidSelection(ByVal pstrMsg As String)

    Public Event ErrorOccured(ByVal pstrErrMsg As String)

    Public Event AddRow As OnAddScript

    ''' <summary>
    ''' ByRef so that, in local market-watch mode, the handler can fill in the response that SetData
    ''' then parses.
    ''' </summary>
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)

#End Region

#Region "Initialize components"

    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New Hashtable
    End Sub

    Private Sub ScriptAddMultiLeggedControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Legs are built at load rather than in the constructor, so values set on the properties
        ' after construction are used.
        AddLegs()
    End Sub

    ''' <summary>
    ''' Creates one child per leg, adds it at z-order index leg+1 behind pnlCommon, presets its
    ''' exchange, market, symbol choices and name, wires its events, and docks it to the bottom. The
    ''' control is then resized to the pnlCommon height plus the sum of the leg heights. For
    ''' example, two 60-pixel legs under a 40-pixel pnlCommon give a height of 160. In design mode
    ''' no legs are made, so the height becomes just pnlCommon's.
    ''' </summary>
    Private Sub AddLegs()
        Dim intCount As Integer = 0
        Dim intTotalScriptAddControlHeight As Integer = 0
        Dim objScriptAddControl As OrderEntry.ScriptAddControl

        If Me.DesignMode = False Then
            ' Keeps the shared panel at index 0, ahead of the legs inserted at indexes 1 to N.
            Controls.SetChildIndex(pnlCommon, 0)
            For intCount = 0 To mintNumberOfLegs - 1
                objScriptAddControl = New OrderEntry.ScriptAddControl
                objScriptAddControl.BusinessLogic = mobjBusinessLogic
                objScriptAddControl.LegID = intCount

                Me.Controls.Add(objScriptAddControl)
                Me.Controls.SetChildIndex(objScriptAddControl, intCount + 1)

                'Included to allow to default the exchange
                If mstrExchangeList IsNot Nothing AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(intCount) <> "" AndAlso mstrExchangeList(intCount) <> 0 Then
                    ' A preset exchange is also locked, so the user cannot change it for that leg.
                    objScriptAddControl.Exchange = mstrExchangeList(intCount)
                    objScriptAddControl.SetExchangeReadOnly = True
                Else
                    ' With no preset, the leg falls back to the global default exchange and stays
                    ' editable.
                    objScriptAddControl.Exchange = gstrDefaultExchange
                End If
                ' Enter inside any leg clicks Add, which runs the same validation as Enter on this
                ' control.
                AddHandler objScriptAddControl.MyKeyDown, AddressOf InvokeKeyDown
                If Not gblnUse_ISIN_4_CombinedMBP Then
                    ' Relays a symbol change from one leg through this control's
                    ' EquitySymbolChanged event to every leg's handler, including the leg that
                    ' raised it.
                    AddHandler objScriptAddControl.EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent
                    AddHandler EquitySymbolChanged, AddressOf objScriptAddControl.ReceiveEquitySymbolChangedEvent
                End If

                ' Lets every leg react when this control becomes visible (see OnVisibleChanged).
                AddHandler ScripSearchControlVisible, AddressOf objScriptAddControl.ScripSearchControlMadeVisible

                ' An equity market swaps the contract selector for the symbol text box and loads
                ' its choices for the leg's exchange and market. Other markets are only assigned,
                ' keeping the contract selector.
                If mstrMarketList IsNot Nothing AndAlso mstrMarketList.Count > 0 AndAlso mstrMarketList(intCount) <> "" AndAlso mstrMarketList(intCount) <> 0 Then
                    If mstrMarketList(intCount) = SELRANEX_EQUITY_VALUE Then
                        objScriptAddControl.SymbolVisible = True
                        If mstrExchangeList IsNot Nothing AndAlso mstrExchangeList.Count > 0 AndAlso mstrExchangeList(intCount) <> "" Then
                            'Start: Change for LDB
                            'Added if-else condition which decides whether the query gets executed in LDB or ZALVITRO

                            If gblnLDBAll OrElse gblnLDBSelf Then
                                objScriptAddControl.txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(CInt(mstrExchangeList(intCount)), CInt(mstrMarketList(intCount)), "", "", False, False)
                            Else
                                objScriptAddControl.txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CInt(mstrExchangeList(intCount)), CInt(mstrMarketList(intCount)), "", "", False, False, "", "")
                            End If

                        End If
                        objScriptAddControl.ctlContractSelector.Visible = False
                        objScriptAddControl.pnlSecuritySearch.Visible = True
                        'End: Change for LDB
                    End If
                    ' Market is assigned after the symbol choices are loaded, for equity and
                    ' non-equity legs alike.
                    objScriptAddControl.Market = mstrMarketList(intCount)
                End If

                If mstrNameList IsNot Nothing AndAlso mstrNameList.Count > 0 AndAlso mstrNameList(intCount) <> "" Then
                    objScriptAddControl.LegName = mstrNameList(intCount)
                End If

                ' A frmMultiLegMW without an owner form docks the leg to the bottom as is. Any
                ' other host also moves btnAdd to x = 220 and turns on the leg's AutoScroll.
                If Me.ParentForm.GetType Is GetType(frmMultiLegMW) AndAlso DirectCast(Me.ParentForm, GUI.cmpForm).SetMultiFrmOnwer Is Nothing Then 'if frmMultiLegMW is the parent then set scriptadd control to docked to bottom
                    objScriptAddControl.Dock = DockStyle.Bottom
                Else
                    'if in companymw then align add button in center
                    btnAdd.Left = 220
                    objScriptAddControl.AutoScroll = True
                    objScriptAddControl.Dock = DockStyle.Bottom
                End If

                objScriptAddControl.Visible = True
                ' Leg ids are 0 to N-1 within one call, so the keys are unique and match the ids
                ' that the getters and SetData use.
                mobjScriptAddControlCollection.Add(objScriptAddControl.LegID, objScriptAddControl)
                intTotalScriptAddControlHeight = intTotalScriptAddControlHeight + objScriptAddControl.Height
            Next
        End If
        ' Runs in design mode as well, so the security panel is always hidden and the height is
        ' recomputed.
        pnlSecurity.Visible = False
        Me.Size = New Size(Me.Width, pnlCommon.Size.Height + intTotalScriptAddControlHeight)
    End Sub

#End Region

#Region "Key Down method"

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)

    ''' <summary>
    ''' Null or whitespace-only symbols are dropped, so clearing one leg does not clear the others.
    ''' </summary>
    Private Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If pstrSymbol IsNot Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(pstrSymbol)
        End If
    End Sub

    Public Event ScripSearchControlVisible()

    ''' <summary>
    ''' Clears only this control's own txtSymbol; ClearControls is what empties the legs.
    ''' </summary>
    Public Sub Clear()
        txtSymbol.Clear()
    End Sub

    ''' <summary>
    ''' Public so that each leg's MyKeyDown can route here; only Enter acts.
    ''' </summary>
    Public Sub InvokeKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Validates legs in Values enumeration order and stops at the first failure, raising
    ''' InvalidSelection and focusing txtSymbol. When every leg passes, it raises ValidationFinished
    ''' and moves focus to leg 0. This routine never calls SetData itself.
    ''' </summary>
    Private Sub ScriptAddMultiLeggedControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'compulsory entry in field
        If e.KeyCode = Keys.Enter Then
            Dim intCount As Integer = 0
            Dim objScriptAddControl As OrderEntry.ScriptAddControl
            Dim strValidationMessage As String = ""
            Dim strMessage As String

            For Each objScriptAddControl In mobjScriptAddControlCollection.Values
                intCount = intCount + 1
                strValidationMessage = ""
                If objScriptAddControl.ValidateValues(strValidationMessage) = False Then
                    ' The leg number counts position in the hashtable enumeration, not LegID; for
                    ' example, the second leg visited gives "Invalid selection in leg.2 " followed
                    ' by a line break and the leg's own message.
                    strMessage = "Invalid selection in leg." & intCount & " " & vbCrLf & strValidationMessage
                    RaiseEvent InvalidSelection(strMessage)
                    txtSymbol.Focus()
                    Return
                End If
            Next

            RaiseEvent ValidationFinished()

            ' Focus goes back to leg 0: its symbol box for an equity market, otherwise its
            ' contract selector, with the first instrument name selected first.
            If DirectCast(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).Market = SELRANEX_EQUITY Then
                DirectCast(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).txtSymbol.Focus()
            Else
                DirectCast(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).ctlContractSelector.SelectFirstInstrumentName()
                DirectCast(mobjScriptAddControlCollection.Item(0), OrderEntry.ScriptAddControl).ctlContractSelector.SetFocusToSymbol()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties every leg; OnVisibleChanged calls it whenever the control is hidden.
    ''' </summary>
    Public Sub ClearControls()
        Dim objScriptAddControl As OrderEntry.ScriptAddControl

        For Each objScriptAddControl In mobjScriptAddControlCollection.Values
            objScriptAddControl.ClearControls()
        Next
    End Sub

#End Region

#Region "Property Get"

    ''' <summary>
    ''' Each getter looks up the leg by Integer id; an id with no entry yields Nothing from the
    ''' hashtable, and reading the member then throws.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.Exchange
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.Market
    End Function

    Public Function GetSymbol(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.ExipiryDate
    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        Return objScriptAddControl.StrikePrice
    End Function

    Public Function GetToken(ByVal pintLegId As Integer) As String
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)
        ' Token is converted with CStr, unlike the other getters, which return the leg's value
        ' directly.
        Return CStr(objScriptAddControl.Token)
    End Function

#End Region

#Region "Property Set"

    ''' <summary>
    ''' Expects a two-item list: item 0 is the leg id and item 1 the symbol, so {1, "ABC"} sets leg
    ''' 1. Item 0 must be a boxed Integer, because a String "1" is a different hashtable key.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As ArrayList
        Set(ByVal Value As ArrayList)
            Dim objScriptAddControl As OrderEntry.ScriptAddControl
            objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(Value(0)), OrderEntry.ScriptAddControl)
            objScriptAddControl.Symbol = Value(1)
        End Set
    End Property

#End Region

#Region "Add row operation on server"

    ''' <summary>
    ''' Returns True only when the response's first field equals SUCCESS_FLAG, after raising AddRow.
    ''' A failure flag raises ErrorOccured with the second field and returns False, and a Nothing
    ''' response returns False with no event. Any exception is rethrown wrapped, with the original
    ''' as its inner exception.
    ''' </summary>
    Public Function SetData() As Boolean
        Try
            Dim intCounter As Integer = 0
            Dim arrNames As ArrayList
            Dim arrValues As ArrayList
            Dim strResponse As String
            arrNames = New ArrayList
            arrValues = New ArrayList

            strResponse = ""
            If gblnMarketWatchLocal Then
                ' In local mode nothing is posted; the host's handler supplies the response
                ' through the ByRef argument.
                RaiseEvent GetInfoOnRowAdd(strResponse)
            Else
                ' The request is built as "rowcount", then twelve pairs per leg, then two blank
                ' pairs; two legs give 1 + 24 + 2 = 27 names and 27 values.
                arrNames.Add(mstrRowCount)
                arrValues.Add(mintNumberOfLegs.ToString)

                For intCounter = 0 To mintNumberOfLegs - 1
                    arrNames.AddRange(GetNamesArray(intCounter))
                    arrValues.AddRange(GetValuesArray(intCounter))
                Next

                ' Two blank name/value pairs always close the request, after the last leg.
                arrNames.Add("")
                arrValues.Add("")

                arrNames.Add("")
                arrValues.Add("")

                ' ToArray(GetType(String)) copies without converting, so every element added to
                ' either list must already be a String.
                strResponse = GetDataFromServer(mstrURL, CType(arrNames.ToArray(GetType(System.String)), String()), CType(arrValues.ToArray(GetType(System.String)), String()), False, Nothing, False, "")
            End If

            If strResponse IsNot Nothing Then
                Dim objRecordHelper As New RecordSplitter.RecordHelper(strResponse)
                ' The response is read as records: field (0,0) holds the status flag and field
                ' (0,1) the error text.
                If objRecordHelper.getField(0, 0) <> SUCCESS_FLAG Then
                    RaiseEvent ErrorOccured("Error: " & objRecordHelper.getField(0, 1).ToString())
                    Return False
                Else
                    RaiseEvent AddRow(strResponse)
                    Return True
                End If
            Else
                Return False
            End If

        Catch oExp As System.Exception
            Throw New System.Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", oExp)
        End Try
    End Function

    ''' <summary>
    ''' Shared because it only builds names: each of the twelve fixed names gets the leg id
    ''' appended, so leg 1 gives "MWTMWID1" through "MWTLegId1". The positions must stay in step
    ''' with GetValuesArray.
    ''' </summary>
    Public Shared Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        Dim arrNames As New ArrayList

        arrNames.Insert(0, "MWTMWID" & pintLegId)
        arrNames.Insert(1, "MWTSegmentId" & pintLegId)
        arrNames.Insert(2, "MWTEXID" & pintLegId)
        arrNames.Insert(3, "MWTToken" & pintLegId)
        arrNames.Insert(4, "SCSymbol" & pintLegId)
        arrNames.Insert(5, "SCSeries" & pintLegId)
        arrNames.Insert(6, "NCNInstrumentName" & pintLegId)
        arrNames.Insert(7, "NCNExpiryDate" & pintLegId)
        arrNames.Insert(8, "NCNStrikePrice" & pintLegId)
        arrNames.Insert(9, "NCNOptionType" & pintLegId)
        arrNames.Insert(10, "MWTRowNo" & pintLegId)
        arrNames.Insert(11, "MWTLegId" & pintLegId)
        Return arrNames
    End Function

    ''' <summary>
    ''' Builds the twelve values for one leg in the same positions as GetNamesArray. Market and
    ''' exchange names become ids through EMS, and a missing series, instrument, expiry, strike or
    ''' option type is sent as "". Expiry and strike are converted by the local-database utilities
    ''' when either LDB flag is set, otherwise by the business logic and UtilityScript.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList
        Dim arrValues As New ArrayList
        Dim objScriptAddControl As OrderEntry.ScriptAddControl
        objScriptAddControl = DirectCast(mobjScriptAddControlCollection.Item(pintLegId), OrderEntry.ScriptAddControl)

        ' Every leg carries the same market watch id and row number; only the fields read from the
        ' leg differ.
        arrValues.Insert(0, mintMarketWatchId.ToString)
        arrValues.Insert(1, mobjBusinessLogic.EMS.GetMarketId(objScriptAddControl.Market.ToString))
        arrValues.Insert(2, mobjBusinessLogic.EMS.GetExchangeId(objScriptAddControl.Exchange.ToString))
        arrValues.Insert(3, objScriptAddControl.Token.ToString)
        arrValues.Insert(4, objScriptAddControl.Symbol.ToString)
        If objScriptAddControl.Series IsNot Nothing Then
            arrValues.Insert(5, objScriptAddControl.Series.ToString)
        Else
            arrValues.Insert(5, "")
        End If
        If objScriptAddControl.InstrumentName IsNot Nothing Then
            arrValues.Insert(6, objScriptAddControl.InstrumentName.ToString)
        Else
            arrValues.Insert(6, "")
        End If

        ' The expiry conversion takes the exchange id, the leg's expiry text and the market id, so
        ' Exchange and Market must both be set on the leg.
        If gblnLDBAll OrElse gblnLDBSelf Then
            If objScriptAddControl.ExipiryDate IsNot Nothing Then
                arrValues.Insert(7, gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(objScriptAddControl.Exchange.ToString)), objScriptAddControl.ExipiryDate.ToString, mobjBusinessLogic.EMS.GetMarketId(objScriptAddControl.Market.ToString)))
            Else
                arrValues.Insert(7, "")
            End If
            If objScriptAddControl.StrikePrice IsNot Nothing Then
                arrValues.Insert(8, UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(objScriptAddControl.StrikePrice.ToString, CInt(mobjBusinessLogic.EMS.GetMarketId(objScriptAddControl.Market.ToString))))
            Else
                arrValues.Insert(8, "")
            End If

        Else
            If objScriptAddControl.ExipiryDate IsNot Nothing Then
                arrValues.Insert(7, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(objScriptAddControl.Exchange.ToString)), objScriptAddControl.ExipiryDate.ToString, mobjBusinessLogic.EMS.GetMarketId(objScriptAddControl.Market.ToString)))
            Else
                arrValues.Insert(7, "")
            End If
            If objScriptAddControl.StrikePrice IsNot Nothing Then
                arrValues.Insert(8, UtilitiesHelper.UtilityScript.GetActualStrikePrice(objScriptAddControl.StrikePrice.ToString, CInt(mobjBusinessLogic.EMS.GetMarketId(objScriptAddControl.Market.ToString))))
            Else
                arrValues.Insert(8, "")
            End If


        End If
        If objScriptAddControl.OptionType IsNot Nothing Then
            arrValues.Insert(9, objScriptAddControl.OptionType.ToString)
        Else
            arrValues.Insert(9, "")
        End If
        ' RowNo is read here as it stands, so any update from the SetRowNumber handler must happen
        ' before SetData.
        arrValues.Insert(10, mintRowNo.ToString)
        ' LegID is also the hashtable key, so the id sent matches the leg used to build this
        ' block.
        arrValues.Insert(11, objScriptAddControl.LegID.ToString)
        Return arrValues
    End Function

    ''' <summary>
    ''' Raises SetRowNumber first, then runs the same validation path as pressing Enter.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        RaiseEvent SetRowNumber()
        ScriptAddMultiLeggedControl_KeyDown(Me, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Focuses the child at index 0, which after AddLegs is pnlCommon rather than a leg.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding the control clears every leg, and showing it raises ScripSearchControlVisible, which
    ''' each leg handles.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        If Not Visible Then
            ClearControls()
        Else
            RaiseEvent ScripSearchControlVisible()
        End If
    End Sub

#End Region


End Class
