' Fills the user-deposit form from the records in mobjPreviousRH, and builds the category,
' exchange, market and product combinations that deposit levels are grouped by. PopulateUserForm
' fills the per-user deposit boxes. PopulateForm fills the boxes whose label text matches a
' record's category, exchange, market or product description at the requested deposit level.
' PopulateDepositLevelDetails must run before GetDepositLevelDetails, because
' GetDepositLevelDetails filters and masks the list it stores in mobjDepositLevelDetails. Both
' populate methods hold mblnComputeDeposits False while they write the boxes and set it True at
' the end.
Imports GUI
Imports GUI.Utilities
Imports CommonDialog.MyMessage
Imports Constants
Imports Constants.General

Imports RecordSplitter.frmPreviewFile
Imports GUI.clsUIService
Imports CommonDialog.clsUIService
Imports Vs2010Renderers.clsUIService

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

#Region "Declarations"

#End Region

#Region "CheckLength"
    ''' <summary>
    ''' Only shows an information message when the text is longer than the limit. The text is not
    ''' cut and the caller is not told, so text that is too long stays in the box.
    ''' </summary>
    Private Sub checkLength(ByVal textBox As System.Windows.Forms.TextBox, ByVal length As Integer)
        If textBox.Text.Length > length Then
            CommonDialog.MyMessage.Show("MaxLength breached !!!", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Info)
            Exit Sub
        End If
    End Sub
