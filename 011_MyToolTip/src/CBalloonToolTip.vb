''' <summary>
''' One tooltip made from a row of the tooltip table, shown over the control whose window handle
''' it is given: attached for hover (CreateToolTip) or popped up at once (Show) until Destroy.
''' </summary>
Public Class CBalloonToolTip
    Private mobjData As ToolTipData
    Private WithEvents mobjToolTip As ToolTip
    Private mobjControl As Control

    Public Sub New(ByVal pobjData As ToolTipData)
        mobjData = pobjData
        mobjToolTip = New ToolTip()
        mobjToolTip.IsBalloon = (pobjData.Style = ToolTipData.ttStyleEnum.TTBalloon)
        ' A field's tip shows on hover whether or not its window is the active one.
        mobjToolTip.ShowAlways = True
        mobjToolTip.ToolTipTitle = pobjData.Title
        Select Case pobjData.IconType
            Case ToolTipData.ttIconType.TTIconInfo : mobjToolTip.ToolTipIcon = ToolTipIcon.Info
            Case ToolTipData.ttIconType.TTIconWarning : mobjToolTip.ToolTipIcon = ToolTipIcon.Warning
            Case ToolTipData.ttIconType.TTIconError : mobjToolTip.ToolTipIcon = ToolTipIcon.Error
            Case Else : mobjToolTip.ToolTipIcon = ToolTipIcon.None
        End Select
        ' The colour columns hold Win32 RGB values.
        mobjToolTip.ForeColor = ColorTranslator.FromWin32(pobjData.ForeColor)
        mobjToolTip.BackColor = ColorTranslator.FromWin32(pobjData.BackColor)
        If pobjData.VisibleTime > 0 Then mobjToolTip.AutoPopDelay = pobjData.VisibleTime
        If pobjData.DelayTime > 0 Then mobjToolTip.InitialDelay = pobjData.DelayTime
        ' A standard tip is drawn here in the row's font and width; a balloon keeps the system look.
        mobjToolTip.OwnerDraw = Not mobjToolTip.IsBalloon AndAlso pobjData.TipFont IsNot Nothing
    End Sub

    ''' <summary>The tip text as shown: the title line, when there is one, over the text.</summary>
    Private ReadOnly Property DrawnText As String
        Get
            If String.IsNullOrEmpty(mobjData.Title) Then Return mobjData.TipText
            Return mobjData.Title & vbNewLine & mobjData.TipText
        End Get
    End Property

    ''' <summary>Attaches the tip to the control with this window handle, shown on hover.</summary>
    Public Sub CreateToolTip(ByVal plngHwnd As Integer)
        mobjControl = Control.FromHandle(New IntPtr(plngHwnd))
        If mobjControl IsNot Nothing Then mobjToolTip.SetToolTip(mobjControl, mobjData.TipText)
    End Sub

    ''' <summary>Shows the tip now at x, y inside the control (centred on it when the row says so).</summary>
    Public Sub Show(ByVal x As Integer, ByVal y As Integer, ByVal plngHwnd As Integer)
        Dim lobjControl As Control = Control.FromHandle(New IntPtr(plngHwnd))
        If lobjControl Is Nothing Then Return
        mobjControl = lobjControl
        If mobjData.Centered Then x += lobjControl.Width \ 2
        mobjToolTip.Show(mobjData.TipText, lobjControl, x, y + lobjControl.Height)
    End Sub

    Public Sub Destroy()
        If mobjToolTip Is Nothing Then Return
        If mobjControl IsNot Nothing Then mobjToolTip.Hide(mobjControl)
        mobjToolTip.RemoveAll()
        mobjToolTip.Dispose()
        mobjToolTip = Nothing
        mobjControl = Nothing
    End Sub

    Private Sub mobjToolTip_Popup(sender As Object, e As PopupEventArgs) Handles mobjToolTip.Popup
        If Not mobjToolTip.OwnerDraw Then Return
        Dim lintWidth As Integer = If(mobjData.TooltipWidth > 0, mobjData.TooltipWidth, Integer.MaxValue)
        Dim lobjSize As Size = TextRenderer.MeasureText(DrawnText, mobjData.TipFont, New Size(lintWidth, Integer.MaxValue), TextFormatFlags.WordBreak)
        e.ToolTipSize = New Size(lobjSize.Width + 6, lobjSize.Height + 6)
    End Sub

    Private Sub mobjToolTip_Draw(sender As Object, e As DrawToolTipEventArgs) Handles mobjToolTip.Draw
        Using lobjBack As New SolidBrush(mobjToolTip.BackColor)
            e.Graphics.FillRectangle(lobjBack, e.Bounds)
        End Using
        e.DrawBorder()
        Dim lobjText As Rectangle = e.Bounds
        lobjText.Inflate(-3, -3)
        TextRenderer.DrawText(e.Graphics, DrawnText, mobjData.TipFont, lobjText, mobjToolTip.ForeColor, TextFormatFlags.WordBreak)
    End Sub
End Class
