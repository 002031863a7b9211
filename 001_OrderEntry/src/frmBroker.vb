' Provides a form for adding a new broker or editing an existing one. Load picks the mode from the
' id. Edit mode fetches the record from the server into a RecordHelper and copies its fields into
' the controls. Add mode builds an empty record from the form's own controls. Save validates the
' fields, copies control values back into the same helper and sends its column and value rows to
' the add or edit servlet. Closing refreshes and reshows the list form if one was attached, so Id
' and GetFrmListBroker must be set before the form loads.
Imports CommonDialog
Imports RecordSplitter
Imports GUI
Imports Constants
Imports Utilities

Public Class frmBroker
    Inherits cmpForm
    ' A broker opened without an id is a new one.
    Private mlngId As Integer = General.ADD_MODE
    ''' <summary>
    ''' Shared record that Load creates and that both fill methods and Save read or write; Save
    ''' assumes Load already set it.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper

    Private mobjFrmListBroker As frmListBrokers
    Public WriteOnly Property GetFrmListBroker() As frmListBrokers
        Set(ByVal Value As frmListBrokers)
            mobjFrmListBroker = Value
        End Set
    End Property
    ''' <summary>
    ''' Any value other than General.ADD_MODE makes Load fetch that broker and makes Save call the
    ''' edit servlet.
    ''' </summary>
    Public WriteOnly Property Id() As Integer
        Set(ByVal Value As Integer)
            mlngId = Value
        End Set
    End Property

#Region " VB.Net Code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    Private Sub InitializeComponent_Custom()
        Dim strExchange() As String = {"ZALVITRO", "NSE", "NCDEX"}
        Dim strMarket() As String = {"Equity", "Derivative", "Commodities"}
        cmbBREXID.Items.AddRange(strExchange)
        cmbBRMarket.Items.AddRange(strMarket)
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
        cmbBREXID.Text = "NCDEX"
        cmbBRMarket.Text = "Commodities"
        cmbBREXID.Enabled = False
        cmbBRMarket.Enabled = False
    End Sub
#End Region

    ''' <summary>
    ''' Builds an empty record string made of a header, a column-name row and one blank data row, so
    ''' RecordHelper can be used in add mode. Only text boxes, date pickers, group boxes and combo
    ''' boxes count, in Me.Controls order.
    ''' </summary>
    Private Function MakeDataString() As String
        Dim ctrlGUI As Control
        Dim strColumn As String = ""
        Dim strRecord As String = ""
        For Each ctrlGUI In Me.Controls
            If ctrlGUI.GetType().ToString = General.TYPE_TEXT_BOX Or _
             ctrlGUI.GetType().ToString = General.TYPE_DATE_TIME_PICKER Or _
             ctrlGUI.GetType().ToString = General.TYPE_GROUP_BOX Or _
             ctrlGUI.GetType().ToString = General.TYPE_COMBO_BOX Then
                ' Drops the three-letter prefix, so txtBRNAME becomes column BRNAME; each name and
                ' each empty value ends with "|".
                strColumn += ctrlGUI.Name.ToString.Substring(3) + "|"
                strRecord += "|"
            End If
        Next
        ' With only txtBRNAME and cmbBREXID this returns "0||~1|~BRNAME|BREXID|~||".
        Return "0" + "|" + "|" + "~1" + "|" + "~" + strColumn + "~" + strRecord
    End Function

    ''' <summary>
    ''' Text boxes take the first data row's field whose name equals the control name without its
    ''' prefix. The exchange combo is set from its stored value through SetExchangeId.
    ''' </summary>
    Private Sub FillControlsWithValues()
        Dim ctrlGUI As Control
        For Each ctrlGUI In Me.Controls
            If ctrlGUI.GetType().ToString = General.TYPE_TEXT_BOX Then
                ctrlGUI.Text = mobjRecordHelper.getFieldByName(General.ROW_DATA_START, ctrlGUI.Name.Substring(3))
            End If
            cmbBRMarket.Text = "Commodities"
            If ctrlGUI.GetType().ToString = General.TYPE_COMBO_BOX Then
                If ctrlGUI.Name.ToString = "cmbBREXID" Then
                    gobjUtilityEMS.SetExchangeId(cmbBREXID, mobjRecordHelper.getFieldByName(General.ROW_DATA_START, ctrlGUI.Name.Substring(3)))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reverses FillControlsWithValues. Text is trimmed before storing, and the two combos store
    ''' ids from GetMarketId/GetExchangeId rather than their display text.
    ''' </summary>
    Private Sub FillValuesFromControls()
        Dim ctrlGUI As Control
        For Each ctrlGUI In Me.Controls
            If ctrlGUI.GetType().ToString = General.TYPE_TEXT_BOX Then
                mobjRecordHelper.setFieldByName(General.ROW_DATA_START, ctrlGUI.Name.ToString.Substring(3), ctrlGUI.Text.Trim)
            End If
            If ctrlGUI.GetType().ToString = General.TYPE_COMBO_BOX Then
                If ctrlGUI.Name.ToString = "cmbBRMarket" Then
                    mobjRecordHelper.setFieldByName(General.ROW_DATA_START, ctrlGUI.Name.ToString.Substring(3), gobjUtilityEMS.GetMarketId(cmbBRMarket))
                End If
                If ctrlGUI.Name.ToString = "cmbBREXID" Then
                    mobjRecordHelper.setFieldByName(General.ROW_DATA_START, ctrlGUI.Name.ToString.Substring(3), gobjUtilityEMS.GetExchangeId(cmbBREXID))
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the first missing-field message in this order, or "" when everything is filled; Save
    ''' treats "" as valid.
    ''' </summary>
    Private Function ValidateValues() As String
        If txtBRNAME.Text.Trim = "" Then
            Return "Please enter  Broker name"
        End If
        If txtBRBrokerId.Text.Trim = "" Then
            Return "Please enter Broker Id"
        End If
        If txtBRBranchId.Text.Trim = "" Then
            Return "Please enter Branch Id"
        End If
        If txtBRTraderId.Text.Trim = "" Then
            Return "Please enter Trader id"
        End If
        If cmbBREXID.SelectedIndex = -1 Then
            Return "Please select Exchange"
        End If
        If cmbBRMarket.SelectedIndex = -1 Then
            Return "Please select Market"
        End If
        Return ""
    End Function

    Private Sub frmBroker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strColumnNames(2), strColumnValues(2) As String
        Dim strResult As String = ""
        Dim strMode As String = ""
        ' On a fetch failure the error is shown and Load returns, leaving mobjRecordHelper unset.
        If mlngId <> General.ADD_MODE Then
            strColumnNames(0) = BrokerBean.f_Id
            strColumnValues(0) = CStr(mlngId)
            Try
                strResult = GetDataFromServer(Brokers.SERVLET_NAME_PREEDIT_BROKERS, strColumnNames, strColumnValues, False, Nothing, False, "")
            Catch ex As Exception
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
                Return
            End Try
            mobjRecordHelper = New RecordHelper(strResult)
            FillControlsWithValues()
            strMode = mobjRecordHelper.getFieldByName(General.ROW_DATA_START, BrokerBean.f_Market)

        Else
            mobjRecordHelper = New RecordHelper(MakeDataString)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strErrMsg As String
        Dim strArray(), strResult As String
        Dim strColumnNames(), strColumnValues() As String
        Try
            strErrMsg = ValidateValues()
            If strErrMsg <> "" Then
                MyMessage.Show(strErrMsg, gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)
                Return
            End If
            FillValuesFromControls()
            ' Column-name row and first data row, which are sent as parallel name/value arrays.
            strColumnNames = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
            strColumnValues = mobjRecordHelper.getRecord(General.ROW_DATA_START)

        Catch ex As Exception
            ExceptionHandler(Text, "btnSave_Click", ex)
            Return
        End Try
        Me.Cursor = Cursors.Default
        ' The upper bound becomes Length+2, so each array grows by three empty slots; for example,
        ' 6 columns become 9.
        ReDim Preserve strColumnNames(strColumnNames.Length + 2)
        ReDim Preserve strColumnValues(strColumnValues.Length + 2)
        Try
            If mlngId = General.ADD_MODE Then
                strResult = GetDataFromServer(Brokers.SERVLET_NAME_ADD_BROKERS, strColumnNames, strColumnValues, False, Nothing, False, "")
            Else
                strResult = GetDataFromServer(Brokers.SERVLET_NAME_EDIT_BROKERS, strColumnNames, strColumnValues, False, Nothing, False, "")
            End If

            ' The first "|" part is compared with SUCCESS_FLAG, and on failure the second part is
            ' shown as the message.
            strArray = strResult.Split(New Char() {"|"c})
            If strArray(0) <> General.SUCCESS_FLAG Then

                MyMessage.Show(strArray(1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.cdiError)
                Return
            Else
                If mlngId = General.ADD_MODE Then
                    MyMessage.Show("Successfully Added", gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)
                Else
                    MyMessage.Show("Successfully Updated", gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)
                End If
                ' Closing raises frmBroker_Closing, which refreshes the list form.
                Me.Close()
            End If

        Catch ex As Exception
            ExceptionHandler(Me.Text, "btnSave_Click", ex)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on every close, saved or not, but only when a list form was attached.
    ''' </summary>
    Private Sub frmBroker_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not mobjFrmListBroker Is Nothing Then
            mobjFrmListBroker.RefreshMe()
            mobjFrmListBroker.Show()
        End If
    End Sub
End Class
