' Creates and edits multi-leg market watches in one of two modes. Local mode is used when
' gblnMarketWatchLocal or IsTemporaryMarketWatch is set: a LocalMarketWatch controller and locally
' stored formulas drive MarketWatchLegInfo controls, one per leg. Server mode fetches a pre-add or
' pre-edit reply on a task and walks its records with a shared record pointer through
' LoadMarketWatch, CreateListViews, FillColumns and FillFormulaColumns. Two dictionaries of
' already-saved field rows, one keyed by leg and field and one by formula id, decide which list
' items start checked and which rows keep their stored values on save. Saving sends parallel name
' and value arrays, updates the global market-watch collection and raises MarketWatchUpdated, so
' MarketWatchId and IsTemporaryMarketWatch must be set before the form loads.
Imports Infrastructure.Logger
Imports Utilities.UtilitiesHelper
Imports CommonDialog
Imports System.Threading
Imports GUI

Public Class frmMaintainArbritrageMarketWatch

#Region "Class Definations"
    ''' <summary>
    ''' Header row of one market watch, held as strings because every value is sent as a text
    ''' parameter. It is built either from a server record laid out in FIELDS order or, for a new
    ''' server-side watch, from name, leg count and user id only. The defaults of segment "1",
    ''' format "3", type "1" and admin "N" survive only in that second case.
    ''' </summary>
    Private Class MarketWatchParameter
        ''' <summary>
        ''' Each member is a column index into the server header record, so the declared order must
        ''' match the reply. ID is column 0 and SortFrequency is column 18. CreatedBy through
        ''' LastUpdatedAt are never read, but they hold columns 5 to 8 so that FIELD1 lands on
        ''' column 9.
        ''' </summary>
        Enum FIELDS
            ID
            USID
            Name
            SegmentId
            Format
            CreatedBy
            CreatedAt
            LastUpdatedBy
            LastUpdatedAt
            FIELD1
            FIELD2
            FIELD3
            FIELD4
            ROWSTATE
            Type
            Admin
            NoOfLegs
            SortType
            SortFrequency

        End Enum
        Public lstrMWID As String = ""
        Public lstrMWUSID As String = ""
        Public lstrMWName As String = ""
        Public lstrMWSegmentId As String = "1"
        Public lstrMWFormat As String = "3"
        Public lstrMWFIELD1 As String = ""
        Public lstrMWFIELD2 As String = ""
        Public lstrMWFIELD3 As String = ""
        Public lstrMWFIELD4 As String = ""
        Public lstrMWROWSTATE As String = ""
        Public lstrMWType As String = "1"
        Public lstrMWAdmin As String = "N"
        Public lstrMWNoOfLegs As String = ""
        Public lstrMWSortType As String = ""
        ''' <summary>
        ''' No FIELDS member feeds this value, so it stays empty after either constructor and is
        ''' sent empty when an existing watch is edited.
        ''' </summary>
        Public lstrMWSortOrder As String = ""
        Public lstrMWSortFrequency As String = ""
        ''' <summary>
        ''' The array needs at least 19 entries because SortFrequency reads index 18; a shorter
        ''' record raises IndexOutOfRangeException, which LoadMarketWatch wraps and rethrows.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)
            lstrMWID = pstrFields(FIELDS.ID)
            lstrMWUSID = pstrFields(FIELDS.USID)
            lstrMWName = pstrFields(FIELDS.Name)
            lstrMWSegmentId = pstrFields(FIELDS.SegmentId)
            lstrMWFormat = pstrFields(FIELDS.Format)
            lstrMWFIELD1 = pstrFields(FIELDS.FIELD1)
            lstrMWFIELD2 = pstrFields(FIELDS.FIELD2)
            lstrMWFIELD3 = pstrFields(FIELDS.FIELD3)
            lstrMWFIELD4 = pstrFields(FIELDS.FIELD4)
            lstrMWROWSTATE = pstrFields(FIELDS.ROWSTATE)
            lstrMWType = pstrFields(FIELDS.Type)
            lstrMWAdmin = pstrFields(FIELDS.Admin)
            lstrMWNoOfLegs = pstrFields(FIELDS.NoOfLegs)
            lstrMWSortType = pstrFields(FIELDS.SortType)
            lstrMWSortFrequency = pstrFields(FIELDS.SortFrequency)
        End Sub

        ''' <summary>
        ''' Used on the server path when a new watch is saved for the first time; cmdSave_Click
        ''' passes the logged-in user id as pstrMWUSID and fills FIELD4 right after.
        ''' </summary>
        Public Sub New(ByVal pstrMWName As String, ByVal pstrMWNoOfLegs As String, Optional ByVal pstrMWUSID As String = "")
            lstrMWName = pstrMWName
            lstrMWUSID = pstrMWUSID
            lstrMWNoOfLegs = pstrMWNoOfLegs
        End Sub
    End Class


    ''' <summary>
    ''' One column of a market watch, either a leg field or a formula. It comes from a server field
    ''' record, from a local MarketWatchField, or from a newly checked list item.
    ''' setMarketWatchField turns these into the rows that SaveData sends.
    ''' </summary>
    Private Class MarketWatchFieldParameter
        Implements IComparable(Of MarketWatchFieldParameter)

        ''' <summary>
        ''' Column indexes into a server field record. MaxVariableToSet (index 10) is stored as
        ''' NoOfLegsInFormula, and size (index 11) is not read.
        ''' </summary>
        Enum FIELDS
            ID
            ROWSTATE
            LegId
            Position
            FieldId
            DisplayName
            IsRemovable
            FMId
            Name
            ForumlaText
            MaxVariableToSet
            size
        End Enum
        Public ID As String = ""
        Public FieldId As String = "0"
        Public LegId As String = "0"
        Public FMId As String = "0"
        ''' <summary>
        ''' SortSequence and SortOrder are filled only by the local-field constructor; server and
        ''' new rows keep them empty, and they are sent that way on edit.
        ''' </summary>
        Public SortSequence As String = ""
        Public SortOrder As String = ""
        Public Position As String = "0"
        Public FIELD1 As String = ""
        Public FIELD2 As String = ""
        Public FIELD3 As String = ""
        Public FIELD4 As String = ""
        Public ROWSTATE As String = ""
        Public DisplayName As String = ""
        Public IsRemovable As String = ""
        Public Name As String = ""
        Public ForumlaText As String = ""
        Public NoOfLegsInFormula As String = ""
        ''' <summary>
        ''' The record must hold at least 11 entries, since index 10 is read. FIELD1 to FIELD4 stay
        ''' empty here, so they are sent as empty strings.
        ''' </summary>
        Public Sub New(ByVal pstrFields() As String)
            ID = pstrFields(FIELDS.ID)
            ROWSTATE = pstrFields(FIELDS.ROWSTATE)
            LegId = pstrFields(FIELDS.LegId)
            Position = pstrFields(FIELDS.Position)
            FieldId = pstrFields(FIELDS.FieldId)
            DisplayName = pstrFields(FIELDS.DisplayName)
            IsRemovable = pstrFields(FIELDS.IsRemovable)
            FMId = pstrFields(FIELDS.FMId)
            Name = pstrFields(FIELDS.Name)
            ForumlaText = pstrFields(FIELDS.ForumlaText)
            NoOfLegsInFormula = pstrFields(FIELDS.MaxVariableToSet)
        End Sub

        ''' <summary>
        ''' Copies a locally stored field; non-string members reach these String fields through
        ''' implicit conversion. Field3 is the only FIELD value taken over, and FormatInfo is kept
        ''' as NoOfLegsInFormula.
        ''' </summary>
        Public Sub New(ByVal pobjMWFields As LDB.LocalMarketWatch.MarketWatchField)

            ID = pobjMWFields.Id
            FieldId = pobjMWFields.FieldId
            LegId = pobjMWFields.LegId
            FMId = pobjMWFields.FormulaID
            SortSequence = pobjMWFields.SortSequence
            SortOrder = pobjMWFields.SortOrder
            Position = pobjMWFields.Position
            FIELD3 = pobjMWFields.Field3
            ROWSTATE = pobjMWFields.RowState
            DisplayName = pobjMWFields.DisplayName
            IsRemovable = pobjMWFields.Removeable
            Name = pobjMWFields.Name
            NoOfLegsInFormula = pobjMWFields.FormatInfo
        End Sub
        ''' <summary>
        ''' Passing Nothing as the leg id marks a formula row: the first argument becomes FMId and
        ''' LegId becomes "0". Otherwise the first argument is the field id and the second is the
        ''' leg index. FillColumns passes the record's column 2 as the third argument, while
        ''' setMarketWatchField passes list subitem 1.
        ''' </summary>
        Public Sub New(ByVal pstrMWFFieldId As String, ByVal pstrMWFLegId As String, ByVal pstrDisplayName As String)
            If pstrMWFLegId Is Nothing Then
                FMId = pstrMWFFieldId
                LegId = 0
            Else
                FieldId = pstrMWFFieldId
                LegId = pstrMWFLegId
            End If

            DisplayName = pstrDisplayName
        End Sub


        ''' <summary>
        ''' Position is compared as text rather than as a number, so a Position of "10" orders
        ''' before "9".
        ''' </summary>
        Public Function CompareTo(ByVal other As MarketWatchFieldParameter) As Integer Implements IComparable(Of MarketWatchFieldParameter).CompareTo
            Return (Me.Position.CompareTo(other.Position))
        End Function
    End Class

    ''' <summary>
    ''' One parsed leg entry of a Field4 string of the form name^exchangeId^marketId. The enum
    ''' records the positions (name 0, exchange 1, market 2), which SetField4 uses as literal
    ''' indexes.
    ''' </summary>
    Public Class Field4
        Public Name As String = ""
        Public MarketId As Integer
        Public ExchangeId As Integer

        Enum Field4Details
            Name = 0
            MarketId = 2
            ExchangeId = 1
        End Enum
    End Class

    ''' <summary>
    ''' List item that keeps a reference to the local MarketWatchField it shows, so ItemCheckLocal
    ''' can read Removeable and write Selected back through MarketWatchField.
    ''' </summary>
    Public Class ScreenFieldListView
        Inherits ListViewItem

        Private mobjMWField As LDB.LocalMarketWatch.MarketWatchField
        Private mintMarketWatchId As Integer

        Public Sub New(ByRef pobjMWField As LDB.LocalMarketWatch.MarketWatchField, ByVal pintMWId As Integer)
            mobjMWField = pobjMWField
            mintMarketWatchId = pintMWId
            SetDataFromScreenField()
        End Sub

        Public ReadOnly Property MarketWatchField() As LDB.LocalMarketWatch.MarketWatchField
            Get
                Return mobjMWField
            End Get
        End Property

        ''' <summary>
        ''' The item text is the Removeable flag, followed by the display name and the field id as
        ''' subitems. For an existing watch (id above 0) the box follows the saved Selected flag;
        ''' for a new one it follows DefaultField.
        ''' </summary>
        Private Sub SetDataFromScreenField()
            Text = CStr(mobjMWField.Removeable)
            SubItems.Add(mobjMWField.DisplayName)
            SubItems.Add(CStr(mobjMWField.FieldId))
            If mintMarketWatchId > 0 Then
                Checked = mobjMWField.Selected
            Else
                Checked = mobjMWField.DefaultField
            End If
        End Sub
    End Class
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised with mlngMarketWatchId after a successful save. SaveDataLocal does not change that id
    ''' when it adds a watch, so a new local watch is announced with 0; SaveData stores the new
    ''' server id first.
    ''' </summary>
    Event MarketWatchUpdated(ByVal pintMarketWatchId As Integer)
#End Region

