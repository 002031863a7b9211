' Supplies a Windows form whose colours, font, icon and image are read once from the application
' settings by the shared constructor and applied to every instance after its designer code runs.
' The overridden BackColor, ForeColor and Font setters drop later assignments unless designer
' initialisation or a skip flag lets them through. On Load the form asks its MDI parent or owner,
' by reflection, to host it in a tab through AddTabPage, and on FormClosed it removes that tab or
' saves its bounds. Bounds are kept in the shared FormDetails table, keyed by the upper-cased form
' name, and are saved or restored on visibility changes when AllowWinStateSave is set. A lazily
' built context menu turns per-form action tables into shortcut items, and their clicks are routed
' by reflection to CallKeyMappedFunction or MenuOnClick on the parent, owner, multi-form owner or
' ApplicationRoot.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Reflection
Imports MyToolTip
Imports Vs2010Renderers.Controls
Imports Infrastructure

Public Class cmpForm

    ''' <summary>
    ''' When True, BackColor assignments made after construction reach the base form instead of
    ''' being dropped.
    ''' </summary>
    Private mblnSkipBackColorOverride As Boolean = False
    Private mblnSkipForeColorOverride As Boolean = False
    ''' <summary>
    ''' Backing field for IS_MWLinked. ShowTab, OnResize and both shortcut routers test it to treat
    ''' the Owner as the tab host and shortcut target.
    ''' </summary>
    Private showcntrlintab As Boolean = False
    ''' <summary>
    ''' When True, cmpForm_Load creates a docking manager for this form.
    ''' </summary>
    Private DockObjReq As Boolean = False
    ''' <summary>
    ''' Defaults to True, so an MDI child asks its parent to host it in a tab unless a caller turns
    ''' this off before Load.
    ''' </summary>
    Private OpenInTab As Boolean = True
    Public dockmanger As Crownwood.Magic.Docking.DockingManager
    Private ALWAYS_MAXIMIZED As Boolean
    ''' <summary>
    ''' True only while InitializeComponent runs, so the overridden BackColor, ForeColor and Font
    ''' setters accept designer values during that window.
    ''' </summary>
    Private mblnInitializeComponent As Boolean
    Private mShowTotalOnStatusStrip As Boolean

    ''' <summary>
    ''' A single controller is shared by every cmpForm, and cmpForm_Load registers each form with
    ''' it.
    ''' </summary>
    Public Shared gobjToolTipController As New MyToolTipController("BalloonToolTipDatabase", _
                                                            "BalloonToolTip")

    ''' <summary>
    ''' Last-resort target of MyMenuOnClick when the form has no MDI parent, is not linked, and has
    ''' no multi-form owner. It must be set before such a click, or the reflection call fails and is
    ''' only logged.
    ''' </summary>
    Public Shared ApplicationRoot As System.Windows.Forms.Form

    ''' <summary>
    ''' Tab control that hosts this form's page. HideTab reads it after removing the page, so it
    ''' must be assigned through TabCtrls for MDI children that have a TabPags.
    ''' </summary>
    Public tabCtrl As cmpTabControl
    Public tabPag As cmpTabPage

    ''' <summary>
    ''' Chains to the parameterless constructor and then registers the form with the container, so
    ''' the container's disposal also disposes it.
    ''' </summary>
    Public Sub New(ByVal Container As IContainer)
        Me.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        mblnInitializeComponent = True
        InitializeComponent()
        ' From here on, the overridden setters drop designer-style assignments.
        ' CustomInitializeComponent then writes the configured values straight to MyBase,
        ' replacing whatever the designer set.
        mblnInitializeComponent = False

        'Add any initialization after the InitializeComponent() call
        CustomInitializeComponent()
    End Sub
    Public Property ShowTotalOnStatusStrip() As Boolean
        Get
            ShowTotalOnStatusStrip = mShowTotalOnStatusStrip
        End Get
        Set(ByVal Value As Boolean)
            mShowTotalOnStatusStrip = Value
        End Set
    End Property

