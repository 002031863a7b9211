Imports System.Text
Imports Utilities
Imports Infrastructure
Imports Utilities.clsExceptionHandler
Imports OrderEntry.BuySellControlBase
Imports System.Runtime.InteropServices

Namespace OrderEntry
Partial Public Class BuySellControl


#Region "Variables- Private"

    ''' <summary>
    ''' Only the rows themselves use this; it is handed to every row added here, in the setter, in
    ''' AddOrder and in OnControlAdded.
    ''' </summary>
    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Shared, like the other settings below, so every panel and every row sees one value; each
    ''' setter pushes the new value out to the row classes.
    ''' </summary>
    Private Shared mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Private mblnValidatedAllOrders As Boolean
    Private Shared mblnRETAIN_CLIENT As Boolean
    Private Shared mblnControlOnOrderEntry As Boolean
    Private Shared mblnAlwaysUseDefaultExchange As Boolean
    Private Shared mstrDefaultExchange As String
    Private Shared mstrSegmentValue As String

#End Region

    ''' <summary>
    ''' Delegate Event to handle the event happening in the rows control so as to be known in the order book for any 
    ''' modification that may be required.
    ''' </summary>
    ''' <param name="pblnOrderSent"></param>
    ''' <remarks></remarks>
    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    ''' <summary>
    ''' Relayed unchanged from any row through RaiseForceFullOrderSent.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Event SetFocusToOrderBook()

    ''' <summary>
    ''' Initializes a new instance of the System.Windows.Forms.UserControl class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property BusinessLogic() As BusinessLogic

        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As BusinessLogic)
            Dim lobjChildControl As Control
            mobjBusinessLogic = value
            For Each lobjChildControl In Me.Controls
                ' Exact type match, as everywhere in this class: a control that only derives from
                ' one of the two row types is skipped.
                If lobjChildControl.GetType Is GetType(BuySellCashControl) Then
                    CType(lobjChildControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                ElseIf lobjChildControl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(lobjChildControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                End If
            Next
        End Set

    End Property

    ''' <summary>
    ''' Back office id of the previous order, shared with the order rows.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property BACKOFFICE_ID_OF_PREVIOUS_ORDER() As String
        Get
            ' Returns this class's copy only; a row class changed directly is copied back here
            ' only when a row is removed, in OnControlRemoved.
            Return mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Get
        Set(ByVal Value As String)
            mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER = Value
            BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
            BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
            ' Unlike the other shared settings, this one also reaches the fast order entry form.
            frmFasmineLixtryPanel.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Set
    End Property

    ''' <summary>
    ''' Defines whether the Client is retained in the order screen.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property RETAIN_CLIENT() As Boolean

        Get
            Return mblnRETAIN_CLIENT
        End Get
        Set(ByVal value As Boolean)
            mblnRETAIN_CLIENT = value
            BuySellCashControl.RETAIN_CLIENT = mblnRETAIN_CLIENT
            BuySellFuturesControl.RETAIN_CLIENT = mblnRETAIN_CLIENT
        End Set
    End Property

    ''' <summary>
    ''' Checks whether the User is Control On Order Screen. If so then Don't refresh the Table for Controls 
    ''' when any Command is received for the linked Screen.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property CONTROL_ON_ORDER_ENTRY() As Boolean
        Get
            Return mblnControlOnOrderEntry
        End Get
        Set(ByVal pblnControlOnOrderEntry As Boolean)
            mblnControlOnOrderEntry = pblnControlOnOrderEntry
            BuySellCashControl.CONTROL_ON_ORDER_ENTRY = mblnControlOnOrderEntry
            BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY = mblnControlOnOrderEntry
        End Set
    End Property

    ''' <summary>
    ''' Checks whether the Default Exchange is to be used.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>31/10/2006: To check whether or not to use an default Exchange used for ALL scrips.</remarks>
    Public Shared Property ALWAYS_USE_DEFAULT_EXCHANGE() As Boolean
        Get
            Return mblnAlwaysUseDefaultExchange
        End Get
        Set(ByVal Value As Boolean)
            mblnAlwaysUseDefaultExchange = Value
            BuySellCashControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
            BuySellFuturesControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
        End Set
    End Property

    ''' <summary>
    ''' Defines the default / global exchange to be used for.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>31/10/2006: To check whether or not to use an default Exchange used for ALL scrips.</remarks>
    Public Shared Property DEFAULT_EXCHANGE() As String
        Get
            Return mstrDefaultExchange
        End Get
        Set(ByVal Value As String)
            mstrDefaultExchange = Value
            BuySellCashControl.DEFAULT_EXCHANGE = mstrDefaultExchange
            BuySellFuturesControl.DEFAULT_EXCHANGE = mstrDefaultExchange
        End Set
    End Property

    ''' <summary>
    ''' Handles selection of scrips depending on the selected SEGMENTS in SEGMENT VALUE LINE (SVL).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Property SEGMENTVALUES() As String
        Get
            ' Never Nothing once set, because the setter turns Nothing into an empty string.
            Return mstrSegmentValue
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then
                Value = ""
            End If
            mstrSegmentValue = Value
            ' Only the cash rows take segment values; the futures rows are not updated.
            BuySellCashControl.SEGMENT_VALUES = mstrSegmentValue
            'fix Ends Here
        End Set

    End Property

    ''' <summary>
    ''' Method to add order in the meter panel using an order info.
    ''' </summary>
    ''' <param name="pobjOrderInfo"></param>
    ''' <remarks></remarks>
    Public Sub AddOrder(ByVal pobjOrderInfo As OrderInfo)
        ' A single order goes through the list overload, where a count of one means a normal
        ' order, not arbitrage.
        Dim larrOrderInfoInArray As ArrayList = New ArrayList
        'Add the OrderInfo to the array list for generics.
        larrOrderInfoInArray.Add(pobjOrderInfo)
        'Call The Public generics to add the control.
        AddOrder(larrOrderInfoInArray)
    End Sub

    ''' <summary>
    ''' Adding fucntionality in our control so that N number of meter panels, depending on the number of orders possible.
    ''' </summary>
    ''' <param name="pobjOrdersDetails">ArrayList of Order Infos in which containg the requires </param>
    ''' <remarks></remarks>
    Public Sub AddOrder(ByVal pobjOrdersDetails As ArrayList)
        Try
            Dim lintCounter As Integer
            Dim lintOrderInfoCounter As Integer
            'Boolean flag to denote that which type of control need to be added
            'i.e. Normal Control or Combine Control.
            Dim lblnArbitrageOrders As Boolean = False
            Dim lobjMeterPanel As Control
            Dim lobjOrderInfo As OrderInfo

            ' Rows are reused only when their count already equals the order count; otherwise all
            ' rows are disposed and built again. Disposing a row also removes it from Controls, so
            ' the collection shrinks inside this loop, which is why the index is pulled back to 0
            ' and the loop stops once it is empty.
            If (Me.Controls.Count <> pobjOrdersDetails.Count) Then
                For lintCounter = 0 To Me.Controls.Count - 1
                    If lintCounter > Me.Controls.Count - 1 Then
                        lintCounter = 0
                    End If
                    If Not Me.Controls(lintCounter) Is Nothing Then Me.Controls(lintCounter).Dispose()
                    If Me.Controls.Count = 0 Then Exit For
                Next
            End If

            ' An empty Tag marks a row as free. ActivateSpecificControl sets it to "Y" once the
            ' row is given an order, so within one call each row takes at most one order.
            For Each lobjMeterPanel In Me.Controls
                lobjMeterPanel.Tag = ""
            Next

            ' Two or more orders make this an arbitrage set: every row is loaded with
            ' AddArbitrageOrder instead of AddOrder.
            If pobjOrdersDetails.Count > 1 Then
                lblnArbitrageOrders = True
            End If

            If Not pobjOrdersDetails Is Nothing Then
                ' Orders are walked from last to first. With every row docked to the top, the row
                ' added last sits highest, so the first order ends up as the top row.
                For lintOrderInfoCounter = pobjOrdersDetails.Count - 1 To 0 Step -1

                    lobjOrderInfo = CType(pobjOrdersDetails(lintOrderInfoCounter), OrderInfo)

                    If Not lobjOrderInfo Is Nothing Then

                        lobjMeterPanel = Nothing

                        If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then

                            ' Controls.Count grows with each row added, so after a rebuild every
                            ' order takes this branch. Only when the counts matched on entry are
                            ' the existing rows reused.
                            If (Me.Controls.Count <> pobjOrdersDetails.Count) Then
                                lobjMeterPanel = New BuySellFuturesControl
                                lobjMeterPanel.Dock = DockStyle.Top
                                ' Adding fires OnControlAdded, which wires the row's events and,
                                ' once there are two or more rows, switches every row to arbitrage
                                ' mode.
                                Me.Controls.Add(lobjMeterPanel)
                                CType(lobjMeterPanel, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                                If lblnArbitrageOrders Then
                                    CType(lobjMeterPanel, BuySellFuturesControl).AddArbitrageOrder(lobjOrderInfo, "")
                                Else
                                    CType(lobjMeterPanel, BuySellFuturesControl).AddOrder(lobjOrderInfo, "", False)
                                End If
                            Else
                                ActivateSpecificControl(lobjOrderInfo, "FNO", lblnArbitrageOrders)
                            End If

                        ElseIf (lobjOrderInfo.GetType Is GetType(CashOrderInfo)) Then

                            If (Me.Controls.Count <> pobjOrdersDetails.Count) Then
                                lobjMeterPanel = New BuySellCashControl
                                lobjMeterPanel.Dock = DockStyle.Top
                                Me.Controls.Add(lobjMeterPanel)
                                CType(lobjMeterPanel, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                                If lblnArbitrageOrders Then
                                    CType(lobjMeterPanel, BuySellCashControl).AddArbitrageOrder(lobjOrderInfo, "")
                                Else
                                    CType(lobjMeterPanel, BuySellCashControl).AddOrder(lobjOrderInfo, "", False)
                                End If
                            Else
                                ActivateSpecificControl(lobjOrderInfo, "CASH", lblnArbitrageOrders)
                            End If

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Errors are only logged, so a partly built set of rows can remain.
            Logger.WriteLog("Error in Order Control : " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' This method activates specific control in multiple control mode,as per the frm requirement
    ''' by setting its visible property to True,in the controls collection of runtime Control 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ActivateSpecificControl(ByVal lobjOrdDtls As OrderInfo, ByVal lstrOrdCtl As String, ByVal lblnArbtageOrd As Boolean)
        Dim lblnUsed As Boolean = False
        ' Takes the first free row of the wanted type. Only rows whose Tag is still empty qualify,
        ' so two orders of one type fill two different rows.
        For Each Ctrl As Control In Me.Controls
            If Not Ctrl Is Nothing AndAlso Ctrl.Tag = "" Then
                If lstrOrdCtl = "FNO" AndAlso Ctrl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(Ctrl, BuySellFuturesControl).Visible = True
                    ' When the row already shows this order's key, the non-arbitrage path also
                    ' calls setPriceNQty after AddOrder to re-apply price and quantity.
                    If (CType(Ctrl, BuySellFuturesControl).CurrentKey.Trim <> lobjOrdDtls.Key) Then
                        If lblnArbtageOrd Then
                            CType(Ctrl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                        Else
                            CType(Ctrl, BuySellFuturesControl).AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                        End If
                    Else
                        If lblnArbtageOrd Then
                            CType(Ctrl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                        Else
                            CType(Ctrl, BuySellFuturesControl).AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", True)
                            CType(Ctrl, BuySellFuturesControl).setPriceNQty(lobjOrdDtls)
                        End If
                    End If
                    Ctrl.Tag = "Y"
                    lblnUsed = True
                    Exit For
                ElseIf lstrOrdCtl = "CASH" AndAlso Ctrl.GetType Is GetType(BuySellCashControl) Then
                    CType(Ctrl, BuySellCashControl).Visible = True
                    If (CType(Ctrl, BuySellCashControl).CurrentKey.Trim <> lobjOrdDtls.Key) Then
                        If lblnArbtageOrd Then
                            CType(Ctrl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                        Else
                            CType(Ctrl, BuySellCashControl).AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                        End If
                    Else
                        If lblnArbtageOrd Then
                            CType(Ctrl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                        Else
                            CType(Ctrl, BuySellCashControl).AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                            CType(Ctrl, BuySellCashControl).setPriceNQty(lobjOrdDtls)
                        End If
                    End If
                    Ctrl.Tag = "Y"
                    lblnUsed = True
                    Exit For
                End If
            End If
        Next

        ' No free row of the wanted type: the first free row of the other type is disposed and a
        ' row of the wanted type is added in its place.
        If Not lblnUsed Then
            For Each Ctrl As Control In Me.Controls
                If lstrOrdCtl = "CASH" AndAlso Ctrl.Tag = "" AndAlso Ctrl.GetType IsNot GetType(BuySellCashControl) Then
                    Ctrl.Dispose()
                    Dim lobjCash As New BuySellCashControl
                    lobjCash.Dock = DockStyle.Top
                    Me.Controls.Add(lobjCash)
                    lobjCash.BusinessLogic = mobjBusinessLogic
                    If lblnArbtageOrd Then
                        lobjCash.AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                    Else
                        lobjCash.AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                    End If
                    lobjCash.Tag = "Y"
                    ' The loop has to stop here because disposing and adding have just changed the
                    ' collection being enumerated.
                    Exit For
                ElseIf lstrOrdCtl = "FNO" AndAlso Ctrl.Tag = "" AndAlso Ctrl.GetType IsNot GetType(BuySellFuturesControl) Then
                    Ctrl.Dispose()
                    Dim lobjDerivatives As New BuySellFuturesControl
                    lobjDerivatives.Dock = DockStyle.Top
                    Me.Controls.Add(lobjDerivatives)
                    lobjDerivatives.BusinessLogic = mobjBusinessLogic
                    If lblnArbtageOrd Then
                        lobjDerivatives.AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                    Else
                        lobjDerivatives.AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                    End If
                    lobjDerivatives.Tag = "Y"
                    Exit For
                End If
            Next
        End If
        'End here
    End Sub

    ''' <summary>
    ''' Get the current Key (i.e.Token/WScrip/Exchange/Exp/Optype/Strike)of all the orders in the 
    ''' buy sell control and append them with an '~' for multiple orders.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CurrentKey() As String

        ' Cash keys are followed by "|", and every row, cash or futures, is followed by "~"; the
        ' last "~" is dropped. Example: a cash row with key "A" above a futures row with key "B"
        ' gives "A|~B". An empty panel gives "".
        Dim lobjKeyString As New StringBuilder
        Dim lobjMeterPanel As Control
        For Each lobjMeterPanel In Me.Controls
            If Not lobjMeterPanel Is Nothing AndAlso lobjMeterPanel.GetType Is GetType(BuySellCashControl) Then
                lobjKeyString.Append(CType(lobjMeterPanel, BuySellCashControl).CurrentKey)
                lobjKeyString.Append("|")
            End If
            If Not lobjMeterPanel Is Nothing AndAlso lobjMeterPanel.GetType Is GetType(BuySellFuturesControl) Then
                lobjKeyString.Append(CType(lobjMeterPanel, BuySellFuturesControl).CurrentKey)
            End If
            lobjKeyString.Append("~")
        Next
        If lobjKeyString.Length > 0 Then
            lobjKeyString.Remove(lobjKeyString.Length - 1, 1)
        End If
        Return lobjKeyString.ToString

    End Function
    ''' <summary>
    ''' This method intitates the setfocusoncontrol method in the control class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocusOnControl()
        Try
            Dim lobjMeterPanel As Control

            For Each lobjMeterPanel In Me.Controls

                If Not lobjMeterPanel Is Nothing AndAlso lobjMeterPanel.GetType Is GetType(BuySellCashControl) Then
                    Call CType(lobjMeterPanel, BuySellCashControl).setFocusOnControl()
                End If
                If Not lobjMeterPanel Is Nothing AndAlso lobjMeterPanel.GetType Is GetType(BuySellFuturesControl) Then
                    Call CType(lobjMeterPanel, BuySellFuturesControl).setFocusOnControl()
                End If

            Next
        Catch ex As Exception
            Logger.WriteLog("Error while calling setFocusOnControl() from buysellcontrol " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Method to perform Edit/Modify functionality from the Order Book.
    ''' </summary>
    ''' <param name="pobjOrderInfo">Order Info to found from the orders sent from the Order Book.</param>
    ''' <remarks></remarks>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderInfo)
        Dim lintOrderInfoCounter As Integer
        Dim lobjControl As Control
        Dim lobjBuySellCashControl As BuySellCashControl
        Dim lobjBuySellFuturesControl As BuySellFuturesControl
        Dim lintTotalExisitngControls As Integer
        ' Layout stays suspended until the end of the method, outside the Try, so it is resumed
        ' even after an error.
        Me.SuspendLayout()
        Try
            Logger.WriteLog("Inside BuySellControl.EditOrder ")
            ' A single row of the same kind as the order is edited in place. A single row of the
            ' other kind is disposed and replaced.
            If (Me.Controls.Count = 1) Then
                If Me.Controls(0).GetType = GetType(BuySellCashControl) AndAlso pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                    CType(Me.Controls(0), BuySellCashControl).EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                    CType(Me.Controls(0), BuySellCashControl).Visible = True
                    Me.Visible = True
                    Me.Focus()
                ElseIf Me.Controls(0).GetType = GetType(BuySellFuturesControl) AndAlso pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                    CType(Me.Controls(0), BuySellFuturesControl).EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                    CType(Me.Controls(0), BuySellFuturesControl).Visible = True
                    Me.Visible = True
                    Me.Focus()
                Else
                    ' Disposing removes the old row from Controls, so the new row added below is
                    ' the only one.
                    Me.Controls(0).Dispose()
                    If pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                        lobjBuySellCashControl = New BuySellCashControl
                        lobjBuySellCashControl.Dock = DockStyle.Top
                        Me.Controls.Add(lobjBuySellCashControl)
                        ' This row is added before EditOrder runs, so OnControlAdded has already
                        ' given it BusinessLogic and its handlers.
                        lobjBuySellCashControl.EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                        Me.Focus()
                    ElseIf pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                        lobjBuySellFuturesControl = New BuySellFuturesControl
                        lobjBuySellFuturesControl.Dock = DockStyle.Top
                        Me.Controls.Add(lobjBuySellFuturesControl)
                        lobjBuySellFuturesControl.EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                        Me.Focus()
                    End If

                End If

            Else
                ' With zero or several rows, everything is removed and one new row is built for
                ' the order being edited.
                Dim lintControlorderInfoCounter As Integer
                For lintControlorderInfoCounter = 0 To Me.Controls.Count - 1
                    If lintControlorderInfoCounter > Me.Controls.Count - 1 Then
                        lintControlorderInfoCounter = 0
                    End If
                    Try
                        If Not Me.Controls(lintControlorderInfoCounter) Is Nothing AndAlso Not Me.Controls(lintControlorderInfoCounter).IsDisposed Then Me.Controls(lintControlorderInfoCounter).Dispose()
                    Catch ex As Exception
                    End Try
                    If Me.Controls.Count = 0 Then Exit For
                Next
                Me.Controls.Clear()

                lintTotalExisitngControls = Me.Controls.Count
                Try
                    If lintTotalExisitngControls > 0 Then
                        For lintOrderInfoCounter = 0 To Me.Controls.Count - 1
                            Me.Controls.RemoveAt(lintOrderInfoCounter)
                        Next
                    End If
                Catch ex As Exception

                End Try
                If pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                    Dim lobjBuySellCashControlNew As New BuySellCashControl
                    ' Here EditOrder runs before the row is added, so BusinessLogic and the event
                    ' handlers are attached only afterwards, by OnControlAdded.
                    lobjBuySellCashControlNew.EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                    lobjBuySellCashControlNew.Dock = DockStyle.Top
                    Me.Controls.Add(lobjBuySellCashControlNew)
                    Me.Visible = True
                    Me.Focus()
                ElseIf pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                    Dim lobjBuySellFuturesControlNew As New BuySellFuturesControl
                    lobjBuySellFuturesControlNew.EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                    lobjBuySellFuturesControlNew.Dock = DockStyle.Top
                    Me.Controls.Add(lobjBuySellFuturesControlNew)
                    Me.Visible = True
                    Me.Focus()
                End If
            End If

            ' Safety net: if more than one row is still present, every row is forced into edit
            ' mode so none of them can send a new order.
            If Me.Controls.Count > 1 Then
                Logger.WriteLog("There are still more than one Control in Order entry panel, hence forcefully converting each mode to Edit.")
                For Each lobjControl In Me.Controls
                    If lobjControl.GetType Is GetType(BuySellCashControl) Then
                        CType(lobjControl, BuySellCashControl).ForcefullySetOrderModeToEdit()
                    ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                        CType(lobjControl, BuySellFuturesControl).ForcefullySetOrderModeToEdit()
                    End If
                Next
            End If

        Catch Ex As Exception
            Logger.WriteLog("Error in Order Control : " & Ex.Message)
            Logger.WriteLog("Error in Order Control : " & Ex.StackTrace)
            Logger.WriteLog("Intentionally closing the order entry panel.")
            ' As the log says, the panel is closed on purpose after a failure; OrderSent(False) is
            ' what tells the host to close it.
            RaiseEvent OrderSent(False)
        End Try
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Raised through ReturnOrderValues, which every row is wired to in OnControlAdded.
    ''' </summary>
    Public Event OnOrderAdded(ByVal pstrOrdValues() As String)
    '''<summary>
    ''' This method raises an OnOrderAdded  Event. Basically this is to add the copy orders into the order book.
    ''' </summary>
    ''' <param name="pstrOrdValues"></param>
    ''' <remarks></remarks>
    Public Sub ReturnOrderValues(ByVal pstrOrdValues() As String)
        RaiseEvent OnOrderAdded(pstrOrdValues)
    End Sub

    Public Sub ClearControls()

        For Each lobjControl As Control In New ArrayList(Controls)
            lobjControl.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Once the control is added to the layout, attach few events.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        'To check whther we are in Arbitrage or not
        Dim lintControlHeight As Integer
        Dim lintControlsCount As Integer = 0
        ' Adding any row discards an earlier "all orders validated" result.
        mblnValidatedAllOrders = False

        ' Only cash and futures rows count toward arbitrage mode.
        For Each lctrControl As Control In Controls
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                lintControlsCount += 1
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlsCount += 1
            End If
        Next

        Logger.WriteLog("No. of BuySellControl added in the FloatingOrder Form are :- " & lintControlsCount.ToString)

        ' Every handler is removed before it is added, because this runs for all rows each time
        ' any row is added; otherwise a row would gain one more handler per addition.
        For Each lctrControl As Control In Controls
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                RemoveHandler CType(lctrControl, BuySellCashControl).BackOfficeIdChanged, AddressOf BackOfficeIdChanged
                AddHandler CType(lctrControl, BuySellCashControl).BackOfficeIdChanged, AddressOf BackOfficeIdChanged
                RemoveHandler CType(lctrControl, BuySellCashControl).QuantityChanged, AddressOf QuantityChanged
                AddHandler CType(lctrControl, BuySellCashControl).QuantityChanged, AddressOf QuantityChanged
                RemoveHandler CType(lctrControl, BuySellCashControl).ReturnOrderValues, AddressOf ReturnOrderValues
                AddHandler CType(lctrControl, BuySellCashControl).ReturnOrderValues, AddressOf ReturnOrderValues
                RemoveHandler CType(lctrControl, BuySellCashControl).ForceFullOrderSent, AddressOf RaiseForceFullOrderSent
                AddHandler CType(lctrControl, BuySellCashControl).ForceFullOrderSent, AddressOf RaiseForceFullOrderSent
                RemoveHandler CType(lctrControl, BuySellCashControl).SetFocusToOrderBook, AddressOf HandleOrderBookFocus
                AddHandler CType(lctrControl, BuySellCashControl).SetFocusToOrderBook, AddressOf HandleOrderBookFocus
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                RemoveHandler CType(lctrControl, BuySellFuturesControl).BackOfficeIdChanged, AddressOf BackOfficeIdChanged
                AddHandler CType(lctrControl, BuySellFuturesControl).BackOfficeIdChanged, AddressOf BackOfficeIdChanged
                RemoveHandler CType(lctrControl, BuySellFuturesControl).QuantityChanged, AddressOf QuantityChanged
                AddHandler CType(lctrControl, BuySellFuturesControl).QuantityChanged, AddressOf QuantityChanged
                RemoveHandler CType(lctrControl, BuySellFuturesControl).ReturnOrderValues, AddressOf ReturnOrderValues
                AddHandler CType(lctrControl, BuySellFuturesControl).ReturnOrderValues, AddressOf ReturnOrderValues
                RemoveHandler CType(lctrControl, BuySellFuturesControl).ForceFullOrderSent, AddressOf RaiseForceFullOrderSent
                AddHandler CType(lctrControl, BuySellFuturesControl).ForceFullOrderSent, AddressOf RaiseForceFullOrderSent
                RemoveHandler CType(lctrControl, BuySellFuturesControl).SetFocusToOrderBook, AddressOf HandleOrderBookFocus
                AddHandler CType(lctrControl, BuySellFuturesControl).SetFocusToOrderBook, AddressOf HandleOrderBookFocus
            End If
        Next

        For Each lctrControl As Control In Controls
            lintControlHeight += lctrControl.Height
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                CType(lctrControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                RemoveHandler CType(lctrControl, BuySellCashControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                ' With two or more rows, each row is set to arbitrage mode and reports saves
                ' through SaveArbitrageOrder. With one row the handler stays removed and the mode
                ' is left as it is.
                If (lintControlsCount > 1) Then
                    Logger.WriteLog("Mode Set to Arbitrage in BuySellControl OnControlAdded , meaning there are more than one Order Entry Panel in our form. " & DateTime.Now.ToString & "." & DateTime.Now.Millisecond.ToString)
                    AddHandler CType(lctrControl, BuySellCashControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                    CType(lctrControl, BuySellCashControl).OrderInfo.Mode = BuySellCashControl.MODES.Arbitrage
                End If

                ' Copies this class's shared settings to the row class so a newly added row starts
                ' with the current client, back-office id and control-on-entry values.
                BuySellCashControl.RETAIN_CLIENT = RETAIN_CLIENT
                BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                BuySellCashControl.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY

            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                CType(lctrControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                RemoveHandler CType(lctrControl, BuySellFuturesControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                If (lintControlsCount > 1) Then
                    Logger.WriteLog("Mode Set to Arbitrage in BuySellControl OnControlAdded , meaning there are more than one Order Entry Panel in our form. " & DateTime.Now.ToString & "." & DateTime.Now.Millisecond.ToString)
                    AddHandler CType(lctrControl, BuySellFuturesControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                    CType(lctrControl, BuySellFuturesControl).OrderInfo.Mode = BuySellFuturesControl.MODES.Arbitrage
                End If
                BuySellFuturesControl.RETAIN_CLIENT = RETAIN_CLIENT
                BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
            End If
            'If we have exceded the the simple count no requirement of 'ADD' ICON.
            Dim objOCControl As BuySellControlBase = CType(lctrControl, BuySellControlBase)
            RemoveHandler objOCControl.AddBuySellControl, AddressOf AddBuySellControl
            RemoveHandler objOCControl.RemoveBuySellControl, AddressOf RemoveBuySellControl
            AddHandler objOCControl.AddBuySellControl, AddressOf AddBuySellControl
            AddHandler objOCControl.RemoveBuySellControl, AddressOf RemoveBuySellControl
            ' Handlers are removed and then added again for the same reason as above: this loop
            ' runs again on every addition.
            lctrControl.Parent = Me
        Next

        ' The panel and its parent's client area take the summed row heights; rows of 80 and 88
        ' give 168 (the parent adds its frame). The panel needs a parent before the first row is
        ' added, or this line fails.
        Me.Height = lintControlHeight
        Me.Parent.Height = lintControlHeight + Me.Parent.Height - Me.Parent.ClientSize.Height

        MyBase.OnControlAdded(e)

    End Sub

    ''' <summary>
    ''' Once the control is removed from the layout, fire few settings.
    '''  So as to know which control has beedn removed, store in the variables the KeySTroke and Mode 
    ''' values which would be used further in generating orders.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        If Not e Is Nothing AndAlso e.Control IsNot Nothing Then
            If e.Control.GetType Is GetType(BuySellCashControl) Then
                'To check whther we are in Arbitrage or not
                RETAIN_CLIENT = BuySellCashControl.RETAIN_CLIENT
                ' Copies the row class's shared values back through this class's setters, which
                ' then push them out to both row classes again; this keeps a value changed inside
                ' one row in step with the others.
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER
            ElseIf e.Control.GetType Is GetType(BuySellFuturesControl) Then
                'To check whther we are in Arbitrage or not
                RETAIN_CLIENT = BuySellFuturesControl.RETAIN_CLIENT
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If
        End If

        'Shift Collection
        Dim lintControlHeight As Integer
        ' The control being removed is no longer in Controls here, so only the remaining rows are
        ' summed.
        For Each lctrControl As Control In Controls
            lintControlHeight += lctrControl.Height
        Next

        Me.Height = lintControlHeight
        Me.Parent.Height = lintControlHeight + Me.Parent.Height - Me.Parent.ClientSize.Height
        MyBase.OnControlRemoved(e)
    End Sub


    ''' <summary>
    ''' Handles the array ArbitrageOrderInfoCollection and if all the orders are validated then the array is sent
    ''' to the server.
    ''' </summary>
    ''' <param name="KeyPressed">KeyPressed Event</param>
    ''' <remarks></remarks>
    Private Sub SaveArbitrageOrder(ByVal KeyPressed As System.Windows.Forms.Keys)
        'Can be checked for key=Allways Arbitrage
        Dim lblnValidated As Boolean = True
        ' Stops at the first row that fails validation. An empty panel counts as validated and
        ' saves nothing.
        For Each lctrControl As Control In Controls
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                lblnValidated = CType(lctrControl, BuySellCashControl).ValidateOrder
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                lblnValidated = CType(lctrControl, BuySellFuturesControl).ValidateOrder
            End If
            If Not lblnValidated Then Exit For
        Next
        ' Saving starts only when every row passes, so an arbitrage set is never saved in part.
        mblnValidatedAllOrders = lblnValidated
        ' if validation is success then only store in backend string
        'only save the order in that control in which the arbitage order is generated,not all the Orders....
        If mblnValidatedAllOrders Then
            For Each lctrControl As Control In Controls
                If lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                    ' The result of each SaveOrder is not checked.
                    lblnValidated = CType(lctrControl, BuySellFuturesControl).SaveOrder
                ElseIf lctrControl.GetType Is GetType(BuySellCashControl) Then
                    lblnValidated = CType(lctrControl, BuySellCashControl).SaveOrder
                End If
            Next
        End If

    End Sub

    ''' <summary>
    '''  Handles the array ArbitrageOrderInfoCollection passes it to the server
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SendArbitrageOrder()
        Dim lintContolCount As Integer = 0
        Dim lhasValues As Hashtable = New Hashtable
        ' Each field is keyed by its name plus the row's position, so that rows do not clash.
        ' Example: "Qty" in rows 0 and 1 gives "Qty0" and "Qty1". The same name twice in one row
        ' makes Hashtable.Add throw.
        For Each lctrControl As Control In Controls
            'Forcefully remove the field values so as not to change the file for a binary, this however is an enduse
            'we get into the problem when we are adding a new field
            Dim larrNames() As String = Nothing
            Dim larrValues() As String = Nothing
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                ' A row's OrderInfo must be a CashOrderEntry or a DerivativesOrderEntry, or these
                ' casts throw.
                larrNames = CType(CType(lctrControl, BuySellCashControl).OrderInfo, CashOrderEntry).GetNames
                larrValues = CType(CType(lctrControl, BuySellCashControl).OrderInfo, CashOrderEntry).GetValues
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                larrNames = CType(CType(lctrControl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetNames
                larrValues = CType(CType(lctrControl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetValues
            End If
            If Not larrNames Is Nothing AndAlso Not larrValues Is Nothing AndAlso larrNames.Length > 0 AndAlso larrValues.Length > 0 Then
                Dim lintNameCounter As Integer
                Dim lintTotalFields As Integer
                lintTotalFields = larrNames.Length
                For lintNameCounter = 0 To lintTotalFields - 1
                    ' Fields with blank names are skipped, and their values with them.
                    If larrNames(lintNameCounter) IsNot Nothing AndAlso larrNames(lintNameCounter).Trim <> "" Then
                        lhasValues.Add(larrNames(lintNameCounter) & lintContolCount, larrValues(lintNameCounter))
                    End If
                Next
            End If
            lintContolCount += 1
        Next

        ' The upper bound is Count + 3, so each array holds four more slots than there are fields;
        ' those slots stay Nothing.
        Dim larrReqName(lhasValues.Count + 3) As String
        Dim larrReqValue(lhasValues.Count + 3) As String
        ' Hashtable returns its Keys and Values in the same order, which keeps each name paired
        ' with its value in the request.
        lhasValues.Keys.CopyTo(larrReqName, 0)
        lhasValues.Values.CopyTo(larrReqValue, 0)
        Dim lstrResponse As String = modMDI.GetDataFromServer(Constants.Orders.SERVLET_NAME_ARBITRAGE_ORDER_ENTRY, larrReqName, larrReqValue, False, Nothing, False, "")


        Dim lobjRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(lstrResponse)
        'If the response has already a value then hid it
        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
            lstrResponse = lobjRecordHelper.getField(0, 1)
            Call modMDI.MessageBox_Show(Me.ParentForm, lstrResponse, gstrMyTitle, "BuySellControl", MessageBoxIcon.Exclamation)
        Else
            Me.Hide()
        End If
    End Sub

    'TK_U_OC_40 [20/02/2012] To handle the fatfinger functionality 
    ''' <summary>
    ''' Get All the Orders with details, so as to check for the Fat Finger Limit
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetOrdersInfo() As OrderInfoCollection
        Dim lobjOrderInfoCollection As New OrderInfoCollection
        ' Orders are collected in Controls order, one for each cash or futures row.
        For Each lctrControl As Control In Controls
            'Forcefully remove the field values so as not to change the file for a binary, this however is an enduse
            'we get into the problem when we are adding a new field
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                lobjOrderInfoCollection.Add(CType(lctrControl, BuySellCashControl).OrderInfo)
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                lobjOrderInfoCollection.Add(CType(lctrControl, BuySellFuturesControl).OrderInfo)
            End If
        Next
        Return lobjOrderInfoCollection
    End Function


    ''' <summary>
    '''  Raises the VisibleChanged event.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        ' Any hiding is reported as a sent order, whatever caused it.
        If Not Me.Visible Then RaiseEvent OrderSent(True)
        MyBase.OnVisibleChanged(e)
    End Sub

    ''' <summary>
    ''' To add BuySellControl in Order Entry Panel within a BuySellControl
    ''' </summary>
    ''' <param name="pintControltype"></param>
    ''' <remarks></remarks>
    Public Sub AddBuySellControl(ByVal pintControltype As Integer)
        Dim lobjCtrlControl As Control = Nothing

        ' 1 adds a cash row and 2 adds a futures row; any other value adds nothing.
        If pintControltype = 1 Then
            Dim objCashorderinfo As New CashOrderInfo
            lobjCtrlControl = New BuySellCashControl
            objCashorderinfo.BuySellIndicator = Constants.General.BUY
            CType(lobjCtrlControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
            ' The new row is loaded as a buy arbitrage order before it is added. Adding it fires
            ' OnControlAdded, which switches all rows to arbitrage mode.
            CType(lobjCtrlControl, BuySellCashControl).AddArbitrageOrder(objCashorderinfo, "")
        ElseIf pintControltype = 2 Then
            Dim objderivtiveorderinfo As New DerivativesOrderInfo
            lobjCtrlControl = New BuySellFuturesControl
            objderivtiveorderinfo.BuySellIndicator = Constants.General.BUY
            CType(lobjCtrlControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
            CType(lobjCtrlControl, BuySellFuturesControl).AddArbitrageOrder(objderivtiveorderinfo, "")
        End If
        If pintControltype = 1 OrElse pintControltype = 2 Then
            If Not lobjCtrlControl Is Nothing Then
                lobjCtrlControl.Dock = System.Windows.Forms.DockStyle.Top
                Me.Controls.Add(lobjCtrlControl)
            End If
        End If

    End Sub

    ''' <summary>
    ''' To remove BuySellControl from Order Entry Panel within a BuySellControl
    ''' </summary>
    ''' <param name="pobjControl"></param>
    ''' <remarks></remarks>
    Public Sub RemoveBuySellControl(ByRef pobjControl As Control)
        Dim lintControlsCount As Integer = 0

        For Each lctrControl As Control In Controls
            If lctrControl.GetType Is GetType(BuySellCashControl) Then
                lintControlsCount += 1
            ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlsCount += 1
            End If
        Next

        For Each lctrControl As Control In New ArrayList(Controls)
            ' Two rows before this removal means one will be left, so every row goes back to
            ' normal mode and stops reporting arbitrage saves.
            If lintControlsCount = 2 Then
                If lctrControl.GetType Is GetType(BuySellCashControl) Then
                    CType(lctrControl, BuySellCashControl).OrderInfo.Mode = BuySellCashControl.MODES.Add
                    RemoveHandler CType(lctrControl, BuySellCashControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                    CType(lctrControl, BuySellFuturesControl).OrderInfo.Mode = BuySellFuturesControl.MODES.Add
                    RemoveHandler CType(lctrControl, BuySellFuturesControl).SaveArbitrageOrder, AddressOf SaveArbitrageOrder
                End If
            End If
            ' Rows are matched by window handle; reading Handle creates it if it does not exist
            ' yet.
            If pobjControl.Handle.GetHashCode = lctrControl.Handle.GetHashCode Then
                Me.Controls.Remove(pobjControl)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Passes a back office id change from one row to the other rows.
    ''' </summary>
    ''' <param name="pobjBuySellControl"></param>
    ''' <param name="pstrBackOfficeId"></param>
    ''' <remarks></remarks>
    Public Sub BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
        If Not pobjBuySellControl Is Nothing Then
            For Each lctrControl As Control In Controls
                If lctrControl.GetType Is GetType(BuySellCashControl) Then
                    ' The row that raised the change is skipped by comparing window handles, so
                    ' the change is not sent back to where it came from. Every other row must
                    ' implement IBuySellControl.
                    If Not pobjBuySellControl.Handle.GetHashCode = lctrControl.Handle.GetHashCode Then
                        CType(lctrControl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                    If Not pobjBuySellControl.Handle.GetHashCode = lctrControl.Handle.GetHashCode Then
                        CType(lctrControl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes a quantity change from one row to the other rows.
    ''' </summary>
    ''' <param name="pobjBuySellControl"></param>
    ''' <param name="pstrQuantity"></param>
    ''' <remarks></remarks>
    Public Sub QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)
        If Not pobjBuySellControl Is Nothing Then
            For Each lctrControl As Control In Controls
                If lctrControl.GetType Is GetType(BuySellCashControl) Then
                    ' Same handle comparison as for the back-office id: the row that raised the
                    ' change does not receive it again.
                    If Not pobjBuySellControl.Handle.GetHashCode = lctrControl.Handle.GetHashCode Then
                        CType(lctrControl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                ElseIf lctrControl.GetType Is GetType(BuySellFuturesControl) Then
                    If Not pobjBuySellControl.Handle.GetHashCode = lctrControl.Handle.GetHashCode Then
                        CType(lctrControl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    '''  Raises the GotFocus event
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Focus is handed to the first row in Controls; an empty panel does nothing.
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' This Method implements/Raises the ForcefullyOrderSent Event.
    ''' </summary>
    ''' <remarks>[20/02/2012]</remarks>
    Private Sub RaiseForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    '''  This methods is to handle the focus in orderbook screen ON/OFF 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub HandleOrderBookFocus()
        ' Acts only when the order book form is open in the popup collection under "frmListOrders"
        ' and is visible.
        If Not modMDI.gfrmPopupWinColl Is Nothing AndAlso modMDI.gfrmPopupWinColl.ContainsKey("frmListOrders") Then
            Dim lfrmFrmOrderBook As frmListOrders = modMDI.gfrmPopupWinColl("frmListOrders")
            If Not lfrmFrmOrderBook Is Nothing AndAlso lfrmFrmOrderBook.Visible Then
                lfrmFrmOrderBook.SetFocus(False)
            End If
        End If
    End Sub


End Class
End Namespace