#Region "private variables"
    ''' <summary>
    ''' Parallel lists for server-path legs: index i holds leg i's ListView, exchange combo, market
    ''' combo and name text box. getLegInfo, setMarketWatchField and getNoOfFildsToSend all rely on
    ''' the same index meaning the same leg.
    ''' </summary>
    Private mListviewList As New ArrayList
    Private mCboExchangeList As New ArrayList
    Private mCboMarketList As New ArrayList
    Private mUpDownButtons As New ArrayList
    Private mTxtNameList As New ArrayList

    Private mobjMarketWatchParameter As MarketWatchParameter

    ''' <summary>
    ''' Keyed "legIndex|fieldId". It holds field rows already saved on the server, or default fields
    ''' recorded by FillColumns in add mode. A key found here makes setMarketWatchField reuse the
    ''' stored row instead of creating a new one.
    ''' </summary>
    Private mobjSelectedMWFParam As New Generic.Dictionary(Of String, MarketWatchFieldParameter)
    ''' <summary>
    ''' Keyed by formula id. It holds formula rows already on the watch; FormulaItemChecked removes
    ''' an entry when its formula is unchecked.
    ''' </summary>
    Private mobjSelectedMWFFormulaParam As New Generic.Dictionary(Of Integer, MarketWatchFieldParameter)
    ''' <summary>
    ''' Formula fields checked on the local path, passed to the controller as
    ''' MarketWatchSelectedFormulas on save. It is recreated on a leg-count change and by the first
    ''' FormulaItemChecked after a reset.
    ''' </summary>
    Private mobjFormulaCollection As LDB.LocalMarketWatch.MarketWatchFieldsCollection
    ''' <summary>
    ''' Set by LoadServerSideMarketWatch before the task starts and read by LoadDataFromServer
    ''' inside that task.
    ''' </summary>
    Private mURL As String = ""
    ''' <summary>
    ''' Record set from the latest server reply. LoadMarketWatch and the fill functions read it by
    ''' record pointer, and SaveData replaces it with the save reply.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngMarketWatchId As Long
    Public mLoaded As Boolean
    ''' <summary>
    ''' Is 0 until the first FormulaItemChecked call creates the collection and raises it to 1;
    ''' SaveDataLocal resets it to 0. Because it never passes 1, every formula field created there
    ''' gets Position 1.
    ''' </summary>
    Private mintNoOfTimesMWCreated As Integer = 0
    ''' <summary>
    ''' Set by SaveData and SaveDataLocal. It decides whether cmdSave_Click offers to open the saved
    ''' watch.
    ''' </summary>
    Private mblnAddMode As Boolean
    Private mblnIsTemporaryMarketWatch As Boolean

#End Region
    ''' <summary>
    ''' 0 means a new watch and a positive value means editing that watch. Load, the fill functions
    ''' and the save paths all branch on this value, so it must be set before the form is shown.
    ''' </summary>
    Public Property MarketWatchId() As Long
        Get
            Return mlngMarketWatchId
        End Get
        Set(ByVal lngValue As Long)
            mlngMarketWatchId = lngValue
        End Set
    End Property

    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return mblnIsTemporaryMarketWatch
        End Get
        Set(ByVal blnValue As Boolean)
            mblnIsTemporaryMarketWatch = blnValue
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the leg controls for the count in txtNoOfLegs. Load, CompleteLoadDataFromServer and
    ''' the arbitrage checkbox also call it directly with Nothing arguments.
    ''' </summary>
    Private Sub txtNoOfLegs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOfLegs.LostFocus
        If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then

            ' OrElse skips CInt when the text is not numeric, so empty or non-numeric input only
            ' shows the message and leaves the controls as they were.
            If Not IsNumeric(txtNoOfLegs.Text) OrElse (CInt(txtNoOfLegs.Text) < 0) Then
                MyMessage.Show("Please Insert Numric Value", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub

            End If

            ' The text is compared numerically through implicit conversion; "0" is turned into
            ' "1", so a watch always gets at least one leg.
            If txtNoOfLegs.Text = 0 Then
                txtNoOfLegs.Text = 1
            End If

            cmdSave.Enabled = True

            ' The controller needs the leg count before GenerateMWFieldList, because
            ' FillColumnsLocal reads the per-leg field list it produces.
            mobjMarketWatchController.MarketWatch.NoOfLegs = txtNoOfLegs.Text
            mobjMarketWatchController.GenerateMWFieldList()

            ' CreateListViewsLocal clears the panel and rebuilds every leg. The fresh collection
            ' afterwards drops formula checks collected before the leg count changed.
            CreateListViewsLocal(Integer.Parse(txtNoOfLegs.Text))
            mobjFormulaCollection = New LDB.LocalMarketWatch.MarketWatchFieldsCollection()
            cmdSave.Enabled = True
        Else
            If Not IsNumeric(txtNoOfLegs.Text) OrElse (CInt(txtNoOfLegs.Text) < 0) Then
                MyMessage.Show("Please provide valid number of Legs.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            If txtNoOfLegs.Text = 0 Then
                txtNoOfLegs.Text = 1
            End If

            cmdSave.Enabled = True

            ' Pointer 0 makes FillColumns read the leg field block from record 0. In an add reply,
            ' that record's column 2 holds the block length, as in LoadMarketWatch. If the leg
            ' count did not change, CreateListViews returns without reading any records.
            CreateListViews(0)

            ' A single leg hides leg 0's name, exchange and market controls and offers the
            ' template checkbox; more legs show them and clear any template choice.
            If txtNoOfLegs.Text = "1" Then
                EnableDisableFirstLegExchangeMaster(False)
            Else
                chkreferancemw.Checked = False
                EnableDisableFirstLegExchangeMaster(True)
            End If

            cmdSave.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Only the six named leg-0 controls are toggled; Continue For skips every other control,
    ''' because the empty If and ElseIf branches fall through to the visibility line. The template
    ''' checkbox is the inverse, and the template combo follows that checkbox's state.
    ''' </summary>
    Private Sub EnableDisableFirstLegExchangeMaster(ByVal pblnShow As Boolean)
        For Each lobjControl As Control In plnListView.Controls
            If lobjControl.Name = "lblExchange0" Then
            ElseIf lobjControl.Name = "lblMarket0" Then
            ElseIf lobjControl.Name = "cboMarket0" Then
            ElseIf lobjControl.Name = "cboExchange0" Then
            ElseIf lobjControl.Name = "ltxtName0" Then
            ElseIf lobjControl.Name = "lblName0" Then
            Else
                Continue For
            End If
            lobjControl.Visible = pblnShow
        Next
        chkreferancemw.Visible = Not pblnShow
        cmbMarketWatch.Visible = chkreferancemw.Checked
    End Sub

    ''' <summary>
    ''' Shared by the designer checkbox and the per-leg copies named chkMarkUnmarkAll0,
    ''' chkMarkUnmarkAll1 and so on. A last character that is a digit selects that leg's list from
    ''' mListviewList; the designer box ends in a letter and targets the formula list.
    ''' </summary>
    Private Sub chkMarkUnmarkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarkUnmarkAll.CheckedChanged

        Dim lintLookUpIndex As Integer
        Dim lobjListview As ListView
        Dim lstrListViewName As String = sender.Name
        Dim lintTotalItems As Short
        Dim lstrCheckState As CheckState
        lstrListViewName = lstrListViewName.Substring(lstrListViewName.Length - 1)

        If IsNumeric(lstrListViewName) Then
            lintLookUpIndex = CInt(lstrListViewName)
            lobjListview = mListviewList.Item(lintLookUpIndex)

        Else
            lobjListview = Me.lvwFormulaColumns

        End If

        ' Any state other than Checked, including the Indeterminate state new leg boxes start in,
        ' is applied as Unchecked.
        If sender.CheckState = CheckState.Checked Then
            lstrCheckState = CheckState.Checked

        Else
            lstrCheckState = CheckState.Unchecked
        End If
        sender.CheckState = lstrCheckState

        For lintTotalItems = 0 To lobjListview.Items.Count - 1
            ' The CheckState value is assigned to the Boolean Checked: Checked gives True and
            ' Unchecked gives False. Each assignment raises the list's ItemCheck handler, which
            ' can still override the result.
            lobjListview.Items(lintTotalItems).Checked = lstrCheckState
        Next

    End Sub

    ''' <summary>
    ''' Uses the item text as the formula's leg count. For example, text "3" with "2" in txtNoOfLegs
    ''' shows the message and forces the item to unchecked.
    ''' </summary>
    Private Sub lvwFormulaColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lobjListViewItem As ListViewItem = sender.Items(e.Index)
        If CInt(lobjListViewItem.Text) > CInt(txtNoOfLegs.Text) Then
            MyMessage.Show("This Formula Supports Minimum " & lobjListViewItem.Text & " Legs.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            e.NewValue = CheckState.Unchecked

        End If

    End Sub

    ''' <summary>
    ''' Attached to each server-side leg list in CreateListViews. An uncheck is overridden unless
    ''' the item text is the number 1; a column name is not.
    ''' </summary>
    Private Sub lvwColumns_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim lobjListViewItem As ListViewItem = sender.Items(e.Index)
        If Not IsNumeric(lobjListViewItem.Text) OrElse CDbl(lobjListViewItem.Text) <> 1 Then
            e.NewValue = CheckState.Checked
            ' Mono's list view takes the change whatever NewValue says, so the item is checked again after it.
            CType(sender, ListView).BeginInvoke(New MethodInvoker(Sub() lobjListViewItem.Checked = True))
        End If

    End Sub

    ''' <summary>
    ''' The local and temporary paths load synchronously here. The server path only starts a task
    ''' and returns, so its results arrive later through CompleteLoadDataFromServer.
    ''' </summary>
    Private Sub frmMaintainArbritrageMarketWatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If mblnIsTemporaryMarketWatch Then
                chkArbitrageMW.Visible = False
            End If
            AddHandler txtNoOfLegs.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                LoadMarketWatchLocal()
                mLoaded = True
                If mlngMarketWatchId = 0 Then
                    ' A new local watch has no leg controls yet, so the leg-count logic runs once
                    ' to build them.
                    Call txtNoOfLegs_LostFocus(Nothing, Nothing)
                End If

            ElseIf Not gblnMarketWatchLocal Then
                LoadServerSideMarketWatch()

            End If
        Catch ex As Exception
            ' After a load failure, saving is disabled and Enter maps to Cancel, so a half-built
            ' form cannot be saved.
            cmdSave.Enabled = False
            Me.AcceptButton = cmdCancel
            mLoaded = False
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Edit mode hides the template choice and uses the pre-edit URL. Add mode lists existing
    ''' watches as templates and uses the pre-add URL. The request runs in a task, and its
    ''' continuation runs only if the task completes without error.
    ''' </summary>
    Private Sub LoadServerSideMarketWatch()
        Dim lintCount As Integer
        Dim lobjMWController As LDB.LocalMarketWatch.MarketWatch
        Dim lobjThreadTask As Task(Of String)

        cmbMarketWatch.Items.Clear()

        If mlngMarketWatchId > 0 Then
            chkreferancemw.Visible = False
            cmbMarketWatch.Visible = False
            mURL = Constants.MarketwatchConstants.URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            chkreferancemw.Visible = True
            cmbMarketWatch.Visible = True

            For Each lobjMWController In gobjMarketWatchColl
                lintCount += 1
                ' lintCount counts every entry in the collection, so a watch is offered only if it
                ' is of type 1 and within the first gintNumberOfMarketWatch entries. With a limit
                ' of 5, the sixth entry is skipped even if it is of type 1.
                If lintCount <= gintNumberOfMarketWatch AndAlso lobjMWController.Type = 1 Then
                    cmbMarketWatch.Items.Add(New ComboBoxItem(lobjMWController.Id, lobjMWController.Name))
                End If
            Next
            cmbMarketWatch.Sorted = True

            mURL = Constants.MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH

        End If

        lobjThreadTask = New Task(Of String)(AddressOf LoadDataFromServer)
        ' The scheduler is captured here, on the thread running Load, so that
        ' CompleteLoadDataFromServer can touch controls. With OnlyOnRanToCompletion, a request
        ' that throws skips the continuation.
        lobjThreadTask.ContinueWith(Of String)(AddressOf CompleteLoadDataFromServer, CancellationToken.None, TaskContinuationOptions.OnlyOnRanToCompletion, TaskScheduler.FromCurrentSynchronizationContext())
        lobjThreadTask.Start()

    End Sub

    ''' <summary>
    ''' Walks an edit reply in this order: status, header row, a status record holding the
    ''' saved-field count in column 2, the saved field rows, the leg field block and the formula
    ''' block. With four saved field rows, records 3 to 6 hold them and the leg field block starts
    ''' at record 7.
    ''' </summary>
    Private Sub LoadMarketWatch()

        Dim lshortRecordPointer As Short
        Dim lshortTemp As Short
        Dim lshortMarketWatchFieldRecordCount As Short
        Dim lintFieldCount As Short
        Try

            lshortRecordPointer = 0
            If mlngMarketWatchId > 0 Then
                ' A zero status in column 0 means the header record follows. Save_PreEdit_MW_Parms
                ' then reads record 1 into mobjMarketWatchParameter.
                If CDbl(mobjRecordHelper.getField(lshortRecordPointer, 0)) = 0 Then
                    lshortRecordPointer += 1
                    Call Save_PreEdit_MW_Parms(lshortRecordPointer)
                End If

                lshortRecordPointer += 1

                If CDbl(mobjRecordHelper.getField(lshortRecordPointer, 0)) = 0 Then
                    lshortMarketWatchFieldRecordCount = CShort(mobjRecordHelper.getField(lshortRecordPointer, 2))
                    lshortRecordPointer += 1
                    mobjSelectedMWFParam.Clear()
                    mobjSelectedMWFFormulaParam.Clear()
                    For lintFieldCount = 0 To lshortMarketWatchFieldRecordCount - 1
                        Call Save_PreEdit_MWF_Parms(lshortRecordPointer)
                        lshortRecordPointer += 1
                    Next
                End If

                txtMWName.Text = mobjMarketWatchParameter.lstrMWName
                txtNoOfLegs.Text = mobjMarketWatchParameter.lstrMWNoOfLegs
                txtNoOfLegs.Enabled = False
                ' Leg count and FIELD4 must be loaded before CreateListViews, because it sizes the
                ' legs from txtNoOfLegs and prefills names, exchanges and markets from FIELD4.
                lshortRecordPointer = CreateListViews(lshortRecordPointer)

                lshortRecordPointer = FillFormulaColumns(lshortRecordPointer)

            Else
                ' In an add reply, record 0's column 2 is the length of the leg field block that
                ' starts at record 0. Adding 1 skips that block: a value of 30 puts the formula
                ' header at record 31.
                lshortTemp = CShort(CDbl(mobjRecordHelper.getField(lshortRecordPointer, 2)) + 1)
                lshortRecordPointer = FillFormulaColumns(lshortTemp)
            End If

            ' Removing before adding keeps a single subscription if LoadMarketWatch runs again.
            RemoveHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCustom_KeyPress
            AddHandler txtMWName.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_SpecialCustom_KeyPress

        Catch lex As Exception
            cmdSave.Enabled = False
            Me.AcceptButton = cmdCancel
            Throw New Exception("LoadMarketWatch : " & lex.Message, lex)

        End Try
    End Sub

    Sub Save_PreEdit_MW_Parms(ByRef pintRecordPointer As Short)
        mobjMarketWatchParameter = New MarketWatchParameter(mobjRecordHelper.getRecord(pintRecordPointer))
    End Sub
    ''' <summary>
    ''' A row with no formula text is a leg field keyed "legId|fieldId"; any other row is keyed by
    ''' its FMId, converted to Integer. Dictionary.Add throws on a repeated key, and LoadMarketWatch
    ''' catches and wraps that.
    ''' </summary>
    Sub Save_PreEdit_MWF_Parms(ByRef pintRecordPointer As Short)
        Dim lobjMarketWatchFieldParameter As New MarketWatchFieldParameter(mobjRecordHelper.getRecord(pintRecordPointer))
        If lobjMarketWatchFieldParameter.ForumlaText = "" Then
            mobjSelectedMWFParam.Add(lobjMarketWatchFieldParameter.LegId & "|" & lobjMarketWatchFieldParameter.FieldId, lobjMarketWatchFieldParameter)
        Else
            mobjSelectedMWFFormulaParam.Add(lobjMarketWatchFieldParameter.FMId, lobjMarketWatchFieldParameter)
        End If

    End Sub

    ''' <summary>
    ''' Reads a formula block: the header's column 2 is the row count, and each following row puts
    ''' its display name (column 3) in the item text, column 1 in subitem 1 and column 0 in subitem
    ''' 2. A header at record 10 with count 3 reads records 11 to 13 and returns 14.
    ''' </summary>
    Function FillFormulaColumns(ByVal pintRecordPointer As Short) As Short
        ' The handler is attached before the items are added, so the Checked assignments in edit
        ' mode below already raise FormulaItemChecked.
        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked

        ' Clear removes columns as well as items, so the three columns are added again. The middle
        ' column takes the whole list width, and the 10-pixel Id column keeps ids almost hidden.
        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Columns.Add("", 20, System.Windows.Forms.HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, System.Windows.Forms.HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, System.Windows.Forms.HorizontalAlignment.Left)

        lvwFormulaColumns.CheckBoxes = True

        Dim lshortMarketWatchRecordCount As Short
        Dim lstrMWFieldId As String
        Dim lstrMWLegId As String
        Dim lstrDisplayName As String

        lshortMarketWatchRecordCount = CShort(mobjRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer += 1
        lshortMarketWatchRecordCount = lshortMarketWatchRecordCount + pintRecordPointer
        While pintRecordPointer < lshortMarketWatchRecordCount

            lvwFormulaColumns.Items.Add("")
            lstrMWLegId = mobjRecordHelper.getField(pintRecordPointer, 0)
            lstrMWFieldId = mobjRecordHelper.getField(pintRecordPointer, 1)
            lstrDisplayName = mobjRecordHelper.getField(pintRecordPointer, 3)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = lstrDisplayName
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lstrMWFieldId)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lstrMWLegId)
            ' In edit mode, a formula whose column 0 value is a key of the saved-formula
            ' dictionary starts checked.
            If mlngMarketWatchId > 0 AndAlso mobjSelectedMWFFormulaParam.ContainsKey(CInt(lstrMWLegId)) Then
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
            End If


            pintRecordPointer += 1
        End While

        ' The formula panel is shown whenever at least one formula is listed.
        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True

        Else
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If
        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Lists locally stored formulas for the user's back-office id. Each row holds the leg count as
    ''' item text, the formula name in subitem 1 and the id in subitem 2, the layout that
    ''' FormulaItemChecked and setMarketWatchField read.
    ''' </summary>
    Sub FillFormulaColumnsLocal()

        Dim larrFormulas As ArrayList
        Dim lobjName As MultiLegMW.FormulaData
        Dim lobjFormulaLocal As LDB.FormulaLocal
        Dim lobjDBConnection As Finisar.SQLite.SQLiteConnection = Nothing

        lobjFormulaLocal = New LDB.FormulaLocal(lobjDBConnection, gobjUtilityLoginDetails.UserId)

        larrFormulas = LDB.FormulaLocal.GetFormulas(lobjDBConnection, gobjUtilityLoginDetails.UserBackOfficeId)

        RemoveHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked
        AddHandler lvwFormulaColumns.ItemCheck, AddressOf FormulaItemChecked


        lvwFormulaColumns.Clear()
        lvwFormulaColumns.Enabled = True
        lvwFormulaColumns.Columns.Add("", 20, System.Windows.Forms.HorizontalAlignment.Right)
        lvwFormulaColumns.Columns.Add("Columns", lvwFormulaColumns.Width, System.Windows.Forms.HorizontalAlignment.Left)
        lvwFormulaColumns.Columns.Add("Id", 10, System.Windows.Forms.HorizontalAlignment.Left)

        lvwFormulaColumns.CheckBoxes = True

        For lintIndex As Integer = 0 To larrFormulas.Count - 1
            lvwFormulaColumns.Items.Add("")
            lobjName = CType(larrFormulas(lintIndex), MultiLegMW.FormulaData)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = lobjName.NoOfLegs
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjName.FormulaName)
            lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjName.Id)

            ' In edit mode, formulas already on the watch start checked. Because the handler is
            ' attached, this also runs FormulaItemChecked, which skips formulas already in the
            ' dictionary.
            If mlngMarketWatchId > 0 AndAlso mobjSelectedMWFFormulaParam.ContainsKey(lobjName.Id) Then
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Checked = True
            End If

        Next
        If lvwFormulaColumns.Items.Count > 0 Then
            chkShowFormulas.CheckState = CheckState.Checked
            pnlFormula.Visible = True

        Else
            chkShowFormulas.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Runs before the check state changes, so e.NewValue is the state about to be applied. The
    ''' first call after a reset creates the formula collection. Item text is read as the formula's
    ''' leg count, subitem 1 as its name and subitem 2 as its id.
    ''' </summary>
    Private Sub FormulaItemChecked(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If mintNoOfTimesMWCreated = 0 Then
            mobjFormulaCollection = New LDB.LocalMarketWatch.MarketWatchFieldsCollection
            mintNoOfTimesMWCreated += 1
        End If
        Dim lintNoOfLegs As Integer = lvwFormulaColumns.Items(e.Index).SubItems(0).Text
        Dim lstrDisplayName As String = lvwFormulaColumns.Items(e.Index).SubItems(1).Text
        Dim lintFormulaId As Integer = lvwFormulaColumns.Items(e.Index).SubItems(2).Text

        Dim lobjMarketWatchField As LDB.LocalMarketWatch.MarketWatchField
        ' For example, a formula needing 3 legs on a 2-leg watch is refused, and the item is
        ' forced to unchecked.
        If lintNoOfLegs > CDbl(txtNoOfLegs.Text) Then
            MyMessage.Show("Formula " & lstrDisplayName & " can only be applied to  " & lintNoOfLegs & " Legged MarketWatch", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            e.NewValue = CheckState.Unchecked

        Else

            ' Formula columns always sit on leg 0 with Field3 set to 80, are not removable and
            ' count as default fields.
            lobjMarketWatchField = New LDB.LocalMarketWatch.MarketWatchField
            lobjMarketWatchField.LegId = 0
            lobjMarketWatchField.MarketWatchType = 0
            lobjMarketWatchField.Field3 = 80
            lobjMarketWatchField.MarketWatchId = mlngMarketWatchId
            lobjMarketWatchField.Position = mintNoOfTimesMWCreated
            lobjMarketWatchField.Removeable = False
            lobjMarketWatchField.DefaultField = True
            lobjMarketWatchField.DisplayName = lstrDisplayName
            lobjMarketWatchField.Name = lstrDisplayName
            lobjMarketWatchField.FormulaID = lintFormulaId


            If e.NewValue = CheckState.Checked Then
                lobjMarketWatchField.Selected = True
                ' Only formulas not already on the watch are collected; saved ones are kept
                ' through the dictionary instead.
                If Not mobjSelectedMWFFormulaParam.ContainsKey(lobjMarketWatchField.FormulaID) Then
                    mobjFormulaCollection.Add(lobjMarketWatchField)
                End If

            Else
                ' Unchecking a saved formula drops it from the dictionary, so checking it again
                ' later adds it to the collection as a new field.
                If mobjSelectedMWFFormulaParam.ContainsKey(lobjMarketWatchField.FormulaID) Then
                    mobjSelectedMWFFormulaParam.Remove(lobjMarketWatchField.FormulaID)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills one leg's list from the shared leg field block at pintRecordPointer and returns the
    ''' pointer just past that block. Column 0 of each row is the field id, column 2 fills the
    ''' visible Columns column, and column 3 goes into the narrow first column. setMarketWatchField
    ''' reads them back in that layout.
    ''' </summary>
    Private Function FillColumns(ByRef pobjListView As ListView, ByVal pintRecordPointer As Short) As Short

        pobjListView.Clear()
        pobjListView.Columns.Add("", 20, System.Windows.Forms.HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, System.Windows.Forms.HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, System.Windows.Forms.HorizontalAlignment.Left)

        pobjListView.CheckBoxes = True
        Dim lintTotalFields As Short
        Dim lintChildCount As Integer
        Dim lintCount As Integer
        Dim lstrMWFieldId As String
        Dim lstrMWLegId As String
        Dim lstrDisplayName As String

        lintTotalFields = CShort(mobjRecordHelper.getField(pintRecordPointer, 2))
        pintRecordPointer += 1
        lintCount = 0
        ' The leg index is the last character of the list name (lvwColumns0, lvwColumns1 and so
        ' on), so it lines up with the "leg|field" keys in mobjSelectedMWFParam.
        Dim lstrLegId As String = pobjListView.Name.Substring(pobjListView.Name.Length - 1)

        For lintChildCount = 0 To lintTotalFields - 1
            lstrMWFieldId = mobjRecordHelper.getField(pintRecordPointer, 0)
            lstrMWLegId = mobjRecordHelper.getField(pintRecordPointer, 2)
            lstrDisplayName = mobjRecordHelper.getField(pintRecordPointer, 3)
            ' In edit mode, fields saved for this leg are inserted at the top in arrival order and
            ' checked; all others are appended unchecked.
            If mlngMarketWatchId > 0 Then
                If (IsNumeric(lstrLegId)) Then

                    If mobjSelectedMWFParam.ContainsKey(lstrLegId & "|" & lstrMWFieldId) Then
                        Dim lobjScreenFieldListView As New ListViewItem
                        lobjScreenFieldListView.Text = lstrDisplayName
                        lobjScreenFieldListView.SubItems.Add(lstrMWLegId)
                        lobjScreenFieldListView.SubItems.Add(lstrMWFieldId)
                        pobjListView.Items.Insert(lintCount, lobjScreenFieldListView)
                        pobjListView.Items(lintCount).Checked = True
                        lintCount += 1
                    Else
                        pobjListView.Items.Add("")
                        pobjListView.Items(pobjListView.Items.Count - 1).Text = lstrDisplayName
                        pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrMWLegId)
                        pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrMWFieldId)

                    End If

                End If
            Else
                ' In add mode, column 4 equal to "1" marks a default field: it starts checked and
                ' is recorded in the dictionary. Because it carries Position "0",
                ' setMarketWatchField treats it as a stored row, and new rows are numbered from 1.
                If mobjRecordHelper.getField(pintRecordPointer, 4) = "1" Then
                    Dim lobjScreenFieldListView As New ListViewItem
                    lobjScreenFieldListView.Text = lstrDisplayName
                    lobjScreenFieldListView.SubItems.Add(lstrMWLegId)
                    lobjScreenFieldListView.SubItems.Add(lstrMWFieldId)

                    pobjListView.Items.Insert(lintCount, lobjScreenFieldListView)
                    pobjListView.Items(lintCount).Checked = True
                    lintCount += 1

                    ' The guard keeps repeated fills, such as after a leg-count change, from
                    ' adding the same key twice, which would throw.
                    If Not mobjSelectedMWFParam.ContainsKey(lstrLegId & "|" & lstrMWFieldId) Then
                        mobjSelectedMWFParam.Add(lstrLegId & "|" & lstrMWFieldId, New MarketWatchFieldParameter(lstrMWFieldId, lstrLegId, lstrMWLegId))
                    End If
                Else
                    '  Fields that are unchecked by default'  
                    pobjListView.Items.Add("")
                    pobjListView.Items(pobjListView.Items.Count - 1).Text = lstrDisplayName
                    pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrMWLegId)
                    pobjListView.Items(pobjListView.Items.Count - 1).SubItems.Add(lstrMWFieldId)
                End If
            End If

            pintRecordPointer += 1

        Next
        ' After the fill, the list is given a ListViewItemComparer built with column index 1 and
        ' sorted, so the final order depends on that comparer rather than on the insertion order
        ' above.
        pobjListView.ListViewItemSorter = New ListViewItemComparer(1)
        pobjListView.Sort()
        lintCount = 0
        Return pintRecordPointer
    End Function

    ''' <summary>
    ''' Local saves do their own validation in SaveDataLocal. Server saves check here for a name, at
    ''' least one leg, a template choice when the template box is ticked, and leg names before
    ''' SaveData runs. Any exception is shown as a message and leaves the form open.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lblnRet As Boolean

        Try
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                lblnRet = SaveDataLocal()
                If lblnRet Then
                    RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                    MyMessage.Show("Market Watch Successfully saved.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                    If mblnAddMode Then
                        If MyMessage.Show("Do you want to open this Market Watch", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                            Dim lobjListMarketWatch As New frmListMarketWatch
                            lobjListMarketWatch.OpenMarketWatch(mobjMarketWatchController.MarketWatch.Id, mobjMarketWatchController.MarketWatch.Name.Trim)
                            lobjListMarketWatch = Nothing
                        End If

                        ' Refreshing the market-watch combos of other open forms is best effort;
                        ' errors are ignored, so the form still closes after a successful save.
                        Try
                            Dim lobjfrmMarketWatchParams As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                            Dim lobjfrmMultipleMWs As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))
                            If lobjfrmMarketWatchParams IsNot Nothing Then
                                lobjfrmMarketWatchParams.FillMarketWatchCombo()
                            End If
                            If lobjfrmMultipleMWs IsNot Nothing Then
                                lobjfrmMultipleMWs.FillMarketWatchCombo()
                            End If
                            lobjfrmMultipleMWs = Nothing
                            lobjfrmMarketWatchParams = Nothing
                        Catch ex As Exception

                        End Try

                    End If
                    Me.Close()
                End If
            Else
                If txtMWName.Text.Trim.Length = 0 Then
                    MyMessage.Show("Please enter a valid Market Watch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    ' Non-numeric text makes CInt throw; the outer Catch shows that message
                    ' instead.
                    If CInt(txtNoOfLegs.Text.Trim) < 1 Then
                        MyMessage.Show("Please enter a valid Leg, It should be more then 0", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    ElseIf chkreferancemw.Visible AndAlso chkreferancemw.Checked AndAlso cmbMarketWatch.SelectedIndex < 0 Then
                        MyMessage.Show("Please Select a Existing Marketwatch for use as aTemplate", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        cmbMarketWatch.Focus()
                    Else
                        ' getLegInfo returns "ERROR" when any leg of a multi-leg watch has an
                        ' empty name.
                        Dim lstrLegInfo As String = getLegInfo()
                        If lstrLegInfo.Trim.ToUpper = "ERROR".Trim Then
                            Call MyMessage.Show("Please specify the names for each leg.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                            Exit Sub
                        End If

                        If lstrLegInfo.Trim.ToUpper = "CONSTRAINT".Trim Then
                            Call MyMessage.Show("Please select a Exchange.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                            Exit Sub
                        End If
                        ' The first save of a new watch builds the header from name, legs and user
                        ' id; in edit mode the loaded header is kept and only its name and leg
                        ' count are overwritten.
                        If mobjMarketWatchParameter Is Nothing Then
                            mobjMarketWatchParameter = New MarketWatchParameter(txtMWName.Text.Trim,
                                                                                txtNoOfLegs.Text.Trim,
                                                                                gobjUtilityLoginDetails.UserId)
                        Else
                            mobjMarketWatchParameter.lstrMWName = txtMWName.Text.Trim
                            mobjMarketWatchParameter.lstrMWNoOfLegs = txtNoOfLegs.Text.Trim
                        End If

                        ' FIELD4 carries the per-leg name^exchange^market string that
                        ' CreateListViews splits again when the watch is edited.
                        mobjMarketWatchParameter.lstrMWFIELD4 = lstrLegInfo

                        lblnRet = SaveData()
                        If lblnRet Then

                            Try
                                Dim lobjfrmMarketWatchParams As frmMasters = GetHandleFormAlreadyOpen(GetType(frmMasters))
                                Dim lobjfrmMultipleMWs As frmMultipleMW = GetHandleFormAlreadyOpen(GetType(frmMultipleMW))
                                If lobjfrmMarketWatchParams IsNot Nothing Then
                                    lobjfrmMarketWatchParams.FillMarketWatchCombo()
                                End If
                                If lobjfrmMultipleMWs IsNot Nothing Then
                                    lobjfrmMultipleMWs.FillMarketWatchCombo()
                                End If
                                lobjfrmMultipleMWs = Nothing
                                lobjfrmMarketWatchParams = Nothing
                            Catch ex As Exception

                            End Try

                            ' By now SaveData has stored the new id of an added watch in
                            ' mlngMarketWatchId, so listeners and OpenMarketWatch receive the real
                            ' id.
                            RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                            If mblnAddMode Then


                                If MyMessage.Show("Do you want to open this Market Watch", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                                    Dim lobjListMarketWatch As New frmListMarketWatch
                                    lobjListMarketWatch.OpenMarketWatch(mlngMarketWatchId, mobjMarketWatchParameter.lstrMWName)
                                    lobjListMarketWatch = Nothing
                                End If

                            End If
                            Me.Close()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Names are paired with SetMW_ParameterValues by position, so both must add the same entries
    ''' in the same order. The extra Id and sort entries are added only when editing.
    ''' </summary>
    Private Sub SetMW_ParameterName(ByRef pstrArrMWParameterNames As ArrayList)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_UsId)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Name)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SegmentId)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Format)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_NoOfLegs)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Type)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Admin)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field1)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field2)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field3)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Field4)
        pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_RowState)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_Id)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortType)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortOrder)
            pstrArrMWParameterNames.Add(Constants.MarketWatchBean.f_SortFrequency)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors SetMW_ParameterName entry by entry, using the same mlngMarketWatchId test, so each
    ''' value lines up with its name.
    ''' </summary>
    Private Sub SetMW_ParameterValues(ByRef pstrArrMWParameterValues As ArrayList)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWUSID)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWName)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSegmentId)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFormat)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWNoOfLegs)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWType)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWAdmin)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD1)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD2)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD3)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWFIELD4)
        pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWROWSTATE)
        If mlngMarketWatchId > 0 Then
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWID)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortType)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortOrder)
            pstrArrMWParameterValues.Add(mobjMarketWatchParameter.lstrMWSortFrequency)
        End If

    End Sub

    ''' <summary>
    ''' Each field row gets its own indexed names: row 0 gets names ending in "0", row 1 names
    ''' ending in "1", and so on. A row has 9 names on add and 12 on edit, so 3 rows in edit mode
    ''' give 36 names.
    ''' </summary>
    Private Sub SetMWField_ParameterNames(ByRef pstrArrMWFieldParameterNames As ArrayList, ByVal pintNoOfTimes As Short)
        Dim lshortLoop As Short
        For lshortLoop = 0 To pintNoOfTimes - 1
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_FieldId & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_LegId & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_FMId & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Position & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field1 & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field2 & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field3 & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Field4 & lshortLoop.ToString)
            pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_RowState & lshortLoop.ToString)
            If mlngMarketWatchId > 0 Then
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_SortOrder & lshortLoop.ToString)
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_SortSequence & lshortLoop.ToString)
                pstrArrMWFieldParameterNames.Add(Constants.MarketWatchFieldBean.f_Id & lshortLoop.ToString)
            End If


        Next


    End Sub

    ''' <summary>
    ''' Adds values in the same per-row order as SetMWField_ParameterNames, with the same edit-only
    ''' tail of sort order, sort sequence and ID.
    ''' </summary>
    Private Sub SetMWField_ParameterValues(ByRef pstrArrMWFieldParameterValues As ArrayList, ByRef pobjMarketWatchFieldParameter() As MarketWatchFieldParameter)
        Dim lshortLoop As Short
        For lshortLoop = 0 To pobjMarketWatchFieldParameter.Length - 1
            If pobjMarketWatchFieldParameter(lshortLoop) IsNot Nothing Then
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FieldId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).LegId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FMId)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).Position)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FIELD1)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FIELD2)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FIELD3)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).FIELD4)
                pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).ROWSTATE)

                If mlngMarketWatchId > 0 Then
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).SortOrder)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).SortSequence)
                    pstrArrMWFieldParameterValues.Add(pobjMarketWatchFieldParameter(lshortLoop).ID)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the field rows to send: formulas first, then each leg in order. Rows already saved,
    ''' found in the two dictionaries, keep their stored values, including ID and Position. New rows
    ''' are numbered after them. At least one checked item must already be in a dictionary; with
    ''' none, Max below throws.
    ''' </summary>
    Private Function setMarketWatchField() As MarketWatchFieldParameter()
        Dim lintCount As Integer
        Dim lobjActiveMarketWatchFields As New Generic.List(Of MarketWatchFieldParameter)
        Dim lobjInActiveMarketWatchFields As New Generic.List(Of MarketWatchFieldParameter)
        Dim lstrLegId As String
        Dim lstrDisplayName As String
        Dim lintNumberOfItems As Integer
        Dim lshortLoop As Short
        Dim lintInnerCount As Integer
        Dim lobjListView As ListView
        Dim lshortControlInnerLoop As Short

        ' Formula rows come first; an unsaved formula is created with a Nothing leg so its id is
        ' stored as FMId.
        For lintCount = 0 To lvwFormulaColumns.Items.Count - 1
            If lvwFormulaColumns.Items(lintCount).Checked Then
                lstrLegId = lvwFormulaColumns.Items(lintCount).SubItems(2).Text
                lstrDisplayName = lvwFormulaColumns.Items(lintCount).SubItems(1).Text
                lintNumberOfItems = lvwFormulaColumns.Items(lintCount).SubItems(0).Text

                If Not mobjSelectedMWFFormulaParam.ContainsKey(CInt(lstrLegId)) Then

                    lobjActiveMarketWatchFields.Add(New MarketWatchFieldParameter(lstrLegId, Nothing, lstrDisplayName))

                Else
                    lobjInActiveMarketWatchFields.Add(mobjSelectedMWFFormulaParam.Item(CInt(lstrLegId)))
                End If
            End If

        Next

        ' Leg rows are keyed by loop index and field id, the same key form FillColumns and
        ' Save_PreEdit_MWF_Parms use, so a saved field is recognised on any leg.
        For lshortLoop = 0 To mListviewList.Count - 1
            lobjListView = mListviewList(lshortLoop)
            For lintInnerCount = 0 To lobjListView.Items.Count - 1
                If lobjListView.Items(lintInnerCount).Checked Then
                    lstrLegId = lobjListView.Items(lintInnerCount).SubItems(2).Text
                    lstrDisplayName = lobjListView.Items(lintInnerCount).SubItems(1).Text
                    If Not mobjSelectedMWFParam.ContainsKey(lshortLoop.ToString & "|" & lstrLegId) Then
                        lobjActiveMarketWatchFields.Add(New MarketWatchFieldParameter(lstrLegId, lshortLoop, lstrDisplayName))
                    Else
                        lobjInActiveMarketWatchFields.Add(mobjSelectedMWFParam.Item(lshortLoop.ToString & "|" & lstrLegId))
                    End If
                End If
            Next

        Next
        ' Reversing puts the last collected stored row first in what is sent.
        lobjInActiveMarketWatchFields.Reverse()
        ' The highest Position among the saved rows is the base for new rows. Example: a base of 4
        ' and two new fields gives them positions 5 and 6. Position is a String and is converted
        ' to and from Integer here.
        Dim lintPosition As Integer = lobjInActiveMarketWatchFields.Max(Function(pobjField) CInt(pobjField.Position))
        Dim lshortControlCount As Short = lobjActiveMarketWatchFields.Count
        For lshortControlInnerLoop = 0 To lshortControlCount - 1
            lobjActiveMarketWatchFields(lshortControlInnerLoop).Position = lintPosition + lshortControlInnerLoop + 1
        Next

        ' Stored rows precede the new rows in the returned array.
        lobjInActiveMarketWatchFields.AddRange(lobjActiveMarketWatchFields)

        For lshortControlInnerLoop = 0 To lobjInActiveMarketWatchFields.Count - 1
            lobjInActiveMarketWatchFields(lshortControlInnerLoop).Position = lobjInActiveMarketWatchFields(lshortControlInnerLoop).Position
        Next

        Return lobjInActiveMarketWatchFields.ToArray
    End Function

    ''' <summary>
    ''' Builds "name^exchangeId^marketId" for each leg in index order, joined by commas; for
    ''' example, two legs give "A^e1^m1,B^e2^m2". An empty name is accepted only when there is
    ''' exactly one leg, and a name typed as NULL in any case is sent empty.
    ''' </summary>
    Private Function getLegInfo() As String
        Dim lstrTemp As String = Nothing
        Dim lintInnerCount As Short
        Dim lstrLegName As String = ""
        Dim lstrExchangeCode As String = ""
        Dim lstrMarketCode As String = ""

        For lintInnerCount = 0 To mListviewList.Count - 1
            ' lstrTemp starts as Nothing, which VB concatenation treats as an empty string, so the
            ' first leg has no leading comma.
            If Not lintInnerCount = 0 Then lstrTemp += ","
            lstrLegName = CType(mTxtNameList(lintInnerCount), TextBox).Text
            lstrExchangeCode = gobjUtilityEMS.GetExchangeId(mCboExchangeList(lintInnerCount))
            lstrMarketCode = gobjUtilityEMS.GetMarketId(mCboMarketList(lintInnerCount))

            If lstrLegName = "" Then
                If mTxtNameList.Count <> 1 Then
                    Return "ERROR"
                End If

            Else
                If lstrLegName.Trim.ToUpper = "NULL" Then
                    lstrLegName = ""
                End If

            End If

            lstrTemp += lstrLegName
            lstrTemp += "^" & lstrExchangeCode
            lstrTemp += "^" & lstrMarketCode

        Next
        Return lstrTemp

    End Function

    ''' <summary>
    ''' Counts checked items over all legs plus checked formulas; the total is sent as the number of
    ''' field rows. A leg with nothing checked stops the save, and its number in the message is
    ''' zero-based.
    ''' </summary>
    Private Function getNoOfFildsToSend() As Short
        Dim lobjListView As ListView
        Dim lshortTotal As Short
        For lshortLoop As Short = 0 To mListviewList.Count - 1
            lobjListView = mListviewList(lshortLoop)
            If lobjListView.CheckedItems.Count = 0 Then
                Throw New Exception("Please select fields in leg number " & lshortLoop)
            End If
            lshortTotal += lobjListView.CheckedItems.Count

        Next
        lshortTotal += lvwFormulaColumns.CheckedItems.Count

        Return lshortTotal
    End Function


    ''' <summary>
    ''' larrMWParam collects parameter names and larrMWFParam the matching values, in this order:
    ''' header, field count, indexed field rows, two empty pairs and, for a template-based add, the
    ''' template id with two more empty pairs. A reply whose record 0 column 0 is 0 means success,
    ''' and record 1 carries the id in column 0 and the name in column 2.
    ''' </summary>
    Function SaveData() As Boolean
        Dim larrMWParam As New ArrayList
        Dim larrMWFParam As New ArrayList
        Dim lstrMWParams() As String
        Dim lstrMWFParams() As String
        Dim lshortNoOfFields As Short
        Dim lstrData As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lobjMarketWatchBean As LDB.LocalMarketWatch.MarketWatch
        Dim lblnFound As Boolean
        Dim lobjLocalMarketWatchBean As LDB.LocalMarketWatch.MarketWatch
        Dim lstrURL As String


        SetMW_ParameterName(larrMWParam)
        SetMW_ParameterValues(larrMWFParam)
        ' The count is taken before any request, so a leg with no checked field throws here and
        ' nothing is sent.
        lshortNoOfFields = getNoOfFildsToSend()

        larrMWParam.Add(Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS)
        larrMWFParam.Add(lshortNoOfFields.ToString)

        Dim lobjMarketWatchField() As MarketWatchFieldParameter = setMarketWatchField()

        SetMWField_ParameterNames(larrMWParam, lobjMarketWatchField.Length)
        SetMWField_ParameterValues(larrMWFParam, lobjMarketWatchField)

        larrMWParam.Add("")
        larrMWFParam.Add("")

        larrMWParam.Add("")
        larrMWFParam.Add("")

        If mlngMarketWatchId > 0 Then
            lstrURL = Constants.MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH
        Else
            ' The template id is sent only on add and only while the template checkbox is visible
            ' and checked, which happens on a single-leg watch.
            If chkreferancemw.Visible AndAlso chkreferancemw.Checked Then
                larrMWParam.Add("ExistingFormattedMwId")
                larrMWFParam.Add(CType(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId.ToString)
                larrMWParam.Add("")
                larrMWFParam.Add("")
                larrMWParam.Add("")
                larrMWFParam.Add("")
            End If
            lstrURL = Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH
            ' mblnAddMode is set before the request, so it is True even when the server rejects
            ' the save.
            mblnAddMode = True
        End If

        lstrMWParams = CType(larrMWParam.ToArray(GetType(String)), String())
        lstrMWFParams = CType(larrMWFParam.ToArray(GetType(String)), String())
        lstrData = GetDataFromServer(lstrURL, lstrMWParams, lstrMWFParams)
        ' The save reply replaces the record set that was loaded earlier.
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)

        If (CDbl(lobjRecordHelper.getField(0, 0)) = 0) Then

            lblnFound = False
            For Each lobjMarketWatchBean In gobjMarketWatchColl
                If lobjMarketWatchBean.Id = CDbl(lobjRecordHelper.getField(1, 0)) Then
                    lblnFound = True
                    lobjMarketWatchBean.Name = lobjRecordHelper.getField(1, 2)
                    Exit For
                End If
            Next

            ' Only an id not yet in the global collection is stored in mlngMarketWatchId and
            ' raises the count; a known id only gets its name refreshed.
            If Not lblnFound Then
                lobjLocalMarketWatchBean = New LDB.LocalMarketWatch.MarketWatch
                lobjLocalMarketWatchBean.Id = CInt(lobjRecordHelper.getField(1, 0))
                lobjLocalMarketWatchBean.Name = lobjRecordHelper.getField(1, 2)
                lobjLocalMarketWatchBean.Type = 1
                gobjMarketWatchColl.Add(lobjLocalMarketWatchBean)
                mlngMarketWatchId = CLng(lobjRecordHelper.getField(1, 0))
                gintNumberOfMarketWatch += 1
            End If
            MyMessage.Show("Market watch is successfully saved", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return True
        Else

            MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Matches the leg controls to txtNoOfLegs. An unchanged count returns 0 without reading
    ''' records. A lower count removes every control whose last name character is a digit at or
    ''' above the new count. A higher count appends controls for the missing legs to the right and
    ''' returns the pointer past the leg field block.
    ''' </summary>
    Function CreateListViews(ByVal pintRecordPointer As Short) As Short
        Dim lshortTotalLegs As Short
        Dim lstrNumericControlSuffix As String
        Dim lobjTemp As Object
        Dim llistControlTobeRemoved As ArrayList
        Dim lshorLoopCounter As Short
        Dim lobjListView As ListView
        Dim lshortLeft As Short
        Dim lshortReturnPointer As Short

        Dim larrMFFields As String()
        Dim larrExchangeInfo As String()

        Dim lintCOuntLoop As Integer

        Dim lobjCboExchange As cmpCombobox = Nothing
        Dim lobjCboMarket As cmpCombobox = Nothing
        Dim lobjchkMarkUnMark As cmpCheckbox = Nothing

        Dim lobjlblMarket As cmpLabel = Nothing
        Dim lobjlblExchange As cmpLabel = Nothing
        Dim lobjlblName As cmpLabel = Nothing

        Dim lobjltxtName As cmpTextbox = Nothing

        Try
            'variable initiation

            lshortTotalLegs = CInt(txtNoOfLegs.Text)

            If mListviewList.Count = lshortTotalLegs Then

                Return 0

            ElseIf mListviewList.Count > lshortTotalLegs Then
                'Remove Extra Legs
                llistControlTobeRemoved = New ArrayList

                For Each llobjControl As Control In Me.plnListView.Controls

                    If Not llobjControl Is Nothing Then
                        Select Case llobjControl.GetType
                            Case GetType(cmpCheckbox),
                                GetType(cmpTextbox),
                                GetType(cmpCombobox),
                                GetType(cmpLabel),
                                GetType(ListView)
                                ' Only the last character is taken, so "lvwColumns2" gives "2".
                                lstrNumericControlSuffix = llobjControl.Name.ToString.Trim.Substring(llobjControl.Name.ToString.Length - 1)  ' Assuming only left control will not have suffix
                                If (IsNumeric(lstrNumericControlSuffix)) Then

                                    ' Going from 3 legs to 2 removes every control ending in "2".
                                    ' The combos and text boxes of legs 0 and 1 are cleared and
                                    ' enabled again.
                                    If CInt(lstrNumericControlSuffix) >= lshortTotalLegs Then
                                        llistControlTobeRemoved.Add(llobjControl)

                                    ElseIf llobjControl.GetType Is GetType(cmpCombobox) OrElse llobjControl.GetType Is GetType(cmpTextbox) Then

                                        llobjControl.Text = ""
                                        llobjControl.Enabled = True


                                    End If

                                End If
                            Case Else
                                ' This else is to catch all other controls if any
                        End Select

                    End If

                Next
                ' Removal happens after the loop, because removing controls while enumerating
                ' plnListView.Controls would change the collection being walked.
                For lshorLoopCounter = 0 To llistControlTobeRemoved.Count - 1
                    lobjTemp = llistControlTobeRemoved(lshorLoopCounter)
                    If lobjTemp.GetType Is GetType(ListView) Then
                        mListviewList.Remove(lobjTemp)

                    Else

                        If lobjTemp.GetType Is GetType(cmpCombobox) Then
                            Try
                                mCboExchangeList.Remove(lobjTemp)
                            Catch
                            End Try
                            Try
                                mCboMarketList.Remove(lobjTemp)
                            Catch
                            End Try

                        ElseIf lobjTemp.GetType Is GetType(cmpTextbox) Then
                            mTxtNameList.Remove(lobjTemp)
                        End If
                    End If
                    Me.plnListView.Controls.Remove(lobjTemp)
                Next
            Else
                ' Add More Legs
                'Find out Left most Edge of current controls
                If mListviewList.Count = 0 Then

                    ' The first leg is positioned from pnlFormula's left edge; later legs start at
                    ' the right edge of the last list.
                    lshortLeft = Me.pnlFormula.Left

                Else
                    lobjListView = mListviewList(mListviewList.Count - 1)
                    lshortLeft = lobjListView.Left + lobjListView.Width

                End If


            End If

            If mListviewList.Count < lshortTotalLegs Then

                'Load Fields
                larrMFFields = Nothing
                ' In edit mode the saved FIELD4 is split by commas, so leg i is prefilled from
                ' entry i when that entry exists.
                If mobjMarketWatchParameter IsNot Nothing Then
                    larrMFFields = mobjMarketWatchParameter.lstrMWFIELD4.Split(CChar(","))
                End If

                'Load Exchange and market info
                larrExchangeInfo = Nothing


                'Add more controls based on Leg no's
                For lintCOuntLoop = mListviewList.Count To lshortTotalLegs - 1

                    If larrMFFields IsNot Nothing AndAlso larrMFFields.Length - 1 >= lintCOuntLoop Then
                        larrExchangeInfo = larrMFFields(lintCOuntLoop).Split(CChar("^"))
                    End If

                    lobjListView = New ListView

                    lobjchkMarkUnMark = New cmpCheckbox
                    lobjlblName = New cmpLabel
                    lobjlblExchange = New cmpLabel
                    lobjlblMarket = New cmpLabel
                    lobjltxtName = New cmpTextbox
                    lobjCboMarket = New cmpCombobox
                    lobjCboExchange = New cmpCombobox

                    ''lobjListView Properties ''

                    lobjListView.Anchor = lvwFormulaColumns.Anchor
                    lobjListView.CheckBoxes = lvwFormulaColumns.CheckBoxes
                    lobjListView.FullRowSelect = lvwFormulaColumns.FullRowSelect
                    lobjListView.HeaderStyle = lvwFormulaColumns.HeaderStyle
                    lobjListView.HideSelection = lvwFormulaColumns.HideSelection
                    lobjListView.MultiSelect = lvwFormulaColumns.MultiSelect
                    ' Every per-leg control name ends with the leg index. FillColumns,
                    ' chkMarkUnmarkAll_CheckedChanged, GetListViewControl,
                    ' EnableDisableFirstLegExchangeMaster and chkArbitrageMW_CheckedChanged find
                    ' controls by these names.
                    lobjListView.Name = "lvwColumns" & lintCOuntLoop.ToString
                    lobjListView.Size = lvwFormulaColumns.Size
                    lobjListView.View = lvwFormulaColumns.View
                    ' Size and settings are copied from the formula list, then the list is moved 4
                    ' pixels higher and 8 pixels to the right of the previous leg.
                    lobjListView.Location = lvwFormulaColumns.Location

                    lobjListView.Top = lvwFormulaColumns.Top - 4

                    lobjListView.Left = lshortLeft + 8


                    With lobjchkMarkUnMark
                        ' New mark-all boxes start Indeterminate, which
                        ' chkMarkUnmarkAll_CheckedChanged treats as unchecked.
                        .CheckState = CheckState.Indeterminate
                        .Name = chkMarkUnmarkAll.Name & lintCOuntLoop.ToString
                        .Text = chkMarkUnmarkAll.Text
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Top = chkMarkUnmarkAll.Top - 4
                        .Left = lobjListView.Left


                    End With
                    With lobjlblName
                        .Name = "lblName" & lintCOuntLoop.ToString
                        .Text = "LegName"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lobjchkMarkUnMark.Left + lobjchkMarkUnMark.Width
                        .Top = lobjchkMarkUnMark.Top + 2
                    End With

                    With lobjltxtName
                        .Name = "ltxtName" & lintCOuntLoop.ToString
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = (lobjListView.Left + lobjListView.Width) - .Width
                        .Top = lobjchkMarkUnMark.Top
                        If larrMFFields IsNot Nothing AndAlso larrMFFields.Length - 1 >= lintCOuntLoop Then

                            ' A stored name of NULL is shown as an empty box, matching how
                            ' getLegInfo sends an empty name typed as NULL.
                            If larrExchangeInfo(0).Trim.ToUpper = "NULL" Then
                                .Text = ""
                            Else

                                .Text = larrExchangeInfo(0)
                            End If
                        End If

                    End With

                    With lobjCboMarket
                        .Name = "cboMarket" & lintCOuntLoop.ToString
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = (lobjListView.Left + lobjListView.Width) - .Width
                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height
                        ' In edit mode each leg's exchange and market are locked.
                        If mlngMarketWatchId > 0 Then
                            .Enabled = False
                        End If
                        gobjUtilityEMS.FillMarketCombo(lobjCboMarket, True)

                        ' The length checks skip prefilling when an entry has fewer than three
                        ' ^-separated parts, for example an entry holding only a name.
                        If larrMFFields IsNot Nothing AndAlso larrMFFields.Length - 1 >= lintCOuntLoop AndAlso larrExchangeInfo.Length > 2 Then

                            .Text = gobjUtilityEMS.GetMarketString(larrExchangeInfo(2))
                        End If

                    End With

                    With lobjCboExchange

                        .Name = "cboExchange" & lintCOuntLoop.ToString

                        .Size = chkMarkUnmarkAll.Size

                        .Location = chkMarkUnmarkAll.Location
                        .Left = lobjListView.Left

                        .Top = chkMarkUnmarkAll.Top - chkMarkUnmarkAll.Height

                        If mlngMarketWatchId > 0 Then
                            .Enabled = False
                        End If

                        gobjUtilityEMS.FillExchangeCombo(lobjCboExchange, True)

                        If larrMFFields IsNot Nothing AndAlso larrMFFields.Length - 1 >= lintCOuntLoop AndAlso larrExchangeInfo.Length > 1 Then

                            .Text = gobjUtilityEMS.GetExchangeString(larrExchangeInfo(1))

                        End If
                    End With

                    With lobjlblExchange
                        .Name = "lblExchange" & lintCOuntLoop.ToString
                        .Text = "Exchange"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = lobjListView.Left
                        .Top = -3
                    End With
                    With lobjlblMarket
                        .Name = "lblMarket" & lintCOuntLoop.ToString
                        .Text = "Market"
                        .AutoSize = True
                        .Size = chkMarkUnmarkAll.Size
                        .Location = chkMarkUnmarkAll.Location
                        .Left = (lobjListView.Left + lobjListView.Width) - .Width
                        .Top = -3
                    End With

                    ' Advancing lshortLeft places the next leg to the right of this one.
                    lshortLeft = lobjListView.Left + lobjListView.Width

                    'add combo ,textbox , listview , checkbox control to plnListView(ParentControl to which these controls are added)
                    Me.plnListView.Controls.Add(lobjlblExchange)
                    Me.plnListView.Controls.Add(lobjlblMarket)
                    Me.plnListView.Controls.Add(lobjCboExchange)
                    Me.plnListView.Controls.Add(lobjCboMarket)
                    Me.plnListView.Controls.Add(lobjlblName)
                    Me.plnListView.Controls.Add(lobjltxtName)
                    Me.plnListView.Controls.Add(lobjchkMarkUnMark)
                    Me.plnListView.Controls.Add(lobjListView)
                    ' Fill columns 
                    lshortReturnPointer = FillColumns(lobjListView, pintRecordPointer)
                    'Add Handler to listview checked changed event
                    AddHandler lobjchkMarkUnMark.CheckedChanged, AddressOf chkMarkUnmarkAll_CheckedChanged
                    'Add handler to listview_itemChecked Event
                    AddHandler lobjListView.ItemCheck, AddressOf lvwColumns_ItemCheck

                    Me.plnListView.Refresh()
                    ' Adding to the four lists in the same step keeps them aligned by leg index.
                    mListviewList.Add(lobjListView)
                    mCboExchangeList.Add(lobjCboExchange)
                    mCboMarketList.Add(lobjCboMarket)
                    mTxtNameList.Add(lobjltxtName)

                Next

            End If

            ' Stays 0 when no leg was added, because only FillColumns sets it.
            Return lshortReturnPointer

        Catch ex As Exception
            ' The error is shown here, and Exit Function returns 0 to the caller.
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            Exit Function
        End Try

    End Function

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        HandleUpDownArrow(btnUp, e)
    End Sub
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        HandleUpDownArrow(btnDown, e)
    End Sub

    ''' <summary>
    ''' The first digit in the button name picks a leg list; btnUp and btnDown have no digit, so
    ''' they move items in the formula list. The direction test matches any single character of "UP"
    ''' or "DOWN". "BTNUP" finds U at index 3 and moves up; "BTNDOWN" has neither U nor P, finds N
    ''' at index 2 and moves down.
    ''' </summary>
    Private Sub HandleUpDownArrow(ByVal sender As Object, ByVal e As System.EventArgs)
        'check and get the suffix of the button
        'accordingly shift item in corres listview
        Dim lobjListView As ListView
        Dim lstrSuffix As String
        Dim charArr() As Char = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim lstrBtnName As String = CType(sender, Button).Name.Trim.ToUpper
        Dim lintDigit As Integer = lstrBtnName.IndexOfAny(charArr)
        lstrSuffix = If(lintDigit < 0, "", lstrBtnName.Substring(lintDigit, 1))

        If Not IsNumeric(lstrSuffix) Then
            lobjListView = Me.lvwFormulaColumns
        Else
            lobjListView = GetListViewControl(lstrSuffix)
        End If
        If Not lobjListView Is Nothing Then
            If lstrBtnName.IndexOfAny(CType("UP", Char())) > 0 Then
                Me.SwapSelection(lobjListView, True)
            ElseIf lstrBtnName.IndexOfAny(CType("DOWN", Char())) > 0 Then
                Me.SwapSelection(lobjListView, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the first control of exact type ListView whose name contains any character of
    ''' pstrIndex after its first character; for "2" that is "lvwColumns2". It returns Nothing when
    ''' none matches, and the caller then does nothing.
    ''' </summary>
    Private Function GetListViewControl(ByVal pstrIndex As String) As ListView
        Dim lstrControlName As String
        For Each lobjControl As Control In Me.plnListView.Controls
            If lobjControl.GetType.Name.ToUpper = "LISTVIEW" Then

                lstrControlName = CType(lobjControl, ListView).Name
                If lstrControlName.IndexOfAny(CType(pstrIndex, Char())) > 0 Then
                    Return CType(lobjControl, ListView)
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Moves the first selected item one place up or down by removing it and inserting it at its
    ''' old index minus or plus one, then reselects and focuses it. For example, the item at index 3
    ''' moved up goes to index 2. Nothing happens at either end of the list.
    ''' </summary>
    Private Sub SwapSelection(ByRef pobjListView As ListView, ByVal pblnUp As Boolean)

        If Not pobjListView Is Nothing AndAlso pobjListView.SelectedItems.Count > 0 Then
            Dim lobjSelectedItem As ListViewItem = pobjListView.SelectedItems(0)
            Dim intindex As Int32 = lobjSelectedItem.Index
            If pblnUp Then
                '' if selected item is the First Item then Do nothing        

                If intindex > 0 Then
                    pobjListView.Items.Remove(lobjSelectedItem)
                    pobjListView.Items.Insert(intindex - 1, lobjSelectedItem)
                    pobjListView.Items(intindex - 1).Selected = True
                    pobjListView.Items(intindex - 1).Focused = True
                End If

            Else
                If intindex < pobjListView.Items.Count - 1 Then
                    pobjListView.Items.Remove(lobjSelectedItem)
                    pobjListView.Items.Insert(intindex + 1, lobjSelectedItem)
                    pobjListView.Items(intindex + 1).Selected = True
                    pobjListView.Items(intindex + 1).Focused = True
                End If

            End If
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

#Region "Local Functions"
    Private mobjMarketWatchController As LDB.LocalMarketWatch.MarketWatchController
    ''' <summary>
    ''' Creates the controller for the user, local connection and watch id. In edit mode it shows
    ''' the stored name and leg count, builds the legs, applies the stored leg names and locks the
    ''' leg count. A new watch only lists formulas here, and Load then builds the legs through
    ''' txtNoOfLegs_LostFocus.
    ''' </summary>
    Private Sub LoadMarketWatchLocal()

        mobjMarketWatchController = New LDB.LocalMarketWatch.MarketWatchController(gobjUtilityLoginDetails.UserId, gobjSQLLiteUserScreenFieldsCon, mlngMarketWatchId)
        If mlngMarketWatchId > 0 Then
            txtNoOfLegs.Text = mobjMarketWatchController.MarketWatch.NoOfLegs
            txtMWName.Text = mobjMarketWatchController.MarketWatch.Name
            CreateListViewsLocal(mobjMarketWatchController.MarketWatch.NoOfLegs)
            ' SetField4 has to run after CreateListViewsLocal, because it looks up the
            ' MWLegInfoControl controls by name.
            SetField4()
            txtNoOfLegs.Enabled = False
        Else
            FillFormulaColumnsLocal()
        End If
    End Sub

    ''' <summary>
    ''' Shows only fields of this leg whose ExchangeId is 0. Selected fields are inserted at the top
    ''' in order, and the rest are appended. Items are ScreenFieldListView, so ItemCheckLocal can
    ''' reach the underlying field.
    ''' </summary>
    Private Sub FillColumnsLocal(ByRef pobjListView As ListView, ByVal pintLegId As Integer)

        pobjListView.Clear()
        pobjListView.Items.Clear()
        pobjListView.Columns.Add("", 20, System.Windows.Forms.HorizontalAlignment.Right)
        pobjListView.Columns.Add("Columns", pobjListView.Width, System.Windows.Forms.HorizontalAlignment.Left)
        pobjListView.Columns.Add("Id", 10, System.Windows.Forms.HorizontalAlignment.Left)

        pobjListView.CheckBoxes = True

        Dim lintCount As Integer = 0

        For Each lobjMWField As LDB.LocalMarketWatch.MarketWatchField In mobjMarketWatchController.MarketWatchFields
            'For the formula and NO Exchnage
            If lobjMWField.ExchangeId = 0 AndAlso lobjMWField.LegId = pintLegId Then
                If lobjMWField.Selected Then
                    pobjListView.Items.Insert(lintCount, New ScreenFieldListView(lobjMWField, mlngMarketWatchId))
                    lintCount += 1
                Else
                    pobjListView.Items.Add(New ScreenFieldListView(lobjMWField, mlngMarketWatchId))

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the whole panel and rebuilds it. In edit mode the saved-formula dictionary is first
    ''' reloaded from the controller's selected fields with a non-zero FormulaID, so
    ''' FillFormulaColumnsLocal can mark them checked. Then one MarketWatchLegInfo docked to the
    ''' left is added per leg.
    ''' </summary>
    Private Sub CreateListViewsLocal(ByVal pintNumberOfLegs As Integer)
        Dim lintControlLoop As Integer
        Dim lobjMWF As LDB.LocalMarketWatch.MarketWatchField
        Me.plnListView.Controls.Clear()

        If mlngMarketWatchId > 0 Then

            mobjSelectedMWFFormulaParam.Clear()
            For lintControlLoop = 0 To mobjMarketWatchController.MarketWatchSelectedFields.Count - 1
                lobjMWF = mobjMarketWatchController.MarketWatchSelectedFields.Item(lintControlLoop)
                If lobjMWF.FormulaID <> 0 Then
                    mobjSelectedMWFFormulaParam.Add(lobjMWF.FormulaID, New MarketWatchFieldParameter(lobjMWF))
                End If
            Next
        End If

        FillFormulaColumnsLocal()


        Dim lobjMarketWatchLegInfo As MarketWatchLegInfo
        For llnegNumber As Integer = 0 To pintNumberOfLegs - 1
            lobjMarketWatchLegInfo = New MarketWatchLegInfo
            If llnegNumber = 0 AndAlso lobjMarketWatchLegInfo.Visible Then
                lobjMarketWatchLegInfo.Left = lobjMarketWatchLegInfo.Width + 8
            End If
            lobjMarketWatchLegInfo.Name = "MWLegInfoControl" & llnegNumber
            lobjMarketWatchLegInfo.Dock = DockStyle.Left

            gobjUtilityEMS.FillExchangeCombo(lobjMarketWatchLegInfo.cboExchange, True)
            gobjUtilityEMS.FillMarketCombo(lobjMarketWatchLegInfo.cboMarket, True)
            If mlngMarketWatchId > 0 Then
                lobjMarketWatchLegInfo.cboExchange.Enabled = False
                lobjMarketWatchLegInfo.cboMarket.Enabled = False
            End If
            FillColumnsLocal(lobjMarketWatchLegInfo.lvwFields, llnegNumber)
            ' The handler is attached after FillColumnsLocal, so the initial check states are set
            ' without passing through ItemCheckLocal.
            AddHandler lobjMarketWatchLegInfo.lvwFields.ItemCheck, AddressOf ItemCheckLocal
            Me.plnListView.Controls.Add(lobjMarketWatchLegInfo)
        Next

    End Sub

    ''' <summary>
    ''' A field that is not removable cannot be unchecked. The resulting state is then written to
    ''' the field's Selected flag through implicit conversion, so Checked gives True and Unchecked
    ''' gives False. Only a sender whose exact type is ListView is handled.
    ''' </summary>
    Private Sub ItemCheckLocal(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        If sender IsNot Nothing AndAlso sender.GetType Is GetType(ListView) Then
            Dim lobjListViewItem As ListViewItem = CType(sender, ListView).Items(e.Index)
            If Not CType(lobjListViewItem, ScreenFieldListView).MarketWatchField.Removeable Then
                e.NewValue = CheckState.Checked
            End If
            CType(lobjListViewItem, ScreenFieldListView).MarketWatchField.Selected = e.NewValue

        End If

    End Sub

    ''' <summary>
    ''' Needs the controller created by LoadMarketWatchLocal and returns False without it. On add, a
    ''' name already in the global collection (ignoring case) is refused. The leg string comes from
    ''' GetField4, the add is refused past gintMaxNoOfMWsCreatable, and the formula state is reset
    ''' after saving.
    ''' </summary>
    Private Function SaveDataLocal() As Boolean
        Dim lstrField4 As String
        If mobjMarketWatchController IsNot Nothing Then
            If txtMWName.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter a valid Marketwatch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Return False
            Else
                Dim lobjLocalMW As LDB.LocalMarketWatch.MarketWatch
                If mlngMarketWatchId <= 0 Then
                    mblnAddMode = True
                Else
                    mblnAddMode = False
                End If
                'Check if Name already there
                If mlngMarketWatchId <= 0 Then
                    For Each lobjLocalMW In gobjMarketWatchColl
                        If lobjLocalMW.Name.ToUpper = txtMWName.Text.ToUpper Then
                            MyMessage.Show("Name already exists : Please change the Marketwatch Name", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                            Return False
                        End If
                    Next
                End If

                lstrField4 = GetField4()
                If lstrField4.Trim.ToUpper = "ERROR".Trim Then
                    Call MyMessage.Show("Please Specify the Name Of Each Leg.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    ' Exit Function returns the default False, so cmdSave_Click keeps the form
                    ' open.
                    Exit Function
                End If

                If lstrField4.Trim.ToUpper = "CONSTRAINT".Trim Then
                    Call MyMessage.Show("Please Select A Exchange.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Exit Function
                End If

                If mlngMarketWatchId <= 0 Then
                    If gintNumberOfMarketWatch <= gintMaxNoOfMWsCreatable Then
                        mobjMarketWatchController.MarketWatch.Id = 0
                        mobjMarketWatchController.MarketWatch.Name = txtMWName.Text.Trim
                        mobjMarketWatchController.MarketWatch.NoOfLegs = txtNoOfLegs.Text
                        mobjMarketWatchController.MarketWatch.Type = 1
                        mobjMarketWatchController.MarketWatch.UserId = gobjUtilityLoginDetails.UserId
                        mobjMarketWatchController.MarketWatch.Field4 = lstrField4
                        mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection

                        ' The watch joins the global collection and the count rises only when
                        ' AddMarketWatch reports success.
                        If mobjMarketWatchController.AddMarketWatch Then
                            gobjMarketWatchColl.Add(mobjMarketWatchController.MarketWatch)
                            gintNumberOfMarketWatch += 1
                        End If
                    Else
                        MyMessage.Show("Number of Market Watches exceed the Max Limit of " & gintMaxNoOfMWsCreatable, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        Return False
                    End If

                Else
                    Dim lobjMW As New LDB.LocalMarketWatch.MarketWatch
                    mobjMarketWatchController.MarketWatch.Name = txtMWName.Text.Trim
                    mobjMarketWatchController.MarketWatch.Field4 = lstrField4
                    mobjMarketWatchController.MarketWatchSelectedFormulas = mobjFormulaCollection
                    mobjMarketWatchController.EditMarketWatch()
                    ' On edit the event is raised only when SaveMarketWatchTokens succeeds and the
                    ' id is found in the global collection; cmdSave_Click then raises it once
                    ' more.
                    If mobjMarketWatchController.SaveMarketWatchTokens Then
                        For Each lobjMW In gobjMarketWatchColl
                            If lobjMW.Id = mlngMarketWatchId Then
                                RaiseEvent MarketWatchUpdated(mlngMarketWatchId)
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' Resetting the counter makes the next FormulaItemChecked start a fresh
                ' collection.
                mintNoOfTimesMWCreated = 0
                If mobjFormulaCollection IsNot Nothing Then
                    mobjFormulaCollection.Clear()
                End If
                If mobjSelectedMWFFormulaParam IsNot Nothing Then
                    mobjSelectedMWFFormulaParam.Clear()
                End If
                Return True
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the same name^exchangeId^marketId string as getLegInfo, but walks the panel's
    ''' MarketWatchLegInfo controls in Controls order. An empty name returns "ERROR" only when more
    ''' than one leg control exists. With no leg controls the result stays Nothing.
    ''' </summary>
    Private Function GetField4() As String

        ' Name, exchange Pair id, Market pair id 

        ' this pair will be for each leg seperated by comma
        '  ie: name^exchangeid^marketid,
        Dim lstrReturn As String = Nothing
        Dim lstrName As String = ""
        Dim lstrExchange As String = ""
        Dim lstrMarket As String = ""

        Dim lctrlControl As Control
        Dim lintTotalLegs As Integer
        'Get The Name Exchangepair and market pair 

        For lintCount As Short = 0 To Me.plnListView.Controls.Count - 1
            lctrlControl = Me.plnListView.Controls(lintCount)
            If lctrlControl.GetType Is GetType(MarketWatchLegInfo) Then
                If lstrReturn IsNot Nothing Then
                    lstrReturn += ","
                End If

                lstrName = CType(CType(lctrlControl, MarketWatchLegInfo).txtName, TextBox).Text.Trim
                lstrExchange = gobjUtilityEMS.GetExchangeId(CType(CType(lctrlControl, MarketWatchLegInfo).cboExchange, ComboBox).Text)
                lstrMarket = gobjUtilityEMS.GetMarketId(CType(CType(lctrlControl, MarketWatchLegInfo).cboMarket, ComboBox).Text)

                If lstrName = "" Then
                    For Each lobjControl As Control In Me.plnListView.Controls
                        If lobjControl.GetType Is GetType(MarketWatchLegInfo) Then
                            lintTotalLegs += 1
                        End If
                    Next
                    If lintTotalLegs > 1 Then
                        Return "ERROR"
                    End If
                End If

                lstrReturn += lstrName
                lstrReturn += "^"
                lstrReturn += lstrExchange
                lstrReturn += "^"
                lstrReturn += lstrMarket

            End If

        Next

        Return lstrReturn

    End Function

    ''' <summary>
    ''' Splits the stored Field4 into one Field4 object per comma-separated leg. Exchange and market
    ''' ids are taken through implicit conversion only when not blank. Only the name is written
    ''' back, into the text box of MWLegInfoControl with the same index.
    ''' </summary>
    Private Sub SetField4()
        Dim lintCount As Integer
        Dim larrArrayLegInfo As New ArrayList
        lintCount = 0
        Dim lstrF4 As String = mobjMarketWatchController.MarketWatch.Field4

        If lstrF4 IsNot Nothing AndAlso lstrF4.Trim.Length > 0 Then

            Dim larrFieldsinLeg As String()
            Dim larrLegInfo As String() = lstrF4.Split(CChar(","))
            Dim lobjField4 As Field4

            If larrLegInfo IsNot Nothing AndAlso larrLegInfo.Length > 0 Then
                For lintCount = 0 To larrLegInfo.Length - 1
                    larrFieldsinLeg = larrLegInfo(lintCount).Split(CChar("^"))
                    If larrFieldsinLeg IsNot Nothing AndAlso larrFieldsinLeg.Length > 0 Then
                        If larrFieldsinLeg.Length > 0 Then
                            lobjField4 = New Field4
                            For lintInnerCount As Integer = 0 To larrFieldsinLeg.Length - 1
                                If lintInnerCount = 0 Then
                                    lobjField4.Name = larrFieldsinLeg(lintInnerCount)
                                ElseIf lintInnerCount = 2 Then
                                    If larrFieldsinLeg(lintInnerCount).Trim.Length > 0 Then
                                        lobjField4.MarketId = larrFieldsinLeg(lintInnerCount)
                                    End If

                                ElseIf lintInnerCount = 1 Then
                                    If larrFieldsinLeg(lintInnerCount).Trim.Length > 0 Then
                                        lobjField4.ExchangeId = larrFieldsinLeg(lintInnerCount)
                                    End If
                                End If
                            Next
                            larrArrayLegInfo.Add(lobjField4)
                            Try
                                ' Controls with a key that matches no control returns Nothing, so
                                ' the cast throws and is logged. That happens, for example, when
                                ' Field4 holds three legs but only two leg controls exist.
                                CType(CType(Me.plnListView.Controls("MWLegInfoControl" & lintCount.ToString), MarketWatchLegInfo).txtName, TextBox).Text = lobjField4.Name
                            Catch ex As Exception
                                WriteLog("Error While SetLegName In Field4 : " & ex.Message)
                            End Try

                        End If
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The formula panel's visibility and plnListView's width follow this checkbox.
    ''' </summary>
    Private Sub chkShowFormulas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFormulas.CheckedChanged

        If chkShowFormulas.CheckState = CheckState.Checked Then
            Me.pnlFormula.Visible = True
            plnListView.Width = pnlMain.Width
        Else
            Me.pnlFormula.Visible = False
            plnListView.Width = pnlMain.Width - pnlFormula.Width
        End If
    End Sub

    ''' <summary>
    ''' Arbitrage mode fixes two legs and rebuilds them. On the server path, the first exchange
    ''' combo met in Controls order gets EX_ZALVITRO and later ones EX_NSE, and every market combo gets
    ''' SELRANEX_EQUITY. Legs 0 and 1 are named B and N, and all these controls are locked.
    ''' CreateListViews adds leg 0's controls before leg 1's.
    ''' </summary>
    Private Sub chkArbitrageMW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArbitrageMW.CheckedChanged
        If chkArbitrageMW.Checked Then
            txtNoOfLegs.Text = 2    'set legno = 2
            txtNoOfLegs.Enabled = False   ' disable textbox for txtnooflegs
            ' Rebuilds the controls for two legs first, so the loop below finds leg 0 and leg 1
            ' controls. Local mode stops after the rebuild, because its leg controls have
            ' different names.
            txtNoOfLegs_LostFocus(Nothing, Nothing)
            If gblnMarketWatchLocal Then Exit Sub
            Dim lblnIsZALVITRO As Boolean
            For llnegNumber As Integer = 0 To plnListView.Controls.Count - 1

                If plnListView.Controls.Item(llnegNumber).Name.Trim.ToUpper.Contains("CBOEXCHANGE") Then
                    If Not lblnIsZALVITRO Then
                        plnListView.Controls.Item(llnegNumber).Text = Constants.General.EX_ZALVITRO
                        plnListView.Controls.Item(llnegNumber).Enabled = False
                        lblnIsZALVITRO = True
                    Else
                        plnListView.Controls.Item(llnegNumber).Text = Constants.General.EX_NSE
                        plnListView.Controls.Item(llnegNumber).Enabled = False
                    End If
                ElseIf plnListView.Controls.Item(llnegNumber).Name.Trim.ToUpper.Contains("CBOMARKET") Then
                    plnListView.Controls.Item(llnegNumber).Text = Constants.General.SELRANEX_EQUITY
                    plnListView.Controls.Item(llnegNumber).Enabled = False
                ElseIf plnListView.Controls.Item(llnegNumber).Name.Trim.ToUpper.Contains("LTXTNAME0") Then
                    plnListView.Controls.Item(llnegNumber).Text = "B"
                    plnListView.Controls.Item(llnegNumber).Enabled = False
                ElseIf plnListView.Controls.Item(llnegNumber).Name.Trim.ToUpper.Contains("LTXTNAME1") Then
                    plnListView.Controls.Item(llnegNumber).Text = "N"
                    plnListView.Controls.Item(llnegNumber).Enabled = False
                End If

            Next
        Else

            ' Unticking restores a single editable leg and rebuilds the controls.
            txtNoOfLegs.Text = 1 'set legno =1
            txtNoOfLegs.Enabled = True          ' enable textbox for txtnooflegs
            txtNoOfLegs_LostFocus(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Opens the formula builder modally with the current leg count and login id. Local mode gives
    ''' it the stored formulas and reacts to SaveLocal. Server mode reacts to Save and first
    ''' refreshes dctFormula from the server, which the builder then receives.
    ''' </summary>
    Private Sub llCreateFormulas_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCreateFormulas.LinkClicked
        mobjFormulaBuilder = New MultiLegMW.frmFormulaBuilder
        mobjFormulaBuilder.Owner = Me
        mobjFormulaBuilder.ShowInTaskbar = False
        mobjFormulaBuilder.HideUserSelection()
        mobjFormulaBuilder.NoOfLegs = txtNoOfLegs.Text
        mobjFormulaBuilder.BackOfficeId = gobjUtilityLoginDetails.UserLoginId
        If gblnMarketWatchLocal Then
            Dim larrFormulas As ArrayList
            Dim lobjFormulaLocal As LDB.FormulaLocal
            Dim lobjDBConnection As Finisar.SQLite.SQLiteConnection = Nothing
            lobjFormulaLocal = New LDB.FormulaLocal(lobjDBConnection, gobjUtilityLoginDetails.UserId)
            larrFormulas = LDB.FormulaLocal.GetFormulas(lobjDBConnection, gobjUtilityLoginDetails.UserBackOfficeId)
            mobjFormulaBuilder.FormulaCollection = larrFormulas
            mobjFormulaBuilder.LoadFromLocal = gblnMarketWatchLocal
            RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
            AddHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
        Else
            RemoveHandler mobjFormulaBuilder.Save, AddressOf FormulaCreated
            AddHandler mobjFormulaBuilder.Save, AddressOf FormulaCreated
            ' Now Get The List Of Formulas
            GetFormulaList()
        End If

        mobjFormulaBuilder.dctFormulaColl = dctFormula

        mobjFormulaBuilder.ShowDialog()


    End Sub

#Region "Formula Related"

    Private mobjFormulaBuilder As MultiLegMW.frmFormulaBuilder
    ''' <summary>
    ''' Five slots each; SetValueParametersFromControl fills only the first two, and the rest stay
    ''' Nothing.
    ''' </summary>
    Dim mstrListFormulaParameters(4) As String
    Dim mstrListFormulaValues(4) As String

    ''' <summary>
    ''' A non-zero status in record 0 shows the server message; otherwise the records are merged
    ''' into dctFormula.
    ''' </summary>
    Private Sub GetFormulaList()
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrData As String
        SetValueParametersFromControl()
        lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, mstrListFormulaParameters, mstrListFormulaValues)
        lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
            MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            FillDictionaryData(lobjRecordHelper)
        End If
    End Sub

    Public dctFormula As Generic.Dictionary(Of String, MultiLegMW.struFormula)

    ''' <summary>
    ''' Reads formula records from index 5 onward by column name and keys them by formula name. An
    ''' unseen name is added with its id; a known name keeps its id and gets its formula, user and
    ''' display text updated. A record that fails is logged and skipped, and the loop continues.
    ''' </summary>
    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        If dctFormula Is Nothing Then
            dctFormula = New Generic.Dictionary(Of String, MultiLegMW.struFormula)
        End If

        For lintCount As Integer = 5 To pobjRecordHelper.records.Length - 1
            Try
                Dim lobjFormula As New MultiLegMW.struFormula
                Dim lstrId As String
                Dim lstrDispFormula As String
                Dim lstrName As String
                Dim lstrFormula As String
                Dim lstrUser As String
                lstrId = pobjRecordHelper.getFieldByName(lintCount, "ID", 1)
                lstrName = pobjRecordHelper.getFieldByName(lintCount, "Name", 1)
                lstrFormula = pobjRecordHelper.getFieldByName(lintCount, "Formula", 1)
                lstrUser = pobjRecordHelper.getFieldByName(lintCount, "User", 1)
                lstrDispFormula = pobjRecordHelper.getFieldByName(lintCount, "Display Formula", 1)
                If Not dctFormula.ContainsKey(lstrName) Then

                    lobjFormula.intFormulaId = lstrId
                    lobjFormula.strFormulaName = lstrName
                    lobjFormula.strFormula = lstrFormula
                    lobjFormula.strUser = lstrUser
                    lobjFormula.strFormulaDesc = lstrDispFormula

                    dctFormula.Add(lstrName, lobjFormula)

                Else
                    dctFormula.Item(lstrName).strFormula = lstrFormula
                    dctFormula.Item(lstrName).strUser = lstrUser
                    dctFormula.Item(lstrName).strFormulaDesc = lstrDispFormula

                End If
            Catch ex As Exception
                WriteLog("Error While getting record from ")

            End Try

        Next


    End Sub

    Private Sub SetValueParametersFromControl()

        mstrListFormulaParameters(0) = Constants.Formula.f_Name
        mstrListFormulaParameters(1) = Constants.Formula.f_UsBackOfficeid


        mstrListFormulaValues(0) = ""
        mstrListFormulaValues(1) = gobjUtilityLoginDetails.UserLoginId


    End Sub

    ''' <summary>
    ''' Checks the saved formula's name against the server. On a zero status it adds a row with the
    ''' leg count, the name and the id from record 5, column 0.
    ''' </summary>
    Private Sub ReceivedSaveFormula(ByVal pobjMWFormula As MultiLegMW.FormulaData)
        If pobjMWFormula IsNot Nothing Then
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            Dim lstrData As String
            Dim lstrStorIds(4) As String
            Dim lstrStoredValues(4) As String

            lstrStorIds(0) = Constants.Formula.f_Name
            lstrStorIds(1) = Constants.Formula.f_UsBackOfficeid
            lstrStoredValues(0) = pobjMWFormula.FormulaName
            lstrStoredValues(1) = pobjMWFormula.BackOfficeId
            ' Check For Duplicate Formula Name
            lstrData = GetDataFromServer(Constants.UserConstants.URL_LIST_Formula, lstrStorIds, lstrStoredValues)
            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0 Then
                lvwFormulaColumns.Items.Add(pobjMWFormula.NoOfLegs)
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(pobjMWFormula.FormulaName)
                lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(lobjRecordHelper.getField(5, 0))
            End If
        End If
    End Sub

    Private mobjFormulaMasterConn As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Id -1 marks a new formula, which is added with CreatedBy set; any other id is edited. The
    ''' builder closes only on success, and the formula list is reloaded either way. The Finally
    ''' block detaches the handlers, so one builder session saves at most once.
    ''' </summary>
    Private Sub SaveTolocal(ByVal lobjFormulaData As MultiLegMW.FormulaData)
        Dim lobjFormulaLocalData As LDB.FormulaLocal
        lobjFormulaLocalData = New LDB.FormulaLocal(mobjFormulaMasterConn, gobjUtilityLoginDetails.UserId)
        Try
            If lobjFormulaData.Id = -1 Then
                lobjFormulaData.CreatedBy = gobjUtilityLoginDetails.UserId
                If Not LDB.FormulaLocal.ADDFormula(mobjFormulaMasterConn, lobjFormulaData) Then
                    MyMessage.Show("Error in AddingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Added.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFormulaBuilder.Close()
                End If
            Else
                If Not LDB.FormulaLocal.EditFormula(mobjFormulaMasterConn, lobjFormulaData) Then
                    MyMessage.Show("Error in EditingFormula", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                Else
                    MyMessage.Show("Formula Successfully Edited.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    mobjFormulaBuilder.Close()
                End If
            End If
            FillFormulaColumnsLocal()

        Catch ex As Exception
            WriteLog("Error in SaveToLocal in ListFormulas .")
        Finally
            RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
            RemoveHandler mobjFormulaBuilder.Cancel, AddressOf Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the formula list and detaches the same handlers SaveTolocal detaches.
    ''' </summary>
    Private Sub Cancel()
        FillFormulaColumnsLocal()
        RemoveHandler mobjFormulaBuilder.SaveLocal, AddressOf SaveTolocal
        RemoveHandler mobjFormulaBuilder.Cancel, AddressOf Cancel
    End Sub
    ''' <summary>
    ''' Looks up the new formula by name after refreshing dctFormula; Item throws if the name is
    ''' missing. The new row uses the leg count, name and id layout that FormulaItemChecked reads.
    ''' </summary>
    Private Sub FormulaCreated(ByVal pobjFormulaData As MultiLegMW.FormulaData)

        'Find the Formula id And Add it To the grid

        GetFormulaList()
        Dim lobjFormula As MultiLegMW.struFormula = dctFormula.Item(pobjFormulaData.FormulaName)
        lvwFormulaColumns.Items.Add("")
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).Text = CStr(pobjFormulaData.NoOfLegs)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(pobjFormulaData.FormulaName)
        lvwFormulaColumns.Items(lvwFormulaColumns.Items.Count - 1).SubItems.Add(CStr(lobjFormula.intFormulaId))

    End Sub