#Region "Properties for background color and forecolor and font"
    ''' <summary>
    ''' These shared values are filled once by the shared constructor. Each one keeps its default,
    ''' Color.Empty or Nothing, when its settings are missing or invalid.
    ''' </summary>
    Private Shared mobjBackColor As System.Drawing.Color
    Private Shared mobjForeColor As Color
    Private Shared mobjFont As Font
    Private Shared mobjTitleBarColor As Color
    Private Shared mobjImage As Image
    Private Shared mobjIcon As System.Drawing.Icon
    ''' <summary>
    ''' Read only while an instance is constructed, so changing it affects forms created afterwards,
    ''' not open ones.
    ''' </summary>
    Private Shared mblnShowFormBackColor As Boolean = True
    ''' <summary>
    ''' Builds the shared fore colour from three settings whose string values are implicitly
    ''' converted to Integer. Example: "0", "128" and "255" give RGB (0, 128, 255). A missing key or
    ''' a non-numeric value throws inside the Try and leaves that component, and every later one, at
    ''' -1. The colour is then left unchanged.
    ''' </summary>
    Public Shared Sub LoadForeColor()
        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettings As New System.Configuration.AppSettingsReader
        Try
            lintR = -1
            lintG = -1
            lintB = -1
            lintR = lobjSettings.GetValue("FormForeColorR", GetType(String))
            lintG = lobjSettings.GetValue("FormForeColorG", GetType(String))
            lintB = lobjSettings.GetValue("FormForeColorB", GetType(String))
        Catch ex As Exception

        End Try
        ' Every component must be non-negative to be used, and CByte further needs it to be no
        ' more than 255.
        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjForeColor = Color.FromArgb(CByte(lintR), CByte(lintG), CByte(lintB))
        End If

    End Sub
    ''' <summary>
    ''' Same scheme as LoadForeColor, using the FormBackColor keys, and applied to the form only
    ''' while ShowFormBackColor is True.
    ''' </summary>
    Public Shared Sub LoadBackColor()
        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettings As New System.Configuration.AppSettingsReader

        Try
            lintR = lobjSettings.GetValue("FormBackColorR", GetType(String))
            lintG = lobjSettings.GetValue("FormBackColorG", GetType(String))
            lintB = lobjSettings.GetValue("FormBackColorB", GetType(String))
        Catch ex As Exception

        End Try
        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjBackColor = Color.FromArgb(CByte(lintR), CByte(lintG), CByte(lintB))
        End If

    End Sub
    ''' <summary>
    ''' Reads family, size and style. Size goes through an implicit String-to-Integer conversion, so
    ''' "8.25" becomes 8. Style is cast to the FontStyle flags, so 1 is Bold and 3 is Bold plus
    ''' Italic. Any missing key or invalid value leaves mobjFont as Nothing.
    ''' </summary>
    Public Shared Sub LoadFontDetails()
        Dim llngSize, llngStyle As Integer
        Dim lstrName As String
        Dim lobjSettings As New System.Configuration.AppSettingsReader
        Try

            lstrName = lobjSettings.GetValue("FormFontFamily", GetType(String))
            llngSize = lobjSettings.GetValue("FormFontSize", GetType(String))
            llngStyle = lobjSettings.GetValue("FormFontStyle", GetType(String))
            ' The final argument is the GDI character set, passed here as 0.
            mobjFont = New Font(lstrName, llngSize, CType(llngStyle, System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, System.Byte.Parse("0"))
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same three-component scheme as LoadForeColor, using the FormTitleBarColor keys. The result
    ''' is stored only in mobjTitleBarColor.
    ''' </summary>
    Public Shared Sub LoadTitleBarColor()

        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettings As New System.Configuration.AppSettingsReader
        Try
            lintR = -1
            lintG = -1
            lintB = -1
            lintR = lobjSettings.GetValue("FormTitleBarColorR", GetType(String))
            lintG = lobjSettings.GetValue("FormTitleBarColorG", GetType(String))
            lintB = lobjSettings.GetValue("FormTitleBarColorB", GetType(String))
        Catch ex As Exception

        End Try
        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjTitleBarColor = Color.FromArgb(CByte(lintR), CByte(lintG), CByte(lintB))
        End If
    End Sub

    ''' <summary>
    ''' Shadows, so assignments made through a cmpForm reference are discarded. The icon set by
    ''' CustomInitializeComponent stays in place unless code goes through MyBase or a plain Form
    ''' reference.
    ''' </summary>
    Shadows Property Icon() As System.Drawing.Icon
        Get
            Return MyBase.Icon
        End Get
        Set(ByVal Value As System.Drawing.Icon)

        End Set
    End Property

    ''' <summary>
    ''' Both file names are relative, so they resolve against the process's current directory. Any
    ''' failure leaves the previous value, Nothing at first.
    ''' </summary>
    Private Shared Sub LoadIconImage()
        Try
            mobjIcon = New System.Drawing.Icon("MyApp.ico")
            mobjImage = System.Drawing.Image.FromFile("MyApp.gif")

        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Runs once before the type is first used, so every form shares one snapshot of the settings.
    ''' A settings change is seen only by a new process.
    ''' </summary>
    Shared Sub New()
        LoadForeColor()
        LoadBackColor()
        LoadFontDetails()
        LoadTitleBarColor()
        LoadIconImage()
    End Sub
    Public Shared Property MyIcon() As System.Drawing.Icon
        Get
            Return mobjIcon
        End Get
        Set(ByVal Value As System.Drawing.Icon)
            mobjIcon = Value
        End Set
    End Property
    Public Shared Property ShowFormBackColor() As Boolean
        Get
            Return mblnShowFormBackColor
        End Get
        Set(ByVal Value As Boolean)
            mblnShowFormBackColor = Value
        End Set
    End Property
    Private mIsSearchForm As Boolean = False

    Public Property is_SearchForm() As Boolean
        Get
            Return mIsSearchForm
        End Get

        Set(ByVal Value As Boolean)
            mIsSearchForm = Value
        End Set
    End Property

    Private mblnIsMultiFormOwner As Boolean = False


    Public Property Is_MultiFormOwner() As Boolean
        Get
            Return mblnIsMultiFormOwner
        End Get

        Set(ByVal Value As Boolean)
            mblnIsMultiFormOwner = Value
        End Set
    End Property


    ''' <summary>
    ''' The form set here takes over shortcut and menu routing: its MenuOnClick is called instead of
    ''' CallKeyMappedFunction. It also stops HideTab from saving bounds and OnResize from forcing
    ''' Normal.
    ''' </summary>
    Private mMultiFormOwnerChild As cmpForm = Nothing

    Public Property SetMultiFrmOnwer() As cmpForm
        Get
            Return mMultiFormOwnerChild
        End Get

        Set(ByVal Value As cmpForm)
            mMultiFormOwnerChild = Value
        End Set
    End Property

    Public Property TabPags() As cmpTabPage
        Get
            Return tabPag
        End Get
        Set(ByVal tabPages As cmpTabPage)
            tabPag = tabPages
        End Set
    End Property

#Region "Methods/Properties related to TabControl"

    Public WriteOnly Property TabCtrls() As cmpTabControl
        Set(ByVal tabControl As cmpTabControl)
            tabCtrl = tabControl
        End Set
    End Property

    ''' <summary>
    ''' Not read by any member in this class.
    ''' </summary>
    Private lblnformshowProcessrequest As Boolean = False

    Public Property IS_MWLinked() As Boolean
        Get
            Return showcntrlintab
        End Get
        Set(ByVal tabshow As Boolean)
            showcntrlintab = tabshow
        End Set
    End Property

    Public Property IS_DockObjReq() As Boolean
        Get
            Return DockObjReq
        End Get
        Set(ByVal dockobjshow As Boolean)
            DockObjReq = dockobjshow
        End Set
    End Property

    Public Property IS_OpenInTab() As Boolean
        Get
            Return OpenInTab
        End Get
        Set(ByVal tabOpen As Boolean)
            OpenInTab = tabOpen
        End Set
    End Property

    ''' <summary>
    ''' Only the shadowed WindowState setter reads this flag.
    ''' </summary>
    Public Property IS_ALWAYS_MAXIMIZED() As Boolean
        Get
            Return ALWAYS_MAXIMIZED
        End Get
        Set(ByVal MAXIMISED As Boolean)
            ALWAYS_MAXIMIZED = MAXIMISED
        End Set
    End Property

#End Region

#Region "BackColor & ForeColor Overrides"
    Const HTCAPTION As Short = 2
    Const WM_NCLBUTTONDOWN As Short = &HA1S

    Private Declare Function GetInputState Lib "user32" () As Long
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function LockWindowUpdate Lib "User32" (ByVal hWnd As IntPtr) As Long

    ''' <summary>
    ''' Outside InitializeComponent, and unless SkipBackColorOverride is on, assignments are
    ''' dropped, so the colour applied by InitializeCustomizedItems stays.
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Dim lblnChanged As Boolean = False

            If mblnInitializeComponent OrElse mblnSkipBackColorOverride Then
                If MyBase.BackColor.Equals(Value) = False Then
                    lblnChanged = True
                End If
                MyBase.BackColor = Value
            End If

            If lblnChanged AndAlso Not MyBase.BackColor.Equals(Value) Then
                MyBase.OnBackColorChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean
        Set(value As Boolean)
            mblnSkipBackColorOverride = value
        End Set
        Get
            Return mblnSkipBackColorOverride
        End Get
    End Property

    ''' <summary>
    ''' Follows the BackColor rule, with SkipForeColorOverride as the opt-out.
    ''' </summary>
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If mblnInitializeComponent OrElse mblnSkipForeColorOverride Then
                MyBase.ForeColor = Value
            End If
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean
        Set(value As Boolean)
            mblnSkipForeColorOverride = value
        End Set
        Get
            Return mblnSkipForeColorOverride
        End Get
    End Property

    ''' <summary>
    ''' Accepts a font only during InitializeComponent; there is no skip flag, so later assignments
    ''' through cmpForm are always dropped.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If mblnInitializeComponent Then
                MyBase.Font = Value
            End If
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Runs after InitializeComponent. It writes through MyBase to bypass the overridden setters
    ''' that would otherwise drop these values.
    ''' </summary>
    Private Sub CustomInitializeComponent()
        InitializeCustomizedItems()
        Me.ControlBox = True
        MyBase.Icon = mobjIcon


    End Sub

    ''' <summary>
    ''' Color.Empty and a Nothing font come from settings that failed to load, and are passed to the
    ''' base form as they are.
    ''' </summary>
    Private Sub InitializeCustomizedItems()
        If mblnShowFormBackColor = True Then
            MyBase.BackColor = mobjBackColor
        Else
            MyBase.BackColor = System.Drawing.SystemColors.Control
        End If
        MyBase.ForeColor = mobjForeColor
        MyBase.Font = mobjFont
    End Sub

    ''' <summary>
    ''' Assignments are ignored while ControlBox is False, which is the state
    ''' HideTitleBarFunc(False) leaves. A non-empty caption is also cached in mstrMyText. Example:
    ''' Text = "Orders" and then Text = "" blanks the caption but keeps "Orders" in MyText for a
    ''' later restore.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text

        End Get
        Set(ByVal Value As String)
            If Me.ControlBox = False Then Exit Property
            If Value <> "" Then
                mstrMyText = Value
                MyBase.Text = Value
            Else
                MyBase.Text = ""
            End If
        End Set
    End Property

    Private mstrMyText As String
    ''' <summary>
    ''' Sets cache and caption together, skipping the ControlBox check in Text, so it can change the
    ''' caption even while the title bar is hidden.
    ''' </summary>
    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal Value As String)
            mstrMyText = Value
            MyBase.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Form.ToString gives the type name followed by ", Text: " and the caption. Cutting at the
    ''' first comma keeps only the type name, so "App.OrderForm, Text: Orders" becomes
    ''' "App.OrderForm".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim lstrString As String
        Dim arrString() As String
        Try
            lstrString = MyBase.ToString()
            Dim arr(0) As Char
            arr(0) = ","
            arrString = lstrString.Split(arr)
            Return arrString(0).Trim()
        Catch ex As Exception
            Return MyBase.ToString
        End Try
    End Function

    ''' <summary>
    ''' False clears ControlBox, saves and blanks the caption, and grows the form by 20 pixels. True
    ''' restores ControlBox and the cached caption, and shrinks the form by 20 pixels. Calls must
    ''' alternate, or the height drifts by 20 pixels each time.
    ''' </summary>
    Public Sub HideTitleBarFunc(ByVal pblnHideTitleBar As Boolean)
        Me.ControlBox = pblnHideTitleBar
        If pblnHideTitleBar = False Then
            mstrMyText = MyBase.Text
            MyBase.Text = ""
            Me.Height = Me.Height + 20
        Else
            MyBase.Text = mstrMyText
            Me.Height = Me.Height - 20
        End If
    End Sub

    ''' <summary>
    ''' Appends a separator line and the message to ApiError.txt in the startup folder. It returns
    ''' True when the write succeeds and False on any exception, and Finally flushes and closes the
    ''' writer in both cases.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean
        Dim lobjFileWriter As IO.StreamWriter = Nothing
        Try

            lobjFileWriter = New IO.StreamWriter(Application.StartupPath & "\ApiError.txt", True)
            lobjFileWriter.WriteLine("**************************************************************************")
            lobjFileWriter.WriteLine(pstrError)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If lobjFileWriter IsNot Nothing Then
                lobjFileWriter.Flush()
                lobjFileWriter.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Shadows, so only assignments made through a cmpForm reference pass through here. With
    ''' ALWAYS_MAXIMIZED the form is maximized first, but the requested Value is still applied
    ''' afterwards.
    ''' </summary>
    Public Shadows Property WindowState() As System.Windows.Forms.FormWindowState
        Get
            Return MyBase.WindowState
        End Get
        Set(ByVal Value As System.Windows.Forms.FormWindowState)
            If (ALWAYS_MAXIMIZED) Then
                If (MyBase.WindowState <> FormWindowState.Maximized) Then
                    MyBase.WindowState = FormWindowState.Maximized
                End If
            End If
            MyBase.WindowState = Value
            If Value = FormWindowState.Minimized Then
                ' Because the state is now Minimized, SetFormDetails neither records new bounds
                ' nor restores stored ones. For a name already stored, it only switches
                ' StartPosition to Manual.
                SetFormDetails()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bounds are keyed by the trimmed, upper-cased form Name. The first call for a name, while the
    ''' form is not minimized, records the current bounds. Later calls restore them, but only when
    ''' the window state is Normal.
    ''' </summary>
    Public Sub SetFormDetails()
        Try
            If FormDetails.SaveWindowsLocationAndSize Then
                Dim lstrFormName As String = UCase(Me.Name.Trim())
                If FormDetails.WindowsLocationAndSize Is Nothing Then
                    FormDetails.WindowsLocationAndSize = New Hashtable()
                End If
                If FormDetails.WindowsLocationAndSize.ContainsKey(lstrFormName) = True Then
                    ' Manual start position makes the restored Location take effect the next time
                    ' the form is shown.
                    Me.StartPosition = FormStartPosition.Manual
                    Dim lobjWindowLocationAndSize As WindowLocationAndSize
                    lobjWindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize.Item(lstrFormName), WindowLocationAndSize)
                    If WindowState = FormWindowState.Normal Then
                        Me.Location = lobjWindowLocationAndSize.Location
                        Me.Size = lobjWindowLocationAndSize.Size
                        SizeNPositionSet = True
                    End If
                ElseIf WindowState <> FormWindowState.Minimized Then
                    Try
                        FormDetails.WindowsLocationAndSize.Add(lstrFormName, New WindowLocationAndSize(lstrFormName, Me.Location.X, Me.Location.Y, Me.Width, Me.Height))
                        SizeNPositionSet = True
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error in Adding Form Details : " & ex.Message)
                    End Try
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetFormDetails from in CMPForm ")
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites the stored bounds of an existing entry only when the form is not minimized, and
    ''' sets StateChanged on that entry. A form with no entry is added with its current bounds
    ''' whatever its state. The key is the upper-cased Name without trimming.
    ''' </summary>
    Private Sub SaveFormDetails()
        If FormDetails.SaveWindowsLocationAndSize = True Then
            Dim lstrFormName As String = UCase(Me.Name)
            If FormDetails.WindowsLocationAndSize Is Nothing Then
                FormDetails.WindowsLocationAndSize = New Hashtable()
            End If
            If FormDetails.WindowsLocationAndSize.ContainsKey(lstrFormName) = True Then
                Dim lobjWindowLocationAndSize As WindowLocationAndSize
                lobjWindowLocationAndSize = CType(FormDetails.WindowsLocationAndSize.Item(lstrFormName), WindowLocationAndSize)
                If Me.WindowState <> FormWindowState.Minimized Then
                    lobjWindowLocationAndSize.Location = Me.Location
                    lobjWindowLocationAndSize.Size = Me.Size
                    lobjWindowLocationAndSize.StateChanged = True
                End If
            Else
                Try
                    FormDetails.WindowsLocationAndSize.Add(lstrFormName, New WindowLocationAndSize(lstrFormName, Me.Location.X, Me.Location.Y, Me.Width, Me.Height))
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in Adding Window deails : " & ex.Message)
                End Try
            End If
        End If
    End Sub

    Private mblnSizeNPositionSet As Boolean
    ''' <summary>
    ''' While AllowWinStateSave is False, which is the default, bounds are neither saved nor
    ''' restored, but the base handler still runs. Hiding saves the bounds only once
    ''' SizeNPositionSet shows they were restored or recorded. Showing restores them.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)

        If mblnAllowWinStateSave = True Then
            If FormDetails.SaveWindowsLocationAndSize = True AndAlso Me.Visible = False AndAlso SizeNPositionSet = True Then
                SaveFormDetails()
            ElseIf FormDetails.SaveWindowsLocationAndSize = True AndAlso Me.Visible = True Then
                SetFormDetails()
            ElseIf Me.Visible Then
                ' Reached when saving is turned off globally but this form allows it, so a form
                ' that is being shown opens centred.
                Me.StartPosition = FormStartPosition.CenterScreen
            End If
        End If

        MyBase.OnVisibleChanged(e)
    End Sub

    ''' <summary>
    ''' Outer key is the form's type name, matched case-sensitively by the default Hashtable
    ''' comparer. The value is a Hashtable of actions keyed by shortcut key codes held as strings.
    ''' </summary>
    Private Shared mobjFormsHash As Hashtable

    Public Shared Property FormsHash() As Hashtable
        Get
            Return mobjFormsHash
        End Get
        Set(value As Hashtable)
            mobjFormsHash = value
        End Set
    End Property


    ''' <summary>
    ''' Outer key is an upper-cased form or type name. Each value is a Hashtable keyed by an
    ''' upper-cased column name, which GetValue reads.
    ''' </summary>
    Private Shared mobjFormColumnHash As Hashtable
    Public Shared Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
        Set(value As Hashtable)
            mobjFormColumnHash = value
        End Set
    End Property

    ''' <summary>
    ''' Builds one menu item per action of this form's type. Each action value is read late-bound
    ''' through Actionid, FunctionName and Name, so it must expose those members. Each key must be
    ''' an integer string convertible to Keys. Example: "131140" is Control (131072) plus D (68),
    ''' giving Ctrl+D. An action whose key fails conversion is logged and skipped, and the other
    ''' actions are still added.
    ''' </summary>
    Public Sub LoadContextMenu()
        If FormsHash IsNot Nothing AndAlso FormsHash.Count > 0 Then
            Dim lobjAction As ActionMaster

            Dim lobjFormActionsHash As Hashtable
            Dim lobjEnum As IDictionaryEnumerator
            Dim lstrKey As String

            Dim lobjContextMenu As Vs2010ContextMenu
            Dim lobjContextMenuItem As ToolStripMenuItem
            Try
                lobjFormActionsHash = CType(FormsHash(Me.GetType.Name), Hashtable)
                If lobjFormActionsHash IsNot Nothing Then
                    lobjContextMenu = New Vs2010ContextMenu()
                    lobjEnum = lobjFormActionsHash.GetEnumerator()
                    While lobjEnum.MoveNext()
                        lobjAction = New ActionMaster
                        lobjAction.ActionID = CLng(lobjEnum.Value.Actionid)
                        lobjAction.FunctionName = CStr(lobjEnum.Value.FunctionName)
                        lobjAction.Name = CStr(lobjEnum.Value.Name)
                        lstrKey = CStr(lobjEnum.Key)

                        If lobjContextMenu Is Nothing Then
                            lobjContextMenu = New Vs2010ContextMenu()
                        End If
                        Try
                            lobjContextMenuItem = New ToolStripMenuItem(lobjAction.Name, _
                            Nothing, _
                            AddressOf MyMenuOnClick, _
                            CType(CInt(lstrKey), Keys))
                            ' Mono's four-argument constructor drops the shortcut, so it is set again.
                            lobjContextMenuItem.ShortcutKeys = CType(CInt(lstrKey), Keys)
                            lobjContextMenu.Items.Add(lobjContextMenuItem)
                        Catch ex As Exception
                            Logger.WriteLog("Context menu Error  " & lobjAction.Name & " .  KeyData is " & lstrKey & ". Exception = >" & ex.Message)
                        End Try


                        lstrKey = ""
                    End While


                    ' Goes through the overridden setter. The loaded flag is set only here, so a
                    ' form with no actions retries LoadContextMenu each time ContextMenuStrip is
                    ' read.
                    Me.ContextMenuStrip = lobjContextMenu
                    lobjFormActionsHash = Nothing
                    lobjEnum = Nothing
                    mblnISContextMenuLoaded = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in cmpForm:OnLoad : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keys.None means no shortcut is pending. ProcessShortCut resets it to None after dispatching
    ''' a key.
    ''' </summary>
    Private CurrentShortKey As System.Windows.Forms.Keys = System.Windows.Forms.Keys.None

    ''' <summary>
    ''' Routes a pending key in a fixed priority order. An MDI parent gets CallKeyMappedFunction
    ''' with the key alone. A linked form without a multi-form owner sends the key and itself to its
    ''' Owner. Otherwise a multi-form owner gets MenuOnClick. DeclaredOnly means the target method
    ''' must be declared on the target's runtime type itself, not inherited.
    ''' </summary>
    Private Sub ProcessShortCut()
        If CurrentShortKey <> Keys.None Then
            If Me.MdiParent IsNot Nothing Then
                Try
                    Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                    Const lMethod As String = "CallKeyMappedFunction"
                    Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CurrentShortKey)}
                    Me.MdiParent.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.MdiParent, argObjects)
                Catch ex As Exception
                    Logger.WriteLog("Error in ProcessShortCut : " & ex.Message)
                End Try
            ElseIf Me.IS_MWLinked = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                Try
                    Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                    Const lMethod As String = "CallKeyMappedFunction"
                    Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CurrentShortKey), Me}
                    Me.Owner.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.Owner, argObjects)
                Catch ex As Exception
                    Logger.WriteLog("Error in ProcessShortCut : " & ex.Message)
                End Try
            ElseIf Me.SetMultiFrmOnwer IsNot Nothing Then
                ' This branch has no Try, so a reflection failure reaches the caller instead of
                ' the log.
                Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                Const lMethod As String = "MenuOnClick"
                Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CurrentShortKey), Me}
                Me.SetMultiFrmOnwer.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.SetMultiFrmOnwer, argObjects)
            End If
            CurrentShortKey = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same routing as ProcessShortCut, with ApplicationRoot as the final fallback. The key comes
    ''' from the clicked item's ShortcutKeys, so sender must be a ToolStripMenuItem. In the MDI
    ''' branch a Nothing sender does nothing; in the other branches it fails on the cast.
    ''' </summary>
    Private Sub MyMenuOnClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.MdiParent IsNot Nothing Then
            If sender IsNot Nothing Then
                Try
                    Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                    Const lMethod As String = "CallKeyMappedFunction"
                    Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CType(sender, ToolStripMenuItem).ShortcutKeys)}
                    Me.MdiParent.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.MdiParent, argObjects)
                Catch ex As Exception
                    Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
                End Try
            End If
        ElseIf Me.IS_MWLinked = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            Try
                Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                Const lMethod As String = "CallKeyMappedFunction"
                Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CType(sender, ToolStripMenuItem).ShortcutKeys), Me}
                Me.Owner.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.Owner, argObjects)
            Catch ex As Exception
                Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
            End Try
        ElseIf Me.SetMultiFrmOnwer IsNot Nothing Then
            Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
            Const lMethod As String = "MenuOnClick"
            Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CType(sender, ToolStripMenuItem).ShortcutKeys), Me}
            Me.SetMultiFrmOnwer.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.SetMultiFrmOnwer, argObjects)
        Else
            Try
                Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                Const lMethod As String = "CallKeyMappedFunction"
                Dim argObjects() As Object = New Object() {New System.Windows.Forms.KeyEventArgs(CType(sender, ToolStripMenuItem).ShortcutKeys), Me}
                ApplicationRoot.GetType().InvokeMember(lMethod, lNeeded, Nothing, ApplicationRoot, argObjects)
            Catch ex As Exception
                Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Two-level lookup: the form key, then the trimmed and upper-cased column. Example: GetValue("
    ''' custno ") on a form of type OrderForm reads FormColumnHash("ORDERFORM")("CUSTNO"). A Nothing
    ''' pstrFormName compares equal to "" in VB, so it also uses the form's own type name. A blank
    ''' column, a missing table or a missing entry returns Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrCommonColumnName As String, Optional ByVal pstrFormName As String = "") As Object
        Dim lobjReturn As Object = Nothing
        Try
            If pstrCommonColumnName IsNot Nothing AndAlso pstrCommonColumnName.Trim().Length > 0 AndAlso FormColumnHash IsNot Nothing Then
                Dim lobjFormColumns As Hashtable
                If pstrFormName = "" Then
                    lobjFormColumns = CType(FormColumnHash(Me.GetType().Name.ToUpper), Hashtable)
                Else
                    lobjFormColumns = CType(FormColumnHash(UCase(pstrFormName)), Hashtable)
                End If

                If lobjFormColumns IsNot Nothing Then
                    lobjReturn = lobjFormColumns(pstrCommonColumnName.Trim().ToUpper())
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetValue : " & ex.Message)
        End Try
        Return lobjReturn
    End Function

    ''' <summary>
    ''' Depth-first search in control order. It returns the first control whose type is exactly
    ''' ListView, so subclasses are not matched, and Nothing when none is found or on any exception.
    ''' </summary>
    Public Function GetListView(ByVal pobjControls As Control.ControlCollection) As ListView

        Try
            Dim lctrl As Control
            For Each lctrl In pobjControls
                If lctrl.GetType() Is GetType(ListView) Then
                    Return CType(lctrl, ListView)
                ElseIf lctrl.Controls IsNot Nothing AndAlso lctrl.Controls.Count > 0 Then
                    Dim lobjFound As ListView = GetListView(lctrl.Controls)
                    If lobjFound IsNot Nothing Then Return lobjFound
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A single checked row, on a list with check boxes, takes precedence over a single selected
    ''' row. Header text is compared trimmed and case-insensitively, and the column's Index picks
    ''' the subitem. Zero or several rows, no matching header, a short row, or a Nothing list all
    ''' end in Nothing.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String, ByRef lobjListView As ListView) As String
        Try
            If pstrColumnHeader IsNot Nothing Then

                If lobjListView.CheckBoxes AndAlso lobjListView.CheckedItems.Count = 1 Then
                    For Each lobjCol As ColumnHeader In lobjListView.Columns
                        If lobjCol.Text.Trim().ToUpper() = pstrColumnHeader.Trim().ToUpper() Then
                            Return lobjListView.CheckedItems.Item(0).SubItems.Item(lobjCol.Index).Text
                        End If
                    Next
                End If

                If lobjListView.SelectedItems.Count = 1 Then
                    For Each lobjCol As ColumnHeader In lobjListView.Columns
                        If lobjCol.Text.Trim().ToUpper() = pstrColumnHeader.Trim().ToUpper() Then
                            Return lobjListView.SelectedItems.Item(0).SubItems.Item(lobjCol.Index).Text
                        End If
                    Next
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#Region "WindowState Related"
    Private mblnAllowWinStateSave As Boolean = False
    Public Property SizeNPositionSet() As Boolean
        Get
            Return mblnSizeNPositionSet
        End Get
        Set(ByVal Value As Boolean)
            mblnSizeNPositionSet = Value
        End Set
    End Property

    Public Property AllowWinStateSave() As Boolean
        Get
            Return mblnAllowWinStateSave
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowWinStateSave = Value
        End Set
    End Property

#End Region

    Private mblnISContextMenuLoaded As Boolean
    ''' <summary>
    ''' The menu is built lazily, on the first read after the action tables are available. The
    ''' getter keeps retrying until a menu has been loaded.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            If Me.mblnISContextMenuLoaded = False Then
                LoadContextMenu()
            End If
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = Value
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Designers end with ResumeLayout(False), so the form and its panels are laid out here once before they show.
        LayoutControls(Me)
    End Sub

    Private Sub LayoutControls(ByVal pobjControl As Control)
        pobjControl.PerformLayout()
        For Each lobjChild As Control In pobjControl.Controls
            LayoutControls(lobjChild)
        Next
    End Sub

    Private mobjHandleThread As System.Threading.Thread

    ''' <summary>
    ''' The thread is recorded before the base raises HandleCreated, so InvokeRequired already knows
    ''' it inside HandleCreated and Load handlers.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        mobjHandleThread = System.Threading.Thread.CurrentThread
        MyBase.OnHandleCreated(e)
    End Sub

    ''' <summary>
    ''' Whether a caller must go through Invoke: also on another thread than the one that made the handle. Mono's own
    ''' check knows that thread only once the handle is finished, which is after Load has run, so a server reply
    ''' that comes while Load still runs was taken on the request's thread.
    ''' </summary>
    Public Shadows ReadOnly Property InvokeRequired() As Boolean
        Get
            Return MyBase.InvokeRequired OrElse (mobjHandleThread IsNot Nothing AndAlso mobjHandleThread IsNot System.Threading.Thread.CurrentThread)
        End Get
    End Property

