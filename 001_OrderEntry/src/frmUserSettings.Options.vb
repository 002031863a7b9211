' Handles the options side of a user settings dialog: it writes a market-watch font and tick-style
' record to a per-user color file, builds color customization tabs for the form picked from a
' list, and keeps dependent check boxes and text boxes in step. Assigning ColorInfoCollection
' rebuilds the form list, choosing a form there creates one tab per color entry, each holding a
' ColorSettingInfo control, and SaveListViewSettings later walks those tabs and tells each control
' to save. Many handlers pair check boxes so that one clears, enables or re-checks another. The
' key-capture handlers share mstrKeydata, which KeyDown fills and KeyUp reads, so that a text box
' shows the name of the key pressed.
Imports GUI.Constant.GridConstants
Imports System.Windows.Forms
Imports MyColorConfiguration
Imports System.Drawing
Imports System.data.sqlclient
Imports System.IO
Imports Constants
Imports GUI
Imports Utilities
Imports MyColorConfiguration.ColorInfoCollection
Imports MyColorConfiguration.FormMasterCollection
Imports INI
Imports System.Security.Cryptography
Imports Infrastructure


Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Member Variables"
#End Region

#Region "Save and load the color information from gstruserMWColorFile "

    ''' <summary>
    ''' Appends the font label's name and the tick style to the mstrNames and mstrValues fields,
    ''' then writes them as one line. The fields are appended to and not reset here, so a second
    ''' call adds the same pairs again. With the COMMA constant as separator, a bold, non-italic 9
    ''' point font adds its name, 9, -1 and 0, because CInt of True is -1 in Visual Basic.
    ''' </summary>
    Private Sub SaveToFile()
        Dim objStreamReader As StreamWriter = Nothing
        Try
            ' Resets attributes on an existing file so that a read-only flag does not stop the
            ' StreamWriter from overwriting it.
            If File.Exists(gstruserMWColorFile) = True Then File.SetAttributes(gstruserMWColorFile, FileAttributes.Normal)
            objStreamReader = New StreamWriter(gstruserMWColorFile)
            mstrNames = mstrNames + "|" & Me.lblFont.AccessibleName & "|" & Constant.GridConstants.MWTickStyle
            mstrValues = mstrValues + "|" & Me.lblFont.Font.Name & Constants.Constant.COMMA & _
            Me.lblFont.Font.Size & Constants.Constant.COMMA & CInt(Me.lblFont.Font.Bold) & _
            Constants.Constant.COMMA & CInt(Me.lblFont.Font.Italic)
            ' The background option and the fallback branch both write 2. Only the
            ' font-colour-only option writes 0.
            If Me.radMWBackGroundColor.Checked = True Then
                mstrValues = mstrValues & "|" & 2
            ElseIf Me.radMWFontColorOnly.Checked = True Then
                mstrValues = mstrValues & "|" & 0
            Else
                mstrValues = mstrValues & "|" & 2
            End If
            ' The line written is "0||~0|~", then the names, "~" and the values. The names and
            ' values are each separated by "|".
            objStreamReader.WriteLine("0" & "|" & "|" & "~" & "0" & "|" & "~" & _
                mstrNames & "~" & mstrValues)
            objStreamReader.Flush()
            objStreamReader.Close()
            objStreamReader = Nothing
        Catch excpt As Exception
            ' Releases the file handle on failure. The error is only shown as a warning and is not
            ' rethrown, so the caller cannot see that saving failed.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            MessageBox_Show(Me, excpt.Message, gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The setter rebuilds the form list through RefreshDisplay. A new collection therefore
    ''' replaces the entries in lstFormName at once.
    ''' </summary>
    Public Property ColorInfoCollection As MyColorConfiguration.ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal Value As MyColorConfiguration.ColorInfoCollection)
            mobjColorInfoCollection = Value
            RefreshDisplay()
        End Set
    End Property

#End Region

