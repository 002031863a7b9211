' Stand-in for Crownwood.Magic.Docking: a docking manager that shows each content's control in a
' panel docked at one side of the container (or in a small floating window), with a title bar, an
' optional close button and a splitter. Hiding a content raises ContentHiding first; a right click
' on the title raises ContextMenu before the popup menu shows.
Imports System.ComponentModel
Imports Crownwood.Magic.Menus

Namespace Crownwood.Magic.Docking

    ''' <summary>Where a content is shown. DockLeft is 3, the value the callers pass for the left side.</summary>
    Public Enum State
        Floating = 0
        DockTop = 1
        DockBottom = 2
        DockLeft = 3
        DockRight = 4
    End Enum

    Public Delegate Sub ContextHandler(ByVal pm As PopupMenu, ByVal cea As CancelEventArgs)
    Public Delegate Sub ContentHidingHandler(ByVal c As Content, ByVal cea As CancelEventArgs)

    Public Class Content
        Private mobjManager As DockingManager
        Private mobjControl As Control
        Private mstrTitle As String = ""
        Private mstrFullTitle As String = ""
        Private mblnCloseButton As Boolean = True
        Private mblnVisible As Boolean
        Friend ParentWindowContent As WindowContent

        Public Sub New(ByVal manager As DockingManager)
            mobjManager = manager
        End Sub

        Public ReadOnly Property DockingManager As DockingManager
            Get
                Return mobjManager
            End Get
        End Property

        Public Property Control As Control
            Get
                Return mobjControl
            End Get
            Set(value As Control)
                mobjControl = value
                If ParentWindowContent IsNot Nothing Then ParentWindowContent.Refill()
            End Set
        End Property

        Public Property Title As String
            Get
                Return mstrTitle
            End Get
            Set(value As String)
                mstrTitle = value
                If ParentWindowContent IsNot Nothing Then ParentWindowContent.Refill()
            End Set
        End Property

        Public Property FullTitle As String
            Get
                Return mstrFullTitle
            End Get
            Set(value As String)
                mstrFullTitle = value
                If ParentWindowContent IsNot Nothing Then ParentWindowContent.Refill()
            End Set
        End Property

        Public Property CloseButton As Boolean
            Get
                Return mblnCloseButton
            End Get
            Set(value As Boolean)
                mblnCloseButton = value
                If ParentWindowContent IsNot Nothing Then ParentWindowContent.Refill()
            End Set
        End Property

        Public Property AutoHideSize As Size = New Size(150, 150)
        Public Property DisplaySize As Size = New Size(150, 150)
        Public Property FloatingSize As Size = New Size(150, 250)
        ''' <summary>True while the content sits docked (not floating).</summary>
        Public Property Docked As Boolean

        ''' <summary>True while the content's window is shown.</summary>
        Public ReadOnly Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
        End Property

        Friend Sub SetVisible(ByVal pblnVisible As Boolean)
            mblnVisible = pblnVisible
        End Sub

        ''' <summary>This stand-in never slides contents out of view, so there is no auto-hide panel.</summary>
        Public ReadOnly Property AutoHidePanel As AutoHidePanel
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ContentCollection
        Inherits System.Collections.ObjectModel.Collection(Of Content)
    End Class

    Public Class AutoHidePanel
        Inherits Panel

        Public Sub BringContentIntoView(ByVal c As Content)
            If c IsNot Nothing AndAlso c.DockingManager IsNot Nothing Then c.DockingManager.ShowContent(c)
        End Sub
    End Class

    ''' <summary>The docked panel that shows one or more contents under a title bar.</summary>
    Public Class WindowContent
        Inherits Panel

        Private mobjManager As DockingManager
        Private menmState As State
        Private mobjContents As New List(Of Content)
        Private WithEvents mobjTitle As New Label()
        Private WithEvents mobjClose As New Button()
        Private mobjBody As New Panel()
        Friend Splitter As Splitter
        Friend FloatingForm As Form

        Public Sub New(ByVal manager As DockingManager, ByVal state As State)
            mobjManager = manager
            menmState = state
            mobjTitle.Dock = DockStyle.Top
            mobjTitle.Height = 18
            mobjTitle.TextAlign = ContentAlignment.MiddleLeft
            mobjTitle.BackColor = SystemColors.ActiveCaption
            mobjTitle.ForeColor = SystemColors.ActiveCaptionText
            mobjClose.Text = "x"
            mobjClose.FlatStyle = FlatStyle.Flat
            mobjClose.Size = New Size(16, 16)
            mobjClose.Dock = DockStyle.Right
            mobjTitle.Controls.Add(mobjClose)
            mobjBody.Dock = DockStyle.Fill
            Me.Controls.Add(mobjBody)
            Me.Controls.Add(mobjTitle)
        End Sub

        Public ReadOnly Property State As State
            Get
                Return menmState
            End Get
        End Property

        Public ReadOnly Property Contents As List(Of Content)
            Get
                Return mobjContents
            End Get
        End Property

        Friend Sub AddContent(ByVal c As Content)
            If Not mobjContents.Contains(c) Then mobjContents.Add(c)
            c.ParentWindowContent = Me
            Refill()
        End Sub

        ''' <summary>Puts the contents' controls into the body and shows the first one's title.</summary>
        Friend Sub Refill()
            Dim lobjFirst As Content = Nothing
            For Each c As Content In mobjContents
                If c.Control IsNot Nothing AndAlso c.Control.Parent IsNot mobjBody Then
                    mobjBody.Controls.Add(c.Control)
                    c.Control.Dock = DockStyle.Fill
                End If
                If lobjFirst Is Nothing Then lobjFirst = c
            Next
            If lobjFirst IsNot Nothing Then
                mobjTitle.Text = If(String.IsNullOrEmpty(lobjFirst.FullTitle), lobjFirst.Title, lobjFirst.FullTitle)
                mobjClose.Visible = lobjFirst.CloseButton
            End If
        End Sub

        Private Sub mobjClose_Click(sender As Object, e As EventArgs) Handles mobjClose.Click
            For Each c As Content In mobjContents.ToArray()
                mobjManager.HideContent(c)
            Next
        End Sub

        Private Sub mobjTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles mobjTitle.MouseUp
            If e.Button <> MouseButtons.Right OrElse mobjContents.Count = 0 Then Return
            Dim lobjMenu As New PopupMenu()
            Dim lobjContent As Content = mobjContents(0)
            lobjMenu.Items.Add("Hide", Nothing, Sub(s, a) mobjManager.HideContent(lobjContent))
            If mobjManager.RaiseContextMenu(lobjMenu) Then lobjMenu.Show(mobjTitle, e.Location)
        End Sub
    End Class

    Public Class DockingManager
        Private mobjContainer As ContainerControl
        ''' <summary>
        ''' The style is kept but nothing here draws by it, whereas in Crownwood.Magic it chooses
        ''' the look of the manager's windows and title bars.
        ''' </summary>
        Private menmStyle As Crownwood.Magic.Common.VisualStyle
        Private mobjContents As New ContentCollection()

        ''' <summary>Raised before the manager's own popup menu shows; Cancel suppresses it.</summary>
        Public Event ContextMenu As ContextHandler
        ''' <summary>Raised before a content is hidden; Cancel keeps it shown.</summary>
        Public Event ContentHiding As ContentHidingHandler

        Public Sub New(ByVal container As ContainerControl, ByVal vs As Crownwood.Magic.Common.VisualStyle)
            mobjContainer = container
            menmStyle = vs
        End Sub

        Public ReadOnly Property Container As ContainerControl
            Get
                Return mobjContainer
            End Get
        End Property

        ''' <summary>Docked windows are placed outside this control, which keeps the remaining space.</summary>
        Public Property InnerControl As Control

        Public ReadOnly Property Contents As ContentCollection
            Get
                Return mobjContents
            End Get
        End Property

        ''' <summary>Shows the content in a new window docked at the side the state names.</summary>
        Public Function AddContentWithState(ByVal c As Content, ByVal state As State) As WindowContent
            If Not mobjContents.Contains(c) Then mobjContents.Add(c)
            Dim wc As New WindowContent(Me, state)
            wc.AddContent(c)
            PlaceWindow(wc, c)
            c.Docked = (state <> State.Floating)
            c.SetVisible(True)
            Return wc
        End Function

        Public Function AddContentToWindowContent(ByVal c As Content, ByVal wc As WindowContent) As WindowContent
            If wc Is Nothing Then Return Nothing
            If Not mobjContents.Contains(c) Then mobjContents.Add(c)
            wc.AddContent(c)
            c.SetVisible(wc.Visible)
            Return wc
        End Function

        Private Sub PlaceWindow(ByVal wc As WindowContent, ByVal c As Content)
            If wc.State = State.Floating Then
                wc.Dock = DockStyle.Fill
                wc.FloatingForm = New Form()
                wc.FloatingForm.FormBorderStyle = FormBorderStyle.SizableToolWindow
                wc.FloatingForm.ShowInTaskbar = False
                wc.FloatingForm.Size = c.FloatingSize
                wc.FloatingForm.Controls.Add(wc)
                If mobjContainer IsNot Nothing AndAlso mobjContainer.FindForm() IsNot Nothing Then wc.FloatingForm.Owner = mobjContainer.FindForm()
                wc.FloatingForm.Show()
                Return
            End If

            Dim lenmDock As DockStyle
            Select Case wc.State
                Case State.DockTop : lenmDock = DockStyle.Top
                Case State.DockBottom : lenmDock = DockStyle.Bottom
                Case State.DockRight : lenmDock = DockStyle.Right
                Case Else : lenmDock = DockStyle.Left
            End Select
            wc.Dock = lenmDock
            If lenmDock = DockStyle.Left OrElse lenmDock = DockStyle.Right Then
                wc.Width = c.DisplaySize.Width
            Else
                wc.Height = c.DisplaySize.Height
            End If
            wc.Splitter = New Splitter()
            wc.Splitter.Dock = lenmDock

            Dim lobjControls As Control.ControlCollection = mobjContainer.Controls
            lobjControls.Add(wc.Splitter)
            lobjControls.Add(wc)
            ' Docking runs from the back of the z-order to the front, so the window goes just behind
            ' the inner control, with its splitter between them.
            If InnerControl IsNot Nothing AndAlso lobjControls.Contains(InnerControl) Then
                lobjControls.SetChildIndex(wc.Splitter, lobjControls.GetChildIndex(InnerControl) + 1)
                lobjControls.SetChildIndex(wc, lobjControls.GetChildIndex(wc.Splitter) + 1)
            End If
        End Sub

        ''' <summary>Hides the content after ContentHiding, unless a handler cancels.</summary>
        Public Sub HideContent(ByVal c As Content)
            If c Is Nothing OrElse Not c.Visible Then Return
            Dim cea As New CancelEventArgs()
            RaiseEvent ContentHiding(c, cea)
            If cea.Cancel Then Return
            c.SetVisible(False)
            UpdateWindow(c.ParentWindowContent)
        End Sub

        Public Sub ShowContent(ByVal c As Content)
            If c Is Nothing Then Return
            c.SetVisible(True)
            UpdateWindow(c.ParentWindowContent)
        End Sub

        Public Sub HideAllContents()
            For Each c As Content In mobjContents.ToArray()
                HideContent(c)
            Next
        End Sub

        Public Sub ShowAllContents()
            For Each c As Content In mobjContents.ToArray()
                ShowContent(c)
            Next
        End Sub

        ''' <summary>A window is shown while any of its contents is.</summary>
        Private Sub UpdateWindow(ByVal wc As WindowContent)
            If wc Is Nothing Then Return
            Dim lblnShow As Boolean = wc.Contents.Exists(Function(x) x.Visible)
            wc.Visible = lblnShow
            If wc.Splitter IsNot Nothing Then wc.Splitter.Visible = lblnShow
            If wc.FloatingForm IsNot Nothing Then wc.FloatingForm.Visible = lblnShow
        End Sub

        ''' <summary>Moves the content's window to the given side (creating one if needed) and shows it.</summary>
        Friend Sub Restore(ByVal c As Content, ByVal state As State)
            If Not mobjContents.Contains(c) Then mobjContents.Add(c)
            Dim wc As WindowContent = c.ParentWindowContent
            If wc Is Nothing Then
                AddContentWithState(c, state)
                Return
            End If
            If wc.State <> state Then
                wc.Contents.Remove(c)
                c.ParentWindowContent = Nothing
                UpdateWindow(wc)
                AddContentWithState(c, state)
                Return
            End If
            ShowContent(c)
            c.Docked = (state <> State.Floating)
        End Sub

        ''' <summary>Raises ContextMenu; True when no handler cancelled, so the menu may show.</summary>
        Friend Function RaiseContextMenu(ByVal pm As PopupMenu) As Boolean
            Dim cea As New CancelEventArgs()
            RaiseEvent ContextMenu(pm, cea)
            Return Not cea.Cancel
        End Function
    End Class

    ''' <summary>Puts a content back at a docking side and shows it.</summary>
    Public Class RestoreAutoHideState
        Private menmState As State
        Private mobjContent As Content

        Public Sub New(ByVal state As State, ByVal content As Content)
            menmState = state
            mobjContent = content
        End Sub

        Public Sub PerformRestore(ByVal dm As DockingManager)
            If dm IsNot Nothing AndAlso mobjContent IsNot Nothing Then dm.Restore(mobjContent, menmState)
        End Sub
    End Class

End Namespace
