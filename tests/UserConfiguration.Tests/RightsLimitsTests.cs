/*
 * Parses the REPLY list through ConfigurationServer.ReadRows and loads its single limit into
 * RightsLimits. It then checks what ValidateValues and GetValues return after edits. The last test
 * also feeds replies to ListRightLimits and UserConfigurationDetails and checks the changes the
 * details grid reports. In REPLY, the data row follows the ten column names in order.
 */
using System.Collections.Generic;
using Xunit;

namespace UserConfiguration.Tests
{
    public class RightsLimitsTests
    {
        // A list reply as the server sends it: status, names, types, widths, positions, rows.
        private const string REPLY =
            "0||1|10~Id|LoginId|BackofficeId|ProfileId|RLLevel|RLExchange|RLMarket|RLMaxOrderQuantity|RLGrossExposure|RLOrderType" +
            "~SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO|SLAO~80|80|80|80|80|80|80|80|80|80~1|2|3|4|5|6|7|8|9|10" +
            "~7|trader1|BO1||1|NSE|EQUITY|500|100000|1";

        [Fact]
        public void LoadedLimitComesBackAsEdited()
        {
            List<Dictionary<string, string>> lobjRows = ConfigurationServer.ReadRows(REPLY);
            Assert.Single(lobjRows);
            RightsLimits lobjControl = new RightsLimits();
            lobjControl.LoadRecord(lobjRows[0]);
            Assert.Equal("500", lobjControl.txtRLMaxOrderQuantity.Text);
            // Level 1 in the row is expected to show as USER in the level combo.
            Assert.Equal("USER", lobjControl.cboUserProfileLevel.Text);

            lobjControl.txtRLMaxOrderQuantity.Text = "750";
            Assert.Equal("", lobjControl.ValidateValues());
            // Only the quantity was edited. Id, gross exposure, exchange, level and login come
            // back as loaded, and order type 1 comes back as the intraday constant.
            Dictionary<string, string> lobjValues = lobjControl.GetValues();
            Assert.Equal("7", lobjValues["Id"]);
            Assert.Equal("750", lobjValues[RightsLimits.FIELD_MAX_ORDER_QUANTITY]);
            Assert.Equal("100000", lobjValues["RLGrossExposure"]);
            Assert.Equal("NSE", lobjValues[RightsLimits.FIELD_EXCHANGE]);
            Assert.Equal("1", lobjValues[RightsLimits.FIELD_LEVEL]);
            Assert.Equal(Constants.General.ORDER_TYPE_INTRADAY_VALUE, lobjValues[RightsLimits.FIELD_ORDER_TYPE]);
            Assert.Equal("trader1", lobjValues["LoginId"]);
        }

        [Fact]
        public void IncompleteOrWrongLimitsAreRefused()
        {
            RightsLimits lobjControl = new RightsLimits();
            lobjControl.LoadRecord(ConfigurationServer.ReadRows(REPLY)[0]);
            // Each step fixes the previous problem and introduces the next one: an empty quantity,
            // then a negative exposure, then missing login and back office ids. Each must yield a
            // non-empty message.
            lobjControl.txtRLMaxOrderQuantity.Text = "";
            Assert.NotEqual("", lobjControl.ValidateValues());
            lobjControl.txtRLMaxOrderQuantity.Text = "10";
            lobjControl.txtRLGrossExposure.Text = "-5";
            Assert.NotEqual("", lobjControl.ValidateValues());
            lobjControl.txtRLGrossExposure.Text = "5";
            lobjControl.txtUSLOGINID.Text = "";
            lobjControl.txtUSBackOfficeId.Text = "";
            Assert.NotEqual("", lobjControl.ValidateValues());

            // A new record has no Id and the user it was opened for.
            lobjControl.NewRecord("trader2", "BO2", "", "");
            Assert.False(lobjControl.GetValues().ContainsKey("Id"));
            Assert.Equal("BO2", lobjControl.GetValues()["BackofficeId"]);
            // A reply with a non-zero status and no rows gives an empty list rather than an
            // exception.
            Assert.Empty(ConfigurationServer.ReadRows("1|Invalid login key|0"));
        }

        [Fact]
        public void ListShowsTheReplyAndSettingsComeBackChanged()
        {
            ListRightLimits lobjList = new ListRightLimits();
            lobjList.ShowReply(REPLY);
            Assert.Single(lobjList.Records);
            // The list owns a RightsLimits editor whose ListRightLimits points back at it.
            Assert.Same(lobjList, lobjList.RightsLimits.ListRightLimits);

            UserConfigurationDetails lobjDetails = new UserConfigurationDetails();
            lobjDetails.UserId = "3";
            lobjDetails.ShowReply("0||2|3~Id|Name|Value~S|S|S~8|8|8~1|2|3~1|SoundOnTrade|Y~2|MaxWindows|5");
            // Straight after loading, every row matches the snapshot, so nothing counts as
            // changed.
            Assert.Empty(lobjDetails.GetChanges());
            // The grid is the first control the constructor adds.
            System.Windows.Forms.DataGridView lobjGrid = (System.Windows.Forms.DataGridView)lobjDetails.Controls[0];
            // Row 1 (MaxWindows, id 2) goes from 5 to 8, so exactly one edit is reported, carrying
            // id 2, the new value and the owner's UserId 3.
            lobjGrid.Rows[1].Cells[2].Value = "8";
            List<KeyValuePair<string, Dictionary<string, string>>> lobjChanges = lobjDetails.GetChanges();
            Assert.Single(lobjChanges);
            Assert.Equal(UserConfigurationDetails.SERVLET_EDIT, lobjChanges[0].Key);
            Assert.Equal("2", lobjChanges[0].Value["Id"]);
            Assert.Equal("8", lobjChanges[0].Value["Value"]);
            Assert.Equal("3", lobjChanges[0].Value["UserId"]);
        }
    }
}
