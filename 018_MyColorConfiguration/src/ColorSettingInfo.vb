''' <summary>
''' A user control that edits one ColorInfo rule. Assigning ColorInfo fills the comparison and
''' priority lists, check boxes, text boxes and the color and font preview labels. Clicks on those
''' labels open dialogs that change the pending colors and font. SaveSettings copies the controls
''' back into the same ColorInfo object and hands it to a ColorController to store. CollectionCount
''' must be set before ColorInfo, because filling the priority list reads it. UserId and IS_LDB are
''' Shared, so every instance uses whichever value was set last.
''' </summary>
Public Class ColorSettingInfo
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Pending back color, shown on lblBackColor and written to ColorInfo only when the settings
    ''' are saved.
    ''' </summary>
    Dim mobjBackColor As System.Drawing.Color
    Dim mobjForeColor As System.Drawing.Color
    Dim mobjColorInfo As ColorInfo
    ''' <summary>
    ''' Shared, so setting UserId on one instance changes it for all instances.
    ''' </summary>
    Private Shared mlngUserId As Long
    Dim mintCollectionCount As Integer
    ''' <summary>
    ''' Chooses the last argument that SaveSettings passes to the ColorController constructor.
    ''' </summary>
    Public Shared IS_LDB As Boolean

#Region "Constructor "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Properties "
    Public Property ColorInfo() As ColorInfo
        Get
            Return mobjColorInfo
        End Get
        Set(ByVal value As ColorInfo)
            mobjColorInfo = value
            ' Assigning pushes the values into the controls at once; assigning Nothing leaves the
            ' controls as they were.
            SetValuesToControl()
        End Set
    End Property
    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal value As Long)
            mlngUserId = value
        End Set
    End Property
    Public Property CollectionCount() As Integer
        Get
            Return mintCollectionCount
        End Get
        Set(ByVal value As Integer)
            mintCollectionCount = value
        End Set
    End Property
    ''' <summary>
    ''' When the condition matches none of the five options, for example the default empty string,
    ''' no item is selected by this call.
    ''' </summary>
    Private Sub SetCompareCondition(Optional ByVal pstrCompareCondition As String = "")
        Me.cboCompareCondition.Items.Add(Constants.General.Equal)
        Me.cboCompareCondition.Items.Add(Constants.General.GreatorThen)
        Me.cboCompareCondition.Items.Add(Constants.General.GreatorThenEqualTo)
        Me.cboCompareCondition.Items.Add(Constants.General.SmallerThen)
        Me.cboCompareCondition.Items.Add(Constants.General.SmallerThenEqualTo)
        ' IndexOf finds the item just added, so on an empty list GreatorThen selects index 1.
        If pstrCompareCondition = Constants.General.Equal Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Constants.General.Equal)
        ElseIf pstrCompareCondition = Constants.General.GreatorThen Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Constants.General.GreatorThen)
        ElseIf pstrCompareCondition = Constants.General.GreatorThenEqualTo Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Constants.General.GreatorThenEqualTo)
        ElseIf pstrCompareCondition = Constants.General.SmallerThen Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Constants.General.SmallerThen)
        ElseIf pstrCompareCondition = Constants.General.SmallerThenEqualTo Then
            Me.cboCompareCondition.SelectedIndex = Me.cboCompareCondition.Items.IndexOf(Constants.General.SmallerThenEqualTo)
        End If
    End Sub
    ''' <summary>
    ''' The list holds 1 to CollectionCount; with a count of 3 it holds 1, 2, 3, and priority 2
    ''' selects index 1. Priority 0 selects nothing (index -1), while a priority above the count
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetPriority(ByVal pintPriority As Integer)
        For intCount As Integer = 0 To Me.mintCollectionCount - 1
            Me.cboPriority.Items.Add(intCount + 1)
        Next intCount
        cboPriority.SelectedIndex = pintPriority - 1
    End Sub

    Private Sub lblFont_Click(sender As System.Object, e As System.EventArgs) Handles lblFont.Click
        fdlngFontDialog.ShowColor = False
        fdlngFontDialog.ShowApply = False
        fdlngFontDialog.ShowEffects = True
        fdlngFontDialog.ShowHelp = False
        fdlngFontDialog.MaxSize = 72

        fdlngFontDialog.AllowVerticalFonts = False

        ' Seeds the dialog with the label's current font in points, so it opens on the present
        ' choice.
        fdlngFontDialog.Font = New System.Drawing.Font(Me.lblFont.Font.FontFamily, Me.lblFont.Font.Size,
                                                        Me.lblFont.Font.Style, System.Drawing.GraphicsUnit.Point)


        If (System.Windows.Forms.DialogResult.OK = fdlngFontDialog.ShowDialog(Me)) Then
            ' The font is accepted only when ColorInfo reports support for both Regular and Bold;
            ' otherwise the label keeps its old font.
            If MyColorConfiguration.ColorInfo.SupportRegular(fdlngFontDialog.Font) AndAlso MyColorConfiguration.ColorInfo.SupportBold(fdlngFontDialog.Font) Then
                ' The size travels as a string and is parsed back with CSng in SetFont.
                SetFont(fdlngFontDialog.Font.Name, CStr(fdlngFontDialog.Font.Size), fdlngFontDialog.Font.Bold, fdlngFontDialog.Font.Italic)
            Else
                CommonDialog.MyMessage.Show("Please select a font that supports both Regular and Bold styles!", "", "", CommonDialog.CustomDialogIcons.Information)
            End If
        End If

    End Sub
    Private Sub SetFont(ByVal pstrFont As String, ByVal pstrValue As String, ByVal pblnBold As Boolean,
                        ByVal pblnItalic As Boolean)
        ' Styles are combined by adding flag values: Regular is 0, Bold 1 and Italic 2, so bold
        ' italic gives 3, the same as Or. Underline and strikeout chosen in the dialog are not
        ' carried over.
        Dim lfontFontStyle As System.Drawing.FontStyle = Drawing.FontStyle.Regular

        If pblnItalic Then
            lfontFontStyle += System.Drawing.FontStyle.Italic
        End If
        If pblnBold Then
            lfontFontStyle += System.Drawing.FontStyle.Bold
        End If

        ' If the font cannot be created, the message is shown and the label keeps its previous
        ' font.
        Try
            lblFont.Font = New System.Drawing.Font(pstrFont, CSng(pstrValue), lfontFontStyle, System.Drawing.GraphicsUnit.Point)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, GUI.Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.ExclamationM)
        End Try

    End Sub

    Private Sub lblBackColor_Click(sender As System.Object, e As System.EventArgs) Handles lblBackColor.Click
        Dim llblBackColor As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)

        ' The label's own BackColor is the preview, so the dialog opens on the current color;
        ' Cancel changes nothing.
        Me.cdlgBackColorDialog.Color = llblBackColor.BackColor
        If (System.Windows.Forms.DialogResult.OK = Me.cdlgBackColorDialog.ShowDialog()) Then
            llblBackColor.BackColor = cdlgBackColorDialog.Color
            mobjBackColor = cdlgBackColorDialog.Color
        End If
    End Sub
    Private Sub lblForeColor_Click(sender As System.Object, e As System.EventArgs) Handles lblForeColor.Click
        Dim llblForeColor As System.Windows.Forms.Label = CType(sender, System.Windows.Forms.Label)

        ' The foreground color is previewed as the label's background, not as its text color.
        Me.cdlgForeColorDialog.Color = llblForeColor.BackColor
        If (System.Windows.Forms.DialogResult.OK = Me.cdlgForeColorDialog.ShowDialog()) Then
            llblForeColor.BackColor = cdlgForeColorDialog.Color
            mobjForeColor = cdlgForeColorDialog.Color
        End If
    End Sub
    Private Sub SetValuesToControl()
        If mobjColorInfo IsNot Nothing Then
            SetCompareCondition(mobjColorInfo.ComparisonCondition)
            SetPriority(mobjColorInfo.Priority)
            chkIsListView.Checked = mobjColorInfo.IsListView
            chkColumnId.Checked = mobjColorInfo.ColumnId
            txtDescription.Text = mobjColorInfo.Description
            Me.txtColumnIdentifier.Text = mobjColorInfo.ColumnIdentifier
            Me.txtComparisonValue.Text = mobjColorInfo.CompareValue
            mobjForeColor = mobjColorInfo.ForeColor
            Me.lblForeColor.BackColor = mobjForeColor
            mobjBackColor = mobjColorInfo.BackColor
            Me.lblBackColor.BackColor = mobjBackColor
            Me.lblFont.Font = mobjColorInfo.Font
        End If
    End Sub
    ''' <summary>
    ''' Writes into the ColorInfo object supplied through the property, so ColorInfo must be set
    ''' first or this throws NullReferenceException.
    ''' </summary>
    Private Sub GetValuesFromControl()
        mobjColorInfo.Description = txtDescription.Text
        mobjColorInfo.IsListView = chkIsListView.Checked
        mobjColorInfo.ColumnId = chkColumnId.Checked
        mobjColorInfo.ColumnIdentifier = Me.txtColumnIdentifier.Text
        mobjColorInfo.ComparisonCondition = Me.cboCompareCondition.Text
        mobjColorInfo.CompareValue = Me.txtComparisonValue.Text
        ' CInt throws when no priority is selected and the combo text is empty.
        mobjColorInfo.Priority = CInt(Me.cboPriority.Text)
        mobjColorInfo.ForeColor = mobjForeColor
        mobjColorInfo.BackColor = mobjBackColor
        mobjColorInfo.Font = Me.lblFont.Font

    End Sub
    Enum CurrentParameter
        FrontColor = 1
        BackColor = 2
    End Enum
#End Region

#Region "Functions "
    ''' <summary>
    ''' The control values are copied into ColorInfo only after the controller is built, just before
    ''' EditInfo receives the object.
    ''' </summary>
    Public Sub SaveSettings()
        Dim lobjColorController As ColorController
        If Not IS_LDB Then
            lobjColorController = New ColorController(mlngUserId, "", False)
        Else
            lobjColorController = New ColorController(mlngUserId, "", True)
        End If
        GetValuesFromControl()
        ' A False result from EditInfo is only logged with the description; the caller is not told
        ' that saving failed.
        If Not (lobjColorController.EditInfo(mobjColorInfo)) Then
            Infrastructure.Logger.WriteLog(txtDescription.Text + " : - Sorry there has been some error while saving the settings !! ")
        End If

    End Sub
#End Region


End Class
