' A user control for editing one color rule: a column, a comparison condition and value, a
' priority, fore and back colors and a font. The rule is saved or deleted through a
' ColorController. Setting ColumnArray fills the column combo. Setting ColorInfo pushes a rule
' into the controls. Picking a column or leaving the value box searches ColorInfoCollection for a
' matching rule, then loads it or resets the controls to defaults. SaveSettings copies the
' controls back into a rule, renumbers the other rules' priorities, and then adds or edits by ID.
' The column and value handlers only search when ColorInfoCollection is set and non-empty, so the
' order in which the host sets these properties changes what the controls show.
Imports Infrastructure
Imports Constants.General
Imports CommonDialog
Public Class ColorSettingInfoTemp
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' Color picked for the background, held apart from the rule until GetValuesFromControl copies
    ''' it in.
    ''' </summary>
    Private mobjBackColor As Color
    ''' <summary>
    ''' Color picked for the text, held apart from the rule until GetValuesFromControl copies it in.
    ''' </summary>
    Private mobjForeColor As Color
    ''' <summary>
    ''' The rule being edited. The column and value handlers can replace it with a stored rule or
    ''' set it to Nothing when no rule matches.
    ''' </summary>
    Private mobjColorInfo As ColorInfo
    ''' <summary>
    ''' Shared by every instance, so setting UserId on one control changes it for all. It is the
    ''' user passed to any ColorController built here.
    ''' </summary>
    Private Shared mlngUserId As Long
    ''' <summary>
    ''' How many priority numbers SetPriority offers; the host sets it.
    ''' </summary>
    Private mintCollectionCount As Integer
    Private marrColumnColl() As String
    ''' <summary>
    ''' Shared flag passed as the third ColorController argument whenever this control builds its
    ''' own controller.
    ''' </summary>
    Public Shared IS_LDB As Boolean
    ''' <summary>
    ''' The stored rules. Lookups search them and SaveSettings renumbers their priorities.
    ''' </summary>
    Private mobjColorInfoCollection As ColorInfoCollection
    ''' <summary>
    ''' Supplied by the host through SetColorController; otherwise it is built on the first save or
    ''' delete.
    ''' </summary>
    Private mobjColorController As ColorController


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum

    ''' <summary>
    ''' Form ID written into every rule on save.
    ''' </summary>
    Dim mintFormId_ForListViewColoring As Integer
    ''' <summary>
    ''' Read only in SaveSettings, where it takes part in choosing whether to start a fresh rule.
    ''' </summary>
    Dim mblnCalledFromUserSettings As Boolean

    Public Property FormId_ForListViewColoring() As Integer
        Get
            Return mintFormId_ForListViewColoring
        End Get
        Set(ByVal value As Integer)
            mintFormId_ForListViewColoring = value
        End Set
    End Property
    Public Property CalledFromUserSettings() As Boolean
        Get
            Return mblnCalledFromUserSettings
        End Get
        Set(ByVal value As Boolean)
            mblnCalledFromUserSettings = value
        End Set
    End Property

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        ' The control takes its parent's back color, so it blends into whatever container hosts
        ' it.
        MyBase.BackColor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub

    ''' <summary>
    ''' Sets the values for the column Combo box 
    ''' </summary>
    Public Property ColumnArray() As String()
        Get
            Return marrColumnColl
        End Get
        Set(ByVal value() As String)
            ' The setter refills the combo at once, which selects the first column and so triggers
            ' the column lookup.
            marrColumnColl = value
            SetValuesToDropDown()
        End Set
    End Property

    Public Property ColorInfo() As ColorInfo
        Get
            Return mobjColorInfo
        End Get
        Set(ByVal Value As ColorInfo)
            ' Assigning Nothing resets only the condition and priority combos; the other controls
            ' keep their values.
            mobjColorInfo = Value
            SetValuesToControl()
        End Set
    End Property

    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal value As ColorInfoCollection)
            mobjColorInfoCollection = value
        End Set

    End Property

    Public Property SetColorController() As ColorController
        Get
            Return mobjColorController
        End Get
        Set(ByVal Value As ColorController)
            mobjColorController = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            ' Reads the shared field, so every instance returns the same ID.
            Return ColorSettingInfoTemp.mlngUserId
        End Get
        Set(ByVal Value As Long)
            ColorSettingInfoTemp.mlngUserId = Value
        End Set
    End Property

    Public Property CollectionCount() As Integer
        Get
            Return mintCollectionCount
        End Get
        Set(ByVal Value As Integer)
            ' Sets how many entries the priority combo lists, so it should be set before a rule is
            ' shown.
            mintCollectionCount = Value
        End Set
    End Property


    ''' <summary>
    ''' Sets the value for the comparison condition combobox
    ''' </summary>
    Private Sub SetCompareCondition(Optional ByVal pstrCompareCondition As String = "")
        ' The list is rebuilt each call, so items never pile up. Clearing drops any old selection,
        ' so a condition matching none of the five leaves the combo unselected, which is what the
        ' optional empty default gives.
        cboCompareCondition.Items.Clear()
        cboCompareCondition.Items.Add(Equal)
        cboCompareCondition.Items.Add(GreatorThen)
        cboCompareCondition.Items.Add(GreatorThenEqualTo)
        cboCompareCondition.Items.Add(SmallerThen)
        cboCompareCondition.Items.Add(SmallerThenEqualTo)
        If pstrCompareCondition = Equal Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Equal)
        ElseIf pstrCompareCondition = GreatorThen Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(GreatorThen)
        ElseIf pstrCompareCondition = GreatorThenEqualTo Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(GreatorThenEqualTo)
        ElseIf pstrCompareCondition = SmallerThen Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(SmallerThen)
        ElseIf pstrCompareCondition = SmallerThenEqualTo Then
            cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(SmallerThenEqualTo)
        End If

    End Sub

    ''' <summary>
    ''' Sets the value for the priority Combobox 
    ''' </summary>
    ''' <param name="pintPriority">Priority to select</param>
    Private Sub SetPriority(ByVal pintPriority As Integer)
        ' Lists priorities 1 to CollectionCount, with at least the single entry 1 when the count
        ' is zero. Example: count 3 and priority 2 give items 1, 2, 3 with index 1 selected. A
        ' priority outside the listed range makes the SelectedIndex assignment throw.
        cboPriority.Items.Clear()
        For lintCount As Integer = 0 To CollectionCount - 1
            cboPriority.Items.Add(lintCount + 1)
        Next
        If CollectionCount = 0 Then
            cboPriority.Items.Add(1)
        End If
        cboPriority.SelectedIndex = pintPriority - 1
    End Sub

    Private Sub lblFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFont.Click
        ' Colors come from the two swatch labels, so the font dialog is limited to face, size and
        ' style.
        fdlngFontDialog.ShowColor = False
        fdlngFontDialog.ShowApply = False
        fdlngFontDialog.ShowEffects = True
        fdlngFontDialog.ShowHelp = False
        fdlngFontDialog.MaxSize = 72
        fdlngFontDialog.AllowVerticalFonts = False
        ' The dialog opens on the label's current font, measured in points.
        fdlngFontDialog.Font = New Font(lblFont.Font.FontFamily, lblFont.Font.Size, lblFont.Font.Style, GraphicsUnit.Point)
        If fdlngFontDialog.ShowDialog(Me) = DialogResult.OK Then
            ' A font is accepted only if both regular and bold styles pass the ColorInfo checks.
            ' Otherwise a message is shown and the label keeps its font.
            If ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso ColorInfo.SupportBold(fdlngFontDialog.Font) Then
                ' CStr here and CSng in SetFont both use the current culture, so the size survives
                ' the trip through a string.
                SetFont(fdlngFontDialog.Font.Name, CStr(fdlngFontDialog.Font.Size), fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic) 'Call Font Setting Procedure 
            Else
                MyMessage.Show("Please select a font that supports both Regular and Bold styles!", "", "", CustomDialogIcons.Information)
            End If
        End If
    End Sub

    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean, ByVal pblnItalic As Boolean)
        ' FontStyle values are bit flags (Regular 0, Bold 1, Italic 2), and each is added at most
        ' once, so addition acts like Or. Bold plus italic gives 3.
        Dim lenmStyle As System.Drawing.FontStyle = FontStyle.Regular
        If pblnItalic = True Then
            lenmStyle += System.Drawing.FontStyle.Italic
        End If
        If pblnBold = True Then
            lenmStyle += System.Drawing.FontStyle.Bold
        End If

        Try
            ' The size chosen in points is used here as points. The font dialog is seeded
            ' by reading it back as points, so a chosen 12 stays 12 each time the dialog reopens.
            lblFont.Font = New Font(pstrFont, CSng(pstrValue), lenmStyle, GraphicsUnit.Point)
        Catch ex As Exception
            ' A name or size that Font rejects shows the error, and the label keeps its previous
            ' font.
            MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub lblBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBackColor.Click
        Dim lblBackColor As Label
        ' The handler works through sender, which is the clicked label itself.
        lblBackColor = CType(sender, Label)
        ' The dialog opens on the current swatch color. OK updates both the swatch and the stored
        ' color; Cancel changes neither.
        cdlgBackColorDialog.Color = lblBackColor.BackColor
        If DialogResult.OK = cdlgBackColorDialog.ShowDialog Then
            lblBackColor.BackColor = cdlgBackColorDialog.Color
            mobjBackColor = cdlgBackColorDialog.Color
        End If
    End Sub

    Private Sub lblForeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblForeColor.Click
        Dim lblForeColor As Label
        lblForeColor = CType(sender, Label)
        ' The fore color is shown as the swatch's BackColor, so that is what seeds the dialog.
        cdlgForeColorDialog.Color = lblForeColor.BackColor
        If DialogResult.OK = cdlgForeColorDialog.ShowDialog Then
            lblForeColor.BackColor = cdlgForeColorDialog.Color
            mobjForeColor = cdlgForeColorDialog.Color
        End If
    End Sub

    Private Sub SetValuesToControl()
        If mobjColorInfo IsNot Nothing Then
            Dim lobjColorInfo As ColorInfo = mobjColorInfo
            ' Changing the index raises SelectedIndexChanged. Its handler can replace
            ' mobjColorInfo and the control values, so the index is set first and the assigned
            ' rule is restored afterwards. A column not in the list gives IndexOf -1 and clears
            ' the selection.
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.Items.IndexOf(lobjColorInfo.ColumnIdentifier)
            mobjColorInfo = lobjColorInfo
            SetCompareCondition(mobjColorInfo.ComparisonCondition)
            ' Needs CollectionCount to cover this rule's priority, or SetPriority throws.
            SetPriority(mobjColorInfo.Priority)
            chkIsListView.Checked = mobjColorInfo.IsListView
            chkColumnId.Checked = mobjColorInfo.ColumnId
            txtDescription.Text = mobjColorInfo.Description
            txtComparisonValue.Text = mobjColorInfo.CompareValue
            ' Copying the colors into the fields keeps them on a later save even if the pickers
            ' are never opened.
            mobjForeColor = mobjColorInfo.ForeColor
            lblForeColor.BackColor = mobjForeColor
            mobjBackColor = mobjColorInfo.BackColor
            lblBackColor.BackColor = mobjBackColor
            lblFont.Font = mobjColorInfo.Font
        Else
            ' With no rule, only the condition combo is reset and priority 1 is chosen.
            SetCompareCondition()
            SetPriority(1)

        End If
    End Sub

    ''' <summary>
    ''' Sets the values for the column Combo box 
    ''' </summary>
    Private Sub SetValuesToDropDown()
        ' A null or empty array leaves the combo as it was.
        If marrColumnColl IsNot Nothing AndAlso marrColumnColl.Length > 0 Then
            cboColumnIdentifier.Items.Clear()
            For lintI As Integer = 0 To marrColumnColl.Length - 1
                ' The combo is cleared first, so items from earlier calls do not stay in the list.
                cboColumnIdentifier.Items.Add(marrColumnColl(lintI).ToString)
            Next
            ' Selecting the first column raises SelectedIndexChanged, which loads that column's
            ' stored rule or resets the controls.
            cboColumnIdentifier.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Get Values From Control
    ''' </summary>
    Private Sub GetValuesFromControl()
        ' Needs mobjColorInfo to be set and a column to be selected, because SelectedItem.ToString
        ' fails on Nothing. The priority text must convert with CInt.
        Me.mobjColorInfo.FormId = FormId_ForListViewColoring
        Me.mobjColorInfo.Description = txtDescription.Text
        Me.mobjColorInfo.IsListView = chkIsListView.Checked
        ' Every saved rule is marked to show.
        Me.mobjColorInfo.ShowInfo = True
        Me.mobjColorInfo.ColumnId = chkColumnId.Checked
        Me.mobjColorInfo.ColumnIdentifier = cboColumnIdentifier.SelectedItem.ToString.Trim()
        ' The condition comes from the combo's text rather than its selected item.
        Me.mobjColorInfo.ComparisonCondition = cboCompareCondition.Text
        Me.mobjColorInfo.CompareValue = txtComparisonValue.Text
        Me.mobjColorInfo.Priority = CInt(cboPriority.Text)
        Me.mobjColorInfo.ForeColor = mobjForeColor
        Me.mobjColorInfo.BackColor = mobjBackColor
        Me.mobjColorInfo.Font = lblFont.Font
    End Sub

    Public Sub SaveSettings()
        If mobjColorController Is Nothing Then
            If Not IS_LDB Then
                ' Built the same way as in the delete handler, from the shared user ID and the
                ' IS_LDB flag.
                mobjColorController = New ColorController(mlngUserId, "", False)
            Else
                mobjColorController = New ColorController(mlngUserId, "", True)
            End If

        End If
        ' A rule with an ID above zero is kept and edited in place. Anything else is replaced by a
        ' fresh ColorInfo, whose ID of 0 sends it to AddInfo below.
        If CalledFromUserSettings = False AndAlso mobjColorInfo Is Nothing Then
            mobjColorInfo = New ColorInfo
        ElseIf mobjColorInfo IsNot Nothing AndAlso mobjColorInfo.ID > 0 Then
            ' nothing to do 

        Else
            mobjColorInfo = New ColorInfo
        End If
        GetValuesFromControl()
        ' Each other stored rule whose priority number is at or above the saved rule's priority is
        ' raised by one, and rules below it keep theirs. ColorInfoCollection must be set before saving,
        ' since For Each over Nothing throws.
        For Each objColorInfo As ColorInfo In mobjColorInfoCollection
            ' IsNot compares references, so the saved rule is skipped. Example: stored priorities
            ' 1, 2, 3 and a rule saved at 2 become 1, 3, 4 for the others.
            If objColorInfo IsNot mobjColorInfo AndAlso objColorInfo.Priority >= mobjColorInfo.Priority Then
                objColorInfo.Priority += 1
            End If
        Next
        ' Failures of AddInfo or EditInfo are only logged; the user sees no message.
        If mobjColorInfo.ID = 0 Then
            ' Add 
            If Not mobjColorController.AddInfo(mobjColorInfo, mobjColorInfoCollection) Then
                Logger.WriteLog(txtDescription.Text & " : - Sorry there has been some error while saving the settings !! ")
            End If

        Else ' Edit
            If Not mobjColorController.EditInfo(mobjColorInfo) Then
                Logger.WriteLog(txtDescription.Text & "1")
            End If
        End If
    End Sub

    Private Sub cboColumnIdentifier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColumnIdentifier.SelectedIndexChanged
        Try
            ' Does nothing when there are no stored rules. The lookup here goes by column alone
            ' and returns the first rule for that column.
            If mobjColorInfoCollection IsNot Nothing AndAlso mobjColorInfoCollection.Count > 0 Then
                'Checks the value of the column identifier and comparision value is inside the collection
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString.Trim <> "" Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim()) Is Nothing Then
                        txtComparisonValue.Text = ""
                        txtDescription.Text = ""
                        mobjColorInfo = Nothing
                        ' With no match, description and value are cleared and the other controls
                        ' go to defaults, so the next save adds a new rule.
                        SetDefaultValue()
                    Else
                        SetValue(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim()))
                    End If
                Else
                    txtComparisonValue.Text = ""
                    txtDescription.Text = ""
                    mobjColorInfo = Nothing
                    SetDefaultValue()
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in cboColumnIdentifier_SelectedIndexChanged : " & ex.Message)
            Logger.WriteLog("Error in cboColumnIdentifier_SelectedIndexChanged : " & ex.Message)
        End Try
    End Sub

    Private Sub txtComparisonValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComparisonValue.Leave
        Try
            ' Narrows the lookup to column plus value once the user leaves the value box. A blank
            ' value changes nothing.
            If mobjColorInfoCollection Is Nothing OrElse mobjColorInfoCollection.Count <= 0 Then Exit Sub
            'Checks the value of the column identifier and comparision value is inside the collection
            If txtComparisonValue.Text.Trim <> "" AndAlso txtComparisonValue.Text.Length > 0 Then
                If cboColumnIdentifier.SelectedItem IsNot Nothing AndAlso cboColumnIdentifier.SelectedItem.ToString.Trim <> "" Then
                    If GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim(), txtComparisonValue.Text.Trim()) Is Nothing Then
                        mobjColorInfo = Nothing
                        ' Unlike the column handler, this leaves the typed description and value
                        ' in place.
                        SetDefaultValue()
                    Else
                        SetValue(GetColorInfoFromColIDAndComVal(cboColumnIdentifier.SelectedItem.ToString.Trim(), txtComparisonValue.Text.Trim()))
                    End If
                Else
                    mobjColorInfo = Nothing
                    SetDefaultValue()
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in txtComparisonValue_Leave : " & ex.Message)
            Logger.WriteLog("Error in txtComparisonValue_Leave : " & ex.Message)
        End Try
    End Sub

    Private Sub SetValue(ByVal pobjColorInfo As ColorInfo)
        If pobjColorInfo IsNot Nothing Then
            ' The rule becomes current before the controls are filled, so a save afterwards edits
            ' it in place.
            mobjColorInfo = pobjColorInfo
            SetCompareCondition(pobjColorInfo.ComparisonCondition)
            SetPriority(pobjColorInfo.Priority)
            chkIsListView.Checked = pobjColorInfo.IsListView
            chkColumnId.Checked = pobjColorInfo.ColumnId
            txtDescription.Text = pobjColorInfo.Description
            ' If the index changes, this raises SelectedIndexChanged, which repeats the lookup by
            ' column alone.
            cboColumnIdentifier.SelectedIndex = cboColumnIdentifier.Items.IndexOf(pobjColorInfo.ColumnIdentifier)
            txtComparisonValue.Text = pobjColorInfo.CompareValue
            mobjForeColor = pobjColorInfo.ForeColor
            lblForeColor.BackColor = mobjForeColor
            mobjBackColor = pobjColorInfo.BackColor
            lblBackColor.BackColor = mobjBackColor
            lblFont.Font = pobjColorInfo.Font
            ' Delete is offered because a stored rule is loaded.
            llblDelete.Visible = True
        End If
    End Sub

    Private Sub SetDefaultValue()
        ' Description, comparison value and font are not touched here; callers clear the text
        ' boxes themselves when needed.
        cboCompareCondition.Items.Clear()
        cboCompareCondition.Items.Add(Equal)
        cboCompareCondition.Items.Add(GreatorThen)
        cboCompareCondition.Items.Add(GreatorThenEqualTo)
        cboCompareCondition.Items.Add(SmallerThen)
        cboCompareCondition.Items.Add(SmallerThenEqualTo)
        cboCompareCondition.SelectedIndex = cboCompareCondition.Items.IndexOf(Equal)
        SetPriority(1)
        chkIsListView.Checked = True
        chkColumnId.Checked = True
        mobjForeColor = Color.Black
        lblForeColor.BackColor = mobjForeColor
        mobjBackColor = Color.WhiteSmoke
        lblBackColor.BackColor = mobjBackColor
        ' Hidden because no stored rule is loaded to delete.
        llblDelete.Visible = False

    End Sub

    ''' <summary>
    ''' Checks whether the column identifier and comparison value are inside the collection
    ''' </summary>
    ''' <param name="pstrColIdf">Column Identifier</param>
    ''' <param name="pstrCompareVal">Comparison value</param>
    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String, ByVal pstrCompareVal As String) As ColorInfo
        If mobjColorInfoCollection IsNot Nothing Then
            For Each lobjColorInfo As ColorInfo In mobjColorInfoCollection
                ' The column must match exactly, case included. The value is trimmed and
                ' upper-cased on both sides, so " red" matches "RED". The first match in
                ' collection order wins.
                If lobjColorInfo.ColumnIdentifier = pstrColIdf AndAlso lobjColorInfo.CompareValue.Trim.ToUpper = pstrCompareVal.Trim.ToUpper Then
                    Return lobjColorInfo
                End If
            Next
        End If
        ' Also returned when the collection is Nothing.
        Return Nothing
    End Function

    Public Function GetColorInfoFromColIDAndComVal(ByVal pstrColIdf As String) As ColorInfo
        If mobjColorInfoCollection IsNot Nothing Then
            For Each lobjColorInfo As ColorInfo In mobjColorInfoCollection
                ' Matches on column only, so when a column has several rules, the first in
                ' collection order is returned.
                If lobjColorInfo.ColumnIdentifier = pstrColIdf Then
                    Return lobjColorInfo
                End If
            Next
        End If
        Return Nothing
    End Function

    Private Sub llblDelete_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDelete.LinkClicked
        Try
            If mobjColorController Is Nothing Then
                If Not IS_LDB Then
                    mobjColorController = New ColorController(mlngUserId, "", False)
                Else
                    mobjColorController = New ColorController(mlngUserId, "", True)
                End If
            End If
            ' Only a stored rule, one with an ID above zero, can be deleted, and only after the
            ' user answers Yes.
            If mobjColorInfo IsNot Nothing AndAlso mobjColorInfo.ID > 0 Then
                If MyMessage.Show("Are you sure you want delete colorsetting?", "", "", CustomDialogButtons.YesNo, CustomDialogIcons.Warning) = CustomDialogResults.Yes Then
                    If Not mobjColorController.DeleteInfo(mobjColorInfo) Then
                        Logger.WriteLog(txtDescription.Text & " : - Sorry there has been some error while Delete the ColorInfo!! ")
                    Else
                        ' After a delete, the column combo is refilled and its first column
                        ' selected, which runs the column lookup again.
                        SetValuesToDropDown()
                    End If
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error In Delete Click : " & ex.Message)
        End Try

    End Sub
End Class
