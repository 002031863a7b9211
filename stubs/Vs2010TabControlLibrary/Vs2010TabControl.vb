' Stand-in for Vs2010TabControlLibrary.Controls.Vs2010TabControl: a Windows Forms TabControl that
' draws its own tab headers (text alignment, active and hot-tracked tab, close glyph) and raises
' TabClosing before a page is closed from its close glyph.
Imports System.Runtime.InteropServices

Namespace Vs2010TabControlLibrary.Controls

    Public Class Vs2010TabControl
        Inherits TabControl

        ''' <summary>Index of the tab under the mouse, or -1.</summary>
        Protected _HotTrackIndex As Integer = -1
        Private mblnActive As Boolean = True
        Private menmTabTextAlignment As StringAlignment = StringAlignment.Near

        Private Const CLOSE_SIZE As Integer = 9
        Private Const WM_NOTIFY As Integer = &H4E
        Private Const WM_REFLECT As Integer = &H2000
        Private Const TCN_SELCHANGING As Integer = -552

        ''' <summary>Raised when a tab's close glyph is clicked, before the page is removed. Cancel keeps it.</summary>
        Public Event TabClosing As TabControlCancelEventHandler

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                        ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Private mobjBackColor As Color = Color.Empty

        ''' <summary>The Windows Forms tab control keeps one system colour; this one paints with the colour set.</summary>
        Public Overrides Property BackColor As Color
            Get
                If Not mobjBackColor.IsEmpty Then Return mobjBackColor
                If Me.Parent IsNot Nothing Then Return Me.Parent.BackColor
                Return SystemColors.Control
            End Get
            Set(value As Color)
                If mobjBackColor.Equals(value) Then Return
                mobjBackColor = value
                Me.OnBackColorChanged(EventArgs.Empty)
                Me.Invalidate()
            End Set
        End Property

        ''' <summary>An active control draws its selected tab highlighted.</summary>
        Public Overridable Property Active As Boolean
            Get
                Return mblnActive
            End Get
            Set(value As Boolean)
                mblnActive = value
                Me.Invalidate()
            End Set
        End Property

        Public Overridable Property TabTextAlignment As StringAlignment
            Get
                Return menmTabTextAlignment
            End Get
            Set(value As StringAlignment)
                menmTabTextAlignment = value
                Me.Invalidate()
            End Set
        End Property

        Private Function ShowsClose(ByVal pintIndex As Integer) As Boolean
            Dim lobjPage As Vs2010TabControlLibrary.cmpTabPage = TryCast(Me.TabPages(pintIndex), Vs2010TabControlLibrary.cmpTabPage)
            Return lobjPage IsNot Nothing AndAlso lobjPage.ShowCloseButton
        End Function

        ''' <summary>Rectangle of the close glyph at the right end of a tab header.</summary>
        Protected Function GetCloseRect(ByVal pintIndex As Integer) As Rectangle
            Dim lobjTab As Rectangle = Me.GetTabRect(pintIndex)
            Return New Rectangle(lobjTab.Right - CLOSE_SIZE - 4, lobjTab.Top + (lobjTab.Height - CLOSE_SIZE) \ 2, CLOSE_SIZE, CLOSE_SIZE)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            If Me.TabCount = 0 Then Return

            Dim lobjPageRect As Rectangle = Me.DisplayRectangle
            lobjPageRect.Inflate(1, 1)
            Using lobjBorder As New Pen(Color.FromArgb(155, 167, 183))
                g.DrawRectangle(lobjBorder, lobjPageRect)
            End Using

            Using lobjFormat As New StringFormat()
                lobjFormat.Alignment = menmTabTextAlignment
                lobjFormat.LineAlignment = StringAlignment.Center
                lobjFormat.FormatFlags = StringFormatFlags.NoWrap
                For lintIndex As Integer = 0 To Me.TabCount - 1
                    Dim lobjTab As Rectangle = Me.GetTabRect(lintIndex)
                    Dim lobjFill As Color
                    If lintIndex = Me.SelectedIndex Then
                        lobjFill = If(mblnActive, Color.FromArgb(255, 232, 166), Color.FromArgb(206, 212, 223))
                    ElseIf lintIndex = _HotTrackIndex Then
                        lobjFill = Color.FromArgb(155, 167, 183)
                    Else
                        lobjFill = Color.FromArgb(213, 220, 232)
                    End If
                    Using lobjBrush As New SolidBrush(lobjFill)
                        g.FillRectangle(lobjBrush, lobjTab)
                    End Using

                    Dim lobjTextRect As Rectangle = lobjTab
                    lobjTextRect.Inflate(-3, 0)
                    If ShowsClose(lintIndex) Then
                        Dim lobjClose As Rectangle = GetCloseRect(lintIndex)
                        lobjTextRect.Width = lobjClose.Left - lobjTextRect.Left
                        Using lobjPen As New Pen(Me.ForeColor, 1.5F)
                            g.DrawLine(lobjPen, lobjClose.Left, lobjClose.Top, lobjClose.Right, lobjClose.Bottom)
                            g.DrawLine(lobjPen, lobjClose.Left, lobjClose.Bottom, lobjClose.Right, lobjClose.Top)
                        End Using
                    End If
                    Dim lobjPage As TabPage = Me.TabPages(lintIndex)
                    Using lobjText As New SolidBrush(Me.ForeColor)
                        g.DrawString(lobjPage.Text, If(lobjPage.Font, Me.Font), lobjText, lobjTextRect, lobjFormat)
                    End Using
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim lintHot As Integer = -1
            For lintIndex As Integer = 0 To Me.TabCount - 1
                If Me.GetTabRect(lintIndex).Contains(e.Location) Then lintHot = lintIndex
            Next
            If lintHot <> _HotTrackIndex Then
                _HotTrackIndex = lintHot
                Me.Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _HotTrackIndex = -1
            Me.Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Return
            For lintIndex As Integer = 0 To Me.TabCount - 1
                If ShowsClose(lintIndex) AndAlso GetCloseRect(lintIndex).Contains(e.Location) Then
                    CloseTab(lintIndex)
                    Return
                End If
            Next
        End Sub

        ''' <summary>Raises TabClosing for the page and removes it unless a handler cancels.</summary>
        Protected Sub CloseTab(ByVal pintIndex As Integer)
            Dim lobjPage As TabPage = Me.TabPages(pintIndex)
            Dim lobjArgs As New TabControlCancelEventArgs(lobjPage, pintIndex, False, TabControlAction.Deselecting)
            RaiseEvent TabClosing(Me, lobjArgs)
            If Not lobjArgs.Cancel Then Me.TabPages.Remove(lobjPage)
        End Sub

        ''' <summary>
        ''' The native tab control reflects TCN_SELCHANGING (WM_NOTIFY) to the control before the
        ''' selection moves, and a result of 1 refuses the change. Mono's managed tab control sends no
        ''' such message, so off Windows it is sent to WndProc here, while the old tab is still selected.
        ''' </summary>
        Protected Overrides Sub OnDeselecting(e As TabControlCancelEventArgs)
            If Environment.OSVersion.Platform <> PlatformID.Win32NT AndAlso Me.IsHandleCreated Then
                Dim lobjHeader As IntPtr = Marshal.AllocHGlobal(IntPtr.Size * 2 + 4)
                Try
                    Marshal.WriteIntPtr(lobjHeader, 0, IntPtr.Zero)
                    Marshal.WriteIntPtr(lobjHeader, IntPtr.Size, IntPtr.Zero)
                    Marshal.WriteInt32(lobjHeader, IntPtr.Size * 2, TCN_SELCHANGING)
                    Dim m As Message = Message.Create(Me.Handle, WM_REFLECT Or WM_NOTIFY, IntPtr.Zero, lobjHeader)
                    Me.WndProc(m)
                    If m.Result.ToInt64() = 1 Then e.Cancel = True
                Finally
                    Marshal.FreeHGlobal(lobjHeader)
                End Try
            End If
            If Not e.Cancel Then MyBase.OnDeselecting(e)
        End Sub

    End Class

End Namespace
