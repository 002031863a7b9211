/*
 * Lists one kind of configuration record for the user or profile held in LoginId, BackofficeId and
 * ProfileId, and edits them in place through a detail control. The list and detail panels fill the
 * same area and only one is visible at a time; ShowDetail and EditSelected switch between them.
 * The list servlet's reply is parsed into rows of name/value dictionaries, and each ListView item
 * keeps its row in Tag so that selection, Edit, Delete and SetID can work from the row. When an
 * IConfigurationEditor is the detail, it gets this list as HostList and closes by setting
 * ShowDetail back to false, which reads the list again.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace UserConfiguration
{
    /// <summary>
    /// The list of one kind of configuration record of a user or a profile, read from the server's
    /// list servlet, with Add, Edit and Delete. Add and Edit show the detail control in place of the
    /// list (ShowDetail); it hands the list back when it closes. Setting the user or profile reloads
    /// the list.
    /// </summary>
    public class ConfigurationList : GUI.cmpUserControl
    {
        private readonly string mstrListServlet;
        private readonly string mstrDeleteServlet;
        private readonly Panel pnlList = new Panel();
        private readonly Panel pnlDetail = new Panel();
        protected readonly Panel pnlSearch = new Panel();
        protected readonly ListView lvwRecords = new ListView();
        private readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel();
        protected readonly GUI.cmpButton btnFind = new GUI.cmpButton();
        protected readonly GUI.cmpButton btnAdd = new GUI.cmpButton();
        protected readonly GUI.cmpButton btnEdit = new GUI.cmpButton();
        protected readonly GUI.cmpButton btnDelete = new GUI.cmpButton();
        private readonly Label lblOwner = new Label();

        private List<Dictionary<string, string>> mobjRows = new List<Dictionary<string, string>>();
        private Control mobjDetail;
        private bool mblnShowDetail;
        private string mstrLoginId = "", mstrBackofficeId = "", mstrProfileId = "", mstrProfileName = "";
        private bool mblnUseAcceptButton = true, mblnUseCancelButton = true;

        /// <summary>A list with no delete servlet has no Delete button; one with no detail control has no Add or Edit.</summary>
        protected ConfigurationList(string pstrListServlet, string pstrDeleteServlet)
        {
            mstrListServlet = pstrListServlet;
            mstrDeleteServlet = pstrDeleteServlet;
            lblOwner.AutoSize = true;
            lblOwner.Location = new Point(6, 8);
            btnFind.Text = "&Find";
            btnFind.Location = new Point(380, 3);
            pnlSearch.Height = 32;
            pnlSearch.Dock = DockStyle.Top;
            pnlSearch.Controls.Add(lblOwner);
            pnlSearch.Controls.Add(btnFind);
            lvwRecords.View = View.Details;
            lvwRecords.FullRowSelect = true;
            lvwRecords.MultiSelect = false;
            lvwRecords.HideSelection = false;
            lvwRecords.Dock = DockStyle.Fill;
            btnAdd.Text = "&Add";
            btnEdit.Text = "&Edit";
            btnDelete.Text = "&Delete";
            pnlButtons.Dock = DockStyle.Bottom;
            pnlButtons.Height = 34;
            pnlButtons.FlowDirection = FlowDirection.RightToLeft;
            pnlButtons.Controls.Add(btnDelete);
            pnlButtons.Controls.Add(btnEdit);
            pnlButtons.Controls.Add(btnAdd);
            // An empty or null delete servlet hides Delete, so DeleteSelected is reached only when
            // a servlet name is set.
            btnDelete.Visible = !string.IsNullOrEmpty(pstrDeleteServlet);
            // Add and Edit show once a detail control is set (DetailControl).
            btnAdd.Visible = btnEdit.Visible = false;
            pnlList.Dock = DockStyle.Fill;
            pnlList.Controls.Add(lvwRecords);
            pnlList.Controls.Add(pnlButtons);
            pnlList.Controls.Add(pnlSearch);
            pnlDetail.Dock = DockStyle.Fill;
            pnlDetail.Visible = false;
            Controls.Add(pnlDetail);
            Controls.Add(pnlList);
            Size = new Size(632, 370);
            btnFind.Click += (s, e) => RefreshList();
            btnAdd.Click += (s, e) => ShowDetail = true;
            btnEdit.Click += (s, e) => EditSelected();
            lvwRecords.DoubleClick += (s, e) => EditSelected();
            btnDelete.Click += (s, e) => DeleteSelected();
        }

        /// <summary>The detail control shown for Add and Edit (Nothing: the list is read only).</summary>
        protected Control DetailControl
        {
            get { return mobjDetail; }
            set
            {
                // The previous detail is taken out of the panel first, so only one detail control
                // is ever docked there.
                if (mobjDetail != null) pnlDetail.Controls.Remove(mobjDetail);
                mobjDetail = value;
                if (mobjDetail != null)
                {
                    mobjDetail.Dock = DockStyle.Fill;
                    pnlDetail.Controls.Add(mobjDetail);
                    // With HostList set, the editor's CloseEditor returns to this list instead of
                    // closing a form.
                    if (mobjDetail is IConfigurationEditor) ((IConfigurationEditor)mobjDetail).HostList = this;
                }
                btnAdd.Visible = mobjDetail != null;
                btnEdit.Visible = mobjDetail != null;
            }
        }

        /// <summary>True shows the detail control with a new record; False shows the list, read again.</summary>
        public bool ShowDetail
        {
            get { return mblnShowDetail; }
            set
            {
                // Asking for the detail without a detail control leaves the list showing.
                mblnShowDetail = value && mobjDetail != null;
                // The current owner is handed to the editor, so a new record is sent for the user
                // or profile this list shows.
                if (mblnShowDetail) ((IConfigurationEditor)mobjDetail).NewRecord(mstrLoginId, mstrBackofficeId, mstrProfileId, mstrProfileName);
                SwitchPanels();
                // Going back to the list reads it again, so a record just added or edited shows at
                // once.
                if (!mblnShowDetail) RefreshList();
            }
        }

        private void SwitchPanels()
        {
            pnlDetail.Visible = mblnShowDetail;
            pnlList.Visible = !mblnShowDetail;
        }

        /// <summary>
        /// Every owner setter calls OwnerChanged, so setting LoginId, BackofficeId and ProfileId
        /// one after another can read the list several times.
        /// </summary>
        public string LoginId { get { return mstrLoginId; } set { mstrLoginId = value ?? ""; OwnerChanged(); } }
        public string BackofficeId { get { return mstrBackofficeId; } set { mstrBackofficeId = value ?? ""; OwnerChanged(); } }
        public string ProfileId { get { return mstrProfileId; } set { mstrProfileId = value ?? ""; OwnerChanged(); } }
        public string ProfileName { get { return mstrProfileName; } set { mstrProfileName = value ?? ""; OwnerChanged(); } }
        public bool ProfileVisible { get; set; }
        public bool IsMdiChild { get; set; }
        public Form CalledForm { get; set; }
        public Form GetParentForm { get; set; }
        public bool UseAcceptButton { get { return mblnUseAcceptButton; } set { mblnUseAcceptButton = value; } }
        public bool UseCancelButton { get { return mblnUseCancelButton; } set { mblnUseCancelButton = value; } }

        /// <summary>The button Enter should press: the detail's Submit while it shows, else Find.</summary>
        public Button GetAcceptButton
        {
            get
            {
                // Enter presses the editor's Submit while its detail shows; in every other case it
                // presses Find.
                if (mblnShowDetail && mobjDetail is ConfigurationEditor) return ((ConfigurationEditor)mobjDetail).GetAcceptButton;
                if (mblnShowDetail && mobjDetail is RightsLimits) return ((RightsLimits)mobjDetail).GetAcceptButton;
                return btnFind;
            }
        }

        /// <summary>Selects the row with this Id.</summary>
        public string SetID
        {
            set
            {
                // Every row is set, so a row selected earlier is cleared unless its Id matches;
                // the comparison ignores case.
                foreach (ListViewItem lobjItem in lvwRecords.Items)
                    lobjItem.Selected = string.Equals(Convert.ToString(((Dictionary<string, string>)lobjItem.Tag)[ConfigurationEditor.FIELD_ID]), value, StringComparison.OrdinalIgnoreCase);
            }
        }

        /// <summary>Selects the row with this Id and opens it for editing.</summary>
        public void DefaultOpenSelectedID(string pstrId)
        {
            // When no row matches, EditSelected finds no selection and the list stays as it is.
            SetID = pstrId;
            EditSelected();
        }

        /// <summary>The rows last read.</summary>
        public List<Dictionary<string, string>> Records { get { return mobjRows; } }

        private void OwnerChanged()
        {
            // A profile takes precedence over a user; for example LoginId "u1" with BackofficeId
            // "B7" and no profile gives "User : u1 (B7)", and without a back office id just "User
            // : u1".
            lblOwner.Text = mstrProfileId != "" ? "Profile : " + mstrProfileName : "User : " + mstrLoginId + (mstrBackofficeId != "" ? " (" + mstrBackofficeId + ")" : "");
            // The list is not read while the detail shows, or while no owner is set at all.
            if (!mblnShowDetail && (mstrLoginId != "" || mstrBackofficeId != "" || mstrProfileId != "")) RefreshList();
        }

        /// <summary>Reads the records of the user or profile from the server and shows them.</summary>
        public void RefreshList()
        {
            Dictionary<string, string> lobjParams = new Dictionary<string, string>();
            lobjParams[ConfigurationEditor.FIELD_LOGIN_ID] = mstrLoginId;
            lobjParams[ConfigurationEditor.FIELD_BACKOFFICE_ID] = mstrBackofficeId;
            lobjParams[ConfigurationEditor.FIELD_PROFILE_ID] = mstrProfileId;
            string lstrReply;
            try
            {
                lstrReply = ConfigurationServer.Send(mstrListServlet, lobjParams);
            }
            catch (Exception ex)
            {
                // On a failed send the error is logged and the rows and items already shown stay
                // unchanged.
                Infrastructure.Logger.WriteLog("Error while listing " + mstrListServlet + " : " + ex.Message);
                return;
            }
            ShowReply(lstrReply);
        }

        /// <summary>Shows the rows of a list reply; an error reply empties the list.</summary>
        public void ShowReply(string pstrReply)
        {
            mobjRows = ConfigurationServer.ReadRows(pstrReply);
            // BeginUpdate and EndUpdate hold the redraw until all items are in.
            lvwRecords.BeginUpdate();
            lvwRecords.Items.Clear();
            lvwRecords.Columns.Clear();
            if (mobjRows.Count > 0)
            {
                // Column headers come from the keys of the first row, and each row's values fill
                // the cells in the order its dictionary enumerates them, so rows are expected to
                // carry the same keys in the same order.
                foreach (string lstrColumn in mobjRows[0].Keys) lvwRecords.Columns.Add(lstrColumn, 100);
                foreach (Dictionary<string, string> lobjRow in mobjRows)
                {
                    ListViewItem lobjItem = null;
                    foreach (string lstrValue in lobjRow.Values)
                    {
                        // The first value becomes the item text and the rest become sub-items,
                        // matching the ListView's first column and the columns after it.
                        if (lobjItem == null) lobjItem = new ListViewItem(lstrValue); else lobjItem.SubItems.Add(lstrValue);
                    }
                    // The whole row is kept in Tag; SelectedRecord, SetID and Delete read it back
                    // from there.
                    lobjItem.Tag = lobjRow;
                    lvwRecords.Items.Add(lobjItem);
                }
            }
            lvwRecords.EndUpdate();
        }

        private Dictionary<string, string> SelectedRecord()
        {
            // MultiSelect is off, so the first selected item is the only one.
            return lvwRecords.SelectedItems.Count == 0 ? null : (Dictionary<string, string>)lvwRecords.SelectedItems[0].Tag;
        }

        private void EditSelected()
        {
            Dictionary<string, string> lobjRecord = SelectedRecord();
            // Nothing happens when no row is selected or when the list has no detail control.
            if (lobjRecord == null || mobjDetail == null) return;
            ((IConfigurationEditor)mobjDetail).LoadRecord(lobjRecord);
            // The field is set directly rather than through ShowDetail, because the setter would
            // call NewRecord and clear the record just loaded.
            mblnShowDetail = true;
            SwitchPanels();
        }

        private void DeleteSelected()
        {
            Dictionary<string, string> lobjRecord = SelectedRecord();
            if (lobjRecord == null) return;
            // Only a No answer stops the delete; any other result goes on.
            if (CommonDialog.MyMessage.Show("Do you want to delete the selected record?", GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogButtons.csdbYesNo, CommonDialog.CustomDialogIcons.csdiQuestion) == CommonDialog.CustomDialogResults.csdrNo)
                return;
            Dictionary<string, string> lobjParams = new Dictionary<string, string>();
            // Only the record's Id is sent to the delete servlet.
            lobjParams[ConfigurationEditor.FIELD_ID] = lobjRecord[ConfigurationEditor.FIELD_ID];
            string lstrReply = ConfigurationServer.Send(mstrDeleteServlet, lobjParams);
            if (!ConfigurationServer.IsSuccess(lstrReply))
                CommonDialog.MyMessage.Show(ConfigurationServer.Message(lstrReply), GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Error);
            // The list is read again whether the delete succeeded or not, so it shows what the
            // server now holds.
            RefreshList();
        }
    }
}
