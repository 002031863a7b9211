' A cmpCombobox whose items may be UserDetails objects, exposing fields of the user that matches
' the selection or the typed text. Every getter resolves the user the same way. It first uses
' SelectedItem when that is a UserDetails. Otherwise it scans Items for a UserDetails whose
' ToString matches Text, selects it and returns its field. When nothing matches it falls back to a
' default. The string properties fall back to Text and the user id falls back to 0. The first five
' properties return an empty value for blank Text, while the three OFS properties do not check for
' blank Text.
Imports Utilities
Imports Infrastructure

Public Class SmartCombo

    Inherits cmpCombobox

    ''' <summary>
    ''' Both overrides only pass through to the base, so item refresh and list replacement behave
    ''' exactly as in cmpCombobox.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub

    Public Property MySubUserBackOfficeIdValue() As String
        Get

            ' Blank or all-space Text returns "" even when an item is still selected, because this
            ' check runs before the selection is consulted.
            If Me.Text.Trim.Length = 0 Then
                Return ""
            End If

            ' The type test is exact. An item whose type derives from UserDetails skips this path,
            ' and since the scan below also compares exact types, it ends at the Text fallback.
            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).BackOfficeId
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    ' The match ignores case and outer spaces on both sides, so typed " abc 01 "
                    ' matches an item whose ToString is "ABC 01". The first matching item wins,
                    ' and selecting it here lets later reads take the path above.
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).BackOfficeId
                    End If
                End If
            Next

            ' With no matching item, the typed text itself is returned as the value.
            Return Me.Text

        End Get
        Set(ByVal value As String)
            ' Writes into the selected UserDetails. With nothing selected the value is dropped,
            ' and a selected item of another type makes CType throw InvalidCastException. Reading
            ' the getter first can select the typed match, which gives the setter a target.
            If Me.SelectedItem IsNot Nothing Then
                CType(Me.SelectedItem, UserDetails).BackOfficeId = value
            End If
        End Set

    End Property

    Public Property MySubUserLoginIdValue() As String
        Get

            If Me.Text.Trim.Length = 0 Then
                Return ""
            End If

            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).LoginId
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).LoginId
                    End If
                End If
            Next

            Return Me.Text

        End Get
        Set(ByVal value As String)
            ' Follows the same rules as the BackOfficeId setter: no selection drops the value, and
            ' a selection that is not a UserDetails throws.
            If Me.SelectedItem IsNot Nothing Then
                CType(Me.SelectedItem, UserDetails).LoginId = value
            End If
        End Set

    End Property

    Public ReadOnly Property MySubUserUserIdValue() As Long
        Get

            If Me.Text.Trim.Length = 0 Then
                Return 0
            End If

            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).UserId
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).UserId
                    End If
                End If
            Next

            ' Unlike the string properties, unmatched Text yields 0 rather than the text, so 0
            ' covers both blank and unknown input.
            Return 0

        End Get
    End Property

    Public ReadOnly Property MySubUserLoginDetails() As String
        Get

            If Me.Text.Trim.Length = 0 Then
                Return ""
            End If

            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                ' Returns the item's own ToString, so a match found through the scan yields the
                ' item's casing and spacing rather than the typed text.
                Return CType(Me.SelectedItem, UserDetails).ToString()
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).ToString
                    End If
                End If
            Next


            Return Me.Text

        End Get
    End Property

    Public ReadOnly Property MySubUserParticipantCode() As String
        Get
            If Me.Text.Trim.Length = 0 Then
                Return ""
            End If

            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).ParticipantCode
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).ParticipantCode
                    End If
                End If
            Next


            Return Me.Text

        End Get
    End Property

    Public ReadOnly Property OFSCategory() As String
        Get
            ' With no blank-Text check, a blank box that still has a UserDetails selected returns
            ' that user's value. With nothing selected, the scan can match an item whose ToString
            ' is blank, and otherwise the blank Text is returned.
            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).OFSCATEGORY
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).OFSCATEGORY
                    End If
                End If
            Next


            Return Me.Text
        End Get
    End Property

    Public ReadOnly Property OFSCPCode() As String
        Get
            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).OFSCPCODE
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).OFSCPCODE
                    End If
                End If
            Next


            Return Me.Text
        End Get
    End Property

    Public ReadOnly Property OFSCustodianCode() As String
        Get
            If Me.SelectedItem IsNot Nothing AndAlso Me.SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(Me.SelectedItem, UserDetails).OFSCUSTODIANCODE
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Items.Count - 1
                If Me.Items(intIndex).GetType.Equals(GetType(UserDetails)) = True Then
                    If CType(Me.Items(intIndex), UserDetails).ToString.Trim.ToUpper = Me.Text.Trim.ToUpper Then
                        Me.SelectedItem = Me.Items(intIndex)
                        Return CType(Me.Items(intIndex), UserDetails).OFSCUSTODIANCODE
                    End If
                End If
            Next


            Return Me.Text
        End Get
    End Property

End Class
