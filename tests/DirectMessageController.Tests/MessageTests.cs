/*
 * Checks that decoded broadcast records become pipe-separated message strings, and that the
 * market-watch registry routes a contract only to the registered clients that opened it. Also
 * checks that the contract collection keeps the latest value for each token. Each test builds its
 * own beans and collections, except the last, which uses ContractCollection's static members.
 */
using DirectMessageController;
using DirectMessageController.Buffer;
using Xunit;

namespace DirectMessageController.Tests
{
    public class MessageTests
    {
        // The layouts are abstract; a decoded packet is represented by setting its public fields.
        class DecodedTime : TimeBCastBase
        {
            /// <summary>
            /// Raw byte processing is not exercised; the test sets the decoded fields directly.
            /// </summary>
            public override void MessageProcess(byte[] pobjBytes) { }
        }

        [Fact]
        public void TimeBroadcastBecomesMessage74()
        {
            var time = new DecodedTime { Hour = 9, Minute = 5, Second = 3, MilliSecond = 7, Source = 1, Market = 2 };
            var bean = new TimeMessageBean();
            bean.FillMessage(time, typeof(TimeBCastBase));
            // The time is joined as hour:minute:second.millisecond without zero padding, then
            // source and market, each followed by a separator.
            Assert.Equal("74|9:5:3.7|1|2|", bean.GetMessage());
        }

        [Fact]
        public void MarketWatchSubscriptionRoutesToItsClientUntilClosed()
        {
            var data = new DataCollection();
            // Opening a contract for a key that was never registered is expected to have no
            // effect, so only key1 is routed below.
            data.AddMarketWatchScriptCodeOpenMessage("unknown", 500, "C500");
            data.AddNewLoginKey("key1");
            data.AddNewLoginKey("key2");
            data.AddMarketWatchScriptCodeOpenMessage("key1", 500, "C500");
            Assert.Equal(new[] { "key1" }, data.GetClientCollectionForMarketWatch61(500));
            Assert.Equal("C500", data.GetMarketWatchCommonScriptCode("key1", 500));
            data.RemoveMarketWatchScriptCodeOnCloseMessage("key1", 500, "C500");
            Assert.Empty(data.GetClientCollectionForMarketWatch61(500));
            // Disconnecting key2 drops it from the client list, while key1 stays even though its
            // subscription was closed.
            data.DisConnectClient("key2");
            Assert.Equal(new[] { "key1" }, data.GetAllClient());
        }

        [Fact]
        public void MarketWatchBroadcastCarriesTheNetChangeOfATwoDecimalPrice()
        {
            // Prices are in hundredths: LTP 113 and previous close 100 give 1.13, a net change of
            // 0.13, and 13.00 as the change over the previous close in percent.
            var record = new DirectMarketPictureBCastBase.SubStructure { Market = 1, LTP = 113, PreviousCloseRate = 100, Volume = 10, NoOfPricePoints = 1 };
            record.BuyPricePoints[0] = new DirectMarketPictureBCastBase.PricePoint();
            record.SellPricePoints[0] = new DirectMarketPictureBCastBase.PricePoint();
            var bean = new MarketWatchMessageBean();
            bean.FillMessage(record, typeof(DirectMarketPictureBCastBase.SubStructure));
            string[] fields = bean.GetMessage().Split('|');
            Assert.Equal("1.13", fields[8]);
            Assert.Equal("0.13", fields[10]);
            Assert.Equal("13.00", fields[11]);
        }

        [Fact]
        public void ContractCollectionKeepsTheLastValueForAToken()
        {
            ContractCollection.AddValueInCollection(42, 1);
            ContractCollection.AddValueInCollection(42, 3);
            Assert.Equal(3, ContractCollection.GetValueFromCollection(42));
            // Token 43, not added here, is expected to read back as 1.
            Assert.Equal(1, ContractCollection.GetValueFromCollection(43));
        }
    }
}
