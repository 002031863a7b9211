''' <summary>
''' Wraps the user32 AnimateWindow call, with enum values matching its AW_ flag constants. A caller
''' sets WindowHandle and may change the duration (200 ms by default), the style (Slide) and the
''' direction (Horizontal_Negative). The caller then calls AnimateWindow, which combines direction
''' and style into a single flags value.
''' </summary>
Public Class WindowAnimator

    Public Enum AnimateStyles

        Slide = &H40000
        Activate = &H20000
        Blend = &H80000
        Hide = &H10000
        Center = &H10
    End Enum

    Public Enum AnimateDirection

        Horizontal_Positive = 1
        Horizontal_Negative = 2
        Vertical_Positive = 4
        Vertical_Negative = 8
    End Enum

    'Window handle
    Private WinHandle As System.IntPtr
    Private AniTime As Integer = 200
    Private AniStyle As AnimateStyles = AnimateStyles.Slide
    Private AniDirection As AnimateDirection = AnimateDirection.Horizontal_Negative


    Private Declare Function AnimateWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal time As Integer, ByVal flags As Integer) As Boolean


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property AnimationTime() As Integer
        Get
            Return (AniTime)
        End Get
        Set(ByVal Value As Integer)
            AniTime = Value
        End Set
    End Property

    Public Property WindowHandle() As System.IntPtr
        Get
            Return (WinHandle)
        End Get
        Set(ByVal Value As System.IntPtr)
            WinHandle = Value
        End Set
    End Property

    Public Property AnimationStyle() As AnimateStyles
        Get
            Return (AniStyle)
        End Get
        Set(ByVal Value As AnimateStyles)
            AniStyle = Value
        End Set
    End Property

    Public Property AnimationDirection() As AnimateDirection
        Get
            Return (AniDirection)
        End Get
        Set(ByVal Value As AnimateDirection)
            AniDirection = Value
        End Set
    End Property

    'Animate the window
    Public Function AnimateWindow() As Integer

        ' The three-argument call binds to the Declare. Slide Or Horizontal_Negative gives
        ' &H40002. The API result is discarded and the method always returns 0, so a failed
        ' animation is not reported.
        AnimateWindow(WindowHandle, AniTime, AniDirection Or AniStyle)

        Return (0)

    End Function

End Class