#Region "Methods/Property for opening form in Tab"

    ''' <summary>
    ''' Every close, from the user or from code, removes the hosting tab or saves the bounds through
    ''' HideTab.
    ''' </summary>
    Private Sub cmpForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        HideTab()
    End Sub

    ''' <summary>
    ''' Runs as a handler of this form's Load event. All three steps share one Try, so a docking
    ''' failure also skips the tooltip registration.
    ''' </summary>
    Private Sub cmpForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ShowTab()
            If DockObjReq = True Then
                SetDockDetails()
            End If
            gobjToolTipController.SetBalloonToolTip(Me)
        Catch ex As Exception
            Logger.WriteLog("Error in cmpForm_Load ." & ex.Message)
        End Try

    End Sub

    Private Sub SetDockDetails()
        dockmanger = New Crownwood.Magic.Docking.DockingManager(Me, Crownwood.Magic.Common.VisualStyle.IDE)
        ' Removing before adding keeps OnContextMenu subscribed at most once.
        RemoveHandler dockmanger.ContextMenu, AddressOf Me.OnContextMenu
        AddHandler dockmanger.ContextMenu, AddressOf Me.OnContextMenu
    End Sub

    ''' <summary>
    ''' Cancelling every popup means the docking manager never shows its own context menu.
    ''' </summary>
    Public Sub OnContextMenu(ByVal pm As Crownwood.Magic.Menus.PopupMenu, ByVal cea As CancelEventArgs)
        cea.Cancel = True
    End Sub

    Private Sub cmpForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub

    ''' <summary>
    ''' An MDI child is set to Normal and not topmost, then either hosted in the parent's tab
    ''' through AddTabPage(Me, False) or, when OpenInTab is off, given a tool-window border without
    ''' maximize or minimize buttons. A linked form without a multi-form owner is hosted by its
    ''' Owner instead. Any other form only has a non-Sizable border changed to SizableToolWindow.
    ''' </summary>
    Private Sub ShowTab()
        Try
            If Me.MdiParent IsNot Nothing Then
                ' Goes through the shadowed WindowState, so ALWAYS_MAXIMIZED forms are maximized
                ' first and then set to Normal.
                Me.WindowState = FormWindowState.Normal
                Me.TopMost = False
                Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                Const lMethod As String = "AddTabPage"
                Dim argObject() As Object = New Object() {Me, False}
                If Me.OpenInTab Then
                    If Me.MdiParent IsNot Nothing Then
                        Me.MdiParent.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.MdiParent, argObject)
                    End If
                Else
                    If Me.FormBorderStyle <> Windows.Forms.FormBorderStyle.Sizable Then
                        Me.MaximizeBox = False
                        Me.MinimizeBox = False
                        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
                    End If
                End If

            ElseIf Me.IS_MWLinked = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                Try
                    Me.WindowState = FormWindowState.Normal
                    Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
                    Me.TopMost = False
                    Const lNeeded As BindingFlags = BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly
                    Const lMethod As String = "AddTabPage"
                    Dim argObject() As Object = New Object() {Me, False}
                    If Me.Owner IsNot Nothing Then
                        Me.Owner.GetType().InvokeMember(lMethod, lNeeded, Nothing, Me.Owner, argObject)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in ShowTab : " & ex.Message)
                End Try
            Else
                Try
                    If FormBorderStyle <> Windows.Forms.FormBorderStyle.Sizable Then
                        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in ShowTab : " & ex.Message)
                End Try
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in ShowTab : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For an MDI child with a tab page, the page is removed and disposed and a neighbouring tab is
    ''' selected. Otherwise, unless a multi-form owner exists, the bounds are saved. Any exception
    ''' is shown to the user in a message box rather than logged.
    ''' </summary>
    Private Sub HideTab()
        Try
            If Me.IsMdiChild AndAlso Not IsNothing(Me.TabPags) Then
                If Me.TabPags.Parent IsNot Nothing AndAlso CType(Me.TabPags.Parent, TabControl).TabPages IsNot Nothing Then
                    Dim SelIdx As Integer
                    If CType(Me.TabPags.Parent, TabControl) Is Nothing Then Return
                    ' The index is captured before the removal so a neighbour can be chosen
                    ' afterwards.
                    SelIdx = CType(Me.TabPags.Parent, TabControl).SelectedIndex

                    Try
                        CType(Me.TabPags.Parent, TabControl).TabPages.Remove(Me.TabPags)
                    Catch ex As Exception
                        Logger.WriteLog("Error in HideTab. " & ex.Message)
                    End Try
                    Me.TabPags.Dispose()
                    Me.TabPags = Nothing

                    ' Hides the tab control once the last page is gone. tabCtrl must be set, or
                    ' the failure reaches the outer message box.
                    If Me.tabCtrl.HasChildren = False Then
                        Me.tabCtrl.Visible = False
                    End If

                    ' Example: with three pages and index 2 selected, removing it leaves two
                    ' pages. Two is at least SelIdx, so index 1, the left neighbour, is selected.
                    ' When the first tab was selected, index 0 is selected again.
                    If Me.tabCtrl.TabPages.Count > 0 Then
                        If SelIdx > 0 Then
                            If Me.tabCtrl.TabPages.Count >= SelIdx Then
                                Me.tabCtrl.SelectedIndex = SelIdx - 1
                            Else
                                Me.tabCtrl.SelectedIndex = SelIdx
                            End If
                        Else
                            Me.tabCtrl.SelectedIndex = 0
                        End If
                    End If
                End If

            ElseIf Me.SetMultiFrmOnwer Is Nothing Then
                SaveFormDetails()
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.cdiError)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the hosting process is named devenv, compared case-insensitively.
    ''' </summary>
    Private Function IsInDesignerMode() As Boolean
        If Process.GetCurrentProcess.ProcessName.Trim.ToUpper = "DEVENV" Then Return True
        Return False
    End Function
#End Region

    ''' <summary>
    ''' A linked form without a multi-form owner is forced back to Normal on every resize, so it
    ''' stays unmaximized inside its owner's tab.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        If Me.IS_MWLinked = True AndAlso Me.SetMultiFrmOnwer Is Nothing Then
            Me.WindowState = FormWindowState.Normal
        End If
        MyBase.OnResize(e)
    End Sub

End Class
