' A tab control on the Vs2010TabControl base that mirrors its parent's colors and font and lets
' handlers veto a tab switch. WndProc catches the reflected selection-changing notification, finds
' the tab under the mouse pointer with TestTab and raises SelectedIndexChanging; a Cancel or a
' disabled target stops the switch. Closing a tab is forwarded as TabPageRemoved. The gradient
' colors and ShowTabControlBackColor are Shared, so they apply to every instance at once.
Imports Vs2010TabControlLibrary.Controls

Public Class cmpTabControl

    Inherits Vs2010TabControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The control paints itself, entirely within WM_PAINT, through a double buffer, and
        ' repaints whole on every size change.
        Me.SetStyle(ControlStyles.UserPaint Or _
            ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or _
            ControlStyles.DoubleBuffer, True)

        AddHandler MyBase.TabClosing, AddressOf BaseTabClosing
    End Sub

    Public Sub New(Container As System.ComponentModel.IContainer)
        Me.New()

        Container.Add(Me)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.SetStyle(ControlStyles.UserPaint Or _
        ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or _
        ControlStyles.DoubleBuffer, True)

        ' The TabClosing subscription is made once, by the parameterless constructor called above.
    End Sub

    ''' <summary>
    ''' Mirrors the Win32 NMHDR header (sending window, control id, notification code) so the code
    ''' field can be read from a WM_NOTIFY LParam.
    ''' </summary>
    Private Structure NMHDR    'This structure is used for retrieval of notifications from the base class.
        Public HWND As IntPtr
        Public idFrom As IntPtr
        Public code As Integer
        Public Shadows Function ToString() As String
            Return String.Format("Hwnd: {0}, ControlID: {1}, Code: {2}", HWND, idFrom, code)
        End Function
    End Structure

    Private Const TCN_FIRST As Integer = -550
    Private Const TCN_SELCHANGING As Integer = TCN_FIRST - 2   ' -552
    Private Const WM_USER As Integer = &H400
    Private Const WM_NOTIFY As Integer = &H4E
    ''' <summary>
    ''' WM_USER + &amp;H1C00 is &amp;H2000; combined with WM_NOTIFY it gives &amp;H204E, the
    ''' notification WinForms reflects back to the control that sent it.
    ''' </summary>
    Private Const WM_REFLECT As Integer = WM_USER + &H1C00

    ''' <summary>
    ''' Color.Empty means no back color has been set; ShouldSerializeBackColor tests for it and
    ''' ResetBackColor restores it.
    ''' </summary>
    Private m_Backcolor As Color = Color.Empty

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("The background color used to display text and graphics in a control.")> _
    Public Overrides Property BackColor() As Color
        Get
            If Me.Parent Is Nothing Then
                Return MyBase.BackColor
            Else
                Return Me.Parent.BackColor
            End If
        End Get
        Set(ByVal value As Color)
            ' Compared with the cached color, not the getter: with a blue parent, setting red
            ' caches and applies blue, and setting red again repeats the work because the cache
            ' still holds blue.
            If m_Backcolor.Equals(value) Then
                Return
            Else
                If Me.Parent IsNot Nothing Then
                    Me.m_Backcolor = Me.Parent.BackColor
                Else
                    Me.m_Backcolor = value
                End If
                MyBase.BackColor = Me.m_Backcolor
            End If
        End Set
    End Property
    Public Function ShouldSerializeBackColor() As Boolean
        Return (Not (m_Backcolor.Equals(Color.Empty)))
    End Function

    ''' <summary>
    ''' Only the cache is cleared, so ShouldSerializeBackColor turns False; the base BackColor keeps
    ''' its value until the next assignment or parent change.
    ''' </summary>
    Public Overrides Sub ResetBackColor()
        Me.m_Backcolor = Color.Empty
        Me.Invalidate()
    End Sub

    Private Shared mblnShowTabControlBackColor As Boolean = True

    Public Shared Property ShowTabControlBackColor() As Boolean
        Get
            Return mblnShowTabControlBackColor
        End Get
        Set(ByVal value As Boolean)
            mblnShowTabControlBackColor = value
        End Set
    End Property

    Public Shared Property SelectedBackColorGradient1() As Color
        Get
            Return mobjSelectedBackColorGrad1
        End Get
        Set(ByVal value As Color)
            mobjSelectedBackColorGrad1 = value
        End Set
    End Property

    Public Shared Property SelectedBackColorGradient2() As Color
        Get
            Return mobjSelectedBackColorGrad2
        End Get
        Set(ByVal value As Color)
            mobjSelectedBackColorGrad2 = value
        End Set
    End Property

    Public Shared Property DeSelectedBackColorGradient1() As Color
        Get
            Return mobjDeSelectedBackColorGrad1
        End Get
        Set(ByVal value As Color)
            mobjDeSelectedBackColorGrad1 = value
        End Set
    End Property

    Public Shared Property DeSelectedBackColorGradient2() As Color
        Get
            Return mobjDeSelectedBackColorGrad2
        End Get
        Set(ByVal value As Color)
            mobjDeSelectedBackColorGrad2 = value
        End Set
    End Property

    ''' <summary>
    ''' Shared gradient defaults, changed for all instances at once through the Shared properties
    ''' above.
    ''' </summary>
    Private Shared mobjSelectedBackColorGrad1 As Color = Color.Red
    Private Shared mobjSelectedBackColorGrad2 As Color = Color.Yellow
    Private Shared mobjDeSelectedBackColorGrad1 As Color = Color.Green
    Private Shared mobjDeSelectedBackColorGrad2 As Color = Color.Yellow
    
    Public Overrides Property Active() As Boolean
        Get
            Return MyBase.Active
        End Get
        Set(ByVal value As Boolean)
            MyBase.Active = value
        End Set
    End Property

    Public Overrides Property TabTextAlignment() As StringAlignment
        Get
            Return MyBase.TabTextAlignment
        End Get
        Set(ByVal value As StringAlignment)
            MyBase.TabTextAlignment = value
        End Set
    End Property


    <System.ComponentModel.Description("Occurs as a tab is being changed.")> _
    Public Event SelectedIndexChanging As SelectedTabPageChangeEventHandler

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = (WM_REFLECT Or WM_NOTIFY) Then
            ' The LParam is marshaled into NMHDR only to read its code; other reflected
            ' notifications go straight to the base.
            If CType(System.Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(NMHDR)), NMHDR).code = TCN_SELCHANGING Then
                ' The target tab comes from the mouse pointer, not the message; if the pointer is
                ' over no tab, no event is raised and the switch proceeds.
                Dim pt As Point = Me.PointToClient(Cursor.Position)
                Dim ctlFrom As TabPage
                ctlFrom = TestTab(pt)

                If Not ctlFrom Is Nothing Then
                    ' Skipped when the parent's exact type is cmpTabPage; a subclass of cmpTabPage
                    ' does not match this test.
                    If Me.Parent Is Nothing OrElse Not Me.Parent.GetType().Equals(GetType(cmpTabPage)) Then
                        ' Both tabs are cast to cmpTabPage, so the selected and target pages must
                        ' be cmpTabPage instances or the cast throws.
                        Dim r As TabPageChangeEventArgs = New TabPageChangeEventArgs(CType(Me.SelectedTab, cmpTabPage), CType(ctlFrom, cmpTabPage))

                        RaiseEvent SelectedIndexChanging(Me, r)
                        If r.Cancel OrElse ctlFrom.Enabled = False Then
                            ' Returning nonzero for the selection-changing notification without
                            ' calling the base keeps the current tab selected.
                            m.Result = New System.IntPtr(1)
                            Return
                        End If
                    End If
                End If
            End If
        End If
        Try
            MyBase.WndProc(m)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Scans tab rectangles from index 0 and returns the first that contains pt; returns Nothing
    ''' when none does, including when there are no tabs.
    ''' </summary>
    Private Function TestTab(ByVal pt As Point) As TabPage
        Dim lintIndex As Integer
        For lintIndex = 0 To Me.TabCount - 1
            If Me.GetTabRect(lintIndex).Contains(pt.X, pt.Y) Then
                Return Me.TabPages(lintIndex)
            End If
        Next
        Return Nothing
    End Function

    Public Event TabPageRemoved(ByRef pobjTabPage As cmpTabPage)

    ''' <summary>
    ''' Raised for each base TabClosing; e.Cancel is left untouched so the close proceeds, and the
    ''' closing page must be a cmpTabPage for the cast to succeed.
    ''' </summary>
    Private Sub BaseTabClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        RaiseEvent TabPageRemoved(CType(e.TabPage, cmpTabPage))
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Parent Is Nothing Then
            MyBase.BackColor = Parent.BackColor
            MyBase.ForeColor = Parent.ForeColor
            MyBase.Font = RegularFontOf(Parent.Font)
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Unlike OnParentChanged, this also refreshes the cache, so ShouldSerializeBackColor is True
    ''' after any parent color change.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)

        MyBase.BackColor = Parent.BackColor
        m_Backcolor = Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        MyBase.ForeColor = Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = RegularFontOf(Parent.Font)
        MyBase.OnParentFontChanged(e)
    End Sub


    Private Function IsInDesignerMode() As Boolean
        If Process.GetCurrentProcess().ProcessName.Trim().ToUpper() = "DEVENV" Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub cmpTabControl_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub cmpTabControl_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Me.SelectedIndexChanged
        ' Moves the base's _HotTrackIndex to the newly selected tab after every selection change.
        Me._HotTrackIndex = Me.SelectedIndex
    End Sub

End Class

''' <summary>
''' Carries the selected tab and the one about to be selected; a SelectedIndexChanging handler sets
''' Cancel to keep the current tab, and WndProc reads it after the event returns.
''' </summary>
Public Class TabPageChangeEventArgs
    Inherits EventArgs

    Private _Selected As cmpTabPage
    Private _PreSelected As cmpTabPage
    Public Cancel As Boolean

    Public ReadOnly Property CurrentTab() As cmpTabPage
        Get
            Return _Selected
        End Get
    End Property

    Public ReadOnly Property NextTab() As cmpTabPage
        Get
            Return _PreSelected
        End Get
    End Property

    Public Sub New(ByVal CurrentTab As cmpTabPage, ByVal NextTab As cmpTabPage)
        MyBase.New()
        _Selected = CurrentTab
        _PreSelected = NextTab
    End Sub
End Class
