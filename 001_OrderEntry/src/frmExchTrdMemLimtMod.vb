' Looks up and sets a trading-member exchange limit for a client code picked from a shared
' code-to-name table, which callers fill before calling FillClientCodes. Viewing sends member
' type, group and client code to "/RptColateralFetch" and passes a delegate, so DisplayRecords
' receives the reply and fills the used, total and remaining boxes. Setting a limit posts to
' "/AddExchangeLimits", and a second post follows when the global member type is "C". The lakh
' checkbox ties the parts together: it scales the three displayed values by 100000, picks the unit
' of the view request and changes how the new limit is sent.
Imports HTTPRequestHelper.HTTPHelper
Imports CommonDialog
Imports Utilities.UtilityKeyEvents
Imports UtilityFunctions
Imports RecordSplitter
Imports System.Diagnostics

Public Class frmExchTrdMemLimtMod

    ''' <summary>
    ''' Each member is an index shared by the name and value arrays, so one index holds one request
    ''' parameter; TOTAL equals the number of slots filled.
    ''' </summary>
    Enum View_Param
        MEMTYPE = 0
        GROUPCODE = 1
        TMCODE = 2
        VALUES_IN_LAKHS = 3
        TOTAL
    End Enum

    ''' <summary>
    ''' Slot 5 has no member here; btnNewLimit_Click fills it by hand only on the "C" path.
    ''' </summary>
    Enum SetLimit_Param
        LIMITVALUE = 0
        TMGRPCODE = 1
        MEMBER_TYPE = 2
        CLEARING_LIMIT_VALUE = 3
        CMELMMARGINFLAG = 4
        TOTAL
    End Enum

    ''' <summary>
    ''' A name and a value at the same index make one request parameter; RefreshTrdMemLimits
    ''' re-creates both arrays on each call.
    ''' </summary>
    Dim mstrViewNameParam(8) As String
    Dim mstrViewValueParam(8) As String
    Dim mobjDelegate As ResponseReturned
    Dim mstrLimitNameParam(9) As String
    Dim mstrLimitValueParam(9) As String
    Dim mobjFrmCMExchLimt As frmCMExchangeLimit
    Dim mstrClientCode As String
    ''' <summary>
    ''' Shared, so every instance of the form reads the same map: keys become combo items and values
    ''' become the displayed client name.
    ''' </summary>
    Public Shared mobjClientDtls As Hashtable


    Public WriteOnly Property setParentForm() As frmCMExchangeLimit
        Set(ByVal value As frmCMExchangeLimit)
            mobjFrmCMExchLimt = value
        End Set
    End Property

    Public WriteOnly Property setClientCode() As String
        Set(ByVal value As String)
            cboClientCode.Text = value
        End Set
    End Property

    Public WriteOnly Property setClientName() As String
        Set(ByVal value As String)
            txtClientName.Text = value
        End Set
    End Property

    Public WriteOnly Property setTotalLimit() As String
        Set(ByVal value As String)
            txtTotalLimit.Text = value
        End Set
    End Property

    Public WriteOnly Property setUsedLimit() As String
        Set(ByVal value As String)
            txtUsedLimit.Text = value
        End Set
    End Property
    Public WriteOnly Property IsInLakhs() As Boolean
        Set(ByVal value As Boolean)
            chkLimitsInLacs.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Example: total "500000" and used "125000.5" give "374999.5000"; FormatNumber adds digit
    ''' grouping, and the Replace removes the commas so the text can be parsed again by CDbl.
    ''' </summary>
    Public Sub setRemLimit(ByVal pstrTotalLimit As String, ByVal pstrUsedLimit As String)
        txtRemLimt.Text = FormatNumber(CDbl(pstrTotalLimit) - CDbl(pstrUsedLimit), 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
    End Sub

    Public Sub FillClientCodes()
        Try
            If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
                Dim tmpArraylist As ArrayList
                tmpArraylist = New ArrayList(mobjClientDtls.Keys)
                ' A Nothing comparer sorts by the keys' default ordering, so codes are listed in
                ' ascending order; any exception is swallowed and can leave the combo partly
                ' filled.
                tmpArraylist.Sort(0, tmpArraylist.Count, Nothing)
                Dim lproperty As String
                For Each lproperty In tmpArraylist
                    cboClientCode.Items.Add(lproperty)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmExchTrdMemLimtMod_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnViewLimits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewLimits.Click
        ' Created once and reused for every later view request.
        If mobjDelegate Is Nothing Then
            mobjDelegate = New ResponseReturned(AddressOf DisplayRecords)
        End If
        ' Passing True keeps the lakh checkbox as it is, so the request asks for values in the
        ' unit the user already sees.
        ClearValues(True)
        RefreshTrdMemLimits()
    End Sub
    Sub RefreshTrdMemLimits()

        ReDim mstrViewNameParam(8)
        ReDim mstrViewValueParam(8)
        mstrViewNameParam(View_Param.MEMTYPE) = "membertype"
        mstrViewNameParam(View_Param.GROUPCODE) = "groupcode"
        mstrViewNameParam(View_Param.TMCODE) = "tmcode"
        mstrViewNameParam(View_Param.VALUES_IN_LAKHS) = "VALUES_IN_LAKHS"
        mstrViewValueParam(View_Param.MEMTYPE) = "TM"
        mstrViewValueParam(View_Param.GROUPCODE) = "1"
        mstrViewValueParam(View_Param.TMCODE) = cboClientCode.Text

        If chkLimitsInLacs.Checked Then
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "Y"
        Else
            mstrViewValueParam(View_Param.VALUES_IN_LAKHS) = "N"
        End If

        Call GetDataFromServer("/RptColateralFetch", mstrViewNameParam, mstrViewValueParam, False, mobjDelegate, False, "")
    End Sub
    ''' <summary>
    ''' Field 0 of record 0 is a status; a positive value means field 1 holds a message to show
    ''' instead. Otherwise record 5 carries used (field 3) and total (field 4); with fewer than six
    ''' records the boxes stay blank, and parse errors are swallowed.
    ''' </summary>
    Private Sub DisplayRecords(ByVal pstrResponse As String)
        Try
            Dim objResponseHelper As New RecordHelper(pstrResponse)
            If CInt(objResponseHelper.getField(0, 0)) > 0 Then
                MyMessage.Show(objResponseHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)
                Exit Sub
            End If

            If objResponseHelper.numberOfRecords >= 6 Then
                txtUsedLimit.Text = objResponseHelper.getField(5, 3).Trim
                txtTotalLimit.Text = objResponseHelper.getField(5, 4).Trim
                ' Worked from the displayed texts, so in lakh mode the remaining value is already
                ' in lakhs.
                txtRemLimt.Text = FormatNumber(CDbl(txtTotalLimit.Text) - CDbl(txtUsedLimit.Text), 4, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnNewLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLimit.Click

        ' Blocks a second click while the request runs; the Finally block turns the button back on
        ' even after the early Exit Sub checks.
        btnNewLimit.Enabled = False
        Try


            If cboClientCode.Text.Length = 0 Then
                MyMessage.Show("Select Client", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                cboClientCode.Focus()
                Exit Sub
            End If


            If txtNewLimit.Text.Length = 0 Then
                MyMessage.Show("Enter Limit value", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                txtNewLimit.Select()
                Exit Sub
            End If

            ' Re-creating the arrays clears slot 5, which a previous "C" submission may have
            ' filled.
            ReDim mstrLimitNameParam(10)
            ReDim mstrLimitValueParam(10)
            mstrLimitNameParam(SetLimit_Param.LIMITVALUE) = "LIMITVALUE"
            mstrLimitNameParam(SetLimit_Param.TMGRPCODE) = "TMGRPCODE"
            mstrLimitNameParam(SetLimit_Param.MEMBER_TYPE) = "MEMBER_TYPE"
            mstrLimitNameParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = "CLEARING_LIMIT_VALUE"
            mstrLimitNameParam(SetLimit_Param.CMELMMARGINFLAG) = "CMELMMARGINFLAG"
            If chkLimitsInLacs.Checked Then
                ' Implicit string-to-number conversion: "2.5" lakhs is sent as 250000. In the
                ' other branch txtNewLimit_KeyPress blocks the decimal point, so only whole
                ' amounts are typed.
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = txtNewLimit.Text.Trim * 100000
            Else
                mstrLimitValueParam(SetLimit_Param.LIMITVALUE) = CDbl(txtNewLimit.Text.Trim)
            End If
            mstrLimitValueParam(SetLimit_Param.CMELMMARGINFLAG) = "N"
            mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = UCase(cboClientCode.Text.Trim)
            mstrLimitValueParam(SetLimit_Param.CLEARING_LIMIT_VALUE) = ""
            mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = gstrExchLimitMemType
            Dim objRecArray As RecordHelper
            Dim pstr As String = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")

            ' For "C" the same limit value is posted again under group code 1 and type "T", with
            ' the client code added as TMCODEFORAUTOGROUPLIMIT; only the reply to this last call
            ' is shown.
            If gstrExchLimitMemType = "C" Then
                mstrLimitValueParam(SetLimit_Param.TMGRPCODE) = 1
                mstrLimitValueParam(SetLimit_Param.MEMBER_TYPE) = "T"
                mstrLimitNameParam(5) = "TMCODEFORAUTOGROUPLIMIT"
                mstrLimitValueParam(5) = UCase(cboClientCode.Text.Trim)
                pstr = GetDataFromServer("/AddExchangeLimits", mstrLimitNameParam, mstrLimitValueParam, False, Nothing, False, "")
            End If

            objRecArray = New RecordHelper(pstr)

            Cursor = Cursors.Default
            ' Field 1 of record 0 holds the server's message text.
            MyMessage.Show(objRecArray.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.cdiInformation)


        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
        Finally
            btnNewLimit.Enabled = True
        End Try

    End Sub

    Private Sub frmExchTrdMemLimtMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The shared numeric filter runs next to txtNewLimit_KeyPress, which handles the decimal
        ' point on its own.
        AddHandler txtNewLimit.KeyPress, AddressOf TextBox_Numeric_KeyPress
    End Sub

    Private Sub cboClientCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboClientCode.SelectedIndexChanged
        If Not mobjClientDtls Is Nothing AndAlso mobjClientDtls.Count > 0 Then
            ' A code typed that is not in the map gives Nothing, which leaves the name box empty.
            txtClientName.Text = mobjClientDtls(cboClientCode.Text)
        End If
        ' Passing False unticks the lakh checkbox unless the call came from the double-click path
        ' checked inside ClearValues.
        ClearValues(False)
    End Sub

    Private Sub ClearValues(Optional ByVal pblnLeaveLimitInLacs As Boolean = False)
        txtNewLimit.Text = ""
        txtTotalLimit.Text = ""
        txtUsedLimit.Text = ""
        txtRemLimt.Text = ""
        Dim blnCalledFromDblClick As Boolean
        ' The call stack is searched for a method named CtlTrdMemLimits_DoubleClick; when it is
        ' found, the checkbox keeps its state. The text fields are cleared first, so a
        ' CheckedChanged raised by unticking finds nothing to scale.
        Dim callstack As New StackTrace
        If callstack.ToString.Trim.IndexOf("CtlTrdMemLimits_DoubleClick") >= 0 Then
            blnCalledFromDblClick = True
        End If
        If Not pblnLeaveLimitInLacs AndAlso blnCalledFromDblClick = False Then
            chkLimitsInLacs.Checked = False
        End If
    End Sub

    Private Sub chkLimitsInLacs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitsInLacs.CheckedChanged
        displayLimitValuesInLacs(chkLimitsInLacs.Checked)
    End Sub

    Private Sub displayLimitValuesInLacs(ByVal pblnValue As Boolean)
        If pblnValue = True Then
            lbllacs1.Visible = True
            lblLacs2.Visible = True
            lbllacs3.Visible = True
            lbllacs4.Visible = True
            If txtTotalLimit.Text.Trim.Length > 0 AndAlso CDbl(txtTotalLimit.Text.Trim) > 0 Then
                ' Total and used are divided only when positive. For example, 2500000 becomes 25.
                txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) / 100000
            End If
            If txtUsedLimit.Text.Trim.Length > 0 AndAlso CDbl(txtUsedLimit.Text.Trim) > 0 Then
                txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) / 100000
            End If
            ' Unlike total and used, remaining is scaled whenever it is nonzero, so a negative
            ' 50000 becomes -0.5.
            If txtRemLimt.Text.Trim.Length > 0 AndAlso CDbl(txtRemLimt.Text.Trim) <> 0 Then
                txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) / 100000
            End If
        Else
            lbllacs4.Visible = False
            ' Scaling back runs on any non-empty text: 25 becomes 2500000 and 0 stays 0.
            If txtTotalLimit.Text.Trim.Length > 0 Then
                txtTotalLimit.Text = CDec(txtTotalLimit.Text.Trim) * 100000
            End If
            lbllacs1.Visible = False
            If txtUsedLimit.Text.Trim.Length > 0 Then
                txtUsedLimit.Text = CDec(txtUsedLimit.Text.Trim) * 100000
            End If
            lblLacs2.Visible = False
            If txtRemLimt.Text.Trim.Length > 0 Then
                txtRemLimt.Text = CDec(txtRemLimt.Text.Trim) * 100000
            End If
            lbllacs3.Visible = False
        End If
    End Sub

    Private Sub txtNewLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewLimit.KeyPress
        ' A decimal point is allowed only in lakh mode, where "2.5" still stands for a whole
        ' amount of 250000.
        If chkLimitsInLacs.Checked = False AndAlso e.KeyChar = "." Then
            e.Handled = True
        End If
    End Sub
End Class