#End Region
#Region "Populate User Form"
    ''' <summary>
    ''' Copies one record into every user-deposit control index. Stored amounts are divided by
    ''' AMOUNT_FACTOR, and empty fields get defaults instead.
    ''' </summary>
    Private Sub PopulateUserForm()
        Dim lintRowCounter As Integer
        Dim lintDepositLevelCounter As Integer
        Dim lstrCategory As String
        Dim lstrField As String
        ' The user ID comes from the first data row. The back office ID is read from row 0, column
        ' 3 by position, not by field name.
        txtUDUSID.Text = mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_UsId)
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)
        mblnConstructForm = True
        ' Stays False for the whole fill. There is no Try/Finally, so an exception part-way
        ' through leaves it False.
        mblnComputeDeposits = False
        For lintDepositLevelCounter = 0 To mintDepositCount - 1
            lstrField = mtxtUserDepositAmount(lintDepositLevelCounter).Tag
            ' The Exit For at the bottom ends this loop after its first pass, so every control
            ' index is filled from the ROW_DATA_START row alone.
            For lintRowCounter = ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
                lstrCategory = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Category) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Exchange) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Market) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Segment) & "|"

                ' CDbl on an empty or non-numeric deposit field throws. For example, if
                ' AMOUNT_FACTOR were 100, a stored 12500 would show as 125.
                mtxtUserDepositAmount(lintDepositLevelCounter).Text = CDbl((mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Deposit))) / AMOUNT_FACTOR

                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Amount1)
                ' When there is no actual amount, the actual-deposit box copies the text just
                ' written to the deposit box.
                If lstrField = "" Then
                    mtxtUserActualDepositAmount(lintDepositLevelCounter).Text = mtxtUserDepositAmount(lintDepositLevelCounter).Text
                Else
                    mtxtUserActualDepositAmount(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                End If
                'Deposit to base deposit Multiply factor Addition
                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Amount2)
                If lstrField = "" Then
                    mtxtUserMultiplicationFactor(lintDepositLevelCounter).Text = "1"
                Else
                    mtxtUserMultiplicationFactor(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                End If

                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_AdhocDeposit)
                If lstrField = "" Then
                    mtxtUserAdhocDeposit(lintDepositLevelCounter).Text = "0"
                Else
                    mtxtUserAdhocDeposit(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                    'Adhoc Deposit Addition Ends
                End If
                'MTM Factor
                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_MarkToMarketFactor)
                ' When the field is "-1" or empty, the box is not written and keeps whatever text
                ' it had before.
                If lstrField <> "-1" AndAlso lstrField <> "" Then
                    mtxtUserMTMFactor(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                End If
                'Add Adhoc
                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field6)
                ' An empty flag leaves the checkbox as it was. Only a value equal to 1 checks it,
                ' and any other number unchecks it.
                If lstrField <> "" Then
                    If Convert.ToDouble(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field6)) = 1 Then
                        mchkUserAddAdhoc(lintDepositLevelCounter).Checked = True
                    Else
                        mchkUserAddAdhoc(lintDepositLevelCounter).Checked = False
                    End If
                End If
                'Add Adhoc to MTM Amount
                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field7)
                If lstrField <> "" Then
                    If Convert.ToDouble(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field7)) = 1 Then
                        mchkUserAddAdhocToMTM(lintDepositLevelCounter).Checked = True
                    Else
                        mchkUserAddAdhocToMTM(lintDepositLevelCounter).Checked = False
                    End If
                End If
                'MTM Effective Amount
                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field5)
                If lstrField <> "-1" AndAlso lstrField <> "" Then
                    mtxtUserMTMEffAmt(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                End If

                ' When neither ad hoc option is checked, the ad hoc text loaded above is wiped and
                ' the box is disabled. This runs after both checkboxes are set so that it sees
                ' their final state.
                If mchkUserAddAdhoc(lintDepositLevelCounter).Checked = True Or mchkUserAddAdhocToMTM(lintDepositLevelCounter).Checked = True Then
                    mtxtUserAdhocDeposit(lintDepositLevelCounter).Enabled = True
                Else
                    mtxtUserAdhocDeposit(lintDepositLevelCounter).Text = ""
                    mtxtUserAdhocDeposit(lintDepositLevelCounter).Enabled = False
                End If

                lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_RowState)
                ' A positive row state checks the delete box. An empty value unchecks it here,
                ' while PopulateForm leaves the box untouched in that case. A value outside the
                ' Int16 range throws.
                If lstrField <> "" AndAlso Convert.ToInt16(lstrField) > 0 Then
                    mchkUserDelete(lintDepositLevelCounter).Checked = True
                Else
                    mchkUserDelete(lintDepositLevelCounter).Checked = False
                End If
                Exit For
            Next
        Next

        ' Puts the cursor in the first actual-deposit box with its text selected, if the array
        ' exists and has any boxes.
        If mtxtUserActualDepositAmount IsNot Nothing AndAlso mtxtUserActualDepositAmount.Length > 0 Then
            mtxtUserActualDepositAmount(0).Focus()
            mtxtUserActualDepositAmount(0).SelectAll()
        End If

        mblnComputeDeposits = True
    End Sub
#End Region
#Region "GetCategoryString"
    ''' <summary>
    ''' Maps a stored category code, compared after Trim and ToUpper, to its display text. Nothing
    ''' or an unknown code gives an empty string.
    ''' </summary>
    Public Function GetCategoryString(ByVal pstrCategory As String) As String
        Dim lstrCategory As String = ""
        If pstrCategory Is Nothing Then Return lstrCategory
        If pstrCategory.Trim.ToUpper = CTGRY_SECURITIES_VALUE Then
            lstrCategory = CTGRY_SECURITIES
        ElseIf pstrCategory.Trim.ToUpper = CTGRY_COMMODITIES_VALUE Then
            lstrCategory = CTGRY_COMMODITIES
        End If
        Return lstrCategory
    End Function

