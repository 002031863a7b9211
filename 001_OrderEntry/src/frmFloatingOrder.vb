' Hosts the buy/sell order control in a floating window that can be reused. The caller sets the
' base width through SetMaxScreenBounds before the form loads. Load then subscribes to the
' control's events, fixes the size limits and restores the saved location. Addorder and EditOrder
' size the window by order kind and exchange, show it, and hand the orders to the control. Closing
' only hides the window and records its location, which SaveWinSizenLoc stores under the same key
' that SetSizeNLoc reads. The mouse handlers let the window be dragged by its body.
Imports Utilities
Imports System.ComponentModel
Imports GUI

Public Class frmFloatingOrder

    ''' <summary>
    ''' Base width from which every size limit in this form is derived; it stays 0 until
    ''' SetMaxScreenBounds is called.
    ''' </summary>
    Private mintMaxScreenWidth As Integer
    ''' <summary>
    ''' Set only when the window closes; it is (0,0) until then.
    ''' </summary>
    Private mCurrFormLocation As Point
    ''' <summary>
    ''' True from a left press until MouseUp; moves are ignored unless it is set.
    ''' </summary>
    Dim mblnClick As Boolean = False
    Dim mouse_offset As Point
    Private mintLeft As Integer = 0
    Private mintRight As Integer = 0

    Private newLocation As Point

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.MouseDown, AddressOf frmFloatingOrder_MouseDown
        AddHandler Me.MouseMove, AddressOf frmFloatingOrder_MouseMove
    End Sub

    ''' <summary>
    ''' Must be set before Load runs, because Load reads it to fix the limits: a value of 600 allows
    ''' widths from 530 to 740, with the height fixed at 115.
    ''' </summary>
    Public WriteOnly Property SetMaxScreenBounds() As Integer
        Set(ByVal value As Integer)
            mintMaxScreenWidth = value
        End Set
    End Property

    Private Sub frmFloatingOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A sent order hides the window, while a forced full order passes its message on to the
        ' main window's broadcast display.
        AddHandler ctlBuySellControl.OrderSent, AddressOf HideOrderEntryControl
        AddHandler ctlBuySellControl.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        Me.MaximumSize = New Size(mintMaxScreenWidth + 140, 115)
        Me.MinimumSize = New Size(mintMaxScreenWidth - 70, 115)
        SetSizeNLoc()
    End Sub

    Public Function CurrentKey() As String
        Return ctlBuySellControl.CurrentKey()
    End Function

    ''' <summary>
    ''' Returns the Mode of the first order held by the control, or 0 when the control holds no
    ''' orders.
    ''' </summary>
    Public Function CurrentMode() As Integer
        Dim objOrdersInfo As OrderEntry.OrderInfoCollection
        objOrdersInfo = ctlBuySellControl.GetOrdersInfo
        If Not objOrdersInfo Is Nothing AndAlso objOrdersInfo.Count > 0 Then
            Return objOrdersInfo(0).Mode
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Only the location is restored. The store is the SQL one when either LDB flag is set and
    ''' SQLite otherwise. With nothing saved, X is 10 and Y sits two pixels above the broadcast box
    ''' when the single-line broadcast is shown, or 465 when it is not.
    ''' </summary>
    Private Sub SetSizeNLoc()
        Dim objSavedSizeNLocData As Hashtable

        If gblnLDBSelf OrElse gblnLDBAll Then
            objSavedSizeNLocData = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            objSavedSizeNLocData = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If
        If objSavedSizeNLocData IsNot Nothing AndAlso objSavedSizeNLocData.ContainsKey("FRMFLOATINGORDER") Then
            Dim objWindowLocAndSize As WindowLocationAndSize = objSavedSizeNLocData("FRMFLOATINGORDER")
            Me.Location = objWindowLocAndSize.Location
            objWindowLocAndSize = Nothing
            objSavedSizeNLocData.Clear()
            objSavedSizeNLocData = Nothing
        Else
            If gblnShowSingleLineBroadCast = True Then
                Me.Location = New Point(10, gfrmMDIMain.txtBroadcast.Top - 2)
            Else
                Me.Location = New Point(10, 465)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves one entry keyed FRMFLOATINGORDER, the key SetSizeNLoc looks up, and uses the same
    ''' SQL/SQLite choice. Any exception is swallowed, so callers never see a failed save.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Dim objWindowLocAndSize As WindowLocationAndSize
        Dim objSizeNLocArray As Hashtable
        Try
            objSizeNLocArray = New Hashtable
            ' If the window was never closed, X is still 0 and the live location is saved instead.
            ' A window closed exactly at X=0 also takes this path.
            If mCurrFormLocation.X = 0 Then
                mCurrFormLocation = Me.Location
            End If
            objWindowLocAndSize = New WindowLocationAndSize("FRMFLOATINGORDER", mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)
            objSizeNLocArray.Add("FRMFLOATINGORDER", objWindowLocAndSize)

            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, objSizeNLocArray, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, objSizeNLocArray, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The flag is not read; the window hides on every sent order.
    ''' </summary>
    Private Sub HideOrderEntryControl(ByVal pblnOrderSent As Boolean)
        Me.Hide()
    End Sub
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub
    Public Sub Addorder(ByVal pobjOrdersDetails As ArrayList)
        ' While the window is shown in mode 2, a new request returns without touching the window
        ' or the control.
        If (Visible AndAlso CurrentMode() = 2) Then Exit Sub

        ' Types are compared by name. The caption gains the contract's Field3 only for a
        ' derivatives order on EX_ZALVITRO in the SELRANEX_DERIVATIVE market whose Field3 is not
        ' empty.
        If pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.DerivativesOrderInfo).Name Then
            'if bond then show symbol in heading
            If CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_ZALVITRO And CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Market = Constants.General.SELRANEX_DERIVATIVE Then
                If String.IsNullOrEmpty(CType(CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).ContractInfo, ZALVITROContract).Field3) Then
                    Me.Text = "Order Entry"
                Else
                    Me.Text = "Order Entry" & "  (" + CType(CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).ContractInfo, ZALVITROContract).Field3 + ")"
                End If
            Else
                Me.Text = "Order Entry"
            End If
        Else
            Me.Text = "Order Entry"
        End If
        Dim intMaxScreenWidth As Integer

        ' The width depends on the first order: cash subtracts 15, NCDEX adds 150, MCX adds 120,
        ' ZALVITRO commodities adds 120 (matching the market trimmed and case-insensitively), and
        ' any other derivative adds 50. With a base of 600, an NCDEX order gives 750.
        If pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.CashOrderInfo).Name Then
            intMaxScreenWidth = mintMaxScreenWidth - 15
        ElseIf CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_NCDEX Then
            intMaxScreenWidth = mintMaxScreenWidth + 150
        ElseIf CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_MCX Then
            intMaxScreenWidth = mintMaxScreenWidth + 120
        ElseIf CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_ZALVITRO AndAlso CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Market.Trim.ToUpper = Constants.General.SELRANEX_COMMODITIES.Trim.ToUpper Then
            intMaxScreenWidth = mintMaxScreenWidth + 120
        Else
            intMaxScreenWidth = mintMaxScreenWidth + 50
        End If

        If pobjOrdersDetails.Count > 1 Then
            ' Each row takes 88 pixels plus 35 for the frame, so three orders give 299. Setting
            ' the minimum, maximum and size to the same value pins the window at that size.
            Dim intnewheight As Integer = 88 * pobjOrdersDetails.Count + 35
            Me.MaximumSize = New Size(intMaxScreenWidth, intnewheight)
            Me.MinimumSize = New Size(intMaxScreenWidth, intnewheight)
            Me.Size = New Size(intMaxScreenWidth, intnewheight)
            ctlBuySellControl.Height = intnewheight
        Else
            ' One row: the window is 115 high, as when editing (Mono doesn't clamp a size to the
            ' minimum, so a height of 100 cut the row's second line).
            Me.MaximumSize = New Size(intMaxScreenWidth, 115)
            Me.MinimumSize = New Size(intMaxScreenWidth, 115)
            Me.Size = New Size(intMaxScreenWidth, 115)
            ctlBuySellControl.Height = 100
        End If
        ctlBuySellControl.Width = intMaxScreenWidth
        ' In front of the books and lists opened since (Mono doesn't raise a hidden window shown again).
        Me.Visible = True
        Me.BringToFront()

        ' Layout is suspended while the control fills its rows. An error appears in a message box,
        ' and layout is still resumed and focus still set afterwards.
        ctlBuySellControl.SuspendLayout()
        Try
            ctlBuySellControl.Visible = True
            ctlBuySellControl.AddOrder(pobjOrdersDetails)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ctlBuySellControl.ResumeLayout()
        ctlBuySellControl.SetFocusOnControl()
    End Sub

    ''' <summary>
    ''' Loads a single order for changing, with no mode check. Cash orders get the base width minus
    ''' 70 and a control height of 100. Every other order gets the base width plus 140 and a control
    ''' height of 90. The height is fixed at 115 in all cases.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderEntry.OrderInfo)
        Me.Text = "Order Entry"
        Dim intMaxScreenWidth As Integer
        If pobjOrderInfo.GetType.Equals(GetType(OrderEntry.CashOrderInfo)) Then
            intMaxScreenWidth = mintMaxScreenWidth - 70
            Me.MaximumSize = New Size(intMaxScreenWidth, 115)
            Me.MinimumSize = New Size(intMaxScreenWidth, 115)
            Me.Size = New Size(intMaxScreenWidth, 115)
            ctlBuySellControl.Height = 100
        ElseIf pobjOrderInfo.ExchangeID = CDbl(Constants.General.EX_NCDEX_VALUE) AndAlso CType(pobjOrderInfo, OrderEntry.DerivativesOrderInfo).GoodTillDate <> "0" Then
            intMaxScreenWidth = mintMaxScreenWidth + 140
            Me.MaximumSize = New Size(intMaxScreenWidth, 115)
            Me.MinimumSize = New Size(intMaxScreenWidth, 115)
            Me.Size = New Size(intMaxScreenWidth, 115)
            ctlBuySellControl.Height = 90
        Else
            intMaxScreenWidth = mintMaxScreenWidth + 140
            Me.MaximumSize = New Size(intMaxScreenWidth, 115)
            Me.MinimumSize = New Size(intMaxScreenWidth, 115)
            Me.Size = New Size(intMaxScreenWidth, 115)
            ctlBuySellControl.Height = 90
        End If

        ctlBuySellControl.Width = intMaxScreenWidth
        Me.Visible = True
        Me.BringToFront()

        Try
            ctlBuySellControl.Visible = True
            ctlBuySellControl.EditOrder(pobjOrderInfo)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SetFocusToControl()
        ctlBuySellControl.SetFocusOnControl()
    End Sub

    ''' <summary>
    ''' The close is cancelled, so the form and its control survive to be shown again. The location
    ''' is recorded first for SaveWinSizenLoc. Hiding and ResumeLayout are posted through
    ''' BeginInvoke, so they run after this handler returns, and they pair with the SuspendLayout
    ''' here.
    ''' </summary>
    Private Sub frmFloatingOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        mCurrFormLocation = Me.Location
        Me.SuspendLayout()
        e.Cancel = True
        ctlBuySellControl.BeginInvoke(New MethodInvoker(Sub()
                                                            Me.Visible = False
                                                            Me.ResumeLayout()
                                                        End Sub))

        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub

    Private Sub frmFloatingOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mblnClick = False
    End Sub

    ''' <summary>
    ''' The window can also be dragged by its body: the press keeps the offset of the pointer in
    ''' the window, and each move while the button is held places the window under the pointer.
    ''' </summary>
    Private Sub frmFloatingOrder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            mblnClick = True
            ' The offset is stored negated so that adding it to the screen pointer position gives
            ' the window's corner. A press at (30,12) with the pointer later at (500,300) places
            ' the window at (470,288).
            mouse_offset = New Point(-e.X, -e.Y)
        End If
    End Sub

    Private Sub frmFloatingOrder_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnClick AndAlso e.Button = MouseButtons.Left Then
            newLocation = Control.MousePosition
            newLocation.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = newLocation
        End If
    End Sub

    ''' <summary>
    ''' Replaces the base handling entirely: every resize, including a maximize or minimize, puts
    ''' the window back to the Normal state.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Escape closes the window, which only hides it through the Closing handler. Delete, F1, F2
    ''' and the keypad plus and minus stay with this window. Every other key goes to the main
    ''' window's key handler, so its shortcuts still work while this window has focus.
    ''' </summary>
    Private Sub frmFloatingOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.Delete) OrElse (e.KeyCode = Keys.F1) OrElse (e.KeyCode = Keys.F2) OrElse (e.KeyCode = Keys.Add) OrElse (e.KeyCode = Keys.Subtract) Then
            Exit Sub
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

End Class