#Region "User settings color Configuration "
    Private Sub lstFormName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormName.SelectedIndexChanged
        Dim objColorInfoCollection As MyColorConfiguration.ColorInfoCollection
        ' Casts the selected item to FormMaster and looks up its color entries by Id. If nothing
        ' is found, the tabs for the previous form stay as they are.
        objColorInfoCollection = mobjColorInfoCollection.GetInfo(CType(lstFormName.SelectedItem, MyColorConfiguration.FormMaster).Id)
        If objColorInfoCollection Is Nothing = False Then DisplayCurrentColorInfoInPanel(objColorInfoCollection)
        Me.Invalidate()
    End Sub
    Private Sub RefreshDisplay()
        FillColorInfoInListView()
    End Sub
    ''' <summary>
    ''' Rebuilds tabColorCustomization from the start: existing pages are cleared and one page is
    ''' added per ColorInfo, titled by its ToString. The ColorSettingInfo control fills the whole
    ''' page.
    ''' </summary>
    Private Sub DisplayCurrentColorInfoInPanel(ByRef pobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection)
        Dim objColorInfo As ColorInfo
        Dim intOffset As Integer = 1
        Dim objColorSettingInfo As ColorSettingInfo
        Dim tbp As cmpTabPage

        'remove all the existing tab pages from the tab control
        Me.tabColorCustomization.TabPages.Clear()

        Me.Invalidate()
        ' SuspendLayout and ResumeLayout group the adding of controls so the layout is worked out
        ' once and not for each page.
        Me.SuspendLayout()

        For Each objColorInfo In pobjColorInfoCollection
            objColorSettingInfo = New ColorSettingInfo

            ' Each control gets the current user id and the total number of entries in the
            ' collection it came from.
            objColorSettingInfo.UserId = mlngUserId
            objColorSettingInfo.CollectionCount = pobjColorInfoCollection.Count
            objColorSettingInfo.ColorInfo = objColorInfo
            objColorSettingInfo.Dock = DockStyle.Fill
            tbp = New cmpTabPage

            tbp.Text = objColorInfo.ToString()
            tbp.Controls.Add(objColorSettingInfo)
            tabColorCustomization.TabPages.Add(tbp)
            intOffset += 1
        Next
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Expects the first control on every tab page to be a ColorSettingInfo, as
    ''' DisplayCurrentColorInfoInPanel sets it up. Any other page content makes CType throw, and the
    ''' exception is not caught here.
    ''' </summary>
    Public Sub SaveListViewSettings()
        Dim objColorSettingInfo As ColorSettingInfo
        Dim objTabPage As TabPage

        For Each objTabPage In Me.tabColorCustomization.TabPages
            objColorSettingInfo = CType(objTabPage.Controls(0), ColorSettingInfo)
            objColorSettingInfo.SaveSettings()
        Next
    End Sub
#End Region

#Region "Fill ColorInfoCollection "
    ''' <summary>
    ''' Either global flag selects True for the controller's third argument. The controller's
    ''' collection then replaces mobjColorInfoCollection.
    ''' </summary>
    Private Sub FillColorInfoCollection()
        Dim objColorController As ColorController
        If gblnLDBAll = True OrElse gblnLDBSelf = True Then
            objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, True)
        Else
            objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, False)
        End If

        mobjColorInfoCollection = objColorController.ColorInfoCollection
    End Sub

    ''' <summary>
    ''' Lists every FormMaster from a new controller, but only when mobjColorInfoCollection is set.
    ''' An empty result, including the case where no color collection was assigned, hides the list
    ''' and the splitter, logs the problem and closes the form. Exceptions are logged and not
    ''' rethrown.
    ''' </summary>
    Private Sub FillColorInfoInListView()
        Dim objColorController As ColorController
        Dim objFormMasterCollection As FormMasterCollection
        Dim ObjformMaster As FormMaster
        Try
            Me.lstFormName.Items.Clear()
            ' Chooses the controller's third argument from the same two global flags as
            ' FillColorInfoCollection.
            If gblnLDBAll = True OrElse gblnLDBSelf = True Then
                objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, True)
            Else
                objColorController = New ColorController(mlngUserId, System.Windows.Forms.Application.StartupPath, False)
            End If
            objFormMasterCollection = objColorController.FormMasterCollection
            If mobjColorInfoCollection Is Nothing = False Then
                For Each ObjformMaster In objFormMasterCollection.Values
                    Me.lstFormName.Items.Add(ObjformMaster)
                Next
            End If
            If lstFormName.Items.Count > 0 Then
                lstFormName.Visible = True
                ctlSplitter.Visible = True
            Else
                lstFormName.Visible = False
                ctlSplitter.Visible = False
                Logger.WriteLog("Error in FillColorInfoInListView . FormName Collection is blank.")
                Me.Close()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FillColorInfoInListView() in usersettings " & ex.Message & " Time :- " & Date.Now.ToString())
        End Try

    End Sub


