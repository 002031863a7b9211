Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The contract screens opened from a market watch row: the MCX screen finds the row's contract in the
''' masters and shows its fields; the ZALVITRO commodity screen loads no contract left from an earlier search.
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

    <Fact>
    Public Sub ShowContractsWithNoSymbolLoadsNoContractLeftFromAnEarlierSearch()
        Dim lfrmContract As New Search.frmContractZALVITROComm
        lfrmContract.Show()
        Try
            Dim lobjRow As Object = Activator.CreateInstance(GetType(Search.frmContractZALVITROComm).Assembly.GetType("Search.modGeneric+ContractItem"), "7", "GOLD", "FUTCOM", "", "", "XX", "4001")
            Masters.Find(Of ListView)(lfrmContract, "lstContract").Items.Add(CType(lobjRow, ListViewItem))

            Masters.AnswerMessages(Sub() lfrmContract.ShowContracts("", "", "", "", 0))

            Assert.Equal(0L, lfrmContract.Id)
            Assert.Empty(Masters.Find(Of ListView)(lfrmContract, "lstContract").Items)
        Finally
            lfrmContract.Dispose()
        End Try
    End Sub

End Class
