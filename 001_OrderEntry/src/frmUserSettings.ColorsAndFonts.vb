' Loads, edits and saves the settings form's colour and font choices, and runs a few order-entry
' and arbitrage option toggles. Market-watch colours are held as the BackColor of tagged labels,
' whose AccessibleName is the field key in the stored record. ReadFromFile or btnApplyDefaults
' sets mobjRecordHelper, and FillLabelsColorsFromRH and the font and tick-style parsing read from
' it. SaveNamesValues walks the same controls to build the mstrNames and mstrValues lists that
' SaveToFile writes. Tags and accessible names are assigned in InitializeComponent_Custom, so it
' has to run before the colours are loaded, saved or made clickable.
Imports UserConfiguration
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports Infrastructure.Logger
Imports Utilities.UtilityKeyEvents

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Detaches the shared colour-picker and numeric key-press handlers from these controls as the
    ''' form closes. Removing a delegate that was never added does nothing, so this list can name
    ''' controls whose handler may not be attached.
    ''' </summary>
    Private Sub frmUserSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RemoveHandler lblTickerBuyColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTickerSellColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPBuy.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSell.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPBuyBack.Click, AddressOf Color_Label_Click
        RemoveHandler lblMBPSellBack.Click, AddressOf Color_Label_Click

        RemoveHandler lblBuyConfirmMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellConfirmMsgColor.Click, AddressOf Color_Label_Click

        RemoveHandler lblBuyTradeMsgColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblSellTradeMsgColor.Click, AddressOf Color_Label_Click

        RemoveHandler lblTimeForeColor.Click, AddressOf Color_Label_Click
        RemoveHandler lblTimeBackColor.Click, AddressOf Color_Label_Click

        RemoveHandler txtArbitrageOrderFixedVolumeValue.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderQuantity.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMinOrderQuantity.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtMaxOrderValue.KeyPress, AddressOf TextBox_Numeric_KeyPress

        RemoveHandler txtTickerNoOfPanels.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultDQ.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress
        RemoveHandler txtDefaultQty.KeyPress, AddressOf TextBox_Numeric_KeyPress

    End Sub

    ''' <summary>
    ''' Clears the list first, so calling this again gives the same two choices instead of adding
    ''' duplicates.
    ''' </summary>
    Private Shared Sub FillArbitrageOrderPrice(ByRef pcboArbitrageOrderPrice As GUI.cmpCombobox)
        pcboArbitrageOrderPrice.Items.Clear()
        pcboArbitrageOrderPrice.Items.Add(Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
        pcboArbitrageOrderPrice.Items.Add(Constants.General.ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL)
    End Sub

    Private Shared Sub FillArbitrageOrderVolume(ByRef pcboArbitrageOrderVolume As GUI.cmpCombobox)
        pcboArbitrageOrderVolume.Items.Clear()
        pcboArbitrageOrderVolume.Items.Add(Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
        pcboArbitrageOrderVolume.Items.Add(Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL)
    End Sub

    ''' <summary>
    ''' The choice is made by matching the displayed text, so text matching neither constant leaves
    ''' the fixed-volume controls as they are. Switching to min-of-buy/sell also empties the fixed
    ''' value, so no stale number stays behind the disabled box.
    ''' </summary>
    Private Sub cboArbitrageOrderVolume_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArbitrageOrderVolume.SelectedIndexChanged
        If cboArbitrageOrderVolume.Text = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED Then
            lblArbitrageOrderFixedOrder.Visible = True
            txtArbitrageOrderFixedVolumeValue.Enabled = True
        ElseIf cboArbitrageOrderVolume.Text = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL Then
            lblArbitrageOrderFixedOrder.Visible = False
            txtArbitrageOrderFixedVolumeValue.Text = ""
            txtArbitrageOrderFixedVolumeValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' These item texts must match the ones SetFocusToProperControlName assigns. Selecting index 0
    ''' makes Quantity the selection when nothing else is chosen.
    ''' </summary>
    Private Sub FillOrderEntryControls()
        cboOrderEntryControls.Items.Clear()

        cboOrderEntryControls.Items.Add("Quantity")
        cboOrderEntryControls.Items.Add("Price")
        cboOrderEntryControls.Items.Add("LoginId")
        cboOrderEntryControls.Items.Add("Book Type")
        cboOrderEntryControls.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Compares the global setting after trimming and upper-casing, so " price " selects "Price".
    ''' An unmatched value leaves the current selection unchanged. The global must not be Nothing,
    ''' because Trim is called on it directly.
    ''' </summary>
    Private Sub SetFocusToProperControlName()
        If gstrSetFocusOnControl.Trim().ToUpper() = "QUANTITY" Then
            cboOrderEntryControls.Text = "Quantity"
        ElseIf gstrSetFocusOnControl.Trim().ToUpper() = "PRICE" Then
            cboOrderEntryControls.Text = "Price"
        ElseIf gstrSetFocusOnControl.Trim().ToUpper() = "LOGINID" Then
            cboOrderEntryControls.Text = "LoginId"
        ElseIf gstrSetFocusOnControl.Trim().ToUpper() = "BOOK TYPE" Then
            cboOrderEntryControls.Text = "Book Type"
        End If
    End Sub

#Region "Font Picking Code"
    ''' <summary>
    ''' Seeds the dialog with the label's current family, size and style so the user starts from the
    ''' existing choice. A font is accepted only if it supports both Regular and Bold. Otherwise the
    ''' label keeps its old font and a message is shown.
    ''' </summary>
    Private Sub lblSETInteractiveFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSETInteractiveFont.Click
        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        fdlgFontDialog.Font = New Font(lblSETInteractiveFont.Font.FontFamily, lblSETInteractiveFont.Font.Size, lblSETInteractiveFont.Font.Style, GraphicsUnit.Point)


        If DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
            If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then
                SetFont(fdlgFontDialog.Font.Name, CStr(fdlgFontDialog.Font.Size), fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.InteractiveFontSetting)
            Else
                MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one style from the flags and applies it to whichever preview labels belong to the
    ''' caller given. Size arrives as text and is converted with CSng. The font is created in pixel
    ''' units, so the number is taken as pixels.
    ''' </summary>
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean, ByVal pintSetFontCalledFrom As SetFontCalledFrom)
        Dim lintStyle As FontStyle = FontStyle.Regular
        ' Regular is zero and each flag is added at most once, so adding gives the same result as
        ' combining the flags. For example, italic and bold give Italic + Bold.
        If pblnItalic = True Then lintStyle += FontStyle.Italic
        If pblnBold = True Then lintStyle += FontStyle.Bold


        Try

            ' The market-watch case gives all eight grid preview labels the same font. The other
            ' cases each change a single label.
            If pintSetFontCalledFrom = SetFontCalledFrom.InteractiveFontSetting Then
                lblSETInteractiveFont.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)

            ElseIf pintSetFontCalledFrom = SetFontCalledFrom.IndicesFontSetting Then
                lblIndicesFontSelector.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)


            ElseIf pintSetFontCalledFrom = SetFontCalledFrom.ListViewFontSetting Then
                lblListViewFontSelector.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)

            ElseIf pintSetFontCalledFrom = SetFontCalledFrom.MarketWatchFontSetting Then
                lblFont.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblGridFill.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblUpFill.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblUpOnlyFont.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblDownFill.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblDownOnlyFont.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblNoChangeFill.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
                lblNoChangeOnlyFont.Font = New Font(pstrFont, CSng(pstrValue), lintStyle, GraphicsUnit.Pixel)
            End If
        Catch exp As Exception
            ' A size that is not numeric, or a font that cannot be created, lands here. The label
            ' keeps its previous font and the user sees the message.
            MessageBox_Show(Me, exp.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)

        End Try

    End Sub
#End Region

#Region "MarketWatch Color Setting"

    ''' <summary>
    ''' While the default is used, the two time-colour labels are disabled. A disabled label does
    ''' not raise Click, so their colour picker cannot be opened.
    ''' </summary>
    Private Sub chkDefaultColorForTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefaultColorForTime.CheckedChanged
        lblTimeForeColor.Enabled = Not chkDefaultColorForTime.Checked
        lblTimeBackColor.Enabled = Not chkDefaultColorForTime.Checked
    End Sub

    ''' <summary>
    ''' The picker opens on the label's current BackColor. Only OK changes it, so Cancel keeps the
    ''' old colour. The sender must be a Label, or the cast throws.
    ''' </summary>
    Private Sub Color_Label_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lobjLabel As Label = CType(sender, Label)
        cdlgColorDialog.Color = lobjLabel.BackColor

        If cdlgColorDialog.ShowDialog() = DialogResult.OK Then
            lobjLabel.BackColor = cdlgColorDialog.Color
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Hiding the prefix box here keeps whatever text it holds, unlike the order prefix handler
    ''' below, which clears it.
    ''' </summary>
    Private Sub chkAccountPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccountPrefix.CheckedChanged

        If chkAccountPrefix.Checked = True Then
            txtAccountPrefix.Enabled = True
            txtAccountPrefix.Visible = True
        Else
            txtAccountPrefix.Enabled = False
            txtAccountPrefix.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on CheckStateChanged. Unchecking empties the prefix, so a hidden box holds no value.
    ''' </summary>
    Private Sub chkOrdAccountPrefix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrdAccPrefix.CheckStateChanged
        If chkOrdAccPrefix.Checked = True Then
            txtOrdAccPrefix.Enabled = True
            txtOrdAccPrefix.Visible = True
        Else
            txtOrdAccPrefix.Text = ""
            txtOrdAccPrefix.Enabled = False
            txtOrdAccPrefix.Visible = False
        End If
    End Sub

