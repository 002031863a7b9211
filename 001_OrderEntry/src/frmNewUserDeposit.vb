' Lets an operator create or edit a user's deposit amounts, one row of input boxes per deposit
' scope, and sends them to the server as flat field-name and value arrays. On load,
' PopulateDepositLevelDetails builds a catalog of every valid (category, exchange, market,
' segment) tuple, and the level combos are filled. In edit mode the existing rows are fetched and
' the stored combined level is split. ConstructForm then asks GetDepositLevelDetails for the
' distinct tuples of the chosen levels and lays out one row per tuple, keeping each row's key in
' the effective-amount box's Tag. PopulateForm and btnSave both match records through that Tag.
' The chosen levels, the row count and the parallel control arrays are shared by all of these, so
' the catalog must exist before any row is built.
Option Explicit On
Imports System.Configuration
Imports GUI
Imports RecordSplitter
Imports LoginBackOfficeIdControl
Imports GUI.General

''' <summary>
''' Runs as a child of the deposit list form: closing, whether through Cancel or after a successful
''' save, brings that list form back and refreshes it.
''' </summary>
Public Class frmNewUserDeposit
    Inherits GUI.cmpForm


    ''' <summary>
    ''' The values equal the item indexes of cboDepositLevel and cboCommodityDepositLevel, so a
    ''' combo's SelectedIndex is passed straight through as a level; NONE matches the SelectedIndex
    ''' of a combo with nothing chosen.
    ''' </summary>
    Enum DEPOSIT_LEVEL As Integer
        NONE = -1
        USER = 0
        CATEGORY = 1
        EXCHANGE = 2
        EXCHANGE_MARKET = 3
        EXCHANGE_SEGMENT = 4
        MARKET = 5
        SEGMENT = 6
    End Enum

    ''' <summary>
    ''' Positions inside every four-element deposit tuple, and the order of the parts in the
    ''' pipe-separated key kept in each row's Tag.
    ''' </summary>
    Enum DEPOSIT_KEY As Integer
        CATEGORY = 0
        EXCHANGE = 1
        MARKET = 2
        SEGMENT = 3
    End Enum

    ''' <summary>
    ''' Category codes stored at DEPOSIT_KEY.CATEGORY; they also index Categories, whose slot 0 is
    ''' empty because category 0 means a user-level row.
    ''' </summary>
    Private CATEGORY_SECURITIES As Integer = 1
    Private CATEGORY_COMMODITIES As Integer = 2
    Private Categories() As String = New String() {"", "Securities", "Commodities"}

    ''' <summary>
    ''' Stays ADD_MODE for a new deposit; any other value is the record id to load through the
    ''' pre-edit request and switches Load and btnSave to edit behaviour.
    ''' </summary>
    Private mlngId As Long = Constants.General.ADD_MODE
    Private mstrBackOfficeId As String
    ''' <summary>
    ''' Holds the pre-edit server response; its data rows start at ROW_DATA_START and are used both
    ''' to fill the boxes and to carry untouched fields back on save.
    ''' </summary>
    Private mobjPreviousRH As RecordHelper  ' Object to hold ListUserDeposit

    ''' <summary>
    ''' Levels of the last completed ConstructForm build; starting at -1 means the first build with
    ''' any real level always runs, while a first call with (-1, -1) does nothing.
    ''' </summary>
    Private mintSecurityDepositLevel As Integer = -1
    Private mintCommodityDepositLevel As Integer = -1

    ''' <summary>
    ''' Parallel control arrays: slot i of every array belongs to row i. They start with one empty
    ''' slot, grow in ConstructForm and never shrink, so slots past mintDepositCount are left-over
    ''' rows that get hidden.
    ''' </summary>
    Private mlblDepositType(0) As cmpLabel
    Private mtxtDepositAmount(0) As cmpTextbox
    Private mtxtActualDepositAmount(0) As cmpTextbox
    Private mtxtMultiplicationFactor(0) As cmpTextbox
    Private mtxtAdhocDeposit(0) As cmpTextbox
    Private mtxtCASHDeposit(0) As cmpTextbox
    Private mtxtDERDeposit(0) As cmpTextbox
    Private mtxtCOMMDeposit(0) As cmpTextbox
    Private mtxtCURRDeposit(0) As cmpTextbox

    ''' <summary>
    ''' Number of rows shown by the last build; btnSave and PopulateForm only read control slots
    ''' below it.
    ''' </summary>
    Private mintDepositCount As Integer
    ''' <summary>
    ''' Catalog of all valid tuples, filled once by PopulateDepositLevelDetails and filtered by
    ''' GetDepositLevelDetails.
    ''' </summary>
    Private mobjDepositLevelDetails As ArrayList
    Private mobjFrmListUserDeposit As frmNewListUserDeposit

    ''' <summary>
    ''' Set to False while PopulateForm changes the radio buttons and combos, so their change
    ''' handlers do not rebuild the rows mid-way.
    ''' </summary>
    Private mblnConstructForm As Boolean = True
    ''' <summary>
    ''' Set by PopulateDepositLevelDetails when at least one tuple of that category exists; they
    ''' decide combo visibility and which levels btnSave requires.
    ''' </summary>
    Private mblnShowSecurities As Boolean
    Private mblnShowCommodities As Boolean
    ''' <summary>
    ''' Becomes False only when the blocking setting applies to a non-administrator, which turns on
    ''' the row blocking in ConstructForm.
    ''' </summary>
    Private mblnAllowUserDeposits As Boolean = True
    ''' <summary>
    ''' From AllowAmtChangeInEditMode; when False, the actual-amount box is disabled in edit mode.
    ''' </summary>
    Private mblnAllowToChangeAmt As Boolean = True
    ''' <summary>
    ''' Tokens split from the AllowUserDeposits setting; a row whose label contains any non-blank
    ''' token is disabled.
    ''' </summary>
    Private mblockDeposits() As String

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent because it uses lbxOrderType and the designer-created
        ' controls.
        IntializeComponent_Custom()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Raised after a successful save with the user detail string from the back-office id control.
    ''' </summary>
    Public Event ConsurnedUser(ByVal pstrLoginId As String)

    ''' <summary>
    ''' Setting this before the form loads to something other than ADD_MODE opens the form in edit
    ''' mode for that record.
    ''' </summary>
    Public Property Id() As Long
        Get
            Return mlngId
        End Get

        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' Only used in add mode, where Load copies it into the back-office id control.
    ''' </summary>
    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get

        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property


    ''' <summary>
    ''' Fills the order-type list whose selection btnSave sends, and maps special key presses for
    ''' the controls present at construction.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        lbxOrderType.Items.Add("Intraday")
        lbxOrderType.Items.Add("Delivery")
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' The list form to show again when this form closes; when left as Nothing, closing does
    ''' nothing further.
    ''' </summary>
    Public Property ListUserDepositForm() As frmNewListUserDeposit
        Get
            Return mobjFrmListUserDeposit
        End Get
        Set(ByVal Value As frmNewListUserDeposit)
            mobjFrmListUserDeposit = Value
        End Set
    End Property

    ''' <summary>
    ''' Closing still runs the Closing handler, so the list form reappears after a cancel as well.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hands a typed back-office id to the list form before refreshing it, so the list opens on the
    ''' user just worked on.
    ''' </summary>
    Private Sub frmNewUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mobjFrmListUserDeposit IsNot Nothing Then
            If Me.ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length > 0 Then
                mobjFrmListUserDeposit.BackOfficeId = ctlUSBackOfficeId.SubUserBackOfficeId
            End If

            mobjFrmListUserDeposit.Visible = True
            mobjFrmListUserDeposit.Show()
            mobjFrmListUserDeposit.Activate()
            mobjFrmListUserDeposit.RefreshMe()
            mobjFrmListUserDeposit.TopMost = True
        End If
    End Sub

    ' This sub will make the enabled/disabled properties of radiobux
    ' and also will call construct form 
    Private Sub DepositLevel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optUserLevelDeposits.CheckedChanged, optOtherLevelDeposits.CheckedChanged

        ' Other-level mode: a combo at index 0 or -1 adds no rows. For example, securities at 3
        ' and commodities at 0 gives ConstructForm(3, 0), which builds only the security rows.
        If optOtherLevelDeposits.Checked Then
            cboDepositLevel.Enabled = True
            cboCommodityDepositLevel.Enabled = True
            If (cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0) Then
                ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
            Else
                ' No level picked in either combo; after an earlier build this clears all rows,
                ' because no tuples are added and every existing slot is hidden.
                ConstructForm(-1, -1)
            End If
        Else
            cboDepositLevel.Enabled = False
            cboCommodityDepositLevel.Enabled = False
            ' User level builds a single all-zero row labelled User Deposit, whatever the combos
            ' hold.
            ConstructForm(DEPOSIT_LEVEL.USER, DEPOSIT_LEVEL.USER)
        End If
    End Sub

    ''' <summary>
    ''' Also fires when PopulateForm sets SelectedIndex, which is why ConstructForm checks
    ''' mblnConstructForm first.
    ''' </summary>
    Private Sub DepositLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepositLevel.SelectedIndexChanged, cboCommodityDepositLevel.SelectedIndexChanged
        If (cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0) Then
            ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
        Else
            ConstructForm(-1, -1)
        End If
    End Sub

    Private Sub frmNewUserDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intPreviousDepositLevel As Integer
        Dim intSecurityDepositLevel As Integer
        Dim intCommodityDepositLevel As Integer
        Dim m_AppSetting As New System.Configuration.AppSettingsReader
        Dim strAllowUserDeposits As String = ""
        Try
            ' AppSettingsReader.GetValue throws when a key is absent; the three reads run in order
            ' inside one Try, so a missing later key keeps the earlier values and only logs the
            ' error.
            mblnAllowToChangeAmt = m_AppSetting.GetValue("AllowAmtChangeInEditMode", GetType(System.Boolean))
            strAllowUserDeposits = m_AppSetting.GetValue("AllowUserDeposits", GetType(System.String))
            ' Blocking applies only when AdminMenuForUserWithSubUser is true, the
            ' AllowUserDeposits list is not blank, and the logged-in user is not an administrator.
            If CBool(m_AppSetting.GetValue("AdminMenuForUserWithSubUser", GetType(System.Boolean))) = True AndAlso strAllowUserDeposits.Trim <> "" AndAlso gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                mblnAllowUserDeposits = False
                ' For example, a setting of "A~B" gives the tokens "A" and "B"; blank tokens are
                ' skipped later in ConstructForm.
                mblockDeposits = strAllowUserDeposits.Split("~")
            End If
            ' Is_BOB only relabels the adhoc column; the values sent stay the same.
            If CBool(m_AppSetting.GetValue("Is_BOB", GetType(System.Boolean))) = True Then
                Me.lblAdhocAmount.Text = "BackOffice Amt"
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while Reading AdminMenuForUserWithSubUser and AllowUserDeposits  in frmNewUserDeposits  from config file." + ex.Message)
        Finally
            If (Not (m_AppSetting) Is Nothing) Then
                m_AppSetting = Nothing
            End If
        End Try
        Try

            ' Next Line is added as this information will not come with Amo List or Appendix E List of deposit
            ctlUSBackOfficeId.LoginDetails = modMDI.gobjUtilityLoginDetails
            ' Must run before the combos below, because it sets mblnShowSecurities and
            ' mblnShowCommodities, and before any ConstructForm, which filters its catalog.
            PopulateDepositLevelDetails()



            ' Item order must match DEPOSIT_LEVEL, since SelectedIndex is used directly as the
            ' level; index 1 is the whole-category level.
            cboDepositLevel.Items.Clear()
            cboDepositLevel.Items.Add("")
            cboDepositLevel.Items.Add("Securities")
            cboDepositLevel.Items.Add("Exchange")
            cboDepositLevel.Items.Add("Exchange - Market")
            cboDepositLevel.Items.Add("Exchange - Segment")
            cboDepositLevel.Items.Add("Market")
            cboDepositLevel.Items.Add("Segment")
            ' Both combos stay disabled until the other-level radio button is checked.
            cboDepositLevel.Enabled = False
            If mblnShowSecurities Then
                cboDepositLevel.Visible = True
                lblDepositLevelSecurities.Visible = True
            Else
                cboDepositLevel.Visible = False
                lblDepositLevelSecurities.Visible = False
            End If

            cboCommodityDepositLevel.Items.Clear()
            cboCommodityDepositLevel.Items.Add("")
            cboCommodityDepositLevel.Items.Add("Commodities")
            cboCommodityDepositLevel.Items.Add("Exchange")
            cboCommodityDepositLevel.Items.Add("Exchange - Market")
            cboCommodityDepositLevel.Items.Add("Exchange - Segment")
            cboCommodityDepositLevel.Items.Add("Market")
            cboCommodityDepositLevel.Items.Add("Segment")
            cboCommodityDepositLevel.Enabled = False
            If mblnShowCommodities Then
                cboCommodityDepositLevel.Visible = True
                lblDepositLevelCommodities.Visible = True
            Else
                cboCommodityDepositLevel.Visible = False
                lblDepositLevelCommodities.Visible = False
            End If

            ' Edit mode: the user can no longer be changed, and the stored rows are loaded.
            If mlngId <> Constants.General.ADD_MODE Then
                Dim strResp As String = ""
                ' Only slot 0 carries the record id; the other three slots are left as Nothing.
                Dim strFieldNames() As String = New String(3) {}
                Dim strFieldValues() As String = New String(3) {}

                txtUDUSID.Enabled = False
                ctlUSBackOfficeId.Enabled = False
                strFieldNames(0) = "UDID"
                strFieldValues(0) = mlngId
                Try
                    strResp = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, strFieldNames, strFieldValues, False, Nothing, False, "")
                Catch ex As Exception
                    CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
                End Try

                ' A leading "1" marks an error, and the rest of the response is the message; the
                ' form then stays empty.
                If strResp.Substring(0, 1) = "1" Then
                    Me.Cursor = Cursors.Default
                    CommonDialog.MyMessage.Show(strResp.Substring(1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
                    Exit Sub
                End If

                mobjPreviousRH = New RecordHelper(strResp)

                '' BEGIN: Take Appropriate decision if a new deposit level is introduced
                intPreviousDepositLevel = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_DepositLevel)
                ' The stored level packs both combos: tens are the security level and units the
                ' commodity level. For example, 35 gives 3 and 5, 14 gives 1 and 4, and 0 gives
                ' user level.
                If intPreviousDepositLevel < 10 Then
                    intSecurityDepositLevel = 0
                    intCommodityDepositLevel = intPreviousDepositLevel
                Else
                    intSecurityDepositLevel = intPreviousDepositLevel \ 10
                    intCommodityDepositLevel = intPreviousDepositLevel Mod 10
                End If
                ' Must precede PopulateForm, which matches records to rows through the Tags set
                ' here and reads the saved levels to set the radio and combos.
                ConstructForm(intSecurityDepositLevel, intCommodityDepositLevel)

                PopulateForm()
            Else
                ' Add mode only pre-fills the back-office id passed in by the caller.
                ctlUSBackOfficeId.SetTxtBackOfficeId = mstrBackOfficeId
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the deposit rows for a security level and a commodity level, reusing controls
    ''' already created and hiding the surplus ones.
    ''' </summary>
    Private Sub ConstructForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)
        Dim lintDepositLevelDetails() As Integer
        Dim lobjDepositLevelDetails As New ArrayList
        Dim lintLoop As Integer

        ' Suppressed while PopulateForm sets the controls; otherwise checking the radio before the
        ' combos would rebuild with stale combo indexes.
        If Not mblnConstructForm Then Exit Sub

        ' Unchanged levels keep the current rows and any values typed into them.
        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then
            Exit Sub
        End If

        ' Security rows come first and commodity rows after them, both appended to the same list,
        ' which fixes each row's index.
        If pintSecurityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, lobjDepositLevelDetails)
        End If

        If pintCommodityDepositLevel > 0 Then
            GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, lobjDepositLevelDetails)
        End If

        ' Only when both sides are user level is the single all-zero row used; if only one side is
        ' 0, that side simply adds nothing.
        If pintSecurityDepositLevel = 0 AndAlso pintCommodityDepositLevel = 0 Then
            GetDepositLevelDetails(0, 0, lobjDepositLevelDetails)
        End If

        mintDepositCount = lobjDepositLevelDetails.Count

        ' Arrays only grow; ReDim Preserve keeps the existing controls, and the new slots are
        ' Nothing until filled below.
        If mlblDepositType.Length < lobjDepositLevelDetails.Count Then
            ReDim Preserve mlblDepositType(mintDepositCount - 1)
            ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
            ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCASHDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtDERDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCOMMDeposit(mintDepositCount - 1)
            ReDim Preserve mtxtCURRDeposit(mintDepositCount - 1)
        End If
        ' Walks every slot, not just the new count, so rows left over from a larger earlier build
        ' are hidden in the Else branch.
        For lintLoop = 0 To mlblDepositType.Length - 1
            If lintLoop < mintDepositCount Then
                lintDepositLevelDetails = lobjDepositLevelDetails.Item(lintLoop)
                ' Each control is created and styled once and reused in later builds; only its
                ' position, name and tab index are reset every time.
                If mlblDepositType(lintLoop) Is Nothing Then
                    mlblDepositType(lintLoop) = New cmpLabel(components)
                    Me.Controls.Add(mlblDepositType(lintLoop))
                    mlblDepositType(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mlblDepositType(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mlblDepositType(lintLoop).Size = New System.Drawing.Size(180, 28)
                End If
                ' Rows are 30 pixels apart from y 170; for example, row 2 sits at y 230.
                mlblDepositType(lintLoop).Location = New System.Drawing.Point(10, 170 + lintLoop * 30)
                mlblDepositType(lintLoop).Name = "lblDepositType" & lintLoop
                mlblDepositType(lintLoop).TabIndex = 0

                Dim strDepositFor As String

                ' Formatting deposit level details to display in to UI
                strDepositFor = ""
                ' A zero in any tuple part means that part is not set and adds nothing to the
                ' label; each named part is followed by a space, which is trimmed before block
                ' matching.
                If lintDepositLevelDetails(DEPOSIT_KEY.EXCHANGE) > 0 Then
                    strDepositFor = strDepositFor & modMDI.gobjUtilityEMS.GetExchangeString(lintDepositLevelDetails(DEPOSIT_KEY.EXCHANGE)) & " "
                End If
                If lintDepositLevelDetails(DEPOSIT_KEY.MARKET) > 0 Then
                    strDepositFor = strDepositFor & modMDI.gobjUtilityEMS.GetMarketString(lintDepositLevelDetails(DEPOSIT_KEY.MARKET)) & " "
                End If
                If lintDepositLevelDetails(DEPOSIT_KEY.SEGMENT) > 0 Then
                    strDepositFor = strDepositFor & modMDI.gobjUtilityEMS.GetSegmentString(lintDepositLevelDetails(DEPOSIT_KEY.SEGMENT)) & " "
                End If
                ' Whole-category and user-level rows have no exchange, market or segment: a tuple
                ' {1,0,0,0} is labelled Securities, and {0,0,0,0} is labelled User Deposit.
                If strDepositFor = "" Then
                    If lintDepositLevelDetails(DEPOSIT_KEY.CATEGORY) > 0 Then
                        strDepositFor = Categories(lintDepositLevelDetails(DEPOSIT_KEY.CATEGORY))
                    Else
                        strDepositFor = "User Deposit"
                    End If
                End If

                mlblDepositType(lintLoop).Text = strDepositFor
                mlblDepositType(lintLoop).Visible = True

                ' Actual Amount
                If mtxtActualDepositAmount(lintLoop) Is Nothing Then
                    mtxtActualDepositAmount(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtActualDepositAmount(lintLoop))
                    mtxtActualDepositAmount(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtActualDepositAmount(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtActualDepositAmount(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtActualDepositAmount(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtActualDepositAmount(lintLoop).Size = New System.Drawing.Size(80, 20)
                    mtxtActualDepositAmount(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtActualDepositAmount(lintLoop).MaxLength = 10
                    ' Leaving the box recomputes the effective amount, and this key handler allows
                    ' signs in the actual amount.
                    AddHandler mtxtActualDepositAmount(lintLoop).Leave, AddressOf ComputeDepositAmount
                    AddHandler mtxtActualDepositAmount(lintLoop).KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
                End If
                mtxtActualDepositAmount(lintLoop).Location = New System.Drawing.Point(200, 170 + lintLoop * 30)
                ' ComputeDepositAmount reads the row index from the text after "_", so this name
                ' and txtAmount2_ must keep that form.
                mtxtActualDepositAmount(lintLoop).Name = "txtAmount1_" & lintLoop
                mtxtActualDepositAmount(lintLoop).TabIndex = lintLoop + 10
                mtxtActualDepositAmount(lintLoop).Visible = True

                ' Multiplication Factor
                If mtxtMultiplicationFactor(lintLoop) Is Nothing Then
                    mtxtMultiplicationFactor(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMultiplicationFactor(lintLoop))
                    mtxtMultiplicationFactor(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtMultiplicationFactor(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMultiplicationFactor(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtMultiplicationFactor(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMultiplicationFactor(lintLoop).Size = New System.Drawing.Size(40, 20)
                    mtxtMultiplicationFactor(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    ' The factor box uses the plain numeric key filter, so no sign can be typed
                    ' into it.
                    mtxtMultiplicationFactor(lintLoop).MaxLength = 5
                    AddHandler mtxtMultiplicationFactor(lintLoop).Leave, AddressOf ComputeDepositAmount
                    AddHandler mtxtMultiplicationFactor(lintLoop).KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
                End If
                mtxtMultiplicationFactor(lintLoop).Location = New System.Drawing.Point(300, 170 + lintLoop * 30)
                mtxtMultiplicationFactor(lintLoop).Name = "txtAmount2_" & lintLoop
                mtxtMultiplicationFactor(lintLoop).TabIndex = lintLoop + 10
                mtxtMultiplicationFactor(lintLoop).Visible = True

                ' Effective Amount
                If mtxtDepositAmount(lintLoop) Is Nothing Then
                    mtxtDepositAmount(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtDepositAmount(lintLoop))
                    mtxtDepositAmount(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtDepositAmount(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDepositAmount(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDepositAmount(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDepositAmount(lintLoop).Size = New System.Drawing.Size(80, 20)
                    mtxtDepositAmount(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    ' The effective amount is only written by ComputeDepositAmount and
                    ' PopulateForm, never typed.
                    mtxtDepositAmount(lintLoop).ReadOnly = True
                End If

                mtxtDepositAmount(lintLoop).Location = New System.Drawing.Point(360, 170 + lintLoop * 30)
                mtxtDepositAmount(lintLoop).Name = "txtDepositAmount" & lintLoop
                mtxtDepositAmount(lintLoop).TabIndex = lintLoop + 10
                mtxtDepositAmount(lintLoop).Visible = True

                ' Adhoc Amount
                If mtxtAdhocDeposit(lintLoop) Is Nothing Then
                    mtxtAdhocDeposit(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtAdhocDeposit(lintLoop))
                    mtxtAdhocDeposit(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtAdhocDeposit(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtAdhocDeposit(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtAdhocDeposit(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtAdhocDeposit(lintLoop).Size = New System.Drawing.Size(80, 20)
                    mtxtAdhocDeposit(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtAdhocDeposit(lintLoop).ReadOnly = False

                End If

                mtxtAdhocDeposit(lintLoop).Location = New System.Drawing.Point(480, 170 + lintLoop * 30)
                mtxtAdhocDeposit(lintLoop).Name = "txtAdhocAmount" & lintLoop
                mtxtAdhocDeposit(lintLoop).TabIndex = lintLoop + 10
                mtxtAdhocDeposit(lintLoop).Visible = True

                ' Cash Component Amount
                If mtxtCASHDeposit(lintLoop) Is Nothing Then
                    mtxtCASHDeposit(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtCASHDeposit(lintLoop))
                    mtxtCASHDeposit(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtCASHDeposit(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCASHDeposit(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCASHDeposit(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCASHDeposit(lintLoop).Size = New System.Drawing.Size(60, 20)
                    mtxtCASHDeposit(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtCASHDeposit(lintLoop).ReadOnly = False

                End If

                mtxtCASHDeposit(lintLoop).Location = New System.Drawing.Point(570, 170 + lintLoop * 30)
                mtxtCASHDeposit(lintLoop).Name = "txtCASHAmount" & lintLoop
                mtxtCASHDeposit(lintLoop).TabIndex = lintLoop + 10
                mtxtCASHDeposit(lintLoop).Visible = True

                ' DER Component Amount
                If mtxtDERDeposit(lintLoop) Is Nothing Then
                    mtxtDERDeposit(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtDERDeposit(lintLoop))
                    mtxtDERDeposit(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtDERDeposit(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDERDeposit(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtDERDeposit(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDERDeposit(lintLoop).Size = New System.Drawing.Size(60, 20)
                    mtxtDERDeposit(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtDERDeposit(lintLoop).ReadOnly = False

                End If

                mtxtDERDeposit(lintLoop).Location = New System.Drawing.Point(640, 170 + lintLoop * 30)
                mtxtDERDeposit(lintLoop).Name = "txtDERAmount" & lintLoop
                mtxtDERDeposit(lintLoop).TabIndex = lintLoop + 10
                mtxtDERDeposit(lintLoop).Visible = True

                ' COMM Component Amount
                If mtxtCOMMDeposit(lintLoop) Is Nothing Then
                    mtxtCOMMDeposit(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtCOMMDeposit(lintLoop))
                    mtxtCOMMDeposit(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtCOMMDeposit(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCOMMDeposit(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCOMMDeposit(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCOMMDeposit(lintLoop).Size = New System.Drawing.Size(60, 20)
                    mtxtCOMMDeposit(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtCOMMDeposit(lintLoop).ReadOnly = False

                End If

                mtxtCOMMDeposit(lintLoop).Location = New System.Drawing.Point(710, 170 + lintLoop * 30)
                mtxtCOMMDeposit(lintLoop).Name = "txtCOMMAmount" & lintLoop
                mtxtCOMMDeposit(lintLoop).TabIndex = lintLoop + 10
                mtxtCOMMDeposit(lintLoop).Visible = True

                ' CURR Component Amount
                If mtxtCURRDeposit(lintLoop) Is Nothing Then
                    mtxtCURRDeposit(lintLoop) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtCURRDeposit(lintLoop))
                    mtxtCURRDeposit(lintLoop).BackColor = System.Drawing.Color.White
                    mtxtCURRDeposit(lintLoop).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtCURRDeposit(lintLoop).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                    mtxtCURRDeposit(lintLoop).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtCURRDeposit(lintLoop).Size = New System.Drawing.Size(60, 20)
                    mtxtCURRDeposit(lintLoop).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtCURRDeposit(lintLoop).ReadOnly = False

                End If

                mtxtCURRDeposit(lintLoop).Location = New System.Drawing.Point(790, 170 + lintLoop * 30)
                mtxtCURRDeposit(lintLoop).Name = "txtCURRAmount" & lintLoop
                mtxtCURRDeposit(lintLoop).TabIndex = lintLoop + 10
                mtxtCURRDeposit(lintLoop).Visible = True

                Dim strDepositLevelID As String = ""
                Dim lintDeposit As Integer
                ' Builds the row key: a positive part is written as its number and a zero part as
                ' empty. For example, {2,5,0,3} gives "2|5||3|".
                For Each lintDeposit In lintDepositLevelDetails
                    If lintDeposit > 0 Then
                        strDepositLevelID = strDepositLevelID & lintDeposit & "|"
                    Else
                        strDepositLevelID = strDepositLevelID & "|"
                    End If
                Next

                ' PopulateForm matches this key against the server fields joined the same way, so
                ' a record matches only when its unset parts come back as empty strings; btnSave
                ' splits it back into the four parts.
                mtxtDepositAmount(lintLoop).Tag = strDepositLevelID


                ' Making Text Box Readonly for Blocked Deposits
                strDepositFor = UCase(strDepositFor).Trim
                If Not mblnAllowUserDeposits AndAlso mblockDeposits.Length > 0 Then
                    Dim blockdeposit As String
                    For Each blockdeposit In mblockDeposits
                        If blockdeposit.Trim <> "" Then
                            If strDepositFor.IndexOf(UCase(blockdeposit)) <> -1 Then
                                ' Before disabling the row, both compute calls fill any blank
                                ' actual amount or factor with its default and set the effective
                                ' amount, so the row still carries a value when saved.
                                ComputeDepositAmount(mtxtActualDepositAmount(lintLoop), Nothing)
                                ComputeDepositAmount(mtxtMultiplicationFactor(lintLoop), Nothing)
                                mtxtDepositAmount(lintLoop).Enabled = False
                                mtxtMultiplicationFactor(lintLoop).Enabled = False
                                mtxtActualDepositAmount(lintLoop).Enabled = False
                                mtxtAdhocDeposit(lintLoop).Enabled = False
                                mtxtCASHDeposit(lintLoop).Enabled = False
                                mtxtDERDeposit(lintLoop).Enabled = False
                                mtxtCOMMDeposit(lintLoop).Enabled = False
                                mtxtCURRDeposit(lintLoop).Enabled = False
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' In edit mode, with AllowAmtChangeInEditMode off, only the actual amount is
                ' locked; the factor stays editable unless the row is also blocked.
                If Me.mblnAllowToChangeAmt = False AndAlso mlngId <> Constants.General.ADD_MODE Then
                    mtxtActualDepositAmount(lintLoop).Enabled = False
                End If
            Else
                mtxtDepositAmount(lintLoop).Visible = False
                mlblDepositType(lintLoop).Visible = False
                mtxtMultiplicationFactor(lintLoop).Visible = False
                mtxtActualDepositAmount(lintLoop).Visible = False
                mtxtAdhocDeposit(lintLoop).Visible = False
                mtxtCASHDeposit(lintLoop).Visible = False
                mtxtDERDeposit(lintLoop).Visible = False
                mtxtCOMMDeposit(lintLoop).Visible = False
                mtxtCURRDeposit(lintLoop).Visible = False
            End If
        Next

        ' Buttons sit just below the last row; for example, 3 rows put them at y 270.
        btnSave.Location = New System.Drawing.Point(btnSave.Location.X, 180 + mintDepositCount * 30)
        btnCancel.Location = New System.Drawing.Point(btnCancel.Location.X, 180 + mintDepositCount * 30)

        ' Saving the construct form variables
        mintCommodityDepositLevel = pintCommodityDepositLevel
        mintSecurityDepositLevel = pintSecurityDepositLevel
    End Sub

    ''' <summary>
    ''' Fills the rows built by ConstructForm from the pre-edit records and sets the radio and
    ''' combos to match, without letting them trigger a rebuild.
    ''' </summary>
    Private Sub PopulateForm()
        Dim lintLoop1 As Integer
        Dim lintLoop2 As Integer
        Dim strDepositIDSearch As String
        Dim strDepositIDCurr As String
        Dim strValue As String

        txtUDUSID.Text = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)

        ' Setting Checked and SelectedIndex below raises the change handlers; this flag makes
        ' ConstructForm return at once.
        mblnConstructForm = False

        ' A security level of 0 means the record was saved at user level; a commodities-only save
        ' decodes to security level 1 and lands on the other-level radio.
        If mintSecurityDepositLevel = 0 Then
            optUserLevelDeposits.Checked = True
        Else
            optOtherLevelDeposits.Checked = True
            cboDepositLevel.SelectedIndex = mintSecurityDepositLevel
            cboCommodityDepositLevel.SelectedIndex = mintCommodityDepositLevel
        End If

        mblnConstructForm = True

        ' For each shown row, the records are searched in order and the first one with the same
        ' key fills it; a row with no matching record keeps its current text.
        For lintLoop1 = 0 To mintDepositCount - 1
            strDepositIDSearch = mtxtDepositAmount(lintLoop1).Tag
            For lintLoop2 = Constants.General.ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
                strDepositIDCurr = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Category) & "|" & _
                                   mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Exchange) & "|" & _
                                   mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Market) & "|" & _
                                   mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Segment) & "|"

                If strDepositIDSearch = strDepositIDCurr Then
                    ' Amounts are stored multiplied by AMOUNT_FACTOR, so dividing restores the
                    ' value shown; btnSave multiplies it back.
                    mtxtDepositAmount(lintLoop1).Text = CDbl(mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Deposit)) / Constants.General.AMOUNT_FACTOR

                    ' If Amount1 is null set it to deposit amount 
                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Amount1)
                    ' An empty actual amount falls back to the deposit itself, which fits the
                    ' factor default of 1.0 below.
                    If strValue = "" Then
                        mtxtActualDepositAmount(lintLoop1).Text = mtxtDepositAmount(lintLoop1).Text
                    Else
                        mtxtActualDepositAmount(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    ' If Amount 2 is null set it to 1.0
                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_Amount2)
                    If strValue = "" Then
                        mtxtMultiplicationFactor(lintLoop1).Text = "1.0"
                    Else
                        mtxtMultiplicationFactor(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    ' The adhoc amount and the CASH, DER, COMM and CURR components each show 0
                    ' when the record has no value.
                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_AdhocDeposit)
                    If strValue = "" Then
                        mtxtAdhocDeposit(lintLoop1).Text = "0"
                    Else
                        mtxtAdhocDeposit(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_CASHDeposit)
                    If strValue = "" Then
                        mtxtCASHDeposit(lintLoop1).Text = "0"
                    Else
                        mtxtCASHDeposit(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_DERDeposit)
                    If strValue = "" Then
                        mtxtDERDeposit(lintLoop1).Text = "0"
                    Else
                        mtxtDERDeposit(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_COMMDeposit)
                    If strValue = "" Then
                        mtxtCOMMDeposit(lintLoop1).Text = "0"
                    Else
                        mtxtCOMMDeposit(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If

                    strValue = mobjPreviousRH.getFieldByName(lintLoop2, Constants.UserDepositBean.f_CURRDeposit)
                    If strValue = "" Then
                        mtxtCURRDeposit(lintLoop1).Text = "0"
                    Else
                        mtxtCURRDeposit(lintLoop1).Text = Convert.ToDouble(strValue) / Constants.General.AMOUNT_FACTOR
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    ' This function will populate the list ObjDepositLevelDetails ,with all the Deposit Level details
    ' possible for the Bourse code. ie.  a particular Category and all the Exchange markets and Segment details

    Public Sub PopulateDepositLevelDetails()
        Dim lintArr() As Integer
        Dim lintExchange As Integer
        Dim lintMarket As Integer
        Dim lintSegment As Integer

        mobjDepositLevelDetails = New ArrayList

        ' The upper bounds are inclusive, so market and segment ids 0 through the maximum are all
        ' probed.
        Dim lintMaxMarketId As Integer = modMDI.gobjUtilityEMS.MAXMarketID
        Dim lintMaxSegmentId As Integer = modMDI.gobjUtilityEMS.MAXSegmentID

        ' The loop position is used as the exchange id. ZALVITRO, NSE and the exchange id for EX_USE
        ' are filed under securities, and every other exchange is filed under commodities. These
        ' choices also set which level combos are shown.
        For lintExchange = 0 To UBound(modMDI.gobjUtilityEMS.ValidExhangeIDs)
            For lintMarket = 0 To lintMaxMarketId
                For lintSegment = 0 To lintMaxSegmentId
                    ' A positive entry means that exchange, market and segment combination is
                    ' valid; the order of entries is exchange, then market, then segment,
                    ' ascending.
                    If modMDI.gobjUtilityEMS.ValidSegmentIDs(lintExchange, lintMarket, lintSegment) > 0 Then
                        ' A fresh array for each tuple is needed because the list stores the array
                        ' reference; reusing one array would make every entry the same.
                        ReDim lintArr(3)
                        ' The category is chosen only from the exchange id; market and segment
                        ' play no part.
                        If lintExchange = Constants.General.EX_ZALVITRO_VALUE OrElse lintExchange = Constants.General.EX_NSE_VALUE OrElse _
                         lintExchange = modMDI.gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                            lintArr(DEPOSIT_KEY.CATEGORY) = CATEGORY_SECURITIES
                            mblnShowSecurities = True
                        Else
                            lintArr(DEPOSIT_KEY.CATEGORY) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                        End If
                        lintArr(DEPOSIT_KEY.EXCHANGE) = lintExchange
                        lintArr(DEPOSIT_KEY.MARKET) = lintMarket
                        lintArr(DEPOSIT_KEY.SEGMENT) = lintSegment
                        mobjDepositLevelDetails.Add(lintArr)
                    End If
                Next
            Next

        Next

    End Sub

    ' This function will populate the array ObjDepositLevelDetails ,with all the Deposit Level details
    ' possible for the given category.
    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, _
     ByRef pobjDepositLevelDetails As ArrayList)
        ' Key strings already added, used to drop duplicate tuples after masking.
        Dim lhFilters As New Hashtable()
        Dim lintDepositLevelDets() As Integer
        Dim lintDepositLevelFilter() As Integer
        Dim lintDepositLevelDet() As Integer
        Dim strKey As String
        Dim lintLoop As Integer

        ReDim lintDepositLevelDets(3)

        ReDim lintDepositLevelFilter(3)
        ' User level adds one all-zero tuple and ignores the category; a negative level adds
        ' nothing.
        If pintDepositLevel = DEPOSIT_LEVEL.USER Then
            ReDim lintDepositLevelDets(3)
            pobjDepositLevelDetails.Add(lintDepositLevelDets)
        ElseIf pintDepositLevel > DEPOSIT_LEVEL.USER Then
            ' Builds a keep-mask: CATEGORY keeps only the category, EXCHANGE adds the exchange,
            ' EXCHANGE_MARKET adds the market, EXCHANGE_SEGMENT keeps all four parts, MARKET keeps
            ' category and market, and SEGMENT keeps category, market and segment.
            lintDepositLevelFilter(DEPOSIT_KEY.CATEGORY) = 1
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE Or _
             pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_MARKET Or _
             pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Then
                lintDepositLevelFilter(DEPOSIT_KEY.EXCHANGE) = 1
            End If
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_MARKET Or _
             pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Or _
             pintDepositLevel = DEPOSIT_LEVEL.MARKET Or _
             pintDepositLevel = DEPOSIT_LEVEL.SEGMENT Then
                lintDepositLevelFilter(DEPOSIT_KEY.MARKET) = 1
            End If
            If pintDepositLevel = DEPOSIT_LEVEL.EXCHANGE_SEGMENT Or _
             pintDepositLevel = DEPOSIT_LEVEL.SEGMENT Then
                lintDepositLevelFilter(DEPOSIT_KEY.SEGMENT) = 1
            End If

            ' Each catalog tuple of the category is masked, and its parts are joined into a key
            ' such as "1|2|0|0|"; here zeros are written as "0", unlike the row Tag.
            For Each lintDepositLevelDet In mobjDepositLevelDetails
                If lintDepositLevelDet(DEPOSIT_KEY.CATEGORY) = pintCategory Then
                    strKey = ""
                    For lintLoop = 0 To lintDepositLevelDet.Length - 1
                        If lintDepositLevelFilter(lintLoop) = 1 Then
                            lintDepositLevelDets(lintLoop) = lintDepositLevelDet(lintLoop)
                        Else
                            lintDepositLevelDets(lintLoop) = 0
                        End If
                        strKey = strKey & lintDepositLevelDets(lintLoop) & "|"
                    Next
                    ' The first occurrence wins and keeps catalog order. For example, {1,1,0,2},
                    ' {1,1,0,3} and {1,2,0,2} at EXCHANGE level give {1,1,0,0} and {1,2,0,0}.
                    If lhFilters.Item(strKey) Is Nothing Then
                        lhFilters.Add(strKey, strKey)
                        pobjDepositLevelDetails.Add(lintDepositLevelDets)
                        ' A new array follows each add so the stored tuple is not overwritten;
                        ' after a duplicate, the same array is simply reused for the next tuple.
                        ReDim lintDepositLevelDets(3)
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Checks the inputs, packs every row into 31 named fields plus three trailing fields, and
    ''' sends them to the add or edit request.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lintDepositLevel As Integer
        Dim strFields() As String
        Dim lintBeanCount As Integer
        Dim lintPreviousDepositCount As Integer
        Dim lintDepositCount As Integer
        Dim lintOffSet As Integer
        Dim strResp() As String
        Dim strOrderTypes As String
        Dim strRowState() As String
        Dim strRowData() As String
        Dim lstrUserId As String = ""
        ' Fields per row; the offsets 0 to 30 used below must stay within this count.
        Dim strFieldCount As Integer = 31
        Dim strDepositID As String



        Dim strServerResp As String

        strServerResp = ""

        If Me.ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter LoginId or BackOfficeId for the User ", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
            Exit Sub
        End If

        If optOtherLevelDeposits.Checked = False And _
            optUserLevelDeposits.Checked = False Then
            CommonDialog.MyMessage.Show("Please select deposit level for the user", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
            Exit Sub
        End If

        ' In other-level mode, each category that has tuples must have a real level chosen; a
        ' category that is not shown is not required.
        If optOtherLevelDeposits.Checked Then
            If (mblnShowSecurities And mintSecurityDepositLevel <= 0) Or _
             (mblnShowCommodities And mintCommodityDepositLevel <= 0) Then
                CommonDialog.MyMessage.Show("Please select  both the deposit levels for the user", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
                Exit Sub
            End If
        End If

        If mlngId <> Constants.General.ADD_MODE Then
            ' Count of the stored records; the user id is copied from the first one into every row
            ' sent.
            lintPreviousDepositCount = mobjPreviousRH.numberOfRecords - Constants.General.ROW_DATA_START
            lstrUserId = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START, Constants.UserDepositBean.f_UsId)
        End If

        ' Sends max(current rows, stored rows). Stored rows past the current count keep their id
        ' and preserved fields, but their key and amount slots stay Nothing.
        If mintDepositCount > lintPreviousDepositCount Then
            lintDepositCount = mintDepositCount
        Else
            lintDepositCount = lintPreviousDepositCount
        End If


        ' Packs both levels into one number, the reverse of the split in Load. For example, levels
        ' 3 and 5 give 35, a commodities-only level 4 gives 14, securities-only 2 gives 20, and
        ' user level gives 0.
        If mblnShowSecurities Then
            lintDepositLevel = mintSecurityDepositLevel * 10
        Else
            If mintCommodityDepositLevel > 0 Then
                lintDepositLevel = (DEPOSIT_LEVEL.USER + 1) * 10 ' In case of commodities the security level value is 1 and commodity values are the actual one
            End If
        End If
        If mintCommodityDepositLevel > 0 Then
            lintDepositLevel = lintDepositLevel + mintCommodityDepositLevel
        End If

        strOrderTypes = GetOrderTypes(lbxOrderType)

        ' The upper bound 31n+10 gives 31n+11 slots, enough for n rows plus the three trailing
        ' fields.
        ReDim strFields(strFieldCount * lintDepositCount + 10)
        ReDim strRowData(strFieldCount * lintDepositCount + 10)
        For lintBeanCount = 0 To lintDepositCount - 1
            ' Row i uses slots 31i to 31i+30, and each field name is suffixed with the row index,
            ' so row 2's deposit is f_Deposit followed by "2".
            lintOffSet = lintBeanCount * strFieldCount

            strDepositID = CStr(lintBeanCount)
            strFields(lintOffSet + 0) = Constants.UserDepositBean.f_Id & strDepositID
            strFields(lintOffSet + 1) = Constants.UserDepositBean.f_UsId & strDepositID
            strFields(lintOffSet + 2) = Constants.UserDepositBean.f_DepositLevel & strDepositID
            strFields(lintOffSet + 3) = Constants.UserDepositBean.f_OrderType & strDepositID
            strFields(lintOffSet + 4) = Constants.UserDepositBean.f_Category & strDepositID
            strFields(lintOffSet + 5) = Constants.UserDepositBean.f_Exchange & strDepositID
            strFields(lintOffSet + 6) = Constants.UserDepositBean.f_Market & strDepositID
            strFields(lintOffSet + 7) = Constants.UserDepositBean.f_Segment & strDepositID
            strFields(lintOffSet + 8) = Constants.UserDepositBean.f_Deposit & strDepositID

            strFields(lintOffSet + 9) = Constants.UserDepositBean.f_Field1 & strDepositID
            strFields(lintOffset + 10) = Constants.UserDepositBean.f_Field2 & strDepositID
            strFields(lintOffset + 11) = Constants.UserDepositBean.f_Field3 & strDepositID
            strFields(lintOffset + 12) = Constants.UserDepositBean.f_Field4 & strDepositID
            strFields(lintOffset + 13) = Constants.UserDepositBean.f_CreatedBy & strDepositID
            strFields(lintOffset + 14) = Constants.UserDepositBean.f_CreatedAt & strDepositID
            strFields(lintOffset + 15) = Constants.UserDepositBean.f_LastUpdatedBy & strDepositID
            strFields(lintOffset + 16) = Constants.UserDepositBean.f_LastUpdatedAt & strDepositID
            strFields(lintOffset + 17) = Constants.UserDepositBean.f_RowState & strDepositID


            strFields(lintOffSet + 18) = Constants.UserDepositBean.f_Amount1 & strDepositID
            strFields(lintOffSet + 19) = Constants.UserDepositBean.f_Amount2 & strDepositID
            strFields(lintOffSet + 20) = Constants.UserDepositBean.f_AdhocDeposit & strDepositID
            strFields(lintOffSet + 21) = Constants.UserDepositBean.f_BankTransferAmount & strDepositID
            strFields(lintOffSet + 22) = Constants.UserDepositBean.f_LedgerAmount & strDepositID
            strFields(lintOffSet + 23) = Constants.UserDepositBean.f_NonCashComponent & strDepositID
            strFields(lintOffSet + 24) = Constants.UserDepositBean.f_Amount3 & strDepositID
            strFields(lintOffSet + 25) = Constants.UserDepositBean.f_MarkToMarketFactor & strDepositID
            strFields(lintOffSet + 26) = Constants.UserDepositBean.f_ValidTill & strDepositID
            ' Implemented the Current, Commodity,Cash & Derivatives Deposit Field
            strFields(lintOffSet + 27) = Constants.UserDepositBean.f_CASHDeposit & strDepositID
            strFields(lintOffSet + 28) = Constants.UserDepositBean.f_DERDeposit & strDepositID
            strFields(lintOffSet + 29) = Constants.UserDepositBean.f_COMMDeposit & strDepositID
            strFields(lintOffSet + 30) = Constants.UserDepositBean.f_CURRDeposit & strDepositID

            ' Stored records are paired with rows by position, not by key; row i takes the id and
            ' preserved fields of the i-th stored record.
            If lintBeanCount < lintPreviousDepositCount Then
                strRowData(lintOffset + 0) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Id)
                strRowData(lintOffSet + 1) = lstrUserId
                strRowData(lintOffSet + 2) = lintDepositLevel
                strRowData(lintOffSet + 3) = strOrderTypes

                If lintBeanCount < mintDepositCount Then
                    ' Splitting a Tag such as "2|5||3|" gives five parts; the trailing empty part
                    ' is ignored, and empty parts are sent as empty values.
                    strRowState = CStr(mtxtDepositAmount(lintBeanCount).Tag).Split("|")
                    strRowData(lintOffset + 4) = strRowState(DEPOSIT_KEY.CATEGORY)
                    strRowData(lintOffset + 5) = strRowState(DEPOSIT_KEY.EXCHANGE)
                    strRowData(lintOffset + 6) = strRowState(DEPOSIT_KEY.MARKET)
                    strRowData(lintOffset + 7) = strRowState(DEPOSIT_KEY.SEGMENT)

                    ' Val reads the leading number and returns 0 for blank text; every amount, the
                    ' factor included, is scaled by AMOUNT_FACTOR.
                    strRowData(lintOffSet + 8) = CDec(Val(mtxtDepositAmount(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR)  'Deposit
                    strRowData(lintOffSet + 18) = CDec(Val(mtxtActualDepositAmount(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR)   'ActualDeposit
                    strRowData(lintOffSet + 19) = Val(mtxtMultiplicationFactor(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'MultiplicationFactor
                    strRowData(lintOffSet + 20) = Val(mtxtAdhocDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'AdhocDeposit
                    strRowData(lintOffset + 27) = Val(mtxtCASHDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'CASHDeposit
                    strRowData(lintOffset + 28) = Val(mtxtDERDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'DERDeposit
                    strRowData(lintOffset + 29) = Val(mtxtCOMMDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'COMMDeposit
                    strRowData(lintOffset + 30) = Val(mtxtCURRDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'CURRDeposit
                End If

                ' Fields 9 to 17 and 21 to 26 are never edited here; they are copied from the
                ' stored record, so a save keeps them.
                strRowData(lintOffset + 9) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Field1)
                strRowData(lintOffSet + 10) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Field2)
                strRowData(lintOffSet + 11) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Field3)
                strRowData(lintOffSet + 12) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Field4)
                strRowData(lintOffSet + 13) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_CreatedBy)
                strRowData(lintOffSet + 14) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_CreatedAt)
                strRowData(lintOffSet + 15) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_LastUpdatedBy)
                strRowData(lintOffSet + 16) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_LastUpdatedAt)
                strRowData(lintOffSet + 17) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_RowState)


                strRowData(lintOffSet + 21) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_BankTransferAmount)
                strRowData(lintOffSet + 22) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_LedgerAmount)
                strRowData(lintOffSet + 23) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_NonCashComponent)
                strRowData(lintOffSet + 24) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_Amount3)
                strRowData(lintOffSet + 25) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_MarkToMarketFactor)
                strRowData(lintOffSet + 26) = mobjPreviousRH.getFieldByName(Constants.General.ROW_DATA_START + lintBeanCount, Constants.UserDepositBean.f_ValidTill)

            ElseIf lintBeanCount < mintDepositCount Then
                strRowData(lintOffSet + 1) = lstrUserId
                strRowData(lintOffSet + 2) = lintDepositLevel
                strRowData(lintOffSet + 3) = strOrderTypes

                strRowState = CStr(mtxtDepositAmount(lintBeanCount).Tag).Split("|")
                strRowData(lintOffSet + 4) = strRowState(DEPOSIT_KEY.CATEGORY)
                strRowData(lintOffSet + 5) = strRowState(DEPOSIT_KEY.EXCHANGE)
                strRowData(lintOffSet + 6) = strRowState(DEPOSIT_KEY.MARKET)
                strRowData(lintOffSet + 7) = strRowState(DEPOSIT_KEY.SEGMENT)

                strRowData(lintOffSet + 8) = Val(mtxtDepositAmount(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR      'Deposit
                strRowData(lintOffSet + 18) = Val(mtxtActualDepositAmount(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'ActualDeposit
                strRowData(lintOffSet + 19) = Val(mtxtMultiplicationFactor(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'MultiplicationFactor
                strRowData(lintOffSet + 20) = Val(mtxtAdhocDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'AdhocDeposit
                strRowData(lintOffset + 27) = Val(mtxtCASHDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'CASHDeposit
                strRowData(lintOffset + 28) = Val(mtxtDERDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'DERDeposit
                strRowData(lintOffset + 29) = Val(mtxtCOMMDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'COMMDeposit
                strRowData(lintOffset + 30) = Val(mtxtCURRDeposit(lintBeanCount).Text) * Constants.General.AMOUNT_FACTOR   'CURRDeposit
            End If
        Next

        ' Three trailing fields follow the rows: the row count, then the login id and back-office
        ' id that name the user.
        lintOffSet = lintDepositCount * strFieldCount
        strFields(lintOffSet + 0) = Constants.UserConstants.PARAMROWCOUNT

        strFields(lintOffSet + 1) = Constants.UserBean.f_LoginId
        strFields(lintOffSet + 2) = Constants.UserBean.f_BackOfficeId

        strRowData(lintOffSet + 0) = lintDepositCount
        strRowData(lintOffSet + 1) = ctlUSBackOfficeId.SubUserLoginId
        strRowData(lintOffSet + 2) = ctlUSBackOfficeId.SubUserBackOfficeId

        Try
            If mlngId = Constants.General.ADD_MODE Then
                strServerResp = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, strFields, strRowData, False, Nothing, False, "")
            Else
                strServerResp = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, strFields, strRowData, False, Nothing, False, "")
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Information)
            Exit Sub
        End Try

        ' The response is pipe-separated: the first part is the status flag, and the second part
        ' is the message shown on failure.
        strResp = strServerResp.Split("|")
        If strResp(0) <> Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show(strResp(1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
        Else
            If mlngId = Constants.General.ADD_MODE Then
                CommonDialog.MyMessage.Show("Successfully Added", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
            Else
                CommonDialog.MyMessage.Show("Successfully Updated", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Icon_Exclamation)
            End If
            ' Raised before Close, so listeners get the user detail before the Closing handler
            ' brings the list form back.
            RaiseEvent ConsurnedUser(Me.ctlUSBackOfficeId.SubUserDetail.Trim)
            Me.Close()
        End If

    End Sub

    ' When Actual Amount is Entered by User that Panel "Multiplication Factor Textbox" gets get activated and through event 
    ' net Deposit Amount textbox will be get computed by the Formula
    ' Net Amount = Multiplication Factor * Actual Amount
    Private Sub ComputeDepositAmount(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dblTotalNetDepositAmount As Double
        Dim strName As String
        Dim intIndex As Integer

        strName = CType(sender, cmpTextbox).Name
        ' The row index is the text after the first "_" in the name, so only the actual-amount and
        ' factor boxes can be senders; "txtAmount2_4" gives row 4.
        intIndex = Convert.ToInt16(strName.Substring(strName.IndexOf("_") + 1))

        ' A blank factor defaults to 1.0, and a blank actual amount copies the effective amount or
        ' becomes 0.0, so the product below always has two values.
        If mtxtMultiplicationFactor(intIndex).Text = "" Then
            mtxtMultiplicationFactor(intIndex).Text = "1.0"
        End If

        If mtxtActualDepositAmount(intIndex).Text = "" Then
            If mtxtDepositAmount(intIndex).Text <> "" Then
                mtxtActualDepositAmount(intIndex).Text = mtxtDepositAmount(intIndex).Text
            Else
                mtxtActualDepositAmount(intIndex).Text = "0.0"
            End If
        End If

        ' Both texts are converted to numbers implicitly; for example, "2.5" and "1000" give 2500,
        ' which is written back as text to the read-only effective amount.
        dblTotalNetDepositAmount = mtxtMultiplicationFactor(intIndex).Text * mtxtActualDepositAmount(intIndex).Text
        mtxtDepositAmount(intIndex).Text = dblTotalNetDepositAmount

    End Sub

End Class
