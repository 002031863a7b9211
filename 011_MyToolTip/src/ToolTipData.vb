' Holds one tooltip table row's settings, filled by the controller's loader and passed to
' CBalloonToolTip. The icon and style enums are cast directly from integer columns, so stored
' numbers must match these values.
Imports System.Drawing
Imports Microsoft.VisualBasic

Public Class ToolTipData
    Enum ttIconType
        TTNoIcon = 0
        TTIconInfo = 1
        TTIconWarning = 2
        TTIconError = 3
    End Enum

    Enum ttStyleEnum
        TTStandard = 0
        TTBalloon = 1
    End Enum

    Public Property ProjectName As String
    Public Property FormName As String
    Public Property ControlName As String
    Public Property Title As String
    Public Property TipText As String
    Public Property IconType As ttIconType
    Public Property Style As ttStyleEnum
    Public Property Centered As Boolean
    Public Property TooltipWidth As Integer
    Public Property ForeColor As Integer
    Public Property BackColor As Integer
    Public Property TipFont As System.Drawing.Font
    ''' <summary>
    ''' In milliseconds; it becomes the on-demand popup timer's interval.
    ''' </summary>
    Public Property VisibleTime As Integer
    Public Property DelayTime As Integer
    Public Property PopupOnDemand As Boolean
    Public Property HelpChar As Char
    Public Property Exclude As Boolean
End Class