#End Region

    ''' <summary>
    ''' Using a template hides all field selection; only the template combo stays visible.
    ''' </summary>
    Private Sub chkrefmw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkreferancemw.CheckedChanged
        cmbMarketWatch.Visible = chkreferancemw.Checked
        plnListView.Visible = Not chkreferancemw.Checked
        lvwFormulaColumns.Visible = Not chkreferancemw.Checked
        chkMarkUnmarkAll.Visible = Not chkreferancemw.Checked
    End Sub

    ''' <summary>
    ''' Runs inside the task started by LoadServerSideMarketWatch, so it reads only fields set
    ''' before Start and touches no controls. It sends the watch id (0 for a new watch) and the
    ''' login id; the other three slots stay Nothing.
    ''' </summary>
    Private Function LoadDataFromServer() As String
        Dim larrField() As String
        Dim larrValue() As String
        ReDim larrField(4)
        ReDim larrValue(4)
        larrField(0) = Constants.MarketWatchBean.f_Id
        larrField(1) = Constants.MarketWatchBean.f_UsId

        larrValue(0) = CStr(mlngMarketWatchId)
        larrValue(1) = gobjUtilityLoginDetails.UserLoginId
        Return GetDataFromServer(mURL, larrField, larrValue)
    End Function

    ''' <summary>
    ''' Runs on the captured UI context. A non-zero status throws inside the continuation. Otherwise
    ''' the reply is parsed, and for a new watch the legs are built through txtNoOfLegs_LostFocus,
    ''' which reads the field block from record 0 of this reply.
    ''' </summary>
    Private Function CompleteLoadDataFromServer(ByVal pobjPreviouTask As Task(Of String)) As String
        Dim mstrData As String
        mstrData = pobjPreviouTask.Result
        mobjRecordHelper = New RecordSplitter.RecordHelper(mstrData)
        If CInt(mobjRecordHelper.getField(0, 0)) <> 0 Then
            Throw New Exception("PRE_ADD_EDIT : " & mobjRecordHelper.getField(0, 1))
        Else
            LoadMarketWatch()
            mLoaded = True
            If mlngMarketWatchId = 0 Then
                Call txtNoOfLegs_LostFocus(Nothing, Nothing)
            End If
        End If
        Return ""
    End Function
#End Region

End Class