#End Region

#Region "User Default Settings "

    ''' <summary>
    ''' The default disclosed quantity and the disclosed quantity percentage options exclude each
    ''' other. Checking this one clears chkDQInpercentage, and unchecking it empties and disables
    ''' its text box.
    ''' </summary>
    Private Sub chkUseOrderDefaultDQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultDQ.CheckedChanged
        If Me.chkUseOrderDefaultDQ.Checked Then
            chkDQInpercentage.Checked = False
            txtDefaultDQ.Enabled = True
        Else
            Me.txtDefaultDQ.Text = ""
            txtDefaultDQ.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the default quantity, so no value stays behind in a disabled box.
    ''' </summary>
    Private Sub chkUseOrderDefaultQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultQuantity.CheckedChanged
        If Me.chkUseOrderDefaultQuantity.Checked Then
            txtDefaultQty.Enabled = True
        Else
            Me.txtDefaultQty.Text = ""
            txtDefaultQty.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns the protection percentage box on or off. Clearing it on uncheck matches the other
    ''' default-value pairs.
    ''' </summary>
    Private Sub chkUserDefaultProtectionPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserDefaultProtectionPercentage.CheckedChanged
        If Me.chkUserDefaultProtectionPercentage.Checked Then
            txtDefaultProtectionPrice.Enabled = True
        Else
            Me.txtDefaultProtectionPrice.Text = ""
            txtDefaultProtectionPrice.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the default price: it is enabled only while checked and emptied when
    ''' unchecked.
    ''' </summary>
    Private Sub chkUseOrderDefaultPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseOrderDefaultPrice.CheckedChanged
        If Me.chkUseOrderDefaultPrice.Checked Then
            txtDefaultPrice.Enabled = True
        Else
            Me.txtDefaultPrice.Text = ""
            txtDefaultPrice.Enabled = False
        End If
    End Sub
#End Region

