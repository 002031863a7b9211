Imports Xunit

''' <summary>Tools > Transfer Funds against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class FundsTests

    ''' <summary>
    ''' Opened from the menu, Transfer Funds shows the user's free balance and the deposit's level accounts; a transfer
    ''' to one is stored, and the screen opened again shows the free balance less the amount.
    ''' </summary>
    <Fact>
    Public Sub TransferFundsMovesPartOfTheFreeBalanceToALevelAccount()
        Dim lstrMessage As String = Nothing
        Assert.True(StartTests.LoginAs("trader2", "trade456", lstrMessage), lstrMessage)
        ' The deposit as the deposit screen sends it: the user level (row 0) and a commodities level (row 1), amounts times
        ' AMOUNT_FACTOR (the last two slots take the login key and the thick-client pair).
        lstrMessage = modMDI.GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, {"UDDepositLevel0", "UDDeposit0", "UDDepositLevel1", "UDCategory1", "UDDeposit1", "USLoginId", "USBackOfficeId", "", ""},
                                 {"0", "100000", "2", Constants.General.CTGRY_COMMODITIES_VALUE, "0", "trader2", "CL0002", "", ""}, False, Nothing, False, "")
        Assert.StartsWith("0|", lstrMessage)
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            Dim lOpenTransfer As Func(Of frmTransferDeposit) = Function()
                                                                   lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "TransferFunds").PerformClick()
                                                                   Return Application.OpenForms.OfType(Of frmTransferDeposit).Single()
                                                               End Function
            Dim lfrmTransfer As frmTransferDeposit = StartTests.RunAnsweringDialog(Function()
                                                                                      lfrmMain.StartSession()
                                                                                      lfrmMain.Show()
                                                                                      Return lOpenTransfer()
                                                                                  End Function, lstrMessage)
            Assert.True(lfrmTransfer.txtMaxAmount.Text <> "", lstrMessage)
            Dim ldecFree As Decimal = CDec(lfrmTransfer.txtMaxAmount.Text)
            Assert.Equal({Constants.General.CTGRY_COMMODITIES}, lfrmTransfer.cboTransferTo.Items.Cast(Of Object).Select(Function(i) CStr(i).Trim).ToArray())
            lfrmTransfer.cboTransferTo.SelectedIndex = 0
            lfrmTransfer.txtTransferAmount.Text = "250"
            StartTests.RunAnsweringDialog(Function()
                                              lfrmTransfer.btnTransfer.PerformClick()
                                              Return True
                                          End Function, lstrMessage)
            Assert.Contains("250.00 transferred", lstrMessage)

            Assert.Equal(ldecFree - 250D, CDec(StartTests.RunAnsweringDialog(lOpenTransfer, lstrMessage).txtMaxAmount.Text))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
