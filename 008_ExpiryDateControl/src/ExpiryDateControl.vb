' Hosts a combo box of expiry dates that can be filled in two ways. Assigning ExpiryDates copies a
' caller-supplied string list into it. Assigning CurrentDate runs SetValues, which computes three
' consecutive last-Thursday-of-month dates and formats them with Format. The combo's selection
' changes and focus loss are re-raised as this control's own events, and plus and minus keystrokes
' are swallowed. Format, IsBlankExpiryAllow and SelectFirstExpiryDate are read at the moment the
' list is filled, so set them before the list-filling properties.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class ExpiryDateControl

    Private mdteCurrentDate As Date
    Private mstrFormat As String
    ''' <summary>
    ''' Holds the caller's array reference as given, including Nothing entries, which are skipped
    ''' when the list is filled.
    ''' </summary>
    Private mstrExpiryDates() As String
    ''' <summary>
    ''' Month numbers written by SetMonths, indexed in parallel with mstrExpiryDates; the
    ''' ExpiryDates setter resizes it, which leaves it zeroed.
    ''' </summary>
    Private mintMonths() As Integer

    ''' <summary>
    ''' Both events pass on the combo box as sender, not this control.
    ''' </summary>
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event ExpiryDateLostFocus As ExpDateLostFocus
    Private mblnSelectFirstExpiryDate As Boolean
    ''' <summary>
    ''' Read only when ExpiryDates is assigned, so changing it later neither adds nor removes the
    ''' blank entry.
    ''' </summary>
    Public Property IsBlankExpiryAllow As Boolean

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property CurrentDate() As Date
        Get
            Return mdteCurrentDate
        End Get
        Set(ByVal value As Date)
            ' Every assignment rebuilds the list and discards any items set through ExpiryDates.
            mdteCurrentDate = value
            SetValues()
            Me.cmbExpiryDate.Refresh()
        End Set
    End Property
    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal value As Boolean)
            mblnSelectFirstExpiryDate = value
        End Set
    End Property
    Public Property ExpiryDates() As String()
        Get
            Return mstrExpiryDates
        End Get
        Set(ByVal value As String())
            Dim intIndex As Integer
            Dim intCount As Integer

            mstrExpiryDates = value
            Me.cmbExpiryDate.Text = ""
            Me.cmbExpiryDate.Items.Clear()
            intCount = 0

            If mstrExpiryDates IsNot Nothing Then
                If Me.IsBlankExpiryAllow = True Then
                    Me.cmbExpiryDate.Items.Add("")
                End If

                For intIndex = 0 To mstrExpiryDates.Length - 1
                    If mstrExpiryDates(intIndex) IsNot Nothing Then
                        Me.cmbExpiryDate.Items.Add(mstrExpiryDates(intIndex))
                        intCount = intCount + 1
                    End If
                Next

                ' ReDim takes an upper bound, so three non-null entries give four elements,
                ' indices 0 to 3.
                ReDim mintMonths(intCount)
                ' With IsBlankExpiryAllow on, index 0 is the blank entry, so the blank is what
                ' gets selected.
                If mblnSelectFirstExpiryDate AndAlso Me.cmbExpiryDate.Items.Count > 0 Then
                    Me.cmbExpiryDate.SelectedIndex = 0
                End If

            End If
        End Set
    End Property

    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal value As String)
            mstrFormat = value
        End Set
    End Property
    Public Sub AdjustSize()
        Me.cmbExpiryDate.Width = Me.Width
        Me.cmbExpiryDate.Height = Me.Height
    End Sub
    ''' <summary>
    ''' Always produces exactly three items and selects the middle one, which is the second
    ''' month-end Thursday.
    ''' </summary>
    Public Sub SetValues()
        Dim dteDate As Date
        Dim strDate As String

        Me.cmbExpiryDate.Items.Clear()

        dteDate = GetFirstLastThursdayFrom(mdteCurrentDate)
        strDate = dteDate.ToString(mstrFormat)
        Me.cmbExpiryDate.Items.Add(strDate)

        ' dteDate is already its month's last Thursday, so the strict variant moves on to the next
        ' month instead of repeating that day.
        dteDate = GetFirstLastThursdayAfter(dteDate)
        strDate = dteDate.ToString(mstrFormat)
        Me.cmbExpiryDate.Items.Add(strDate)

        dteDate = GetFirstLastThursdayAfter(dteDate)
        strDate = dteDate.ToString(mstrFormat)
        Me.cmbExpiryDate.Items.Add(strDate)

        Me.cmbExpiryDate.SelectedIndex = 1

    End Sub
    ''' <summary>
    ''' Returns the month's last Thursday if it is on or after the given date, with a difference of
    ''' 0 counting. Otherwise it recurses from the 1st of the next month, rolling December over to
    ''' January. It recurses at most once, because a last Thursday is never before the 22nd.
    ''' Example: if the month's last Thursday is the 28th, the 28th returns itself, while the 29th
    ''' gives -1 and moves on.
    ''' </summary>
    Private Function GetFirstLastThursdayFrom( _
                    ByVal pdteDate As Date) _
             As Date
        Dim lintMonth As Integer
        Dim lintYear As Integer
        Dim ldteLastThursdayOfMonth As Date

        lintMonth = DatePart(Microsoft.VisualBasic.DateInterval.Month, _
                             pdteDate, _
                             FirstDayOfWeek.Sunday, _
                             FirstWeekOfYear.Jan1)

        lintYear = DatePart(Microsoft.VisualBasic.DateInterval.Year, _
                            pdteDate, _
                            FirstDayOfWeek.Sunday, _
                            FirstWeekOfYear.Jan1)

        ldteLastThursdayOfMonth = GetLastThursdayOfMonth( _
                                          lintMonth, _
                                          lintYear)

        If DateDiff( _
           Microsoft.VisualBasic.DateInterval.Day, _
           pdteDate, _
           ldteLastThursdayOfMonth, _
           FirstDayOfWeek.Sunday, _
           FirstWeekOfYear.Jan1) >= 0 Then
            Return ldteLastThursdayOfMonth
        Else
            If lintMonth < 12 Then
                lintMonth = lintMonth + 1
            Else
                lintYear = lintYear + 1
                lintMonth = 1
            End If
            pdteDate = New Date(lintYear, lintMonth, 1)
            Return Me.GetFirstLastThursdayFrom(pdteDate)
        End If
    End Function
    ''' <summary>
    ''' Same as GetFirstLastThursdayFrom but with a strict comparison, so a date that is itself a
    ''' last Thursday yields the next month's.
    ''' </summary>
    Private Function GetFirstLastThursdayAfter( _
                    ByVal pdteDate As Date) _
             As Date
        Dim lintMonth As Integer
        Dim lintYear As Integer
        Dim ldteLastThursdayOfMonth As Date

        lintMonth = DatePart(Microsoft.VisualBasic.DateInterval.Month, _
                             pdteDate, _
                             FirstDayOfWeek.Sunday, _
                             FirstWeekOfYear.Jan1)

        lintYear = DatePart(Microsoft.VisualBasic.DateInterval.Year, _
                            pdteDate, _
                            FirstDayOfWeek.Sunday, _
                            FirstWeekOfYear.Jan1)

        ldteLastThursdayOfMonth = GetLastThursdayOfMonth( _
                                          lintMonth, _
                                          lintYear)

        If DateDiff( _
           Microsoft.VisualBasic.DateInterval.Day, _
           pdteDate, _
           ldteLastThursdayOfMonth, _
           FirstDayOfWeek.Sunday, _
           FirstWeekOfYear.Jan1) > 0 Then
            Return ldteLastThursdayOfMonth
        Else
            If lintMonth < 12 Then
                lintMonth = lintMonth + 1
            Else
                lintYear = lintYear + 1
                lintMonth = 1
            End If
            pdteDate = New Date(lintYear, lintMonth, 1)
            Return Me.GetFirstLastThursdayAfter(pdteDate)
        End If
    End Function
    ''' <summary>
    ''' Steps back from the month's last day; Weekday counted from Thursday is 1 only on a Thursday,
    ''' so the loop runs at most six times.
    ''' </summary>
    Private Shared Function GetLastThursdayOfMonth( _
                    ByVal pintMonth As Integer, _
                    ByVal pintYear As Integer) _
             As Date
        Dim lintDays As Integer
        Dim ldteLastWeekday As date

        lintDays = GetDaysInMonth(pintMonth, pintYear)
        ldteLastWeekday = New Date(pintYear, pintMonth, lintDays)

        Do Until Microsoft.VisualBasic.DateAndTime.Weekday( _
                  ldteLastWeekday, _
                  FirstDayOfWeek.Thursday) = 1
            ldteLastWeekday = DateAdd( _
                 Microsoft.VisualBasic.DateInterval.Day, _
                 -1, _
                 ldteLastWeekday)
        Loop
        Return ldteLastWeekday
    End Function
    ''' <summary>
    ''' Century years are leap only when divisible by 400, so 1900 gives 28 and 2000 gives 29. A
    ''' month outside 1 to 12 yields 0, which New Date then rejects with an exception. The callers
    ''' here pass only 1 to 12.
    ''' </summary>
    Private Shared Function GetDaysInMonth( _
                    ByVal pintMonth As Integer, _
                    ByVal pintYear As Integer) _
             As Integer
        Dim lintDays As Integer

        Select Case pintMonth
            Case 1, 3, 5, 7, 8, 10, 12
                lintDays = 31
            Case 2
                lintDays = 28
                If pintYear Mod 100 = 0 Then
                    If pintYear Mod 400 = 0 Then
                        lintDays = 29
                    End If
                ElseIf pintYear Mod 4 = 0 Then
                    lintDays = 29
                End If
            Case 4, 6, 9, 11
                lintDays = 30
            Case Else
                lintDays = 0
        End Select
        Return lintDays
    End Function
    Public Property ExpiryDate() As String
        Get
            Return Me.cmbExpiryDate.Text
        End Get
        Set(ByVal value As String)
            Dim intIndex As Integer

            Me.cmbExpiryDate.SelectedIndex = -1
            For intIndex = 0 To Me.cmbExpiryDate.Items.Count - 1
                ' Only an exact item match is selected; otherwise the loop falls through and the
                ' value becomes the combo's text.
                If Me.cmbExpiryDate.Items.Item(intIndex) = value Then
                    Me.cmbExpiryDate.SelectedIndex = intIndex
                    Exit Property
                End If
            Next
            If cmbExpiryDate.SelectedIndex = -1 Then
                Me.cmbExpiryDate.Text = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Expects an upper-case name and returns 1 to 12, or -1. On a miss it retries with a shorter
    ''' prefix: longer than three characters is cut to three, three to two, and two to one. Example:
    ''' SEPT misses and SEP gives 9; MAYBE becomes MAY, giving 5; JUX becomes JU, then J, and ends
    ''' at -1.
    ''' </summary>
    Private Function GetMonth(ByVal pstrMonth As String) As Integer
        Dim lintMonth As Integer

        lintMonth = -1

        Select Case pstrMonth
            Case "JANUARY", "JAN", "JA"
                lintMonth = 1
            Case "FEBRUARY", "FEB", "F", "FE"
                lintMonth = 2
            Case "MARCH", "MAR"
                lintMonth = 3
            Case "APRIL", "APR", "AP"
                lintMonth = 4
            Case "MAY"
                lintMonth = 5
            Case "JUNE", "JUN"
                lintMonth = 6
            Case "JULY", "JUL"
                lintMonth = 7
            Case "AUGUST", "AUG", "AU"
                lintMonth = 8
            Case "SEPTEMBER", "SEP", "SE", "S"
                lintMonth = 9
            Case "OCTOBER", "OCT", "OC", "O"
                lintMonth = 10
            Case "NOVEMBER", "NOV", "NO", "N"
                lintMonth = 11
            Case "DECEMBER", "DEC", "D"
                lintMonth = 12
        End Select

        If lintMonth <= 0 Then
            If Len(pstrMonth) > 3 Then
                lintMonth = GetMonth(pstrMonth.Substring(0, 3))
            ElseIf Len(pstrMonth) = 3 Then
                lintMonth = GetMonth(pstrMonth.Substring(0, 2))
            ElseIf Len(pstrMonth) = 2 Then
                lintMonth = GetMonth(pstrMonth.Substring(0, 1))
            End If
        End If
        Return lintMonth

    End Function
    ''' <summary>
    ''' Reads the second space-separated token of each non-blank entry as its month name, so such
    ''' entries need at least one space or lstrSplit(1) fails.
    ''' </summary>
    Private Sub SetMonths()
        Dim lintIndex As Integer
        Dim lstrSplit As String()

        For lintIndex = 0 To mstrExpiryDates.Length - 1
            If mstrExpiryDates(lintIndex) IsNot Nothing Then
                If mstrExpiryDates(lintIndex).Trim.Length > 0 Then
                    lstrSplit = mstrExpiryDates(lintIndex).Split(New Char() {" "c}, 10)
                    ' UCase is needed because GetMonth matches only upper-case names.
                    mintMonths(lintIndex) = GetMonth(UCase(lstrSplit(1)))
                End If
            End If
        Next
    End Sub

    Private Sub cmbExpiryDate_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.SelectedValueChanged
        RaiseEvent ExpiryDateValueChanged(sender, e)
    End Sub

    Private Sub cmbExpiryDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpiryDate.LostFocus
        RaiseEvent ExpiryDateLostFocus(sender, e)
    End Sub

    Private Sub ExpiryDateControl_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Me.cmbExpiryDate.Width = Me.Width
        Me.cmbExpiryDate.Height = Me.Height
    End Sub

    ''' <summary>
    ''' Codes 43 and 45 are the plus and minus characters; marking them handled stops them reaching
    ''' the combo box, while keys already handled elsewhere are left alone.
    ''' </summary>
    Private Sub cmbExpiryDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbExpiryDate.KeyPress
        If e.Handled = False Then
            If e.KeyChar = Convert.ToChar(43) OrElse e.KeyChar = Convert.ToChar(45) Then
                e.Handled = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' These follow the sender and EventArgs shape, so the combo box's handler arguments pass
    ''' straight through.
    ''' </summary>
    Public Delegate Sub ExpDateLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
End Class
