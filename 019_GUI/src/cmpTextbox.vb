''' <summary>
''' Text box that ties its look to its parent. Its font comes from the parent's font via
''' RegularFontOf, its fore colour follows the parent's unless that would match its white
''' background, and its back colour stays white. Disabling it shows white text on light grey. After
''' each paint message it draws a one-pixel border, and it swallows the pipe and tilde keys.
''' </summary>
Public Class cmpTextbox

   Public Sub New(ByVal Container As System.ComponentModel.IContainer)
      MyClass.New()
      Container.Add(Me)
   End Sub

   Public Sub New()
      MyBase.New()

      'This call is required by the designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call.

   End Sub

   Dim mblnSkipFontOverride As Boolean

   Public Overrides Property Font() As System.Drawing.Font
      Get
         Return MyBase.Font
      End Get
      Set(ByVal value As System.Drawing.Font)

         ' The assigned value is ignored; with no parent, the assignment is simply dropped.
         If Me.Parent IsNot Nothing Then
            MyBase.Font = RegularFontOf(Me.Parent.Font)
         End If

      End Set
   End Property

   ''' <summary>
   ''' Overloads hides the base Enabled, so the colour swap runs only when the property is reached
   ''' through a cmpTextbox reference.
   ''' </summary>
   Public Overloads Property Enabled() As Boolean
      Get
         Return MyBase.Enabled
      End Get
      Set(ByVal value As Boolean)
         MyBase.Enabled = value

         If Not value Then
            Me.BackColor = Color.LightGray
            Me.ForeColor = Color.White
         Else
            Me.BackColor = Color.White
            Me.ForeColor = Color.Black
         End If

      End Set
   End Property

   Dim TextBoxBorderColor As Color = Color.FromArgb(185, 201, 218)
   Dim TextBoxHoverBorderColor As Color = Color.FromArgb(229, 195, 101)
   Dim mblnHovering As Boolean

   ''' <summary>
   ''' &amp;HF is the Win32 paint message; the border is drawn after the base paint so the default
   ''' drawing doesn't cover it.
   ''' </summary>
   Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
      MyBase.WndProc(m)
      Select Case m.Msg
         Case &HF
            Dim g As Graphics = Me.CreateGraphics()
            Dim p As Pen = New Pen(TextBoxBorderColor, 1)
            ' Width - 1 and Height - 1 keep the right and bottom edges inside the control.
            g.DrawRectangle(p, 0, 0, Me.Width - 1, Me.Height - 1)
            g.Dispose()
            g = Nothing
            p.Dispose()
            p = Nothing

      End Select
   End Sub

   Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
      MyBase.OnParentEnabledChanged(e)

      If Me.Parent IsNot Nothing Then

         If Not Me.Parent.Enabled Then
            MyBase.BackColor = Color.LightGray
            MyBase.ForeColor = Color.White
         Else
            MyBase.BackColor = Color.White
            MyBase.ForeColor = Color.Black
         End If

      End If

   End Sub

   Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

      If Me.Parent IsNot Nothing Then
         MyBase.ForeColor = Me.Parent.ForeColor
         MyBase.BackColor = Color.White

         ' With a white parent fore colour, text would be white on white, so it is forced to
         ' black.
         If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
            MyBase.ForeColor = Color.Black
         End If

         MyBase.Font = RegularFontOf(Me.Parent.Font)

      End If

      ' The base call comes last, so ParentChanged handlers see the colours and font already set.
      MyBase.OnParentChanged(e)

   End Sub

   Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
      MyBase.ForeColor = Me.Parent.ForeColor

      If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
         MyBase.ForeColor = Color.Black
      End If

   End Sub

   Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)

      MyBase.Font = RegularFontOf(Me.Parent.Font)

   End Sub

   Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
      ' The parent's new colour is ignored; the background always stays white.
      MyBase.BackColor = Color.White
   End Sub

   Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
      ' Any style change puts the border back to FixedSingle.
      Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
   End Sub

   Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

      ' Handled is set before the base call, so the base text box does not insert the character.
      If e.KeyChar = "|" OrElse e.KeyChar = "~" Then
         e.Handled = True
      End If

      MyBase.OnKeyPress(e)
   End Sub


End Class
