// Example of 002_DirectMessageController: two clients are registered by their login keys and the first opens the
// ZALVITRO contract 500325 in its market watch. A market-picture record for a contract (500325, or the instrument
// code on the command line), with the fields a decoder of the broadcast sets, fills a MarketWatchMessageBean; the
// program prints the message text (id 61) and the clients the message goes to.
using System;
using System.Collections.Generic;
using DirectMessageController;

namespace MessageExample
{
    static class Program
    {
        static void Main(string[] args)
        {
            Global.LogWriter += Console.WriteLine;
            DataCollection lobjClients = new DataCollection();
            lobjClients.AddNewLoginKey("trader1-key");
            lobjClients.AddNewLoginKey("trader2-key");
            lobjClients.AddMarketWatchScriptCodeOpenMessage("trader1-key", 500325, "500325");

            DirectMarketPictureBCastBase.SubStructure lobjRecord = new DirectMarketPictureBCastBase.SubStructure();
            lobjRecord.InstrumentCode = args.Length > 0 ? long.Parse(args[0]) : 500325;
            lobjRecord.CommonCode = (int)lobjRecord.InstrumentCode;
            lobjRecord.Source = 1;
            lobjRecord.Market = 1;
            lobjRecord.ReservedField8 = "09:15:07";
            lobjRecord.LTP = 246085;
            lobjRecord.LastTradeQty = 25;
            lobjRecord.LTP_Hour = (char)9;
            lobjRecord.LTP_Miniute = (char)15;
            lobjRecord.LTP_Second = (char)7;
            lobjRecord.Volume = 1200;
            lobjRecord.Value = 29530200;
            lobjRecord.NoofTrades = 48;
            lobjRecord.WeightedAverage = 246085;
            lobjRecord.PreviousCloseRate = 244950;
            lobjRecord.OpenRate = 245000;
            lobjRecord.HighRate = 246500;
            lobjRecord.LowRate = 244800;
            lobjRecord.UpperCircuitLimit = 269445;
            lobjRecord.LowerCircuitLimit = 220455;
            lobjRecord.TotalBidQty = 700;
            lobjRecord.TotalOfferQty = 500;
            lobjRecord.NoOfPricePoints = 1;
            lobjRecord.BuyPricePoints[0] = new DirectMarketPictureBCastBase.PricePoint { BestBidRate = 246070, TotalBidQty = 100, NoOfBid = 3 };
            lobjRecord.SellPricePoints[0] = new DirectMarketPictureBCastBase.PricePoint { BestBidRate = 246105, TotalBidQty = 80, NoOfBid = 2 };

            MarketWatchMessageBean lobjBean = new MarketWatchMessageBean();
            lobjBean.FillMessage(lobjRecord, typeof(DirectMarketPictureBCastBase.SubStructure));
            Console.WriteLine("Message: " + lobjBean.GetMessage());
            List<string> llstClients = lobjClients.GetClientCollectionForMarketWatch61(lobjRecord.InstrumentCode);
            Console.WriteLine("Goes to: " + (llstClients.Count > 0 ? string.Join(", ", llstClients) : "no client (none opened contract " + lobjRecord.InstrumentCode + ")"));
        }
    }
}