#End Region
#Region "Populate Deposit Details"
    ''' <summary>
    ''' The deposit level arrives as a string and is compared as a string with each row's
    ''' deposit-level field, so "3" and "03" would not match.
    ''' </summary>
    Private Sub PopulateForm(ByVal lintDepositLevel As String)
        Dim lintRowCounter As Integer
        Dim lintDepositLevelCounter As Integer
        Dim lstrCommodityCategoryString As String
        Dim lstrCategory As String
        Dim lstrField As String
        Dim lstrExchange As String = ""
        Dim lstrCategoryString As String = ""
        Dim lobjArrayList As ArrayList
        Dim lstrCategoryExchangeString As String = ""

        lstrCategoryString = ""
        lstrExchange = ""
        lstrCommodityCategoryString = ""
        lobjArrayList = New ArrayList()

        txtUDUSID.Text = mobjPreviousRH.getFieldByName(ROW_DATA_START, UserDepositBean.f_UsId)
        ctlUSBackOfficeId.SetTxtBackOfficeId = mobjPreviousRH.getField(0, 3)

        mblnConstructForm = True
        ' The combo indexes are set with mblnChangedDrpDown False and turned back to True straight
        ' away, so only these two assignments happen while it is off.
        mblnChangedDrpDown = False
        cboDepositLevel.SelectedIndex = mintSecurityDepositLevel
        cboCommodityDepositLevel.SelectedIndex = mintCommodityDepositLevel
        mblnChangedDrpDown = True
        mblnComputeDeposits = False
        ' Every row is tested against every label, and nothing exits early. A later matching row
        ' overwrites the boxes filled by an earlier one, and one row can fill several labels.
        For lintRowCounter = ROW_DATA_START To mobjPreviousRH.numberOfRecords() - 1
            For lintDepositLevelCounter = 0 To mlblDepositType.Length - 1
                lstrCategory = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Category) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Exchange) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Market) & "|" & _
                               mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Segment) & "|"
                ' These strings are reset for each row and label pair, so text from the last pair
                ' cannot leak into this comparison.
                lstrExchange = ""
                lstrCategoryString = ""
                lstrCategoryExchangeString = ""
                ' Each part that is present adds its text plus a trailing space, and the parts are
                ' trimmed before comparing. For example, an exchange with no market or segment
                ' gives "<exchange text> ", which trims to the exchange text alone.
                If mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Category) <> "" Then
                    lstrCategoryString = GetCategoryString(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Category)) & " "
                End If

                If mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Exchange) <> "" Then
                    lstrExchange = gobjUtilityEMS.GetExchangeString(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Exchange)) & " "
                End If

                If mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Market) <> "" Then
                    lstrExchange = lstrExchange + gobjUtilityEMS.GetMarketString(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Market)) & " "
                End If

                If mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Segment) <> "" Then
                    ' The segment field is used as an index into Product, so it must convert to a
                    ' valid index or the lookup throws.
                    lstrExchange = lstrExchange + Product(mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Segment)) & " "
                End If
                If cboDepositLevel.SelectedIndex = 2 AndAlso cboCommodityDepositLevel.SelectedIndex = 2 Then
                    ' The combined "exchange category" label is built only when both combos are at
                    ' index 2 and the exchange, market and product text together trims to ZALVITRO or
                    ' NSE. That happens when the market and product parts add nothing.
                    If lstrExchange.Trim.ToUpper = EX_ZALVITRO OrElse lstrExchange.Trim.ToUpper = EX_NSE Then
                        If Not String.IsNullOrEmpty(lstrCategoryString.Trim) Then
                            ' The result is the exchange text, one space, then the category text,
                            ' such as "<exchange> <category>". It is compared with the labels
                            ' below just like the other two strings.
                            lstrCategoryExchangeString = lstrExchange.Trim & " " & lstrCategoryString.Trim
                        End If
                    End If

                End If
                ' The deposit-level match guards all three label comparisons, so a row fills a
                ' label only when its deposit level equals the requested one.
                If (lstrExchange.Trim = mlblDepositType(lintDepositLevelCounter).Text.Trim Or lstrCategoryString.Trim = mlblDepositType(lintDepositLevelCounter).Text.Trim Or lstrCategoryExchangeString.Trim = mlblDepositType(lintDepositLevelCounter).Text.Trim) _
                  AndAlso lintDepositLevel = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_DepositLevel) Then
                    ' Same conversions and defaults as PopulateUserForm: amounts divided by
                    ' AMOUNT_FACTOR, an empty actual amount copies the deposit, an empty factor
                    ' gives "1" and an empty ad hoc deposit gives "0".
                    mtxtDepositAmount(lintDepositLevelCounter).Text = CDbl((mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Deposit))) / AMOUNT_FACTOR

                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Amount1)
                    If lstrField = "" Then
                        mtxtActualDepositAmount(lintDepositLevelCounter).Text = mtxtDepositAmount(lintDepositLevelCounter).Text
                    Else
                        mtxtActualDepositAmount(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                    End If

                    'Deposit to base deposit Multiply factor Addition
                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Amount2)
                    If lstrField = "" Then
                        mtxtMultiplicationFactor(lintDepositLevelCounter).Text = "1"
                    Else
                        mtxtMultiplicationFactor(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                    End If

                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_AdhocDeposit)
                    If lstrField = "" Then
                        mtxtAdhocDeposit(lintDepositLevelCounter).Text = "0"
                    Else
                        mtxtAdhocDeposit(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                        'Adhoc Deposit Addition Ends
                    End If

                    'MTM Factor
                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_MarkToMarketFactor)
                    ' When the field is empty or "-1", the MTM factor box is not written and keeps
                    ' its earlier text.
                    If lstrField <> "" AndAlso lstrField <> "-1" Then
                        mtxtMTMFactor(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                    End If

                    'Add Adhoc
                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field6)

                    If lstrField <> "" Then
                        If CDbl(lstrField) = 1 Then
                            mchkAddAdhoc(lintDepositLevelCounter).Checked = True
                        Else
                            mchkAddAdhoc(lintDepositLevelCounter).Checked = False
                        End If

                    End If

                    'MTM Effective Amount
                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field5)
                    If lstrField <> "" AndAlso lstrField <> "-1" Then
                        mtxtMTMEffAmt(lintDepositLevelCounter).Text = Convert.ToDouble(lstrField) / AMOUNT_FACTOR
                    End If

                    'Add Adhoc to MTM Amount
                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_Field7)
                    If lstrField <> "" Then
                        If CDbl(lstrField) = 1 Then
                            mchkAddAdhocToMTM(lintDepositLevelCounter).Checked = True
                        Else
                            mchkAddAdhocToMTM(lintDepositLevelCounter).Checked = False
                        End If

                    End If

                    ' Unlike PopulateUserForm, a disabled ad hoc box keeps the value just loaded.
                    ' Only its Enabled state follows the two checkboxes.
                    If mchkAddAdhoc(lintDepositLevelCounter).Checked = True Or mchkAddAdhocToMTM(lintDepositLevelCounter).Checked = True Then
                        mtxtAdhocDeposit(lintDepositLevelCounter).Enabled = True
                    Else

                        mtxtAdhocDeposit(lintDepositLevelCounter).Enabled = False
                    End If


                    lstrField = mobjPreviousRH.getFieldByName(lintRowCounter, UserDepositBean.f_RowState)
                    ' An empty row state leaves the delete checkbox as it was, so a mark left from
                    ' an earlier fill stays.
                    If lstrField <> "" Then
                        If Convert.ToInt16(lstrField) > 0 Then
                            mchkDelete(lintDepositLevelCounter).Checked = True
                        Else
                            mchkDelete(lintDepositLevelCounter).Checked = False
                        End If
                    End If
                End If
            Next
        Next
        ' Gives the first actual-deposit box focus with its text selected, then turns deposit
        ' computing back on. If an exception is thrown first, computing stays off.
        If mtxtActualDepositAmount IsNot Nothing AndAlso mtxtActualDepositAmount.Length > 0 Then
            mtxtActualDepositAmount(0).Focus()
            mtxtActualDepositAmount(0).SelectAll()
        End If
        mblnComputeDeposits = True
    End Sub