#Region "Key Mapping"

    ''' <summary>
    ''' Custom order keys replace the control-on-order-entry option. While they are on, AcceptButton
    ''' is removed so Enter is not taken by the form and can be captured as a key. Turning them off
    ''' restores the global setting and btnSave as AcceptButton.
    ''' </summary>
    Private Sub chkCustomOrdKeys_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomOrdKeys.CheckStateChanged
        If Me.chkCustomOrdKeys.Checked = True Then
            Me.chkControlOnOrderEntry.Visible = False
            Me.chkControlOnOrderEntry.Checked = False
            Me.lblOrdKey1.Visible = True
            Me.lblOrdKey2.Visible = True
            Me.txtOrdKey1.Visible = True
            Me.txtOrdKey2.Visible = True
            Me.AcceptButton = Nothing
        Else
            Me.chkControlOnOrderEntry.Visible = True
            Me.chkControlOnOrderEntry.Checked = gblnControlOnOrderEntry
            Me.lblOrdKey1.Visible = False
            Me.lblOrdKey2.Visible = False
            Me.txtOrdKey1.Visible = False
            Me.txtOrdKey1.Text = ""
            Me.txtOrdKey2.Text = ""
            Me.txtOrdKey2.Visible = False
            Me.AcceptButton = btnSave
        End If
    End Sub
    ''' <summary>
    ''' Shared by both key boxes. It records the key's name, for example "F5", except for Delete,
    ''' Backspace and Tab, so those keep their normal editing and focus behavior.
    ''' </summary>
    Private Sub txtOrdKey1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyDown, txtOrdKey2.KeyDown
        If e.KeyCode <> System.Windows.Forms.Keys.Delete AndAlso e.KeyCode <> System.Windows.Forms.Keys.Back AndAlso e.KeyCode <> System.Windows.Forms.Keys.Tab Then
            mstrKeydata = e.KeyCode.ToString()
        End If
    End Sub
    ''' <summary>
    ''' On key release, replaces the sender's text with the name recorded on KeyDown, so typed
    ''' characters are overwritten by the key name.
    ''' </summary>
    Private Sub txtOrdKey1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOrdKey1.KeyUp, txtOrdKey2.KeyUp
        If e.KeyCode <> System.Windows.Forms.Keys.Delete AndAlso e.KeyCode <> System.Windows.Forms.Keys.Back AndAlso e.KeyCode <> System.Windows.Forms.Keys.Tab Then
            CType(sender, GUI.cmpTextbox).Text = mstrKeydata
        End If
    End Sub
#End Region

#Region "User settings MTM Setting"

    Private Sub chkOnlineMTM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOnlineMTM.CheckedChanged
        ' mblnLoadComplete keeps this notice from appearing while the form sets the check box
        ' during loading.
        If mblnLoadComplete = True Then MessageBox_Show(Me, "Online MTM setting changes will take place after next login.", gstrMyTitle, " MTM Tool Bar ", MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Numeric value checking"
    ''' <summary>
    ''' D0, D1, D2 and D4 fall into the empty branch. Every other key sets Handled to False, so this
    ''' handler suppresses no key.
    ''' </summary>
    Private Sub txtHighlightedDecimal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHighlightedDecimal.KeyDown
        Select Case e.KeyData
            Case System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.D1, System.Windows.Forms.Keys.D2, System.Windows.Forms.Keys.D4
            Case Else
                e.Handled = False
        End Select
    End Sub

#End Region

#Region "Order Settings For Scrips"
    ''' <summary>
    ''' Opens the scrip-wise order settings as a modal dialog and waits until it closes.
    ''' </summary>
    Private Sub btnScripWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScripWise.Click
        Dim ObjfrmSettingsForScrips As frmOrdSettingsForScrips
        ObjfrmSettingsForScrips = New frmOrdSettingsForScrips
        ObjfrmSettingsForScrips.ShowDialog()
    End Sub
