' A code-built WinForms dialog for creating or editing one multi-leg formula. The caller sets
' FormulaID, the text properties, LoadFromLocal and the two name collections before showing it.
' Save runs ValidateFormula, packs the entries into a FormulaData, then either raises SaveLocal
' and leaves the dialog open, or posts the formula to the server and, only when the reply reports
' success, raises Save and closes. Changing the leg count rebuilds the field list so it always
' matches NoOfLegs.
Imports CommonDialog
Imports RecordSplitter

''' <summary>
''' Builds or edits a formula over the legs of a multi-leg watch ("0.LastTradePrice - 1.LastTradePrice").
''' The field list inserts leg variables; Save checks that the name is new and that the formula
''' parses, then stores it on the server (AddFormula) and raises Save, or, for a local watch,
''' raises SaveLocal for the caller to store it. Cancel raises Cancel and closes.
''' </summary>
Public Class frmFormulaBuilder
    Inherits Form

    Public Event Save(ByVal pobjFormulaData As FormulaData)
    ''' <summary>
    ''' Raised on the local path without closing the form, so its handler must close or keep the
    ''' dialog itself.
    ''' </summary>
    Public Event SaveLocal(ByVal pobjFormulaData As FormulaData)
    ''' <summary>
    ''' Also raised when Esc is pressed, because CancelButton clicks btnCancel.
    ''' </summary>
    Public Event Cancel()

    Private WithEvents txtName As New TextBox
    Private WithEvents txtFormula As New TextBox
    Private WithEvents nudLegs As New NumericUpDown
    Private WithEvents lstFields As New ListBox
    Private WithEvents txtUser As New TextBox
    Private lblUser As New Label
    Private WithEvents btnSave As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>
    ''' -1 marks a new formula; only then is the name checked for uniqueness, so an edited formula
    ''' may keep its own name.
    ''' </summary>
    Private mintFormulaId As Integer = -1
    Private mblnLoadFromLocal As Boolean
    ''' <summary>
    ''' Either collection may be Nothing, and its part of the name check is then skipped.
    ''' </summary>
    Private mobjFormulaCollection As ArrayList
    Private mdctFormulaColl As Generic.Dictionary(Of String, struFormula)

    Public Sub New()
        Text = "Formula Builder"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(460, 300)
        AddLabel("Name", 12, 14)
        txtName.SetBounds(90, 10, 200, 22)
        AddLabel("Legs", 300, 14)
        nudLegs.SetBounds(340, 10, 60, 22)
        nudLegs.Minimum = 1
        ' Legs range from 1 to 10; the NoOfLegs setter clamps to this range.
        nudLegs.Maximum = 10
        lblUser.Text = "User"
        lblUser.SetBounds(12, 44, 70, 20)
        txtUser.SetBounds(90, 40, 200, 22)
        AddLabel("Formula", 12, 74)
        txtFormula.SetBounds(90, 70, 356, 60)
        txtFormula.Multiline = True
        AddLabel("Fields", 12, 140)
        lstFields.SetBounds(90, 140, 356, 110)
        btnSave.Text = "&Save"
        btnSave.SetBounds(290, 262, 75, 26)
        btnCancel.Text = "&Cancel"
        btnCancel.SetBounds(371, 262, 75, 26)
        Controls.AddRange(New Control() {txtName, nudLegs, lblUser, txtUser, txtFormula, lstFields, btnSave, btnCancel})
        ' Enter runs the same validation and save path as clicking Save.
        AcceptButton = btnSave
        CancelButton = btnCancel
        ' Builds the list for the leg count that nudLegs shows at construction.
        FillFields()
    End Sub

    Private Sub AddLabel(ByVal pstrText As String, ByVal pintX As Integer, ByVal pintY As Integer)
        Dim lobjLabel As New Label
        lobjLabel.Text = pstrText
        lobjLabel.SetBounds(pintX, pintY, 70, 20)
        Controls.Add(lobjLabel)
    End Sub

    ''' <summary>One entry per leg and broadcast field, as the formula names it.</summary>
    Private Sub FillFields()
        lstFields.Items.Clear()
        For lintLeg As Integer = 0 To CInt(nudLegs.Value) - 1
            ' The first seven entries of MWRef.FieldNames are left out. With two legs and N names
            ' the list holds 2 × (N − 7) entries, all of leg 0 before leg 1.
            For lintField As Integer = 7 To MWRef.FieldNames.Length - 1
                lstFields.Items.Add(lintLeg & "." & MWRef.FieldNames(lintField))
            Next
        Next
    End Sub

    Private Sub nudLegs_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudLegs.ValueChanged
        FillFields()
    End Sub

    Private Sub lstFields_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstFields.DoubleClick
        If lstFields.SelectedItem Is Nothing Then Return
        ' The text goes in at the caret without replacing any selection; assigning Text resets the
        ' caret, so it is put back just after the inserted text.
        Dim lintAt As Integer = txtFormula.SelectionStart
        txtFormula.Text = txtFormula.Text.Insert(lintAt, CStr(lstFields.SelectedItem))
        txtFormula.SelectionStart = lintAt + CStr(lstFields.SelectedItem).Length
        txtFormula.Focus()
    End Sub

    ''' <summary>The user box is hidden; BackOfficeId is then taken as set by the caller.</summary>
    Public Sub HideUserSelection()
        ' Hidden controls are still read, so BackOfficeId still returns what the caller set in
        ' txtUser.
        lblUser.Visible = False
        txtUser.Visible = False
    End Sub

    ''' <summary>The message of what is wrong with the entries, or "" when they can be saved.</summary>
    Public Function ValidateFormula() As String
        If FormulaName.Trim = "" Then Return "Please enter the formula name."
        If Formula.Trim = "" Then Return "Please enter the formula."
        If mintFormulaId = -1 Then
            ' The dictionary lookup uses the dictionary's own key comparer, while the loop below
            ' ignores case: "Spread" clashes with a stored "spread" only in the loop.
            If mdctFormulaColl IsNot Nothing AndAlso mdctFormulaColl.ContainsKey(FormulaName.Trim) Then Return "A formula with this name already exists."
            If mobjFormulaCollection IsNot Nothing Then
                For Each lobjFormula As FormulaData In mobjFormulaCollection
                    If String.Compare(lobjFormula.FormulaName, FormulaName.Trim, True) = 0 Then Return "A formula with this name already exists."
                Next
            End If
        End If
        ' Evaluator.Check is given the leg count so the formula is parsed against NoOfLegs legs;
        ' any non-empty result is reported as the error.
        Dim lstrError As String = Evaluator.Check(Formula, NoOfLegs)
        If lstrError <> "" Then Return "Invalid formula : " & lstrError
        Return ""
    End Function

    Private Function GetFormulaData() As FormulaData
        Dim lobjData As New FormulaData
        ' A new formula carries Id -1, which is sent to the server as the text "-1".
        lobjData.Id = mintFormulaId
        lobjData.FormulaName = FormulaName.Trim
        lobjData.Formula = Formula.Trim
        lobjData.NoOfLegs = NoOfLegs
        lobjData.BackOfficeId = BackOfficeId
        Return lobjData
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim lstrError As String = ValidateFormula()
        If lstrError <> "" Then
            MyMessage.Show(lstrError, "", Text, CustomDialogIcons.Exclamation)
            Return
        End If
        Dim lobjData As FormulaData = GetFormulaData()
        ' A local watch never reaches the server; the caller stores the formula from SaveLocal.
        If mblnLoadFromLocal Then
            RaiseEvent SaveLocal(lobjData)
            Return
        End If
        ' Names and values are parallel arrays matched by position, each ending with two empty
        ' pairs; reordering one array means reordering the other.
        Dim lstrNames() As String = {Constants.Formula.f_Id, Constants.Formula.f_Name, Constants.Formula.f_FormuLa, Constants.Formula.f_NoofleGs, Constants.Formula.f_UsBackOfficeid, "", ""}
        Dim lstrValues() As String = {CStr(lobjData.Id), lobjData.FormulaName, lobjData.Formula, CStr(lobjData.NoOfLegs), lobjData.BackOfficeId, "", ""}
        Dim lobjReply As New RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(Constants.UserConstants.URL_ADD_Formula, lstrNames, lstrValues))
        ' The reply's first field "0" means success; otherwise its second field is shown as the
        ' message and the dialog stays open for correction.
        If lobjReply.getField(0, 0) <> "0" Then
            MyMessage.Show(lobjReply.getField(0, 1), "", Text, CustomDialogIcons.Error)
            Return
        End If
        ' Save is raised before Close, so handlers can still read the dialog's properties.
        RaiseEvent Save(lobjData)
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel()
        Close()
    End Sub

    Public Property FormulaID() As Integer
        Get
            Return mintFormulaId
        End Get
        Set(ByVal Value As Integer)
            mintFormulaId = Value
        End Set
    End Property

    Public Property FormulaName() As String
        Get
            Return txtName.Text
        End Get
        Set(ByVal Value As String)
            txtName.Text = Value
        End Set
    End Property

    Public Property Formula() As String
        Get
            Return txtFormula.Text
        End Get
        Set(ByVal Value As String)
            txtFormula.Text = Value
        End Set
    End Property

    Public Property NoOfLegs() As Integer
        Get
            Return CInt(nudLegs.Value)
        End Get
        Set(ByVal Value As Integer)
            ' Clamping keeps NumericUpDown from throwing on out-of-range input: 15 becomes 10 and
            ' 0 becomes 1.
            nudLegs.Value = Math.Max(nudLegs.Minimum, Math.Min(nudLegs.Maximum, Value))
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return txtUser.Text
        End Get
        Set(ByVal Value As String)
            txtUser.Text = Value
        End Set
    End Property

    Public Property LoadFromLocal() As Boolean
        Get
            Return mblnLoadFromLocal
        End Get
        Set(ByVal Value As Boolean)
            mblnLoadFromLocal = Value
        End Set
    End Property

    ''' <summary>The user's stored formulas (FormulaData), for the name check of a local watch.</summary>
    Public Property FormulaCollection() As ArrayList
        Get
            Return mobjFormulaCollection
        End Get
        Set(ByVal Value As ArrayList)
            mobjFormulaCollection = Value
        End Set
    End Property

    ''' <summary>The server's formulas by name, for the name check.</summary>
    Public Property dctFormulaColl() As Generic.Dictionary(Of String, struFormula)
        Get
            Return mdctFormulaColl
        End Get
        Set(ByVal Value As Generic.Dictionary(Of String, struFormula))
            mdctFormulaColl = Value
        End Set
    End Property
End Class