#End Region
#Region "Populate DepositLevel Details"
    ''' <summary>
    ''' Replaces mobjDepositLevelDetails with four-element entries: category, exchange ID, market ID
    ''' and product ID. Each entry is a new array, so entries share no storage.
    ''' </summary>
    Public Sub PopulateDepositLevelDetails()
        Dim lintDepositLevelDetail() As Integer
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim lintProductId As Integer
        mobjDepositLevelDetails = New ArrayList()
        ' The loop index itself is used as the exchange ID and as the first index into
        ' ValidMarketIDs.
        For lintExchangeId = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
            ' Markets run from 0 to MAXMarketID inclusive. Products start at 1, so product index 0
            ' never gets an entry.
            For lintMarketId = 0 To gobjUtilityEMS.MAXMarketID
                For lintProductId = 1 To Product.Length - 1
                    ' This check sits inside the product loop, so each valid exchange and market
                    ' pair gives one entry per product. For example, a Product array of three
                    ' elements gives entries for products 1 and 2.
                    If gobjUtilityEMS.ValidMarketIDs(lintExchangeId, lintMarketId) > 0 Then
                        lintDepositLevelDetail = New Integer(3) {}
                        ' ZALVITRO, NSE and the exchange ID for EX_USE count as securities. Every other
                        ' exchange counts as commodities.
                        If lintExchangeId = EX_ZALVITRO_VALUE OrElse lintExchangeId = EX_NSE_VALUE OrElse lintExchangeId = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                            lintDepositLevelDetail(0) = CATEGORY_SECURITIES
                            ' These show flags are only ever set to True here. This method never
                            ' clears them, so a True value left from before stays.
                            mblnShowSecurities = True
                        Else
                            lintDepositLevelDetail(0) = CATEGORY_COMMODITIES
                            mblnShowCommodities = True
                        End If
                        lintDepositLevelDetail(1) = lintExchangeId
                        lintDepositLevelDetail(2) = lintMarketId
                        lintDepositLevelDetail(3) = lintProductId
                        mobjDepositLevelDetails.Add(lintDepositLevelDetail)
                        ' ZALVITRO and NSE on the commodities market also get a second,
                        ' commodities-category entry with the same exchange, market and product.
                        If lintExchangeId = EX_ZALVITRO_VALUE OrElse lintExchangeId = EX_NSE_VALUE Then
                            If lintMarketId = SELRANEX_COMMODITIES_VALUE Then
                                ' A new array is needed here. Reusing the one just added would
                                ' overwrite that entry inside the list.
                                lintDepositLevelDetail = New Integer(3) {}
                                lintDepositLevelDetail(0) = CATEGORY_COMMODITIES
                                mblnShowCommodities = True
                                lintDepositLevelDetail(1) = lintExchangeId
                                lintDepositLevelDetail(2) = lintMarketId
                                lintDepositLevelDetail(3) = lintProductId
                                mobjDepositLevelDetails.Add(lintDepositLevelDetail)
                            End If
                        End If
                    End If
                Next
            Next
        Next
    End Sub


