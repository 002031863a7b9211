' User control that, unless SkipOverride is set, takes its parent's back colour, fore colour and
' font, the font via RegularFontOf. It copies them when it gets a parent and again whenever the
' parent's values change. The single flag mblnSkipOverride, exposed by SkipOverride, gates every
' one of these overrides. When the flag is true, the property setters store the value they are
' given and the parent handlers leave the control alone. The flag must already be true before the
' control is placed on a parent, or OnParentChanged will copy the parent's values.
Imports System.ComponentModel

Public Class cmpUserControl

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

   'Skip Background Change
   Private mblnSkipOverride As Boolean

   Public Overrides Property BackColor() As System.Drawing.Color
      Get
         Return MyBase.BackColor
      End Get
      Set(ByVal value As System.Drawing.Color)

         ' When not skipping, the value is ignored. For example, setting Red under a Blue parent
         ' leaves the control Blue, and with no parent nothing changes.
         If mblnSkipOverride Then
            MyBase.BackColor = value
         Else

            If Me.Parent IsNot Nothing Then
               MyBase.BackColor = Me.Parent.BackColor
            End If

         End If

         ' This calls the base implementation directly, so the override below is not re-entered
         ' from the setter.
         MyBase.OnParentBackColorChanged(EventArgs.Empty)
      End Set
   End Property

   Public Overrides Property Font() As System.Drawing.Font
      Get
         Return MyBase.Font
      End Get
      Set(ByVal value As System.Drawing.Font)

         ' Unlike BackColor, no change notification follows.
         If mblnSkipOverride Then
            MyBase.Font = value
         ElseIf Me.Parent IsNot Nothing Then
            MyBase.Font = RegularFontOf(Me.Parent.Font)
         End If

      End Set
   End Property


   Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)


      ' Parent values are copied before the base call, so handlers of ParentChanged see them.
      If mblnSkipOverride Then
         'do nothing
      Else
         If Me.Parent IsNot Nothing Then
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.Font = RegularFontOf(Me.Parent.Font)
         End If
      End If

      MyBase.OnParentChanged(e)

   End Sub

   Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
      If mblnSkipOverride Then
         'do nothing
      Else
         MyBase.BackColor = Me.Parent.BackColor
      End If

      MyBase.OnParentBackColorChanged(e)
   End Sub

   Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
      If mblnSkipOverride Then
         'do nothing
      Else
         MyBase.ForeColor = Me.Parent.ForeColor
      End If

      MyBase.OnParentForeColorChanged(e)
   End Sub

   Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
      If mblnSkipOverride Then
         'do nothing
      Else
         MyBase.Font = RegularFontOf(Me.Parent.Font)
      End If

      MyBase.OnParentFontChanged(e)
   End Sub

   Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
      MyBase.OnParentVisibleChanged(e)

      If mblnSkipOverride Then
         'do nothing
      Else
         ' Visible is true only when every parent up the chain is visible, so the colour is
         ' refreshed only when the control is actually shown.
         If Me.Visible Then
            MyBase.BackColor = Me.Parent.BackColor
         End If
      End If

   End Sub

#Region "Determine if Feature Functions"

   Public Shadows Property SkipOverride() As Boolean
      Get
         Return mblnSkipOverride
      End Get
      Set(ByVal value As Boolean)
         mblnSkipOverride = value
      End Set
   End Property

#End Region

   Private Sub cmpUserControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

   End Sub

End Class
