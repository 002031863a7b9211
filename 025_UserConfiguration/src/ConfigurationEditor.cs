using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace UserConfiguration
{
    /// <summary>A detail control a configuration list shows for adding or editing one of its records.</summary>
    public interface IConfigurationEditor
    {
        /// <summary>Clears the control for a new record of the given user or profile.</summary>
        void NewRecord(string pstrLoginId, string pstrBackofficeId, string pstrProfileId, string pstrProfileName);
        /// <summary>Shows a record of the list for editing.</summary>
        void LoadRecord(IDictionary<string, string> pobjRecord);
        /// <summary>Set by the list hosting the control; it is shown the list again when the control closes.</summary>
        ConfigurationList HostList { get; set; }
    }

    /// <summary>
    /// A record editor laid out from a field list (name sent to the server, label shown): one text
    /// box a field, Submit and Cancel. Submit sends the fields with the user or profile the record
    /// belongs to, to the add servlet for a new record (Id -1) or the edit servlet with its Id.
    /// </summary>
    public class ConfigurationEditor : GUI.cmpUserControl, IConfigurationEditor
    {
        public const string FIELD_ID = "Id";
        public const string FIELD_LOGIN_ID = "LoginId";
        public const string FIELD_BACKOFFICE_ID = "BackofficeId";
        public const string FIELD_PROFILE_ID = "ProfileId";

        private readonly string mstrAddServlet;
        private readonly string mstrEditServlet;
        private readonly string[] marrFields;
        private readonly Dictionary<string, TextBox> mobjBoxes = new Dictionary<string, TextBox>(StringComparer.OrdinalIgnoreCase);
        private readonly TableLayoutPanel tblFields = new TableLayoutPanel();
        private readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel();
        protected readonly GUI.cmpButton btnSubmit = new GUI.cmpButton();
        protected readonly GUI.cmpButton cmdCancel = new GUI.cmpButton();

        private long mlngId = Constants.General.ADD_MODE;
        private string mstrLoginId = "", mstrBackofficeId = "", mstrProfileId = "", mstrProfileName = "";
        private bool mblnUseAcceptButton = true, mblnUseCancelButton = true, mblnProfileVisible, mblnIsMdiChild;
        private Form mobjCallingForm, mobjParentForm;

        /// <summary>pstrFields holds name, label pairs.</summary>
        protected ConfigurationEditor(string pstrAddServlet, string pstrEditServlet, params string[] pstrFields)
        {
            mstrAddServlet = pstrAddServlet;
            mstrEditServlet = pstrEditServlet;
            marrFields = pstrFields;
            tblFields.ColumnCount = 2;
            tblFields.Dock = DockStyle.Fill;
            tblFields.AutoScroll = true;
            for (int lintField = 0; lintField + 1 < pstrFields.Length; lintField += 2)
            {
                Label lobjLabel = new Label { Text = pstrFields[lintField + 1], AutoSize = true, Anchor = AnchorStyles.Left };
                TextBox lobjBox = new TextBox { Name = "txt" + pstrFields[lintField], Width = 200 };
                mobjBoxes[pstrFields[lintField]] = lobjBox;
                tblFields.Controls.Add(lobjLabel);
                tblFields.Controls.Add(lobjBox);
            }
            btnSubmit.Text = "&Submit";
            cmdCancel.Text = "&Cancel";
            btnSubmit.Click += (s, e) => Submit();
            cmdCancel.Click += (s, e) => CloseEditor();
            pnlButtons.Dock = DockStyle.Bottom;
            pnlButtons.Height = 34;
            pnlButtons.FlowDirection = FlowDirection.RightToLeft;
            pnlButtons.Controls.Add(cmdCancel);
            pnlButtons.Controls.Add(btnSubmit);
            Controls.Add(tblFields);
            Controls.Add(pnlButtons);
            Size = new Size(500, 400);
        }

        /// <summary>The text box of a field, for the control's own rules.</summary>
        protected TextBox Box(string pstrField) { return mobjBoxes[pstrField]; }

        public long Id { get { return mlngId; } set { mlngId = value; } }
        public string ProfileId { get { return mstrProfileId; } set { mstrProfileId = value ?? ""; } }
        public string ProfileName { get { return mstrProfileName; } set { mstrProfileName = value ?? ""; } }
        public bool ProfileVisible { get { return mblnProfileVisible; } set { mblnProfileVisible = value; } }
        public bool IsMdiChild { get { return mblnIsMdiChild; } set { mblnIsMdiChild = value; } }
        public bool UseAcceptButton { get { return mblnUseAcceptButton; } set { mblnUseAcceptButton = value; } }
        public bool UseCancelButton { get { return mblnUseCancelButton; } set { mblnUseCancelButton = value; } }
        public Form CallingForm { get { return mobjCallingForm; } set { mobjCallingForm = value; } }
        /// <summary>The form holding the control; closed when the control closes outside a list.</summary>
        public Form GetParentForm { get { return mobjParentForm; } set { mobjParentForm = value; } }
        public string GetCallerName { get; set; }
        public int Level { get; set; }
        public ConfigurationList HostList { get; set; }
        public Button GetAcceptButton { get { return btnSubmit; } }

        protected override void OnParentChanged(EventArgs e)
        {
            Form lobjForm = FindForm();
            if (lobjForm != null)
            {
                if (lobjForm.AcceptButton == null && mblnUseAcceptButton) lobjForm.AcceptButton = btnSubmit;
                if (lobjForm.CancelButton == null && mblnUseCancelButton) lobjForm.CancelButton = cmdCancel;
            }
            base.OnParentChanged(e);
        }

        public virtual void NewRecord(string pstrLoginId, string pstrBackofficeId, string pstrProfileId, string pstrProfileName)
        {
            mlngId = Constants.General.ADD_MODE;
            mstrLoginId = pstrLoginId ?? "";
            mstrBackofficeId = pstrBackofficeId ?? "";
            ProfileId = pstrProfileId;
            ProfileName = pstrProfileName;
            foreach (TextBox lobjBox in mobjBoxes.Values) lobjBox.Text = "";
        }

        public virtual void LoadRecord(IDictionary<string, string> pobjRecord)
        {
            string lstrValue;
            mlngId = pobjRecord.TryGetValue(FIELD_ID, out lstrValue) && long.TryParse(lstrValue, out long llngId) ? llngId : Constants.General.ADD_MODE;
            mstrLoginId = pobjRecord.TryGetValue(FIELD_LOGIN_ID, out lstrValue) ? lstrValue : "";
            mstrBackofficeId = pobjRecord.TryGetValue(FIELD_BACKOFFICE_ID, out lstrValue) ? lstrValue : "";
            ProfileId = pobjRecord.TryGetValue(FIELD_PROFILE_ID, out lstrValue) ? lstrValue : "";
            foreach (KeyValuePair<string, TextBox> lobjBox in mobjBoxes)
                lobjBox.Value.Text = pobjRecord.TryGetValue(lobjBox.Key, out lstrValue) ? lstrValue : "";
        }

        /// <summary>The record as it stands: Id (when editing), the owner and every field.</summary>
        public Dictionary<string, string> GetValues()
        {
            Dictionary<string, string> lobjValues = new Dictionary<string, string>();
            if (mlngId != Constants.General.ADD_MODE) lobjValues[FIELD_ID] = mlngId.ToString();
            lobjValues[FIELD_LOGIN_ID] = mstrLoginId;
            lobjValues[FIELD_BACKOFFICE_ID] = mstrBackofficeId;
            lobjValues[FIELD_PROFILE_ID] = mstrProfileId;
            foreach (KeyValuePair<string, TextBox> lobjBox in mobjBoxes) lobjValues[lobjBox.Key] = lobjBox.Value.Text.Trim();
            return lobjValues;
        }

        /// <summary>What stops the record being sent, or "" when it can be.</summary>
        public virtual string ValidateValues()
        {
            if (mstrLoginId == "" && mstrBackofficeId == "" && mstrProfileId == "") return "Please select a user or a profile.";
            return "";
        }

        private void Submit()
        {
            string lstrError = ValidateValues();
            if (lstrError != "")
            {
                CommonDialog.MyMessage.Show(lstrError, GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Exclamation);
                return;
            }
            string lstrReply = ConfigurationServer.Send(mlngId == Constants.General.ADD_MODE ? mstrAddServlet : mstrEditServlet, GetValues());
            if (!ConfigurationServer.IsSuccess(lstrReply))
            {
                CommonDialog.MyMessage.Show(ConfigurationServer.Message(lstrReply), GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Error);
                return;
            }
            CloseEditor();
        }

        /// <summary>Back to the hosting list, or closes the form that holds the control.</summary>
        public void CloseEditor()
        {
            if (HostList != null) HostList.ShowDetail = false;
            else if (mobjParentForm != null) mobjParentForm.Close();
        }
    }
}
