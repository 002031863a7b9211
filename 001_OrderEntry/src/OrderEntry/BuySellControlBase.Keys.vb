Namespace OrderEntry
    ''' <summary>
    ''' The order keys the cash and derivative order rows (BuySellCashControl, BuySellFuturesControl)
    ''' share: every nested control's KeyDown reaches the row's ControlKeyDown, which OrderKey tells
    ''' what a press does.
    ''' </summary>
    Partial Public Class BuySellControlBase

        ''' <summary>
        ''' Key presses closer together than this are taken as one (a held or bounced key).
        ''' </summary>
        Private Const MIN_MILLISECONDS_BETWEEN_ORDER_KEYS As Long = 300

        ''' <summary>
        ''' Walks the whole control tree so every nested control sends its KeyDown to ControlKeyDown.
        ''' </summary>
        Protected Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)
            For Each objControl As Control In pobjControls
                RemoveHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
                AddHandler objControl.KeyDown, AddressOf Me.ControlKeyDown
                If objControl.Controls.Count > 0 Then
                    SetKeyDownControl(objControl.Controls)
                End If
            Next
        End Sub

        ''' <summary>The row's order keys; the cash and derivative rows place and confirm their order here.</summary>
        Protected Overridable Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        End Sub

        ''' <summary>
        ''' What a key press on an order row does: 1 places the order (Enter or the first custom key),
        ''' 2 sends the order waiting for confirmation (pblnWaiting: Ctrl or the second custom key).
        ''' While the order waits only the confirm key goes on, so a second Enter cannot send it. A
        ''' key taken is marked handled, and presses closer together than
        ''' MIN_MILLISECONDS_BETWEEN_ORDER_KEYS on pobjLastKey count once. Anything else gives 0.
        ''' </summary>
        Protected Shared Function OrderKey(ByVal e As KeyEventArgs, ByVal pblnWaiting As Boolean, ByVal pobjLock As Object, ByVal pobjLastKey As Stopwatch) As Integer
            Dim lblnConfirm As Boolean = pblnWaiting AndAlso If(gblnCustomOrderEntryKeys AndAlso gstrOrderKey2 <> "", e.KeyCode.ToString = gstrOrderKey2, e.KeyCode = Keys.ControlKey)
            Dim lblnPlace As Boolean = Not pblnWaiting AndAlso (e.KeyCode = Keys.Return OrElse (gblnCustomOrderEntryKeys AndAlso gstrOrderKey1 <> "" AndAlso e.KeyCode.ToString = gstrOrderKey1))
            If Not lblnConfirm AndAlso Not lblnPlace Then Return 0
            e.Handled = True
            SyncLock pobjLock
                If pobjLastKey.IsRunning AndAlso pobjLastKey.ElapsedMilliseconds < MIN_MILLISECONDS_BETWEEN_ORDER_KEYS Then Return 0
                pobjLastKey.Restart()
            End SyncLock
            Return If(lblnConfirm, 2, 1)
        End Function

    End Class
End Namespace
