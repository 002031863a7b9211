Imports System.Windows.Forms
Imports Constants.General
Imports Utilities
Imports Xunit

''' <summary>
''' The scrip search dialog over the masters: a search by symbol, name or expiry lists the
''' contracts, and the picked one goes back to the caller through SelectionFinished.
''' </summary>
Public Class ScripSearchTests
    Implements IClassFixture(Of Masters)

    Public Sub New(ByVal pobjMasters As Masters)
    End Sub

    ''' <summary>Opens the dialog on NSE derivatives.</summary>
    Private Shared Function OpenOnNseDerivatives() As Search.frmSearchContracts
        Dim lfrmSearch As New Search.frmSearchContracts
        lfrmSearch.Show()
        lfrmSearch.ExchangeId = CInt(EX_NSE_VALUE)
        lfrmSearch.MarketId = CInt(SELRANEX_DERIVATIVE_VALUE)
        Return lfrmSearch
    End Function

    ''' <summary>The ids listed once the search has filled the list.</summary>
    Private Shared Function Listed(ByVal pfrmSearch As Search.frmSearchContracts) As List(Of String)
        Dim lobjList As ListView = Masters.Find(Of ListView)(pfrmSearch, "lvwSearchedContracts")
        Masters.WaitFor(Function() lobjList.Items.Count > 0)
        Dim lobjIds As New List(Of String)
        For lintRow As Integer = 0 To lobjList.Items.Count - 1
            lobjIds.Add(lobjList.Items(lintRow).Text.Trim)
        Next
        Return lobjIds
    End Function

    <Fact>
    Public Sub SearchBySymbolHandsThePickedContractToTheCaller()
        Dim lfrmSearch As Search.frmSearchContracts = OpenOnNseDerivatives()
        ' The dialog empties the scrips once the handlers have run, so they are taken in the handler.
        Dim lobjPicked As New List(Of IScript)
        AddHandler lfrmSearch.SelectionFinished, Sub(sender, e)
                                                     For lintIndex As Integer = 0 To e.Script.Count - 1
                                                         lobjPicked.Add(e.Script(lintIndex))
                                                     Next
                                                 End Sub
        Try
            lfrmSearch.FindScrip("NIFTY", "FUTIDX", "", "")
            Assert.Equal(New String() {"11", "12"}, Listed(lfrmSearch).ToArray())

            Dim lobjList As ListView = Masters.Find(Of ListView)(lfrmSearch, "lvwSearchedContracts")
            ' The first row comes selected; a click on the second replaces that selection.
            lobjList.SelectedItems.Clear()
            lobjList.Items(1).Selected = True
            Masters.Find(Of Button)(lfrmSearch, "btnAdd").PerformClick()

            Dim lobjContract As ContractBase = Assert.IsAssignableFrom(Of ContractBase)(Assert.Single(lobjPicked))
            Assert.Equal(35002L, lobjContract.Token)
        Finally
            lfrmSearch.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SearchByNameOrByExpiryListsOnlyThoseContracts()
        Dim lfrmSearch As Search.frmSearchContracts = OpenOnNseDerivatives()
        Try
            Masters.Find(Of TextBox)(lfrmSearch, "txtname").Text = "RELI"
            Masters.Find(Of Button)(lfrmSearch, "btnRefresh").PerformClick()
            Assert.Equal(New String() {"13"}, Listed(lfrmSearch).ToArray())
        Finally
            lfrmSearch.Dispose()
        End Try

        lfrmSearch = OpenOnNseDerivatives()
        Try
            lfrmSearch.FindScrip("", "", "", "24-Feb-2011")
            Assert.Equal(New String() {"12", "14"}, Listed(lfrmSearch).ToArray())
        Finally
            lfrmSearch.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithoutAnExchangeIsRefusedWithAMessage()
        Dim lfrmSearch As New Search.frmSearchContracts
        lfrmSearch.Show()
        Try
            Dim lobjShown As List(Of String) = Masters.AnswerMessages(Sub() Masters.Find(Of Button)(lfrmSearch, "btnRefresh").PerformClick())
            Assert.Contains(lobjShown, Function(s) s.Contains("Please Select An Exchange"))
            Application.DoEvents()
            Assert.Equal(0, Masters.Find(Of ListView)(lfrmSearch, "lvwSearchedContracts").Items.Count)
        Finally
            lfrmSearch.Dispose()
        End Try
    End Sub

End Class
