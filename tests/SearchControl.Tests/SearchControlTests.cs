/*
 * Builds a temporary SQLite masters file with two NIFTY futures and points the shared
 * UtilityScript and UtilityEMS instances at it. It then checks that a SearchControl on a shown
 * form resolves a symbol, instrument and display expiry to the matching contract. xUnit runs the
 * constructor and Dispose around each test, so the shared masters state is reset and the file is
 * deleted afterwards.
 */
using System;
using System.IO;
using System.Windows.Forms;
using Constants;
using Finisar.SQLite;
using Utilities.UtilitiesHelper;
using Xunit;

namespace SearchControl.Tests
{
	/// <summary>
	/// The filter bar of the list screens on a small masters file: the exchange, market and
	/// contract picked come back as the ids, the stored expiry and the contract tokens the
	/// screens send to the server.
	/// </summary>
	public class SearchControlTests : IDisposable
	{
		/// <summary>
		/// A new file name per test instance keeps repeated runs from sharing one database.
		/// </summary>
		private readonly string mstrFile = Path.Combine(Path.GetTempPath(), "searchcontrol" + Guid.NewGuid().ToString("N") + ".db");

		public SearchControlTests()
		{
			// New=True creates the file on open, so the tables below are built on an empty
			// database.
			SQLiteConnection lobjConnection = new SQLiteConnection("Data Source=" + mstrFile + ";New=True;Compress=True;Synchronous=False");
			lobjConnection.Open();
			foreach (string lstrSql in new[] {
				"CREATE TABLE Contracts (NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20), NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, NCNOptionType VARCHAR(2), NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(40), NCNSequenceId INTEGER)",
				"INSERT INTO Contracts VALUES (11, 35001, 'FUTIDX', 'NIFTY', 1296136800, '27 Jan 2011', -1, 'XX', 50, 5, 'NIFTY 50', 1)",
				"INSERT INTO Contracts VALUES (12, 35002, 'FUTIDX', 'NIFTY', 1298556000, '24 Feb 2011', -1, 'XX', 50, 5, 'NIFTY 50', 2)" })
			{
				SQLiteCommand lobjCommand = lobjConnection.CreateCommand();
				lobjCommand.CommandText = lstrSql;
				lobjCommand.ExecuteNonQuery();
			}
			// The earlier masters connection is dropped before this one is installed, and only
			// then are the collections and script data initialized.
			UtilityScript.GetInstance.DisConnectMasters();
			UtilityScript.MastersConnection = lobjConnection;
			UtilityScript.GetInstance.InitializeCollections();
			UtilityScript.GetInstance.InitializeUtilityScrip();
			// NSE (position 2 of the exchange names) with equity and derivatives.
			int[,] lintMarkets = new int[8, 10];
			// Market slots 1 and 2 of exchange 2 are filled; all other slots and the third array
			// stay zero.
			lintMarkets[2, 1] = 1;
			lintMarkets[2, 2] = 2;
			UtilityEMS.GetInstance.InitializeEMS(new int[] { 0, 0, 2, 0, 0, 0, 0, 0 }, lintMarkets, new int[8, 10, 7], 9, 6);
		}

		public void Dispose()
		{
			// The masters are disconnected and the collections reset before the file is deleted,
			// so the next test starts without this contract data.
			UtilityScript.GetInstance.DisConnectMasters();
			UtilityScript.GetInstance.InitializeCollections();
			File.Delete(mstrFile);
		}

		[Fact]
		public void PickedContractGivesTheIdsExpiryAndTokensTheScreensSend()
		{
			using (Form lfrmHost = new Form())
			{
				SearchControl lctlSearch = new SearchControl();
				lfrmHost.Controls.Add(lctlSearch);
				// Showing the form gives the control its window handle before the selections are
				// set.
				lfrmHost.Show();

				lctlSearch.SelectedExchangeId = General.EX_NSE_VALUE;
				lctlSearch.SelectedMarketId = General.SELRANEX_DERIVATIVE_VALUE;
				lctlSearch.SelectedSymbol = "NIFTY";
				lctlSearch.SelectedInstrumentName = "FUTIDX";
				// The date is given as 24-Feb-2011, while the table stores '24 Feb 2011'. The
				// control is expected to match it to the second row, with token 35002 and stored
				// expiry 1298556000.
				lctlSearch.SelectedDisplayExpiryDate = "24-Feb-2011";
				lctlSearch.SelectedBuySell = General.SELL_VALUE;

				Assert.Equal(General.EX_NSE, lctlSearch.selectedExchange);
				Assert.Equal(General.EX_NSE_VALUE, lctlSearch.SelectedExchangeId);
				Assert.Equal(General.SELRANEX_DERIVATIVE_VALUE, lctlSearch.SelectedMarketId);
				Assert.Equal(new long[] { 35002 }, lctlSearch.SelectedContractTokens);
				Assert.Equal("1298556000", lctlSearch.SelectedLongExpiryDate);
				Assert.Equal(General.SELL_VALUE, lctlSearch.SelectedBuySell);
				// No day was chosen, so SelectDay is expected to be empty.
				Assert.Equal("", lctlSearch.SelectDay);
			}
		}
	}
}
