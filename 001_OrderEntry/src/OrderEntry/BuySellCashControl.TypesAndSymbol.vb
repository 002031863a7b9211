' Defines the types used by the cash order entry control: parameter indices, window modes, entry
' states, a snapshot of editable order fields, a combo list item and event delegates. It also
' handles the control's symbol, series, back-office ID, reason, block deal and focus events. When
' the symbol text or selection changes, UpdateOnSymbolChange checks its inputs with
' CheckParameters and looks up the security through the SQL-backed or the plain script utility,
' chosen by gblnLDBAll/gblnLDBSelf. It then stores the token in both mintToken and
' mobjOrderEntry.Token. Writing the found series back to txtSeries raises txtSeries_TextChanged,
' which runs PopulateCurrentToken.
Option Explicit On

Imports Utilities
Imports GUI
Imports Infrastructure
Imports System.Net.Mail

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "Global Declarations"

    ''' <summary>
    ''' Enumeration having the variable number of Order Entry
    ''' Window elements for the use of dynamically fetching 
    ''' values
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum Parameters
        ''' <summary>
        ''' Members number from 0 in declaration order, so the sixteen values run from 0 to 15;
        ''' reordering or inserting a member shifts every later index.
        ''' </summary>
        BuySellIndicator
        Exchange
        Symbol
        Series
        Volume
        DisclosedVolume
        Price
        TriggerPrice
        BackOfficeId
        OrderRetentionStatus
        BookType
        InstitutionalClient
        Delivery
        ImmediateOrCancel
        BlockDeal
        Size
    End Enum

    ''' <summary>
    ''' Enumeration to represent the mode of the Order Entry window
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum MODES
        ''' <summary>
        ''' None is 0, so a MODES variable that has never been assigned reads as None.
        ''' </summary>
        None
        Add
        Edit
        Arbitrage
    End Enum

    ''' <summary>
    ''' Enumeration having the variable for representing the 
    ''' entry state of the form after particular step of processing
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ORDER_ENTRY_STATE
        ''' <summary>
        ''' Numbering starts at 1 and SendForConfirmation becomes 2, so a default-initialised
        ''' variable (0) matches neither named state.
        ''' </summary>
        ValidationRequired = 1
        SendForConfirmation
    End Enum

    ''' <summary>
    ''' Holds string copies of a CashOrderEntry's editable fields as they were at construction;
    ''' there are no setters, so the stored values cannot change afterwards.
    ''' </summary>
    Public Structure ChangedOrderDetails
        Private lstrVolume As String
        Private lstrPrice As String
        Private lstrBookType As String
        Private lstrDisclosedVolume As String
        Private lstrTriggerPrice As String
        Private lstrDelivery As String

        Public Sub New(ByVal pobjOrderEntry As CashOrderEntry)

            ' With a Nothing argument, every field keeps the String default of Nothing, the same
            ' as a default-constructed structure.
            If (pobjOrderEntry Is Nothing = False) Then
                Me.lstrVolume = pobjOrderEntry.Volume
                Me.lstrPrice = pobjOrderEntry.Price
                Me.lstrBookType = pobjOrderEntry.BookType
                Me.lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                Me.lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                ' Delivery is the only field converted explicitly with CStr; the others are
                ' assigned as they are.
                Me.lstrDelivery = CStr(pobjOrderEntry.Delivery)
            End If
        End Sub

        Public ReadOnly Property Volume() As String
            Get
                Return Me.lstrVolume
            End Get
        End Property

        Public ReadOnly Property Price() As String
            Get
                Return Me.lstrPrice
            End Get
        End Property

        ''' <summary>
        ''' Despite its name, this returns the book type captured from the order.
        ''' </summary>
        Public ReadOnly Property OrderType() As String
            Get
                Return Me.lstrBookType
            End Get
        End Property

        Public ReadOnly Property DisclosedVolume() As String
            Get
                Return Me.lstrDisclosedVolume
            End Get
        End Property

        Public ReadOnly Property TriggerPrice() As String
            Get
                Return Me.lstrTriggerPrice
            End Get
        End Property

        Public ReadOnly Property Delivery() As String
            Get
                Return Me.lstrDelivery
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' ToString returns the display text, so a list control shows mstrDisplay while ItemValue
    ''' carries the underlying value.
    ''' </summary>
    Public Class ClsSegment
        Private mstrValue As String
        Public mstrDisplay As String

        ''' <summary>
        ''' Both strings start empty rather than Nothing, so ToString returns "" until a display
        ''' text is set.
        ''' </summary>
        Public Sub New()
            mstrValue = ""
            mstrDisplay = ""
        End Sub

        Public Overrides Function ToString() As String
            Return mstrDisplay
        End Function

        Public Property ItemValue() As String
            Get
                Return mstrValue
            End Get
            Set(ByVal value As String)
                mstrValue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Delegate signatures for events the control raises or handles; IVRSUserChanged below matches
    ''' IVRS_UserChangedEventHandler.
    ''' </summary>
    Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)
    Public Delegate Sub SetFocusToOrderBookEventHandler()
    Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As Windows.Forms.Keys)
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Delegate Sub IVRS_UserChangedEventHandler(ByVal pstrUserLoginID As String)
#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Method to Update the cash details details on the symbol 
    ''' change
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateOnSymbolChange()
        ' Text-change events that fire before loading finishes are ignored, so the token is not
        ' looked up against half-initialised controls.
        If mblnLoadingComplete = True Then
            Dim lintExchangeId As Integer = CInt(gobjUtilityEMS.GetExchangeId(cboExchange.Text))
            Try
                ' ZALVITRO symbols are read from txtSymbol and every other exchange from txtSymbolNse,
                ' so the same choice must be kept in each lookup below.
                If CheckParameters(lintExchangeId, CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, Me.txtSymbol.Text, Me.txtSymbolNse.Text)), txtSeries.Text) Then
                    Dim lobjScript As Utilities.SecurityBase
                    If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                        lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, CInt(Constants.General.SELRANEX_EQUITY_VALUE), CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, Me.txtSymbol.Text, Me.txtSymbolNse.Text)), Me.txtSeries.Text)
                    Else
                        lobjScript = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.SELRANEX_EQUITY_VALUE), CStr(IIf(lintExchangeId = Constants.General.EX_ZALVITRO_VALUE, Me.txtSymbol.Text, Me.txtSymbolNse.Text)), Me.txtSeries.Text)
                    End If

                    ' For non-ZALVITRO exchanges a miss on symbol plus series is retried with an empty
                    ' series, matching on symbol alone.
                    If lintExchangeId <> Constants.General.EX_ZALVITRO_VALUE And lobjScript Is Nothing = True Then
                        ' CheckParameters rejects a blank series, so this retry is reached only
                        ' when a non-blank series found no match.
                        If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                            lobjScript = gobjUtilitySQLScript.GetScript(lintExchangeId, CInt(Constants.General.SELRANEX_EQUITY_VALUE), Me.txtSymbolNse.Text, "")
                        Else
                            lobjScript = gobjUtilityScript.GetScript(lintExchangeId, CInt(Constants.General.SELRANEX_EQUITY_VALUE), Me.txtSymbolNse.Text, "")
                        End If
                    End If

                    ' If CheckParameters failed, nothing here runs and the previous token stays.
                    ' On a hit, the series box is replaced with the security's series, which in
                    ' turn fires the series handler.
                    If lobjScript Is Nothing = False Then
                        mintToken = CInt(lobjScript.Id)
                        mobjOrderEntry.Token = lobjScript.Id
                        Me.txtSeries.Text = lobjScript.Series
                    Else
                        ' On a miss, both token copies are reset to 0 and the series box keeps
                        ' what the user typed.
                        mintToken = 0
                        mobjOrderEntry.Token = 0
                    End If
                End If
            Catch objException As Exception
                'Exceptional Handling
                Logger.WriteLog("Error in Current Token" & objException.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Example: exchange 0 gives False; symbol "ABC" with series "  " also gives False, because
    ''' both strings are trimmed before their lengths are checked.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As Boolean
        If pintExchangeId <= 0 Then Return False
        If pstrSymbol.Trim.Length = 0 OrElse pstrSeries.Trim.Length = 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' One handler serves both symbol boxes. txtSymbolNse also calls the lookup on
    ''' SelectedIndexChanged, so picking an item can run it twice.
    ''' </summary>
    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged, txtSymbolNse.TextChanged
        UpdateOnSymbolChange()
    End Sub

    Private Sub txtSeries_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles txtSeries.TextChanged
        PopulateCurrentToken()
    End Sub
#End Region


    ''' <summary>
    ''' Copies the login ID into the back-office ID control.
    ''' </summary>
    Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
        ctlBackOfficeId.SetTxtBackOfficeId = pstrUserLoginID
    End Sub

    Private Sub ctlBackOfficeId_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBackOfficeId.EnabledChanged
        If gblnIVRS_Configured = True Then
            ' While IVRS is configured, any enabling is undone at once. The second EnabledChanged
            ' event sees Enabled False and does nothing, so there is no loop.
            If ctlBackOfficeId.Enabled = True Then ctlBackOfficeId.Enabled = False
        End If
    End Sub

    Private Sub txtUserReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserReason.KeyPress
        ' These three characters are swallowed at key entry so they never reach the reason text.
        If e.KeyChar = "|" OrElse e.KeyChar = "~" OrElse e.KeyChar = "^" Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub ChkBlockDeal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBlockDeal.CheckedChanged
        If ChkBlockDeal.Checked = True Then
            ' A block deal forces the first book type and locks the panel; unchecking unlocks it
            ' but leaves index 0 selected.
            cboBookType.SelectedIndex = 0
            pnlBookType.Enabled = False
        Else
            pnlBookType.Enabled = True
        End If
    End Sub

    Private Sub txtSymbolNse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbolNse.SelectedIndexChanged
        UpdateOnSymbolChange()
    End Sub

    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus
        ' Focus handling for price is delegated to SetFocusOnPrice.
        SetFocusOnPrice()
    End Sub

    Private Sub txtVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.GotFocus
        ' Focus handling for quantity is delegated to SetFocusOnQty.
        SetFocusOnQty()
    End Sub

End Class
End Namespace