#End Region
    ''' <summary>
    ''' Checked after each key release. A value such as 150 brings a warning, is cleared and gets
    ''' focus back. Text that is not numeric, or that is 100 or less, is left as it is.
    ''' </summary>
    Private Sub txtDefaultProtectionPrice_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtectionPrice.KeyUp
        If IsNumeric(txtDefaultProtectionPrice.Text) Then
            If CDbl(txtDefaultProtectionPrice.Text) > 100 Then
                MessageBox_Show(Me, "Protection % limit should not be greater than 100%", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                txtDefaultProtectionPrice.Text = ""
                txtDefaultProtectionPrice.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the connection settings tab gets these fixed sizes. Moving to another tab does not
    ''' change the height back.
    ''' </summary>
    Private Sub tabUserSettings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUserSettings.SelectedIndexChanged
        If tabUserSettings.SelectedTab Is Me.tapConnectionSettings Then
            Me.Height = 550
            Me.tabUserSettings.Height = 480
            Me.tapConnectionSettings.Height = 480
            Me.ctlConnectionSettings.Height = 480
        End If
    End Sub

    ''' <summary>
    ''' Refreshing books on broadcast needs MTM refresh, so checking it forces chkRefreshMTM on.
    ''' </summary>
    Private Sub chkRefreshBooksOnBroadcast_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshBooksOnBroadcast.CheckStateChanged
        If chkRefreshBooksOnBroadcast.Checked Then
            chkRefreshMTM.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Re-checks MTM refresh while books-on-broadcast is checked. The nested change raises this
    ''' event again, but Checked is then True, so it stops there.
    ''' </summary>
    Private Sub chkRefreshMTM_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRefreshMTM.CheckStateChanged
        If chkRefreshMTM.Checked = False Then
            If chkRefreshBooksOnBroadcast.Checked = True Then
                chkRefreshMTM.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same 100 limit as the protection box. For example, 120 is rejected and cleared, and 99.5 is
    ''' kept.
    ''' </summary>
    Private Sub txtDQPercentage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDQPercentage.KeyUp
        If IsNumeric(txtDQPercentage.Text) Then
            If CDbl(txtDQPercentage.Text) > 100 Then
                MessageBox_Show(Me, "% age value should not be greater than 100%", gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                txtDQPercentage.Text = ""
                txtDQPercentage.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enabling the percentage form unchecks chkUseOrderDefaultDQ, whose handler then empties and
    ''' disables the fixed default DQ box.
    ''' </summary>
    Private Sub chkDQInpercentage_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDQInpercentage.CheckStateChanged
        If chkDQInpercentage.Checked = True Then
            chkUseOrderDefaultDQ.Checked = False
            Me.txtDQPercentage.Enabled = True
        Else
            txtDQPercentage.Text = ""
            Me.txtDQPercentage.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Retaining the client and selecting the pro client by default exclude each other. Each
    ''' handler unchecks the other only when its own box is checked.
    ''' </summary>
    Private Sub chkRetainClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRetainClient.CheckedChanged
        If chkRetainClient.Checked = True Then
            chkDefaultSelectProClient.Checked = False
        End If
    End Sub

    Private Sub chkDefaultSelectProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefaultSelectProClient.CheckedChanged
        If chkDefaultSelectProClient.Checked = True Then
            chkRetainClient.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by both font labels. The dialog is limited to plain font choice, with no colour,
    ''' effects, apply or help, and it starts from the clicked label's current font. A font is
    ''' accepted only if SupportRegular and SupportBold both return True. SetFont is then told which
    ''' setting it is for by comparing the sender's Name.
    ''' </summary>
    Private Sub FontSelector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndicesFontSelector.Click, _
                                                                                lblListViewFontSelector.Click
        Dim objlbl As Label
        fdlgFontDialog.AllowScriptChange = False
        fdlgFontDialog.AllowSimulations = False
        fdlgFontDialog.AllowVectorFonts = False
        fdlgFontDialog.ScriptsOnly = False
        fdlgFontDialog.ShowColor = False
        fdlgFontDialog.ShowApply = False
        fdlgFontDialog.ShowEffects = False
        fdlgFontDialog.ShowHelp = False

        objlbl = CType(sender, Label)
        Try
            fdlgFontDialog.Font = New Drawing.Font(objlbl.Font.FontFamily, objlbl.Font.Size, objlbl.Font.Style, GraphicsUnit.Point)
            If System.Windows.Forms.DialogResult.OK = fdlgFontDialog.ShowDialog(Me) Then
                If SupportRegular(fdlgFontDialog.Font) AndAlso SupportBold(fdlgFontDialog.Font) Then

                    If objlbl.Name = Me.lblIndicesFontSelector.Name Then
                        SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.IndicesFontSetting)

                    ElseIf objlbl.Name = Me.lblListViewFontSelector.Name Then
                        SetFont(fdlgFontDialog.Font.Name, fdlgFontDialog.Font.Size, fdlgFontDialog.Font.Bold, fdlgFontDialog.Font.Italic, SetFontCalledFrom.ListViewFontSetting)
                    End If
                Else
                    MessageBox_Show(Me, "Please select a font that supports both Regular and Bold styles!", "", "", MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in lblIndicesFontSelector_Click. " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Identifies which font setting a SetFont call is for. This file passes the indices and list
    ''' view values.
    ''' </summary>
    Private Enum SetFontCalledFrom
        MarketWatchFontSetting
        IndicesFontSetting
        InteractiveFontSetting
        ListViewFontSetting
    End Enum
    Public Enum FontParameters
        FontFamilyName
        FontSize
        FontStyle
    End Enum

    ''' <summary>
    ''' The three search options must keep at least one option checked. If the user clears the last
    ''' one, a notice is shown and the same box is checked again, which raises this event once more
    ''' with the condition now false.
    ''' </summary>
    Private Sub chkSearchOnLoginId_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnLoginId.CheckedChanged
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnLoginId.Checked = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same rule as chkSearchOnLoginId_CheckedChanged, re-checking the first name option.
    ''' </summary>
    Private Sub chkSearchBasedOnFirstName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnFirstName.CheckedChanged
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnFirstName.Checked = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same rule, re-checking the last name option.
    ''' </summary>
    Private Sub chkSearchOnLastName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSearchOnLastName.CheckedChanged
        If chkSearchOnLoginId.Checked = False AndAlso chkSearchOnFirstName.Checked = False AndAlso chkSearchOnLastName.Checked = False Then
            MessageBox_Show(Me, "At Least One Option Should be Selected!", "", "", MessageBoxIcon.Information)
            chkSearchOnLastName.Checked = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, parses the combo text as a KeyMaaping value, and CStr of that enum gives its
    ''' numeric value, which forms the source file name keymap&lt;value&gt;.db. That file overwrites
    ''' keymap.db in the user's folder under the startup path, and then the main save handler runs.
    ''' An unknown combo text or a failed copy ends in the catch block, which shows a notice and
    ''' logs the error.
    ''' </summary>
    Private Sub btnSaveDefaultKeyMapping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDefaultKeyMapping.Click
        Try
            If System.Windows.Forms.DialogResult.Yes = MessageBox_Show(Me, "This action will overwrite existing keymapping settings with current selection.\n New settings will be effected from next login.\n ", modMDI.gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                gstrDefaultKeyMap = CStr(CType([Enum].Parse(GetType(Constants.General.KeyMaaping), Me.cbokeymapping.Text), Constants.General.KeyMaaping))
                File.Copy(Application.StartupPath & "\keymap" & gstrDefaultKeyMap & ".db", Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\keymap.db", True)
                Me.btnSave_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox_Show(Me, "There is something wrong while saving keymapping.", "", "", MessageBoxIcon.Information)
            Logger.WriteLog("btnSaveDefaultKeyMapping_Click" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the shortcut key list modally in compare mode, owned by the MDI main form and titled
    ''' with the chosen mapping name.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frmKeyMap As New KeyMaps.frmListShortCutKeys(gobjUtilityLoginDetails.UserId)
        frmKeyMap.Owner = gfrmMDIMain
        frmKeyMap.Text = Me.cbokeymapping.Text
        frmKeyMap.IsCompare = True
        frmKeyMap.ShowDialog()

    End Sub

    ''' <summary>
    ''' Hands key mapping editing to the MDI main form.
    ''' </summary>
    Private Sub lblchangekey_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblchangekey.LinkClicked
        gfrmMDIMain.OpenKeyMappings(Nothing)

    End Sub

    ''' <summary>
    ''' Same key filter as txtHighlightedDecimal_KeyDown: digits 0, 1, 2 and 4 match the empty
    ''' branch, and all keys go on to normal processing.
    ''' </summary>
    Private Sub txtBSECOMMDecimal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBSECOMMDecimal.KeyDown
        Select Case e.KeyData
            Case System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.D1, System.Windows.Forms.Keys.D2, System.Windows.Forms.Keys.D4
            Case Else
                e.Handled = False
        End Select
    End Sub

    Public Delegate Sub ColorSettingChangedEventHandler()

End Class
