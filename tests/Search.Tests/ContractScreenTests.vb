Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The MCX contract screen opened from a market watch row: the row's contract is found in the
''' masters and its fields shown.
''' </summary>
Public Class ContractScreenTests
    Implements IClassFixture(Of Masters)

    Public Sub New(ByVal pobjMasters As Masters)
    End Sub

    <Fact>
    Public Sub ShowContractsFindsTheRowsContractAndShowsItsFields()
        Dim lfrmContract As New Search.frmContractMCX
        lfrmContract.Show()
        Try
            lfrmContract.ShowContracts("SILVER", "FUTCOM", "", "", 4002)

            Assert.Equal(22L, lfrmContract.Id)
            Dim lobjFields As New Dictionary(Of String, String)
            For Each lobjItem As ListViewItem In Masters.Find(Of ListView)(lfrmContract, "lvwDetails").Items
                lobjFields(lobjItem.Text) = lobjItem.SubItems(1).Text
            Next
            Assert.Equal("4002", lobjFields("Token"))
            Assert.Equal("SILVER", lobjFields("Symbol"))
            Assert.Equal("30 KG", lobjFields("Trading Unit"))
        Finally
            lfrmContract.Dispose()
        End Try
    End Sub

End Class
