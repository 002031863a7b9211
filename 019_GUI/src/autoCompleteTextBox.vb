''' <summary>
''' Combo box that narrows its drop-down list by prefix as the user types. Assigning Choices or
''' ChoiceswithBlank stores the full list in _values and shows at most its first 51 entries. After
''' each typing key, KeyUp uppercases and trims the text; when that differs from the last search,
''' Search asks SearchSymbol for up to 50 matches and replaces the items with them. mstrSearchString
''' carries state from one key press to the next, and KeyPress separately drops two characters
''' before they reach the text.
''' </summary>
Public Class AutoCompleteTextBox : Inherits cmpCombobox

#Region "Variables"

    Private _values As New ArrayList
    Private _update As Boolean

    Private _choiceFile As String = ""

    Dim current As Integer

#End Region


    ''' <summary>
    ''' Last uppercased, trimmed text searched for; a key press that leaves that text unchanged does
    ''' not repeat the search.
    ''' </summary>
    Private mstrSearchString As String = ""
#Region "Constructors"
    Public Sub New()
        MyBase.New()
        _values.Sort()
    End Sub
#End Region

#Region "Method"

    <System.ComponentModel.Description("Sets the list of choices")> _
    Public Property Choices() As String()
        Get
            ' Returns every stored choice, not just the shown items; once a search has run,
            ' SearchSymbol has sorted _values in place, so the order can differ from the assigned
            ' array.
            Return _values.ToArray(GetType(String))
        End Get
        Set(value As String())
            If Not value Is Nothing Then
                Me.Items.Clear()
                If value.Length > 0 Then
                    If Not value(0) Is Nothing Then
                        _values = New ArrayList(CType(value, ICollection))
                        If _values.Count > 50 Then
                            For rowcounter As Integer = 0 To 50
                                Me.Items.Add(_values(rowcounter))
                            Next
                        Else
                            Me.Items.AddRange(_values.ToArray())
                        End If
                    End If
                End If
            Else
                _values = New ArrayList
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Sets the list of choices")> _
    Public Property ChoiceswithBlank() As String()
        Get
            Return _values.ToArray(GetType(String))
        End Get
        Set(value As String())
            If Not value Is Nothing Then
                Me.Items.Clear()
                Me.Items.Add("")
                If value.Length > 0 Then
                    If Not value(0) Is Nothing Then
                        _values = New ArrayList(CType(value, ICollection))
                        If _values.Count > 50 Then
                            For rowcounter As Integer = 0 To 50
                                Me.Items.Add(_values(rowcounter))
                            Next
                        Else
                            Me.Items.AddRange(_values.ToArray())
                        End If
                    End If
                End If
            Else
                _values = New ArrayList
            End If
        End Set
    End Property

    Private Sub AutoCompleteTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Only key codes 32 to 127 and code 8 are handled; any other key leaves the list and text
        ' untouched.
        If ((e.KeyValue >= 32) AndAlso (e.KeyValue <= 127)) OrElse (e.KeyValue = 8) Then

            ' Codes 38 and 40 open the current item list instead of searching.
            If e.KeyValue = 38 OrElse e.KeyValue = 40 Then
                MaxDropDownItems = 10
                DropDownWidth = 150
                Me.DroppedDown = True
                Exit Sub
            End If

            ' Only the listed code ranges, 45 and 8 start a search; any other code from 32 to 127
            ' skips it.
            If (e.KeyValue >= 48 AndAlso e.KeyValue <= 57) OrElse (e.KeyValue >= 65 AndAlso e.KeyValue <= 90) OrElse (e.KeyValue >= 97 AndAlso e.KeyValue <= 105) OrElse e.KeyValue = 45 OrElse e.KeyValue = 8 Then
                If Not mstrSearchString.Equals(Me.Text.Trim.ToUpper) Then
                    Search(Me.Text.Trim.ToUpper, e)
                    mstrSearchString = Me.Text.Trim.ToUpper
                End If

                ' The text is written back uppercased and trimmed even when no search ran, so the
                ' box shows the same form the search compares against.
                Me.Text = Me.Text.Trim.ToUpper
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the items with the matches and selects the first. Selecting fills the text with the
    ''' whole matching entry, so the typed prefix is written back afterwards and the caret is placed
    ''' at its end. Example: typing "ab" with choices "ABC", "abd" and "XY" lists the two A entries,
    ''' selects the first, then resets the text to "AB" with the caret after B. With no match the
    ''' list closes and the previous items stay.
    ''' </summary>
    Private Sub Search(ByVal pstrCharactersPressed As String, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lstrSearchResult As New ArrayList

        lstrSearchResult = SearchSymbol(pstrCharactersPressed)

        If lstrSearchResult.Count > 0 Then
            Me.Items.Clear()
            Me.Items.AddRange(lstrSearchResult.ToArray())
            MaxDropDownItems = 10
            DropDownWidth = 150
            If e.KeyValue <> Keys.F6 Then
                Me.DroppedDown = True
            End If
            Me.SelectedIndex = 0
        Else
            Me.DroppedDown = False
            Me.SelectedItem = Nothing
        End If
        Me.Text = pstrCharactersPressed
        Me.SelectionStart = pstrCharactersPressed.Length
        lstrSearchResult.Clear()
    End Sub

    ''' <summary>
    ''' Sorts _values in place, then scans in sorted order and keeps entries whose uppercased,
    ''' trimmed text starts with the already uppercased prefix, stopping at 50 matches. An empty
    ''' prefix, for instance after deleting all text, matches every entry and so returns the first
    ''' 50.
    ''' </summary>
    Private Function SearchSymbol(ByVal pstrCharactersPressed As String) As ArrayList
        Dim lstrSearchResult As New ArrayList
        _values.Sort()
        Dim lintCount As Integer

        For lintCount = 0 To _values.Count - 1
            If _values(lintCount).ToString.ToUpper.Trim.StartsWith(pstrCharactersPressed) Then
                lstrSearchResult.Add(_values(lintCount))
            End If

            If lstrSearchResult.Count >= 50 Then
                Exit For
            End If
        Next

        Return lstrSearchResult
    End Function

    ''' <summary>
    ''' Marks the characters with codes 43 and 45 as handled so they are not typed, unless an
    ''' earlier handler already handled the press.
    ''' </summary>
    Private Sub AutoCompleteTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If (e.Handled = False) Then
            If (e.KeyChar = Convert.ToChar(43)) OrElse _
                (e.KeyChar = Convert.ToChar(45)) Then
                e.Handled = True
            End If
        End If
    End Sub

#End Region

End Class
