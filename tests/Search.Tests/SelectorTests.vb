Imports System.Windows.Forms
Imports Constants.General
Imports Xunit

''' <summary>
''' The contract selector (instrument, symbol and expiry give the strikes, option types and the contract from the masters) and the
''' expiry date control (the last Thursdays from a date).
''' </summary>
Public Class SelectorTests
    Implements IClassFixture(Of Masters)

    Public Sub New(ByVal pobjMasters As Masters)
    End Sub

    <Fact>
    Public Sub SymbolInstrumentAndExpiryGiveTheContract()
        Dim lfrmHost As New Form
        Dim lctlSelector As New ContractSelector.ContractSelector
        lfrmHost.Controls.Add(lctlSelector)
        lfrmHost.Show()
        Try
            lctlSelector.SetExchangeMarket(EX_NSE_VALUE, SELRANEX_DERIVATIVE_VALUE)
            lctlSelector.InstrumentNames = New String() {"FUTIDX", "OPTIDX"}
            lctlSelector.InstrumentName = "OPTIDX"
            lctlSelector.Symbol = "NIFTY"
            lctlSelector.ExpiryDate = "24-Feb-2011"
            lctlSelector.PopulateCurrentToken()

            Assert.Equal(New String() {"24-Feb-2011"}, lctlSelector.ExpiryDates)
            Assert.Equal("5800", lctlSelector.DisplayStrikePrice)
            Assert.Equal("CE", lctlSelector.OptionType)
            Assert.Equal(35004L, lctlSelector.CurrentContract.Token)

            ' A future has no strike: the masters' -1 leaves the strike blank.
            lctlSelector.InstrumentName = "FUTIDX"
            lctlSelector.Symbol = "NIFTY"
            lctlSelector.ExpiryDate = "24-Feb-2011"
            lctlSelector.PopulateCurrentToken()
            Assert.Equal("-1", lctlSelector.ActualStrikePrice)
            Assert.Equal(35002L, lctlSelector.CurrentContract.Token)
        Finally
            lfrmHost.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExpiriesAreTheLastThursdaysFromTheDateOn()
        Dim lctlExpiry As New ExpiryDateControl.ExpiryDateControl
        lctlExpiry.Format = "dd-MMM-yyyy"
        ' 28 Jan 2011 is past January's last Thursday (27 Jan), so the list starts in February.
        lctlExpiry.CurrentDate = New Date(2011, 1, 28)
        Dim lcboDates As ComboBox = CType(lctlExpiry.Controls.Find("cmbExpiryDate", True)(0), ComboBox)

        Assert.Equal(New Object() {"24-Feb-2011", "31-Mar-2011", "28-Apr-2011"}, lcboDates.Items.Cast(Of Object)().ToArray())
        Assert.Equal("31-Mar-2011", lctlExpiry.ExpiryDate)
        lctlExpiry.Dispose()
    End Sub

End Class
