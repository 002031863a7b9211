' Shows a WPF alert popup that fades in, displays the hit time, hit count, header, condition and
' description, and stacks itself in the bottom-right corner of the work area. A shared list,
' AlertForms, holds the open alerts newest-first. Window_Loaded inserts each window into that list
' and moves the earlier ones, and storyboard_Completed removes it once its fade-out ends.
' Context-menu items raise instance events that carry the alert id, price type or script key for
' the host to handle. The shared AllFormClose event, raised by any window or by CloseAllForms,
' fades out every window that is subscribed.
Imports System.Windows
Imports System.Windows.Media.Animation

Public Class AlertWindow

    ''' <summary>
    ''' Each loaded window subscribes to this shared event and unsubscribes when its fade-out
    ''' completes, so raising it closes every open alert.
    ''' </summary>
    Public Shared Event AllFormClose As AllFormCoseHandler
    Public Event OnOpenDetails As OpenDetailsHandler
    Public Event OnDeleteAlert As DeletAlertHandler
    Public Event OnOpenScriptdetails As OpenScriptDetailsHandler

    Private m_AlertId As String
    Private m_ScriptKey As String
    Private m_PriceType As String

    ''' <summary>
    ''' The default metadata is evaluated once, when the type is initialized, so the default hit
    ''' time is that moment rather than each window's creation time.
    ''' </summary>
    Public Shared ReadOnly HitTimeProperty As DependencyProperty = DependencyProperty.Register("HitTime", GetType(String), GetType(AlertWindow), New FrameworkPropertyMetadata(DateTime.Now.ToLongTimeString()))
    ''' <summary>
    ''' Registered under the name "HitCount" with a default of "0/0".
    ''' </summary>
    Public Shared ReadOnly ClickHitProperty As DependencyProperty = DependencyProperty.Register("HitCount", GetType(String), GetType(AlertWindow), New FrameworkPropertyMetadata("0/0"))

    ''' <summary>
    ''' Shared by all instances. Index 0 is the most recently loaded alert, and a window is removed
    ''' only after its closing animation ends.
    ''' </summary>
    Public Shared AlertForms As New List(Of Window)

    Private mstrHitTime As String
    Private mstrHitCount As String
    Private mstrHeader As String
    Private mstrDescription As String
    Private mstrCondition As String

    ''' <summary>
    ''' The constructor only stores the values; they are copied into the controls in Window_Loaded.
    ''' </summary>
    Public Sub New(ByVal pHitTime As String, ByVal pHitCount As String, ByVal pstrTotalCount As String, _
                    ByVal pHeader As String, ByVal pDescription As String, ByVal pAlertId As String, _
                    ByVal pstrPriceType As String, ByVal pstrScriptKey As String, ByVal pstrCondition As String)
        InitializeComponent()
        imagebox.Source = New System.Windows.Media.Imaging.BitmapImage(New Uri("pack://application:,,,/CommonDialog;component/Alert.png"))
        mstrHitTime = pHitTime
        ' For example, a hit count of "3" and a total of "5" are stored as "3/5".
        mstrHitCount = pHitCount & "/" & pstrTotalCount
        mstrHeader = pHeader
        mstrCondition = pstrCondition
        mstrDescription = pDescription
        ' PriceType must not be Nothing, because Grid_ContextMenuOpening calls Trim on it.
        PriceType = pstrPriceType
        AlertId = pAlertId
        ScriptKey = pstrScriptKey
    End Sub

    Property HitTime() As String
        Get
            Return GetValue(HitTimeProperty)
        End Get
        Set(ByVal value As String)
            SetValue(HitTimeProperty, value)
        End Set
    End Property

    Property HitCount() As String
        Get
            Return GetValue(ClickHitProperty)
        End Get
        Set(ByVal value As String)
            SetValue(ClickHitProperty, value)
        End Set
    End Property

    Property AlertId() As String
        Get
            Return m_AlertId
        End Get
        Set(ByVal value As String)
            m_AlertId = value
        End Set
    End Property

    Property ScriptKey() As String

        Get
            Return m_ScriptKey
        End Get
        Set(ByVal value As String)
            m_ScriptKey = value
        End Set
    End Property

    Property PriceType() As String

        Get
            Return m_PriceType
        End Get
        Set(ByVal value As String)
            m_PriceType = value
        End Set
    End Property

    Property Description() As String
        Get
            Return tbDescription.Text
        End Get
        Set(ByVal value As String)
            tbDescription.Text = value
        End Set
    End Property

    Property Header() As String
        Get
            Return tbHeader.Text
        End Get
        Set(ByVal value As String)
            tbHeader.Text = value
        End Set
    End Property

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            ' Setting opacity to zero before the storyboard starts keeps the window from appearing
            ' at full opacity for a moment.
            Me.Opacity = 0
            Dim animation As DoubleAnimation
            Dim duration As New TimeSpan(0, 0, 0, 0, 1000)
            Dim storyboard As New Storyboard()

            animation = New DoubleAnimation With {.From = 0.0, .To = 1.0, .Duration = New Duration(duration)}
            ' The target name is resolved against this window, which is passed to Begin.
            Storyboard.SetTargetName(animation, Me.Name)
            Storyboard.SetTargetProperty(animation, New PropertyPath("Opacity", 0))
            storyboard.Children.Add(animation)
            storyboard.Begin(Me)


            lblHitTimeValue.Content = mstrHitTime
            lblHitCountValue.Content = mstrHitCount
            Header = mstrHeader
            tbAlertCondition.Text = mstrCondition
            Description = mstrDescription

            AddHandler AlertWindow.AllFormClose, AddressOf Window1_AllFormClose

            System.Media.SystemSounds.Asterisk.Play()

            ' Inserting at index 0 makes this window the newest entry, so index 1 is the previous
            ' alert.
            AlertForms.Insert(0, Me)

            ' When this is the only alert, it sits flush in the bottom-right corner of the work
            ' area.
            If AlertForms.Count = 1 Then
                Me.Top = SystemParameters.WorkArea.Height - Me.Height
                Me.Left = SystemParameters.WorkArea.Width - Me.Width
            ElseIf AlertForms.Count > 1 Then

                ' For example, with a work area 1040 high and windows 150 high, the new alert goes
                ' to top 740 and the previous alert moves to top 890.
                Me.Top = SystemParameters.WorkArea.Height - (Me.Height * 2)
                Me.Left = SystemParameters.WorkArea.Width - Me.Width

                AlertForms(1).Top = SystemParameters.WorkArea.Height - AlertForms(1).Height
                AlertForms(1).Left = SystemParameters.WorkArea.Width - AlertForms(1).Width
                AlertForms(1).Activate()

                If AlertForms.Count >= 3 Then
                    ' The third-newest alert is offset 10 units up and left from the corner, using
                    ' the size of index 1. Alerts at index 3 and beyond are not moved.
                    AlertForms(2).Top = SystemParameters.WorkArea.Height - AlertForms(1).Height - 10
                    AlertForms(2).Left = SystemParameters.WorkArea.Width - AlertForms(1).Width - 10

                End If
                ' Activating this window after index 1 leaves the new alert with focus.
                Me.Activate()

            End If

        Catch ex As Exception
            ' Any failure during load is only traced, and the window stays open.
            Trace.WriteLine("Error in Alert Load " & ex.Message)
        End Try
    End Sub

    Private Sub MntDetails_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent OnOpenDetails(AlertId, PriceType)
    End Sub

    Private Sub MntDeleteAlerts_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent OnDeleteAlert(AlertId, PriceType)
        ' The delete event is raised before the fade-out starts, so handlers run while the window
        ' is still open.
        CloseFormWithAnimation()
    End Sub

    Private Sub mntCloseAll_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' This window is subscribed too, so it closes along with all the others.
        RaiseEvent AllFormClose()
    End Sub

    Private Sub Window1_AllFormClose()
        CloseFormWithAnimation()
    End Sub

    ''' <summary>
    ''' Lets the host close every alert without holding a reference to any instance.
    ''' </summary>
    Public Shared Sub CloseAllForms()
        RaiseEvent AllFormClose()
    End Sub

    Private Sub CloseFormWithAnimation()
        Dim animation As DoubleAnimation
        Dim duration As New TimeSpan(0, 0, 0, 0, 1000)
        Dim storyboard As New Storyboard()

        animation = New DoubleAnimation With {.From = 1.0, .To = 0.0, .Duration = New Duration(duration)}
        Storyboard.SetTargetName(animation, Me.Name)
        Storyboard.SetTargetProperty(animation, New PropertyPath("Opacity", 0))
        ' Unsubscribing, removal from AlertForms and Close all wait for the one-second fade to
        ' finish.
        AddHandler storyboard.Completed, AddressOf storyboard_Completed
        storyboard.Children.Add(animation)
        storyboard.Begin(Me)
    End Sub

    Private Sub Window_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        CloseFormWithAnimation()
    End Sub

    Private Sub mntClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        CloseFormWithAnimation()
    End Sub

    Private Sub MntGoToScript_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' True is passed as the select-record flag.
        RaiseEvent OnOpenScriptdetails(ScriptKey, True)
    End Sub

    Private Sub Grid_ContextMenuOpening(ByVal sender As System.Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' After trimming, price types "9" and "10" hide the go-to-script item; every other value
        ' shows it.
        If PriceType.Trim() = "9" OrElse PriceType.Trim() = "10" Then

            MntGoToScript.Visibility = Windows.Visibility.Collapsed
        Else
            MntGoToScript.Visibility = Windows.Visibility.Visible
        End If
    End Sub

    Private Sub storyboard_Completed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unsubscribing stops the shared event from holding this window and from calling it on
        ' later close-all requests.
        RemoveHandler AlertWindow.AllFormClose, AddressOf Window1_AllFormClose
        ' The remaining alerts keep their positions; they are only rearranged when the next alert
        ' loads.
        AlertForms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub Alert_GotFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.GotFocus
        ' The focused alert's background is fully opaque and an unfocused one drops to 0.6. Both
        ' logical and keyboard focus changes are handled.
        myBorder.Background.Opacity = 1.0
    End Sub

    Private Sub Alert_GotKeyboardFocus(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles Me.GotKeyboardFocus
        myBorder.Background.Opacity = 1.0
    End Sub

    Private Sub Alert_LostFocus(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.LostFocus
        myBorder.Background.Opacity = 0.6
    End Sub

    Private Sub Alert_LostKeyboardFocus(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles Me.LostKeyboardFocus
        myBorder.Background.Opacity = 0.6
    End Sub

    ''' <summary>
    ''' These delegates define the signatures of the events declared at the top of the class.
    ''' </summary>
    Public Delegate Sub AllFormCoseHandler()
    Public Delegate Sub DeletAlertHandler(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
    Public Delegate Sub OpenDetailsHandler(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
    Public Delegate Sub OpenScriptDetailsHandler(ByVal pstrScriptKey As String, ByVal pblnSelectRecord As Boolean)
End Class
