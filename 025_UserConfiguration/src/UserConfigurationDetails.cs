/*
 * Edits the name/value settings of one owner (user, login, back office and profile ids) in a
 * three-column grid. SetUserConfigurationDetails asks the list servlet for them, and ShowReply
 * fills the grid while storing each loaded row's value by id in mobjLoaded. GetChanges compares
 * the grid against that snapshot. Save sends each change in turn and reloads once all of them
 * succeed. The owner properties must be set before a load or save, because Owner() copies them
 * into every request.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace UserConfiguration
{
    /// <summary>
    /// The configuration settings (name and value) of a user or a profile: read from
    /// ListUserConfiguration by SetUserConfigurationDetails, edited in the grid, and sent back by
    /// Save, a changed setting to EditUserConfiguration and a new one to AddUserConfiguration.
    /// </summary>
    public class UserConfigurationDetails : GUI.cmpUserControl
    {
        public const string SERVLET_LIST = "ListUserConfiguration";
        public const string SERVLET_ADD = "AddUserConfiguration";
        public const string SERVLET_EDIT = "EditUserConfiguration";
        public const string FIELD_NAME = "Name";
        public const string FIELD_VALUE = "Value";
        public const string FIELD_USER_ID = "UserId";

        private readonly DataGridView grdSettings = new DataGridView();
        private readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel();
        private readonly GUI.cmpButton btnSave = new GUI.cmpButton();
        private readonly GUI.cmpButton btnRefresh = new GUI.cmpButton();
        /// <summary>
        /// Holds the value of each loaded row, keyed by its hidden id and compared
        /// case-insensitively. GetChanges skips a row whose trimmed value equals its entry here.
        /// Rows without an id are not recorded, so they always count as new.
        /// </summary>
        private readonly Dictionary<string, string> mobjLoaded = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public UserConfigurationDetails()
        {
            grdSettings.Dock = DockStyle.Fill;
            grdSettings.AllowUserToDeleteRows = false;
            // The hidden first column holds the server's record id. ShowReply and GetChanges
            // address the columns by position 0, 1 and 2, so this order must stay.
            grdSettings.Columns.Add(ConfigurationEditor.FIELD_ID, ConfigurationEditor.FIELD_ID);
            grdSettings.Columns.Add(FIELD_NAME, "Setting");
            grdSettings.Columns.Add(FIELD_VALUE, "Value");
            grdSettings.Columns[0].Visible = false;
            grdSettings.Columns[1].Width = 220;
            grdSettings.Columns[2].Width = 220;
            btnSave.Text = "&Save";
            btnRefresh.Text = "&Refresh";
            btnSave.Click += (s, e) => Save();
            // Refresh reloads from the server, and ShowReply clears the grid first, so unsaved
            // edits are discarded.
            btnRefresh.Click += (s, e) => SetUserConfigurationDetails();
            pnlButtons.Dock = DockStyle.Bottom;
            pnlButtons.Height = 34;
            // With right-to-left flow, btnSave, added first, sits at the right edge and Refresh
            // sits to its left.
            pnlButtons.FlowDirection = FlowDirection.RightToLeft;
            pnlButtons.Controls.Add(btnSave);
            pnlButtons.Controls.Add(btnRefresh);
            // Docked controls are laid out starting from the last one added, so the bottom panel
            // takes its strip before the grid fills the rest; the grid also stays Controls[0].
            Controls.Add(grdSettings);
            Controls.Add(pnlButtons);
            Size = new Size(600, 400);
        }

        public string Id { get; set; } = "";
        public string UserId { get; set; } = "";
        public string LoginId { get; set; } = "";
        public string BackofficeId { get; set; } = "";
        public string ProfileId { get; set; } = "";
        public string ProfileName { get; set; } = "";
        public bool ProfileVisible { get; set; }
        public bool IsMdiChild { get; set; }
        public Form CallingForm { get; set; }
        public Form GetParentForm { get; set; }
        public ConfigurationList ListUserConfiguration { get; set; }
        public Utilities.BusinessLogic BusinessLayer { get; set; }
        public UtilitiesHelper.UtilityConnParameters ConnectionParameters { get; set; }
        /// <summary>The request object the settings are read and sent through.</summary>
        public DataForStocks.GetDataForStocks GetDataFromServer { get; set; }
        public Button GetAcceptButton { get { return btnSave; } }
        /// <summary>Whether Save becomes the holding form's accept button (when it has none).</summary>
        public bool UseAcceptButton { get; set; } = true;
        /// <summary>Set by the designers as on the other editors; this control has no cancel button.</summary>
        public bool UseCancelButton { get; set; } = true;

        /// <summary>
        /// FindForm is null until the control sits on a form, and then nothing is set. Otherwise
        /// Save becomes the accept button only when the form has none, so Enter triggers Save
        /// without replacing an accept button the form already chose.
        /// </summary>
        protected override void OnParentChanged(EventArgs e)
        {
            Form lobjForm = FindForm();
            if (lobjForm != null && lobjForm.AcceptButton == null && UseAcceptButton) lobjForm.AcceptButton = btnSave;
            base.OnParentChanged(e);
        }

        /// <summary>
        /// Builds a new dictionary of the four owner ids for each call, with null properties sent
        /// as empty strings. GetChanges adds row fields to its own copy, so the requests never
        /// share one instance.
        /// </summary>
        private Dictionary<string, string> Owner()
        {
            Dictionary<string, string> lobjOwner = new Dictionary<string, string>();
            lobjOwner[FIELD_USER_ID] = UserId ?? "";
            lobjOwner[ConfigurationEditor.FIELD_LOGIN_ID] = LoginId ?? "";
            lobjOwner[ConfigurationEditor.FIELD_BACKOFFICE_ID] = BackofficeId ?? "";
            lobjOwner[ConfigurationEditor.FIELD_PROFILE_ID] = ProfileId ?? "";
            return lobjOwner;
        }

        /// <summary>Reads the settings of the user or profile now set.</summary>
        public void SetUserConfigurationDetails()
        {
            string lstrReply;
            try
            {
                lstrReply = ConfigurationServer.Send(SERVLET_LIST, Owner(), GetDataFromServer);
            }
            catch (Exception ex)
            {
                // A failed request is only logged and the grid is left as it was, so the
                // previously shown settings remain.
                Infrastructure.Logger.WriteLog("Error in SetUserConfigurationDetails : " + ex.Message);
                return;
            }
            ShowReply(lstrReply);
        }

        /// <summary>Shows the settings of a list reply.</summary>
        public void ShowReply(string pstrReply)
        {
            // Clears the grid and the snapshot together, so rows of an earlier owner are never
            // compared against this reply.
            grdSettings.Rows.Clear();
            mobjLoaded.Clear();
            foreach (Dictionary<string, string> lobjRow in ConfigurationServer.ReadRows(pstrReply))
            {
                string lstrId, lstrName, lstrValue;
                // A field missing from a row leaves its variable null, which shows as an empty
                // cell.
                lobjRow.TryGetValue(ConfigurationEditor.FIELD_ID, out lstrId);
                lobjRow.TryGetValue(FIELD_NAME, out lstrName);
                lobjRow.TryGetValue(FIELD_VALUE, out lstrValue);
                grdSettings.Rows.Add(lstrId, lstrName, lstrValue);
                // Only rows with an id are remembered. A null value is stored as "" so that it
                // matches an empty, trimmed cell in GetChanges.
                if (!string.IsNullOrEmpty(lstrId)) mobjLoaded[lstrId] = lstrValue ?? "";
            }
        }

        /// <summary>The settings to send: (servlet, values) for each new or changed row.</summary>
        public List<KeyValuePair<string, Dictionary<string, string>>> GetChanges()
        {
            List<KeyValuePair<string, Dictionary<string, string>>> lobjChanges = new List<KeyValuePair<string, Dictionary<string, string>>>();
            foreach (DataGridViewRow lobjRow in grdSettings.Rows)
            {
                // Skips the grid's blank row for new input.
                if (lobjRow.IsNewRow) continue;
                string lstrId = Convert.ToString(lobjRow.Cells[0].Value) ?? "";
                string lstrName = (Convert.ToString(lobjRow.Cells[1].Value) ?? "").Trim();
                string lstrValue = (Convert.ToString(lobjRow.Cells[2].Value) ?? "").Trim();
                // Rows with no name are ignored, so a value typed without a name is never sent.
                if (lstrName == "") continue;
                string lstrOld;
                // Example: a row loaded with id 2 and value 5 and edited to 8 fails this test, so
                // it goes to the edit servlet with Id 2. Left at 5, it is skipped.
                if (lstrId != "" && mobjLoaded.TryGetValue(lstrId, out lstrOld) && lstrOld == lstrValue) continue;
                Dictionary<string, string> lobjValues = Owner();
                // Only an existing row carries its Id. A row typed into the blank line has none
                // and is sent to the add servlet.
                if (lstrId != "") lobjValues[ConfigurationEditor.FIELD_ID] = lstrId;
                lobjValues[FIELD_NAME] = lstrName;
                lobjValues[FIELD_VALUE] = lstrValue;
                lobjChanges.Add(new KeyValuePair<string, Dictionary<string, string>>(lstrId == "" ? SERVLET_ADD : SERVLET_EDIT, lobjValues));
            }
            return lobjChanges;
        }

        private void Save()
        {
            // Changes are sent one by one. The first reply that is not a success shows its message
            // and stops the loop, so later changes are left unsent and the grid is not reloaded,
            // while the earlier ones have already been sent.
            foreach (KeyValuePair<string, Dictionary<string, string>> lobjChange in GetChanges())
            {
                string lstrReply = ConfigurationServer.Send(lobjChange.Key, lobjChange.Value, GetDataFromServer);
                if (!ConfigurationServer.IsSuccess(lstrReply))
                {
                    CommonDialog.MyMessage.Show(ConfigurationServer.Message(lstrReply), GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Error);
                    return;
                }
            }
            // Reloading after every change succeeds also refreshes the snapshot, so the saved
            // values no longer count as changes.
            SetUserConfigurationDetails();
        }
    }
}