#Region "MW Colors"
    Private Sub InitializeComponent_Custom()


        Me.lblGridBG_Fill_BackColor.Tag = BACK_GROUND_COLOR
        Me.lblGridBG_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        Me.lblUp_Fill_BackColor.Tag = BACK_GROUND_COLOR
        Me.lblUp_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        Me.lblUp_Font_FontColor.Tag = BACK_GROUND_COLOR
        Me.lblDown_Fill_BackColor.Tag = BACK_GROUND_COLOR
        Me.lblDown_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        Me.lblDown_Font_FontColor.Tag = BACK_GROUND_COLOR
        Me.lblNoChange_Fill_BackColor.Tag = BACK_GROUND_COLOR
        Me.lblNoChange_Fill_ForeColor.Tag = FORE_GROUND_COLOR
        Me.lblNoChange_Font_FontColor.Tag = BACK_GROUND_COLOR

        Me.lblRowSelect.Tag = "RowSelect"
        Me.lblCellSelect.Tag = "CellSelect"
        Me.lblGridLines.Tag = "GridLines"
        Me.lblAlertColor.Tag = "Alert"
        Me.radMWBackGroundColor.Tag = BACK_GROUND_COLOR
        Me.radMWFontColorOnly.Tag = FORE_GROUND_COLOR

        FillAccessibleNames()
        LinkLabelClickHandler(tapMWColorSettings.Controls)
    End Sub


    ''' <summary>
    ''' Loads the stored record, then fills the colour labels, the grid font and the tick-style
    ''' radio buttons from it. If no record could be built, the user is told and nothing is filled.
    ''' </summary>
    Private Sub InitializeMWColorSettings_OnLoad()
        Dim parrSelectedFont() As String
        Dim lstrSelectedFont As String

        ReadFromFile()
        If mobjRecordHelper IsNot Nothing Then
            FillLabelsColorsFromRH(tapMWColorSettings.Controls)
            ' The field key is lblFont's AccessibleName, so FillAccessibleNames must already have
            ' run. A Nothing name would make ToString throw.
            lstrSelectedFont = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString())
            If lstrSelectedFont <> "" Then
                ' The stored font is comma-separated as name,size,bold,italic. "Arial,12,1,0"
                ' splits into four parts, and the flags convert to bold on and italic off.
                parrSelectedFont = lstrSelectedFont.Split(",")
                If parrSelectedFont.Length = 4 Then
                    ' Flags that cannot be converted to integers throw, and the retry applies the
                    ' same name and size with no bold or italic.
                    Try
                        SetFont(parrSelectedFont(0), parrSelectedFont(1), CInt(parrSelectedFont(2)), CInt(parrSelectedFont(3)), SetFontCalledFrom.MarketWatchFontSetting)
                    Catch exp As Exception
                        '' Recovers from a corrupted font entry instead of crashing
                        SetFont(parrSelectedFont(0), parrSelectedFont(1), False, False, SetFontCalledFrom.MarketWatchFontSetting)
                    End Try
                Else
                    ' Any part count other than four is read as name and size only, with a regular
                    ' style.
                    SetFont(parrSelectedFont(0), parrSelectedFont(1), False, False, SetFontCalledFrom.MarketWatchFontSetting)
                End If
            End If

            ' A missing or blank tick style is treated as 2. A value of 2 selects
            ' background-colour ticks and 0 selects font-colour-only ticks. Any other number
            ' leaves both radio buttons as they were. Text that is not numeric makes CDbl throw,
            ' and nothing here catches it.
            Dim lstrTickStyleStr As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)
            If lstrTickStyleStr Is Nothing OrElse lstrTickStyleStr.Trim.Length = 0 Then
                lstrTickStyleStr = CStr(2)
            End If
            Dim lintTickStyle As Double = CDbl(lstrTickStyleStr)
            If lintTickStyle = 2 Then
                radMWBackGroundColor.Checked = True
            ElseIf lintTickStyle = 0 Then
                radMWFontColorOnly.Checked = True
            End If

        Else
            MessageBox_Show(Me, "File has No Colors Set", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' These names are the keys used both when colours are read from the record and when they are
    ''' written back. Renaming one here breaks the match with data that is already stored.
    ''' </summary>
    Private Sub FillAccessibleNames()

        Me.lblGridBG_Fill_BackColor.AccessibleName = Constant.GridConstants.BGColor
        Me.lblGridBG_Fill_ForeColor.AccessibleName = Constant.GridConstants.FGColor
        Me.lblUp_Fill_BackColor.AccessibleName = Constant.GridConstants.UpFillBGColor
        Me.lblUp_Fill_ForeColor.AccessibleName = Constant.GridConstants.UpFillFGColor
        Me.lblUp_Font_FontColor.AccessibleName = Constant.GridConstants.UpFontColor
        Me.lblDown_Fill_BackColor.AccessibleName = Constant.GridConstants.DownFillBGColor
        Me.lblDown_Fill_ForeColor.AccessibleName = Constant.GridConstants.DownFillFGColor
        Me.lblDown_Font_FontColor.AccessibleName = Constant.GridConstants.DownFontColor
        Me.lblNoChange_Fill_BackColor.AccessibleName = Constant.GridConstants.NochangeFillBGColor
        Me.lblNoChange_Fill_ForeColor.AccessibleName = Constant.GridConstants.NochangeFillFGColor
        Me.lblNoChange_Font_FontColor.AccessibleName = Constant.GridConstants.NoChangeFontColor
        Me.lblRowSelect.AccessibleName = Constant.GridConstants.RowSelectBGColor
        Me.lblCellSelect.AccessibleName = Constant.GridConstants.CellSelectBGColor
        Me.lblAlertColor.AccessibleName = Constant.GridConstants.ScripAlertBGColor
        Me.lblFont.AccessibleName = Constant.GridConstants.GridFont
        Me.lblGridLines.AccessibleName = "GridLines"
    End Sub


    ''' <summary>
    ''' Replaces the loaded record with one built from the default colour string and refreshes the
    ''' labels, font and tick style from it. Nothing is written to the file until the settings are
    ''' saved.
    ''' </summary>
    Private Sub btnApplyDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyDefaults.Click
        Dim parrSelectedFont() As String
        Dim lstrSelectedFont As String
        mobjRecordHelper = Nothing
        mobjRecordHelper = New RecordSplitter.RecordHelper(DEFAULT_COLORS)
        FillLabelsColorsFromRH(tapMWColorSettings.Controls)
        lstrSelectedFont = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, lblFont.AccessibleName.ToString())
        If lstrSelectedFont <> "" Then
            parrSelectedFont = lstrSelectedFont.Split(",")
            If parrSelectedFont.Length = 4 Then
                Try
                    ' Uses the same font parsing and fallback as the load path, so defaults and
                    ' saved data are read the same way.
                    SetFont(parrSelectedFont(0), parrSelectedFont(1), CInt(parrSelectedFont(2)), CInt(parrSelectedFont(3)), SetFontCalledFrom.MarketWatchFontSetting)

                Catch exp As Exception
                    SetFont(parrSelectedFont(0), parrSelectedFont(1), False, False, SetFontCalledFrom.MarketWatchFontSetting)
                End Try
            Else
                SetFont(parrSelectedFont(0), parrSelectedFont(1), False, False, SetFontCalledFrom.MarketWatchFontSetting)
            End If
        End If

        ' A missing tick style again falls back to 2, which means background-colour ticks.
        Dim lstrTickStyleStr As String = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constant.GridConstants.MWTickStyle)
        If lstrTickStyleStr Is Nothing OrElse lstrTickStyleStr.Trim.Length = 0 Then
            lstrTickStyleStr = CStr(2)
        End If
        Dim lintTickStyle As Double = CDbl(lstrTickStyleStr)
        If lintTickStyle = 2 Then
            radMWBackGroundColor.Checked = True
        ElseIf lintTickStyle = 0 Then
            radMWFontColorOnly.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Like the interactive font picker, but the chosen font goes to all market-watch preview
    ''' labels through SetFont.
    ''' </summary>
    Private Sub lblFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFont.Click
        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False
        fdlgFontDialog.AllowVerticalFonts = False
        fdlgFontDialog.Font = New Font(lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)

        If DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
            If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then
                SetFont(fdlgFontDialog.Font.Name, CStr(fdlgFontDialog.Font.Size), fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.MarketWatchFontSetting)

            Else
                MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Attached by LinkLabelClickHandler to every tagged label in the market-watch colour tab. It
    ''' behaves like Color_Label_Click.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lobjLabel As Label = CType(sender, Label)
        cdlgColorDialog.Color = lobjLabel.BackColor

        If cdlgColorDialog.ShowDialog() = DialogResult.OK Then
            lobjLabel.BackColor = cdlgColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Recurses into group boxes and attaches the picker to labels that have a tag. The type name
    ''' must match exactly, so subclasses of Label are skipped. Each call adds another handler, so
    ''' calling it twice would open the dialog twice per click.
    ''' </summary>
    Private Sub LinkLabelClickHandler(ByRef pobjControls As Windows.Forms.Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                LinkLabelClickHandler(objControl.Controls)

            ElseIf objControl.GetType().ToString = "System.Windows.Forms.Label" AndAlso
                objControl.Tag <> "" Then
                AddHandler CType(objControl, Label).Click, AddressOf Label_Click
            End If
        Next
    End Sub

    ''' <summary>
    ''' Needs a non-null mobjRecordHelper. Each tagged label's stored text is read as a signed ARGB
    ''' integer, so "-16777216" becomes opaque black. A missing or non-numeric value makes CInt
    ''' throw, and nothing here catches it.
    ''' </summary>
    Private Sub FillLabelsColorsFromRH(ByRef pobjControls As Windows.Forms.Control.ControlCollection)
        Dim objControl As Control
        Dim lstrValue As String
        For Each objControl In pobjControls
            If objControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                FillLabelsColorsFromRH(objControl.Controls)

            ElseIf objControl.GetType().ToString = "System.Windows.Forms.Label" AndAlso
                objControl.Tag <> "" Then
                lstrValue = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, CType(objControl, Label).AccessibleName)
                CType(objControl, Label).BackColor = System.Drawing.Color.FromArgb(CInt(lstrValue))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The two lists are emptied first because SaveNamesValues only appends to them. After the file
    ''' is written, the new colours are pushed to objects that are already loaded, so they do not
    ''' have to be reloaded.
    ''' </summary>
    Private Sub SaveMWColorSettings()
        mstrNames = ""
        mstrValues = ""

        Try


            SaveNamesValues(tapMWColorSettings.Controls)
            SaveToFile()
            '' to take changes in other objects, in case of already loaded objects
            '' but did not load again
            SetMarketWatchColorSettings()
        Catch exp As Exception
            ' Failures are only logged, so the user is not told that saving failed.
            Infrastructure.Logger.WriteLog(" Error while saving ColorSettings " & exp.StackTrace)
            Infrastructure.Logger.WriteLog(" Error while ColorSettings " & exp.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Names and values are appended in the same traversal order, each ending with "|", so
    ''' positions in the two lists stay paired. Two labels give "BG|FG|" and "-1|-16777216|". Tagged
    ''' radio buttons add their Checked state as text.
    ''' </summary>
    Private Sub SaveNamesValues(ByRef pobjControls As Windows.Forms.Control.ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControls
            If objControl.GetType().ToString = Constants.General.TYPE_GROUP_BOX Then
                SaveNamesValues(objControl.Controls)
            ElseIf objControl.GetType().ToString = "System.Windows.Forms.Label" Then
                If objControl.Tag <> "" Then
                    mstrNames = mstrNames & objControl.AccessibleName & "|"
                    mstrValues = mstrValues & CType(objControl, Label).BackColor.ToArgb() & "|"
                End If
            ElseIf objControl.GetType().ToString = Constants.General.TYPE_RADIO_BUTTON Then
                If objControl.Tag <> "" Then
                    mstrNames = mstrNames & objControl.AccessibleName & "|"
                    mstrValues = mstrValues & CType(objControl, GUI.cmpRadioButton).Checked & "|"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates an empty file if none exists, so a first run finds a blank line and falls back to
    ''' the default colours. Only the first line is read.
    ''' </summary>
    Private Sub ReadFromFile()
        Dim objStreamReader As System.IO.StreamReader = Nothing
        Dim mstrData As String
        If Not IO.File.Exists(gstruserMWColorFile) Then
            Dim objCreateFile As IO.FileStream
            objCreateFile = IO.File.Create(gstruserMWColorFile)
            objCreateFile.Close()
        End If

        ' If opening or reading throws, the error is only logged and mobjRecordHelper keeps
        ' whatever it held before. The reader is still closed in Finally.
        Try
            objStreamReader = New System.IO.StreamReader(gstruserMWColorFile)

            mstrData = objStreamReader.ReadLine
            If mstrData Is Nothing OrElse mstrData.Trim = "" Then
                mstrData = DEFAULT_COLORS
            End If
            ' The record is rebuilt from scratch, so the helper stays Nothing only if the data
            ' turned out empty.
            mobjRecordHelper = Nothing
            If Not mstrData Is Nothing Then
                If mstrData.Trim <> "" Then
                    mobjRecordHelper = New RecordSplitter.RecordHelper(mstrData)
                End If
            Else
                mobjRecordHelper = Nothing
            End If
        Catch exp As Exception
            Infrastructure.Logger.WriteLog("Error in ReadFromFile " & exp.Message)
        Finally
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
            End If
        End Try
    End Sub

#End Region

End Class
