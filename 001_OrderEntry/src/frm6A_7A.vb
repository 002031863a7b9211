' A deal-entry form for equity symbols. Load sets the form up. Arrow keys on the volume box step
' the quantity by the symbol's board lot. Add resolves the chosen symbol, builds matching name and
' value arrays from the form's controls, and sends them to the server's Add6A7AOrder call, then
' shows the server's reply. Closing the form removes it from the shared popup collection.
Imports CommonDialog
Imports Utilities.UtilitiesHelper
Imports Constants.General
Imports Utilities

Public Class frm6A_7A


    Private Sub frm6A_7A_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.ctlBackOfficeID.LoginDetails = gobjUtilityLoginDetails
        Me.ctlSymbols.Choices = gobjZALVITRO_EQ_Symbols
        ' Starts the delivery method on its first entry, so GetValues finds a delivery text to
        ' map.
        Me.cboDelivery.SelectedIndex = 0
        AddHandler Me.txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtContractValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

    Private Sub frm6A_7A_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops this form from the shared popup collection so that collection does not keep a
        ' closed form.
        gfrmSwitchPopupWinColl.Remove(Me)
    End Sub


    Private Sub txtVolume_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown
        Try
            Dim lngBoardLotSize As Long = 0
            Dim objScrip As SecurityBase
            Dim objTextBox As TextBox

            objTextBox = CType(sender, TextBox)

            ' The volume can only be stepped once the symbol text resolves to an EQ security. If
            ' it does not, the keys leave the text alone.
            objScrip = gobjUtilityScript.GetScript(1, 1, ctlSymbols.Text, "EQ")

            If objScrip IsNot Nothing Then
                lngBoardLotSize = objScrip.BoardLotQuantity
                If e.KeyCode = Keys.Down Then
                    'decreases by board lot
                    If String.IsNullOrWhiteSpace(objTextBox.Text) OrElse CInt(objTextBox.Text) <> lngBoardLotSize Then
                        If String.IsNullOrWhiteSpace(objTextBox.Text) Then
                            objTextBox.Text = lngBoardLotSize
                        Else
                            objTextBox.Text = CInt(objTextBox.Text) - lngBoardLotSize
                        End If
                    End If
                    ' A result below zero, such as "50" minus 100, is reset to one board lot.
                    If CInt(objTextBox.Text) < 0 Then
                        objTextBox.Text = lngBoardLotSize
                    End If
                ElseIf e.KeyCode = Keys.Up Then
                    'Increases qty by board lot
                    If String.IsNullOrWhiteSpace(objTextBox.Text) Then
                        objTextBox.Text = lngBoardLotSize
                    Else
                        ' With a board lot of 100, empty text becomes 100 and "250" becomes 350.
                        objTextBox.Text = CInt(objTextBox.Text) + lngBoardLotSize
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>Lists the deals added, as the server's List6A7AOrder (beside Add6A7AOrder) gives them.</summary>
    Private Sub btnRefresh_Click(sender As Object, e As System.EventArgs) Handles btnRefresh.Click
        Dim lstrNames(1) As String, lstrValues(1) As String
        ' The two empty name and value slots send no filter. The server's raw reply goes straight
        ' to the list control.
        ctlInheritedList.SetMessage(GetDataFromServer("List6A7AOrder", lstrNames, lstrValues, False, Nothing, False, ""))
    End Sub

    Private Sub btnADD_Click(sender As Object, e As System.EventArgs) Handles btnADD.Click
        Dim objScrip As SecurityBase
        Dim objRecordBuilder As RecordSplitter.RecordHelper

        objScrip = gobjUtilityScript.GetScript(1, 1, ctlSymbols.Text, "EQ")


        If objScrip IsNot Nothing Then
            ' The resolved security's Token goes in as the first value. It pairs with the first
            ' name in GetNames.
            objRecordBuilder = New RecordSplitter.RecordHelper(GetDataFromServer("Add6A7AOrder", GetNames(), GetValues(objScrip.Token), False, Nothing, False, ""))

            ' Field 0 of row 0 is the status and field 1 the server's message.
            MyMessage.Show(objRecordBuilder.getField(0, 1), Me.Text, "", CustomDialogIcons.Information)
        Else
            MyMessage.Show("Scrip Not Found.", Me.Text, "", CustomDialogIcons.Information)
        End If
    End Sub

    Private Function GetNames() As String()
        ' GetValues must keep this exact order and size, because names and values are matched by
        ' index.
        Dim args(18) As String
        args(0) = "ZALVITROToken"
        args(1) = "OrderNumber"
        args(2) = "BankCode"
        args(3) = "Quantity"
        args(4) = "price"
        args(5) = "TradeDate"
        args(6) = "Buysellindicator"
        args(7) = "ClientId   "
        args(8) = "ConfirmationFlag"
        args(9) = "DayFlag"
        args(10) = "DelvMethod"
        args(11) = "Reason"
        args(12) = "ContractNo"
        args(13) = "SettDate"
        args(14) = "SettGroup"
        args(15) = "SettlementPeriod"
        args(16) = "DealType"

        Return args
    End Function

    Private Function GetValues(ByVal pstrScripCode As String) As String()
        Dim args(18) As String
        args(0) = pstrScripCode
        args(1) = txtContractNumber.Text
        args(2) = txtCustodian.Text
        args(3) = txtVolume.Text
        args(4) = txtContractValue.Text
        args(5) = dtpContractDate.Value.ToString()
        If radBuy.Checked Then
            args(6) = "B"
        Else
            args(6) = "S"
        End If
        args(7) = ctlBackOfficeID.SubUserBackOfficeId
        ' The confirmation flag, day flag, and (at 131) settlement group are sent empty.
        args(8) = ""
        args(9) = ""
        ' Only "BANK" and "PMS" map to a delivery code, compared without regard to case or
        ' surrounding spaces.
        If cboDelivery.Text.Trim().ToUpper() = "BANK" Then
            args(10) = "B"
        ElseIf cboDelivery.Text.Trim.ToUpper = "PMS" Then
            args(10) = "H"
        End If
        args(11) = txtComment.Text
        ' The contract number is sent twice, as both OrderNumber and ContractNo.
        args(12) = txtContractNumber.Text
        args(13) = dtpSettelmentDate.Value
        args(14) = ""
        args(15) = txtSettlementNo.Text
        If chkBlockDeal.Checked Then
            args(16) = "1"
        Else
            args(16) = "0"
        End If

        Return args
    End Function

  
End Class
