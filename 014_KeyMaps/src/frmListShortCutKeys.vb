' Shows keyboard shortcuts, grouped by form and action, in a list filled from SQLite KeyMap
' databases. On load, IsCompare chooses between two views. The first view lists the user's own
' mappings. The second builds a grid with one key column per KeyMaaping set plus a final column
' for the user's database, and marks rows orange where a key differs from the first set's. When
' KeyMapController is assigned before load, the user view also lists unmapped actions and tags
' each row with a FormKeyMapping, which the KeyDown handler uses to capture, check and save a new
' key. The methods share mobjConnection, opening it before each database they read.
Imports GUI
Imports CommonDialog
Imports Constants.General
Imports Finisar.SQLite

Public Class frmListShortCutKeys
    Inherits GUI.cmpForm

    ''' <summary>
    ''' These six parts, with a "0||" prefix, form the header message passed to SetMessage:
    ''' "0||1|3~Active Form|Action|ShortCut Key~SLAO|SLAO|SLAO~200|300|100~1|2|3~". Parts end in "~"
    ''' and values inside a part are split by "|".
    ''' </summary>
    Private Const TOTAL_COLUMNS As String = "3~"
    Private Const NO_OF_ROWS As String = "1|"
    Private Const COLUMNS_NM As String = "Active Form|Action|ShortCut Key~"
    Private Const COLUMNS_TYPE As String = "SLAO|SLAO|SLAO~"
    Private Const COLUMNS_WIDTH As String = "200|300|100~"
    Private Const COLUMNS_POS As String = "1|2|3~"

    ''' <summary>
    ''' Shown read-only in txtTip on load; the box takes the form's back colour so it reads as a
    ''' label.
    ''' </summary>
    Public Shared Tip As String = "Tip :-(1) Double press ""ALT + ALT"" key to see  menu shotcuts.  (2) Use ""Shift + Tab"" key while in a marketwatch to switch between multiple tabbed windows e.x between two market watches.  (3) Use ""Ctrl + Tab"" key to switch between popup windows."

    Private mobjFormsHash As Hashtable
    ''' <summary>
    ''' Picks the user-specific KeyMap database; it stays 0 when the parameterless constructor is
    ''' used.
    ''' </summary>
    Private mlngUserID As Long
    ''' <summary>
    ''' Shared by every read below; the compare methods close it and set it to Nothing after each
    ''' database, so the next open starts afresh.
    ''' </summary>
    Private mobjConnection As SQLiteConnection
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property IsCompare() As Boolean = False

    ''' <summary>
    ''' Set (Tools > Key Mapping > Add Mapping) before the form loads, it makes the list editable: every action
    ''' of a mapped form is listed, and a function key or a Ctrl/Alt key pressed on an action's row maps it
    ''' through the controller.
    ''' </summary>
    Public Property KeyMapController() As KeyMapController

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal plngUserId As Long)
        MyClass.New()
        mlngUserID = plngUserId
    End Sub

    Private Sub frmListShortCutKeys_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTip.Text = Tip
        txtTip.BackColor = Me.BackColor
        ' KeyPreview sends keys to the form before the list, which the KeyDown handler needs for
        ' Escape and for key capture.
        Me.KeyPreview = True
        If IsCompare Then
            ComparedisplayShortCutKeys()
        Else
            displayShortCutKeys()
        End If
    End Sub

    ''' <summary>
    ''' Fills the three-column list from the user's own KeyMap database; if the open leaves the
    ''' connection Nothing, the list is left as it was.
    ''' </summary>
    Private Sub displayShortCutKeys()

        Dim lCommand As SQLiteCommand
        Dim Reader As SQLiteDataReader = Nothing
        Dim lSQLSelect, lName, lDescription, lOldDes, lkeyCode As String
        Dim lcounter As Int16

        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        If Not mobjConnection Is Nothing Then

            Try
                ctlInheritedList.SetMessage("0||" & NO_OF_ROWS & TOTAL_COLUMNS & COLUMNS_NM & COLUMNS_TYPE & COLUMNS_WIDTH & COLUMNS_POS)
                ' Sentinel that matches no real description, so the first row always starts a
                ' group, and lcounter = 0 keeps a blank line from being added before it.
                ' Descriptions A, A, B give rows A, A, blank, B.
                lOldDes = "$#%&^&%^$%^%"
                lcounter = 0
                ' The header asks for one row; when exactly one item is present it is removed so
                ' only query rows follow.
                If ctlInheritedList.Items.Count = 1 Then
                    ctlInheritedList.Items(0).Remove()
                End If
                lCommand = mobjConnection.CreateCommand
                ' Inner join: only actions that have a mapping appear. ORDER BY 1 sorts on form
                ' description, which the grouping below needs.
                lSQLSelect = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE FROM  FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                lSQLSelect += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID ORDER BY 1"
                If KeyMapController IsNot Nothing Then
                    ' Every action of each form that has mappings, with its key where it has one.
                    lSQLSelect = "SELECT FORMMASTER.DESCRIPTION, ACTIONMASTER.NAME, KEYCODE, KeyData, FORMMASTER.ID AS MAPFORMID, ACTIONID FROM FORMMASTER CROSS JOIN ACTIONMASTER"
                    ' Left join keeps actions with no key, returning NULL KEYCODE and KeyData; the
                    ' IN clause keeps only forms with at least one mapping, and ACTIONID fixes the
                    ' order within a form.
                    lSQLSelect += " LEFT JOIN FORMKEYMAPPINGS ON FORMKEYMAPPINGS.FORMID = FORMMASTER.ID AND ACTIONCODE = ACTIONID"
                    lSQLSelect += " WHERE FORMMASTER.ID IN (SELECT FORMID FROM FORMKEYMAPPINGS) ORDER BY 1, ACTIONID"
                End If

                lCommand.CommandText = lSQLSelect

                Reader = lCommand.ExecuteReader

                If Not Reader Is Nothing Then
                    Do While Reader.Read
                        lDescription = CStr(Reader("Description"))
                        If lOldDes <> lDescription Then
                            lOldDes = lDescription
                            If lcounter <> 0 Then
                                ctlInheritedList.Items.Add("")
                            End If
                            lcounter = 1
                        End If
                        lName = CStr(Reader("name"))
                        lName = lName.Trim
                        ' Needed for left-join rows, where keycode is NULL; such an action shows
                        ' an empty key cell.
                        lkeyCode = If(IsDBNull(Reader("keycode")), "", CStr(Reader("keycode")))
                        ctlInheritedList.Items.Add(lDescription)
                        ' Keys are stored comma-separated and shown with "+", so "Ctrl,Shift,F5"
                        ' displays as "Ctrl+Shift+F5".
                        ctlInheritedList.Items(ctlInheritedList.Items.Count() - 1).SubItems.AddRange(New String() {lName, lkeyCode.Replace(",", "+")})
                        If KeyMapController IsNot Nothing Then
                            ' Only editable rows get a tag, and the blank separator rows never do,
                            ' so KeyDown ignores them. A NULL KeyData becomes 0, which no pressed
                            ' key with a modifier or function key equals.
                            ctlInheritedList.Items(ctlInheritedList.Items.Count() - 1).Tag = New FormKeyMapping With {.FormID = CInt(Reader("MAPFORMID")), .ActionCode = CInt(Reader("ACTIONID")),
                                .KeyCode = lkeyCode, .KeyData = If(IsDBNull(Reader("KeyData")), 0, CInt(Reader("KeyData")))}
                        End If
                    Loop
                End If

            Catch ex As Exception
                ' The list keeps whatever rows were added before the error.
                MyMessage.Show(ex.Message.ToString(), "", "Form Master", CustomDialogIcons.dcdError)
            Finally
                If Not Reader Is Nothing Then
                    Do While Reader.Read
                    Loop
                End If
                lCommand = Nothing
                If Not Reader Is Nothing Then Reader.Close()
                Reader = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Escape closes the list. In an editable list a function key, or a key with Ctrl or Alt, pressed on an
    ''' action's row becomes that action's key (refused when another action of the form has it).
    ''' </summary>
    Private Sub frmListShortCutKeys_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Return
        End If
        ' Key capture needs editable mode and a selected row.
        If KeyMapController Is Nothing OrElse ctlInheritedList.SelectedItems.Count = 0 Then Return
        Dim lobjMapping As FormKeyMapping = TryCast(ctlInheritedList.SelectedItems(0).Tag, FormKeyMapping)
        ' Keys.Menu is Alt, so Ctrl, Shift or Alt pressed alone is ignored while the user builds a
        ' combination.
        Dim lblnModifierOnly As Boolean = e.KeyCode = Keys.ControlKey OrElse e.KeyCode = Keys.ShiftKey OrElse e.KeyCode = Keys.Menu
        ' Accepts F1–F24 with or without modifiers, or any key held with Ctrl or Alt; a plain
        ' letter or Shift+letter is ignored, and so is a row without a tag.
        If lobjMapping Is Nothing OrElse lblnModifierOnly OrElse Not ((e.KeyCode >= Keys.F1 AndAlso e.KeyCode <= Keys.F24) OrElse e.Control OrElse e.Alt) Then Return
        ' Marks the key as handled so the list does not also act on it, e.g. move the selection.
        e.Handled = True
        ' Builds the stored text in the fixed order Ctrl, Shift, Alt, key: Ctrl+Shift+S gives
        ' "Ctrl,Shift,S".
        Dim lstrKeyCode As String = String.Join(",", New String() {If(e.Control, "Ctrl", Nothing), If(e.Shift, "Shift", Nothing), If(e.Alt, "Alt", Nothing), e.KeyCode.ToString}.Where(Function(s) s IsNot Nothing))
        For Each lobjItem As ListViewItem In ctlInheritedList.Items
            Dim lobjOther As FormKeyMapping = TryCast(lobjItem.Tag, FormKeyMapping)
            ' Compares full KeyData, i.e. key plus modifiers, only among tagged rows of the same
            ' form, so one key may serve different forms. The row itself is skipped, so pressing
            ' its current key again is accepted.
            If lobjOther IsNot Nothing AndAlso lobjOther IsNot lobjMapping AndAlso lobjOther.FormID = lobjMapping.FormID AndAlso lobjOther.KeyData = CInt(e.KeyData) Then
                MyMessage.Show(lstrKeyCode.Replace(",", "+") & " is already mapped to " & lobjItem.SubItems(1).Text, "", Me.Text, CustomDialogIcons.Information)
                ' Back to the list for another key.
                Me.Activate()
                ctlInheritedList.Focus()
                Return
            End If
        Next
        ' The tag is changed in place, so later duplicate checks on this list see the new key
        ' before the controller saves it.
        lobjMapping.KeyCode = lstrKeyCode
        lobjMapping.KeyData = CInt(e.KeyData)
        KeyMapController.SaveFormKeyMapping(lobjMapping)
        ctlInheritedList.SelectedItems(0).SubItems(2).Text = lstrKeyCode.Replace(",", "+")
    End Sub

    ''' <summary>
    ''' Builds the comparison grid with Active Form, Action, one column per KeyMaaping value (each
    ''' read from database "KeyMap" plus that value as an integer), and a last column for the user's
    ''' database.
    ''' </summary>
    Private Sub ComparedisplayShortCutKeys()
        Dim _keyMapSet As KeyMaaping()
        _keyMapSet = [Enum].GetValues(GetType(KeyMaaping))
        Dim COLUMNS_TYPE As String = "SLAO|SLAO|"
        Dim COLUMNS_WIDTH As String = "200|300|"
        Dim COLUMNS_POS As String = "1|2|"
        Dim ColPosition As Integer
        Dim lCommand As SQLiteCommand
        Dim lSQLSelect, lName, lDescription, lOldDes, lkeyCode As String
        Dim lcounter As Int16

        ' The loop runs Length + 1 times, one pass for each set plus the user column; the last
        ' width is 100. With two sets this gives widths "200|300|200|200|100|" and positions
        ' "1|2|3|4|5|".
        For i As Integer = 0 To _keyMapSet.Length
            COLUMNS_TYPE = COLUMNS_TYPE & "SLAO|"
            If Not i = _keyMapSet.Length Then
                COLUMNS_WIDTH = COLUMNS_WIDTH & "200|"
            Else
                COLUMNS_WIDTH = COLUMNS_WIDTH & "100|"
            End If
            COLUMNS_POS = COLUMNS_POS & i + 3 & "|"
        Next
        COLUMNS_TYPE = COLUMNS_TYPE & "~"
        COLUMNS_WIDTH = COLUMNS_WIDTH & "~"
        COLUMNS_POS = COLUMNS_POS & "~"
        Dim mKeyMapSet As String
        Dim colHeader As String
        For i As Integer = 0 To _keyMapSet.Length - 1
            If i = 0 Then
                LocalDbUtility.OpenDatabase(mobjConnection, "KeyMap" & CInt(_keyMapSet(i)), False)
                If Not mobjConnection Is Nothing Then
                    Dim mReader As SQLiteDataReader = Nothing
                    Try
                        ' String.Join over the enum array writes the value names as headers;
                        ' ColPosition = 3 + Length matches the columns built above.
                        mKeyMapSet = ("Active Form|Action|" & String.Join("|", _keyMapSet)) & "|User Selected (based on " & Me.Text & ")"
                        colHeader = mKeyMapSet
                        ColPosition = 3 + _keyMapSet.Length
                        ctlInheritedList.SetMessage("0||" & NO_OF_ROWS & ColPosition & "~" & colHeader & "~" & COLUMNS_TYPE & COLUMNS_WIDTH & COLUMNS_POS)
                        lOldDes = "$#%&^&%^$%^%"
                        lcounter = 0
                        If ctlInheritedList.Items.Count = 1 Then
                            ctlInheritedList.Items(0).Remove()
                        End If
                        lCommand = mobjConnection.CreateCommand
                        ' Sorts by description, then KeyData. Rows of the first set define the
                        ' grid, and later sets only add cells to them.
                        lSQLSelect = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM  FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                        lSQLSelect += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID  ORDER BY 1,4"

                        lCommand.CommandText = lSQLSelect

                        mReader = lCommand.ExecuteReader

                        If Not mReader Is Nothing Then
                            Do While mReader.Read
                                lDescription = CStr(mReader("Description"))
                                If lOldDes <> lDescription Then
                                    lOldDes = lDescription
                                    If lcounter <> 0 Then
                                        ctlInheritedList.Items.Add("")
                                    End If
                                    lcounter = 1
                                End If
                                lName = CStr(mReader("name"))
                                lName = lName.Trim()
                                lkeyCode = CStr(mReader("keycode"))
                                lkeyCode = lkeyCode.Replace(",", "+")
                                ctlInheritedList.Items.Add(lDescription)
                                ' Name holds the description, so Items.Find can later return every
                                ' row of a form; Tag holds the action name, which is used to match
                                ' within it.
                                ctlInheritedList.Items(ctlInheritedList.Items.Count() - 1).Name = lDescription
                                ctlInheritedList.Items(ctlInheritedList.Items.Count() - 1).Tag = lName
                                ' The first set's key lands in column 2, which every later column
                                ' is compared against.
                                ctlInheritedList.Items(ctlInheritedList.Items.Count() - 1).SubItems.AddRange(New String() {lName, lkeyCode})
                            Loop
                        End If

                    Catch ex As Exception
                        MyMessage.Show(ex.Message.ToString(), "", "Form Master", CustomDialogIcons.dcdError)
                    Finally
                        lCommand = Nothing
                        If Not mReader Is Nothing Then mReader.Close()
                        mReader = Nothing
                        ' The connection is closed and cleared before the next set opens, and the
                        ' next pass reuses mobjConnection.
                        mobjConnection.Close()
                        mobjConnection = Nothing
                    End Try
                End If
            Else
                LocalDbUtility.OpenDatabase(mobjConnection, "KeyMap" & CInt(_keyMapSet(i)), False)
                If Not mobjConnection Is Nothing Then
                    Dim mReader As SQLiteDataReader = Nothing
                    Try
                        lCommand = mobjConnection.CreateCommand
                        lSQLSelect = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM  FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                        lSQLSelect += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID  ORDER BY 1,4"
                        lCommand.CommandText = lSQLSelect
                        mReader = lCommand.ExecuteReader
                        If Not mReader Is Nothing Then
                            Do While mReader.Read
                                lDescription = CStr(mReader("Description"))
                                lName = CStr(mReader("name"))
                                lName = lName.Trim()
                                lkeyCode = CStr(mReader("keycode"))
                                lkeyCode = lkeyCode.Replace(",", "+")
                                ' Find matches on item Name (the description) without searching
                                ' subitems, so this returns all rows of the record's form, blank
                                ' separators excluded.
                                Dim lListShortTmp As ListViewItem() = ctlInheritedList.Items.Find(lDescription, False)
                                For iCounter As Integer = 0 To lListShortTmp.Length - 1
                                    ' Rows tagged with these two action names never get this set's
                                    ' own key. Each record read for their form appends a copy of
                                    ' the column 2 key instead, and these rows are never coloured.
                                    If Not lListShortTmp(iCounter).Tag = "Buy Selected Script" AndAlso Not lListShortTmp(iCounter).Tag = "Sell Selected Script" Then
                                        ' A row whose action has no record in this set gets no
                                        ' cell for this column.
                                        If lListShortTmp(iCounter).Tag = lName Then
                                            lListShortTmp(iCounter).SubItems.Add(lkeyCode)
                                            ' Compares the "+" forms of both keys; any difference
                                            ' from the first set colours the whole row orange.
                                            If Not lListShortTmp(iCounter).SubItems(2).Text = lkeyCode Then
                                                lListShortTmp(iCounter).BackColor = Color.Orange
                                            End If

                                        End If
                                    Else
                                        lListShortTmp(iCounter).SubItems.Add(lListShortTmp(iCounter).SubItems(2).Text)
                                    End If
                                Next

                            Loop
                        End If
                    Catch ex As Exception
                        MyMessage.Show(ex.Message.ToString(), "", "Form Master", CustomDialogIcons.dcdError)
                    Finally
                        lCommand = Nothing
                        If Not mReader Is Nothing Then mReader.Close()
                        mReader = Nothing
                        mobjConnection.Close()
                        mobjConnection = Nothing
                    End Try
                End If
                ' After the last set, the user's own mappings are appended as the final column.
                If i = _keyMapSet.Length - 1 Then
                    OpenUserSpecificKeymapForCompare()
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Adds the user's own keys as the last grid column, matched by form description and action
    ''' name the same way as the extra sets.
    ''' </summary>
    Private Sub OpenUserSpecificKeymapForCompare()
        Dim lCommand As SQLiteCommand
        Dim Reader As SQLiteDataReader = Nothing
        Dim lSQLSelect, lName, lDescription, lkeyCode As String

        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)
        If Not mobjConnection Is Nothing Then

            Try
                lCommand = mobjConnection.CreateCommand
                lSQLSelect = "SELECT FORMMASTER.DESCRIPTION,ACTIONMASTER.NAME,KEYCODE,KeyData FROM  FORMKEYMAPPINGS,ACTIONMASTER,FORMMASTER"
                lSQLSelect += " WHERE ACTIONCODE = ACTIONID AND FORMID=ID ORDER BY 1,4"
                lCommand.CommandText = lSQLSelect
                Reader = lCommand.ExecuteReader

                If Not Reader Is Nothing Then
                    Do While Reader.Read
                        lDescription = CStr(Reader("Description"))
                        lName = CStr(Reader("name"))
                        lName = lName.Trim()
                        ' A NULL key becomes empty text, so an action the user left unmapped shows
                        ' as different (orange) wherever the first set has a key for it.
                        lkeyCode = CStr(IIf(Reader("keycode") Is DBNull.Value, "", Reader("keycode")))
                        lkeyCode = lkeyCode.Replace(",", "+")
                        Dim lListShortTmp As ListViewItem() = ctlInheritedList.Items.Find(lDescription, False)
                        For iCounter As Integer = 0 To lListShortTmp.Length - 1
                            If Not lListShortTmp(iCounter).Tag = "Buy Selected Script" AndAlso Not lListShortTmp(iCounter).Tag = "Sell Selected Script" Then
                                If lListShortTmp(iCounter).Tag = lName Then
                                    lListShortTmp(iCounter).SubItems.Add(lkeyCode)
                                    If Not lListShortTmp(iCounter).SubItems(2).Text = lkeyCode Then
                                        lListShortTmp(iCounter).BackColor = Color.Orange
                                    End If

                                End If
                            Else
                                lListShortTmp(iCounter).SubItems.Add(lListShortTmp(iCounter).SubItems(2).Text)
                            End If
                        Next
                    Loop
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message.ToString(), "", "Form Master", CustomDialogIcons.dcdError)
            Finally
                lCommand = Nothing
                If Not Reader Is Nothing Then Reader.Close()
                Reader = Nothing
                mobjConnection.Close()
                mobjConnection = Nothing
            End Try
        End If
    End Sub
End Class