#End Region
#Region "Get User Deposit Level Details"
    ''' <summary>
    ''' Only deposit level 0 adds anything: one four-element entry with every element zero, appended
    ''' to the caller's list. Any other level leaves the list unchanged.
    ''' </summary>
    Public Sub GetUserDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim lintCounter3 As Integer
        Dim lintDepositLevelDetail() As Integer
        Dim lobjAddedKeys As Hashtable = New Hashtable()
        lintDepositLevelDetail = New Integer(3) {}
        Dim lintDepositLevel() As Integer = New Integer(3) {}
        If pintDepositLevel = 0 Then
            lintDepositLevelDetail = New Integer(3) {}
            pobjDepositLevelDetails.Add(lintDepositLevelDetail)
        End If
    End Sub
#End Region
#Region "Get Deposit Level Details"
    ''' <summary>
    ''' Appends masked, de-duplicated copies of the mobjDepositLevelDetails entries for one category
    ''' to the caller's list. It keeps any items the list already held, and it adds nothing unless
    ''' PopulateDepositLevelDetails has filled that list.
    ''' </summary>
    Public Sub GetDepositLevelDetails(ByVal pintCategory As Integer, ByVal pintDepositLevel As Integer, ByRef pobjDepositLevelDetails As ArrayList)
        Dim lintCounter4 As Integer
        Dim lintDepositLevelDetail() As Integer
        Dim lintListItem() As Integer
        Dim lintCounter3 As Integer
        Dim lobjAddedKeys As Hashtable = New Hashtable()
        Dim lintDepositLevel() As Integer
        Dim lstrKey As String

        lintDepositLevelDetail = New Integer(3) {}
        lintDepositLevel = New Integer(3) {}

        ' Marks which of the four positions (category, exchange, market, product) the level keeps.
        ' The category is always kept. Level 2 or 7 keeps the exchange, 3 adds the market, 4 keeps
        ' all four, 5 keeps the market, and 6 keeps the market and product. Any other level keeps
        ' the category only.
        lintDepositLevel(0) = 1
        If pintDepositLevel = 2 Or pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 7 Then
            lintDepositLevel(1) = 1
        End If


        If pintDepositLevel = 3 Or pintDepositLevel = 4 Or pintDepositLevel = 5 Or pintDepositLevel = 6 Then
            lintDepositLevel(2) = 1
        End If

        If pintDepositLevel = 4 Or pintDepositLevel = 6 Then
            lintDepositLevel(3) = 1
        End If


        ' Only entries of the requested category are considered. Each one builds a key such as
        ' "1|5|2|0|" from its masked values.
        For Each lintListItem In mobjDepositLevelDetails
            If lintListItem(0) = pintCategory Then
                lstrKey = ""
                For lintCounter4 = 0 To lintListItem.Length - 1
                    ' This test does not depend on the position counter, so it exits on the first
                    ' pass and leaves the key empty. At levels 4 and 6, any entry with a market
                    ' above 4 is dropped.
                    If (pintDepositLevel = 6 Or pintDepositLevel = 4) And lintListItem(2) > 4 Then
                        Exit For
                    End If

                    ' Level 7 drops ZALVITRO and NSE entries on the commodities market the same way, by
                    ' leaving the key empty.
                    If pintDepositLevel = 7 Then
                        If (lintListItem(1) = EX_ZALVITRO_VALUE OrElse lintListItem(1) = EX_NSE_VALUE) AndAlso lintListItem(2) = SELRANEX_COMMODITIES_VALUE Then
                            Exit For
                        End If
                    End If
                    ' Unkept positions are written as 0. For example, an entry 1,5,2,3 at level 3
                    ' becomes 1,5,2,0, so entries differing only in product collapse into one.
                    If lintDepositLevel(lintCounter4) = 1 Then
                        lintDepositLevelDetail(lintCounter4) = lintListItem(lintCounter4)
                    Else
                        lintDepositLevelDetail(lintCounter4) = 0
                    End If
                    lstrKey = lstrKey & lintDepositLevelDetail(lintCounter4) & "|"
                Next
                ' A key is added only once, never when empty, and never when it is one of the six
                ' keys listed here.
                If lobjAddedKeys.Item(lstrKey) Is Nothing AndAlso lstrKey <> "" AndAlso lstrKey <> "2|1|3|0|" AndAlso lstrKey <> "2|1|3|1|" AndAlso lstrKey <> "2|1|3|2|" AndAlso lstrKey <> "2|2|3|0|" AndAlso lstrKey <> "2|2|3|1|" AndAlso lstrKey <> "2|2|3|2|" Then
                    lobjAddedKeys.Add(lstrKey, lstrKey)
                    pobjDepositLevelDetails.Add(lintDepositLevelDetail)
                    ' A fresh array is made only after one is stored. A rejected array is reused
                    ' and fully overwritten on the next matching entry.
                    lintDepositLevelDetail = New Integer(3) {}
                End If

            End If
        Next
    End Sub
#End Region
#Region "Properties"

#End Region

End Class
