' Checks that LDB.TradeMessageProcessor, given two 55-field trade messages in turn, produces a
' trade modification text carrying the second message's order number.
Imports Xunit

Public Class TradeMessageTests
    Private Shared Function TradeMessage(ByVal pstrTransactionCode As String, ByVal pstrOrderNo As String) As String()
        ' Every field is "1" except the transaction code at index 19 and the order number at index
        ' 27.
        Dim lstrFields(54) As String
        For lintIndex As Integer = 0 To 54
            lstrFields(lintIndex) = "1"
        Next
        lstrFields(19) = pstrTransactionCode
        lstrFields(27) = pstrOrderNo
        Return lstrFields
    End Function

    <Fact>
    Public Sub TradeModificationAfterAConfirmationGivesItsOwnMessage()
        ' The global EMS instance is set first, before any processor is built.
        LDB.PoplulateGlobal.Ems = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        Dim lobjProcessor As New LDB.TradeMessageProcessor
        lobjProcessor.SetTradeMessage(TradeMessage("2222", "100"))
        lobjProcessor.SetTradeMessage(TradeMessage("1111", "200"))
        Dim lstrMessage As String = lobjProcessor.GetMessage()
        Assert.Contains(" Trade Modification ", lstrMessage)
        Assert.Contains("Ord No. : 200", lstrMessage)
    End Sub
End Class
