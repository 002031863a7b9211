' Loads balloon tooltip settings from a SQLite table into a nested project, form and control
' lookup, and then attaches them to a form's controls on request. The constructor opens the
' database and reads every row once, closing the connection at the end, so SetBalloonToolTip can
' be called for any number of forms afterwards. For each configured control it either creates a
' permanent tooltip or, for on-demand rows, wires key and leave handlers that show one popup at a
' time. The visible popup, the handle-to-settings map and the timer that hides the popup are
' shared by all forms wired through the same instance.
Imports Finisar.SQLite
Imports System.Windows.Forms
Imports Infrastructure

Public Class MyToolTipController
    ''' <summary>
    ''' Opened in ConnectToDatabase and closed and cleared at the end of GetClassTT, so it only
    ''' lives during construction.
    ''' </summary>
    Private mobjconnection As SQLiteConnection
    Private mstrDatabaseName As String
    Private mstrTableName As String
    ''' <summary>
    ''' Keyed by project name; each value maps "Project|Form" keys to a map of
    ''' "Project|Form|Control" keys to ToolTipData.
    ''' </summary>
    Private mHashProjects As MyProjects
    ''' <summary>
    ''' The single on-demand popup now on screen, shared by every wired control; it is destroyed
    ''' before another is shown.
    ''' </summary>
    Private mobjTooltipOnDemand As CBalloonToolTip
    ''' <summary>
    ''' Window handle (as Int32) of each on-demand control mapped to its ToolTipData; filled by
    ''' CreateBalloonFunc and read by ToolTipOnDemand.
    ''' </summary>
    Private mHashControlHandles As MyControlHandles
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the UI thread; it hides the on-demand popup after
    ''' VisibleTime milliseconds.
    ''' </summary>
    Private WithEvents mobjPopupTimer As New Timer

    Sub New(ByVal pstrDatabaseName As String, ByVal pstrTableName As String)
        Try
            mstrDatabaseName = pstrDatabaseName
            mstrTableName = pstrTableName
            ' The connection must be open before the read; an exception from the read is logged
            ' below and leaves the lookup unset or only partly filled, so later SetBalloonToolTip
            ' calls fail and log in their own catch.
            ConnectToDatabase()
            FillToolTipData()
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController:" & ex.Message)
        End Try
    End Sub
    Private Function ConnectToDatabase() As Boolean
        Dim lstrconnectionstring As String

        Try
            mobjconnection = New SQLiteConnection()
            ' For a name "Tips" this gives Data Source=<startup folder>\Tips.db; New=False opens
            ' an existing database file rather than creating one.
            lstrconnectionstring = "Data Source=" & Application.StartupPath & "\" & mstrDatabaseName & ".db" & ";" & _
                        "New=False;" & "Compress=True;Synchronous=False"
            mobjconnection.ConnectionString = lstrconnectionstring
            mobjconnection.Open()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error" & ex.Message)
            ' The failure is only logged; the constructor goes on to FillToolTipData either way.
            Return False
        End Try
    End Function
    Private Sub FillToolTipData()
        Dim lobjsqlcommand As SQLiteCommand
        Dim lobjsqlrdr As SQLiteDataReader
        Dim lstrsql As String

        lobjsqlcommand = New SQLiteCommand
        ' The table name is quoted as an identifier with embedded double quotes doubled, so
        ' my"tips becomes "my""tips".
        lstrsql = "Select * from """ & mstrTableName.Replace("""", """""") & """;"
        lobjsqlcommand.Connection = mobjconnection
        lobjsqlcommand.CommandText = lstrsql
        mHashControlHandles = New MyControlHandles
        lobjsqlrdr = lobjsqlcommand.ExecuteReader()
        ' GetClassTT consumes the whole reader and closes both the reader and the connection.
        GetClassTT(lobjsqlrdr)

    End Sub
    Public Sub SetBalloonToolTip(ByVal pobjForm As Form)
        Dim lstrProjectName As String
        Dim lstrFormName As String
        Dim lstrAssemblyName() As String

        Try
            ' An assembly FullName reads "Name, Version=..., Culture=..., PublicKeyToken=...", so
            ' element 0 is the simple name used as the project key; the form key uses the form's
            ' Name, not its type name.
            lstrAssemblyName = pobjForm.GetType.Assembly.FullName.Split(",")
            lstrProjectName = lstrAssemblyName(0)
            lstrFormName = pobjForm.Name
            CreateBalloonFunc(lstrProjectName, lstrFormName, pobjForm)

        Catch ex As Exception
            Logger.WriteLog("Error in SetBalloonToolTip Function of Class ToolTipController:" & ex.Message)
        End Try
    End Sub

    Private Sub GetClassTT(ByVal pobjSqlReader As SQLiteDataReader)
        Dim lHashControls As MyControls
        Dim lHashForms As MyForms
        Dim lobjTooltipData As ToolTipData
        Dim lstrAssemblyName() As String
        Dim lstrControlKey As String
        Dim lstrChildKey As String
        Dim lstrParentKey As String
        Dim lstrFontDetail As String
        Dim lstrFontName As String
        Dim lintFontSize As Integer

        mHashProjects = New MyProjects

        While pobjSqlReader.Read
            lobjTooltipData = New ToolTipData
            ' Every column is read without a DBNull check; a null in any of them makes the
            ' conversion throw, which ends the load.
            lobjTooltipData.ProjectName = CStr(pobjSqlReader("ProjectName"))
            lobjTooltipData.FormName = CStr(pobjSqlReader("FormName"))
            lobjTooltipData.ControlName = CStr(pobjSqlReader("ControlName"))
            lobjTooltipData.Title = CStr(pobjSqlReader("Title"))
            lobjTooltipData.TipText = CStr(pobjSqlReader("TipText"))
            lobjTooltipData.IconType = CType(pobjSqlReader("IconType"), ToolTipData.ttIconType)
            lobjTooltipData.Style = CType(pobjSqlReader("Style"), ToolTipData.ttStyleEnum)
            lobjTooltipData.Centered = CBool(pobjSqlReader("Centered"))
            lobjTooltipData.TooltipWidth = CInt(pobjSqlReader("Width"))
            lobjTooltipData.ForeColor = CInt(pobjSqlReader("ForeColor"))
            lobjTooltipData.BackColor = CInt(pobjSqlReader("BackColor"))

            ' The Font column is "Name,Size", e.g. "Tahoma,9" gives a 9-point Tahoma font; a value
            ' without a comma throws and ends the load.
            lstrFontDetail = CStr(pobjSqlReader("Font"))
            lstrAssemblyName = lstrFontDetail.Split(",")
            lstrFontName = lstrAssemblyName(0)
            lintFontSize = CInt(lstrAssemblyName(1))
            lobjTooltipData.TipFont = New System.Drawing.Font(lstrFontName, lintFontSize)

            lobjTooltipData.VisibleTime = CInt(pobjSqlReader("VisibleTime"))
            lobjTooltipData.DelayTime = CInt(pobjSqlReader("DelayTime"))
            lobjTooltipData.PopupOnDemand = CBool(pobjSqlReader("PopupOnDemand"))
            lobjTooltipData.HelpChar = CChar(pobjSqlReader("HelpChar"))
            lobjTooltipData.Exclude = CBool(pobjSqlReader("Exclude"))

            ' The three keys nest: for App, MainForm and txtName they are "App", "App|MainForm"
            ' and "App|MainForm|txtName".
            lstrParentKey = lobjTooltipData.ProjectName
            lstrChildKey = lobjTooltipData.ProjectName & "|" & lobjTooltipData.FormName
            lstrControlKey = lobjTooltipData.ProjectName & "|" & lobjTooltipData.FormName & "|" & lobjTooltipData.ControlName

            If mHashProjects.ContainsKey(lstrParentKey) Then
                lHashForms = mHashProjects.Item(lobjTooltipData.ProjectName)
                If lHashForms.Contains(lstrChildKey) Then
                    lHashControls = lHashForms.Item(lstrChildKey)
                    ' For a duplicate control key, the first row read is kept and later rows are
                    ' dropped.
                    If Not lHashControls.ContainsKey(lstrControlKey) Then
                        lHashControls.Add(lstrControlKey, lobjTooltipData)
                        ' The updated map is stored back under the same key, at both the form and
                        ' the project level.
                        lHashForms.Remove(lstrChildKey)
                        lHashForms.Add(lstrChildKey, lHashControls)
                        mHashProjects.Remove(lstrParentKey)
                        mHashProjects.Add(lstrParentKey, lHashForms)
                    End If
                Else
                    lHashControls = New MyControls
                    lHashControls.Add(lstrControlKey, lobjTooltipData)
                    lHashForms.Add(lstrChildKey, lHashControls)
                    mHashProjects.Remove(lstrParentKey)
                    mHashProjects.Add(lstrParentKey, lHashForms)
                End If
            Else
                ' The first row for a project creates both inner maps.
                lHashControls = New MyControls
                lHashControls.Add(lstrControlKey, lobjTooltipData)

                lHashForms = New MyForms
                lHashForms.Add(lstrChildKey, lHashControls)

                mHashProjects.Add(lstrParentKey, lHashForms)

            End If
        End While

        ' Closing the connection here means the table can only be loaded once per controller.
        pobjSqlReader.Close()
        pobjSqlReader = Nothing
        mobjconnection.Close()
        mobjconnection = Nothing

    End Sub

    Private Enum ControlInfo
        AssemblyName
        ContainerName
        ControlName
    End Enum

    ''' <summary>
    ''' Looks for a field named "_" plus the control name on the container, matched without regard
    ''' to case among public and private instance fields, and returns its value as a Control; if
    ''' there is no such field, it searches the Controls tree by Name instead.
    ''' </summary>
    Private Function GetControlByNameReflection(ByVal Name As String, _
ByVal pobjContainer As Control) As Control

        Dim fi As System.Reflection.FieldInfo

        'These binding flags will search for private and public
        'instance fields. Moreover, the search will be case
        'insensitive (Ignorecase property)
        fi = pobjContainer.GetType().GetField("_" & Name, _
                        System.Reflection.BindingFlags.IgnoreCase _
                        Or System.Reflection.BindingFlags.Instance _
                        Or System.Reflection.BindingFlags.Public _
                        Or System.Reflection.BindingFlags.NonPublic)



        If fi Is Nothing Then

            Return GetControlByNameRecursive(Name, pobjContainer)

        End If
        Return fi.GetValue(pobjContainer)
    End Function
    Public Function GetControlByNameRecursive(ByVal pstrControlName As String, _
                                           ByRef pobjparentControl As Control) As Control

        Dim lcntrl As Control
        Dim lcontrolenum As System.Collections.IEnumerator

        ' The starting control is checked first, so it is returned if it carries the target name
        ' itself.
        If pobjparentControl.Name = pstrControlName Then _
            Return pobjparentControl
        Try
            lcontrolenum = pobjparentControl.Controls.GetEnumerator()
            ' Depth first, in Controls order, returning the first match; names are compared
            ' case-sensitively, unlike the field lookup.
            While lcontrolenum.MoveNext()
                lcntrl = CType(lcontrolenum.Current, Control)
                If lcntrl.HasChildren Then
                    lcntrl = GetControlByNameRecursive(pstrControlName, lcntrl)
                    If Not lcntrl Is Nothing Then
                        If lcntrl.Name = pstrControlName Then
                            Return lcntrl
                        End If
                    End If
                Else
                    If lcntrl.Name = pstrControlName Then _
                            Return lcntrl
                End If
            End While
        Finally
            ' The enumerator is disposed when it supports IDisposable, including when a Return
            ' leaves the loop early.
            Dim ldisposable As System.IDisposable = _
                    TryCast(lcontrolenum, System.IDisposable)
            If Not ldisposable Is Nothing Then
                ldisposable.Dispose()
            End If
        End Try
        ' Nothing when no descendant has the name.
        Return Nothing
    End Function

    ''' <summary>
    ''' Wires the tooltips for one container whose "Project|Name" key must exactly match a loaded
    ''' key, because ContainsKey is used; it recurses into user controls under their own keys.
    ''' </summary>
    Private Sub CreateBalloonFunc(ByVal ContainerProjNameClient As String, ByVal ContainerNameClient As String, ByVal ContainerClient As Control)
        Dim lstrChildKey As String = ""
        Dim lstrFormKey As String
        Dim lobjTooltipData As ToolTipData
        Dim lobjTooltip As CBalloonToolTip
        Dim lobjhashcontrols As MyControls = Nothing
        Dim lHashFormdata As MyForms
        Dim lcntrl As Control
        Dim lDictionaryEnum As System.Collections.IDictionaryEnumerator
        Dim lstrControlName As String
        Dim lstrClientAssembly() As String
        Dim lstrProjKey As String

        If mHashProjects.ContainsKey(ContainerProjNameClient) Then
            lstrChildKey = ContainerProjNameClient & "|" & ContainerNameClient
            lHashFormdata = mHashProjects.Item(ContainerProjNameClient)
            If lHashFormdata.ContainsKey(lstrChildKey) Then _
                lobjhashcontrols = lHashFormdata.Item(lstrChildKey)
        End If
        If Not lobjhashcontrols Is Nothing Then

            lDictionaryEnum = lobjhashcontrols.GetEnumerator()
            While lDictionaryEnum.MoveNext()
                lstrProjKey = CType(lDictionaryEnum.Key, String)
                lstrClientAssembly = lstrProjKey.Split("|")
                lstrFormKey = lstrClientAssembly(0) & "|" & lstrClientAssembly(1)
                ' Compares the form part of each control key with the container key, ignoring case
                ' and surrounding spaces.
                If lstrFormKey.Trim.ToUpper = lstrChildKey.Trim.ToUpper Then
                    lstrControlName = lstrClientAssembly(2)
                    lcntrl = GetControlByNameReflection(lstrControlName, ContainerClient)
                    If Not lcntrl Is Nothing Then
                        ' A user control's children are configured under its assembly's simple
                        ' name and its type name, so rows with FormName "AddressBox" apply to
                        ' every AddressBox instance.
                        If TypeOf lcntrl Is UserControl Then
                            lstrClientAssembly = lcntrl.GetType.Assembly.FullName.Split(",")
                            Dim UCProjName As String = lstrClientAssembly(0)
                            CreateBalloonFunc(UCProjName, lcntrl.GetType.Name, lcntrl)
                        Else
                            lobjTooltipData = CType(lDictionaryEnum.Value, ToolTipData)
                            ' Rows marked Exclude get no tooltip.
                            If lobjTooltipData.Exclude = False Then
                                If lobjTooltipData.PopupOnDemand = True Then
                                    ' Reading Handle creates the control's window if it does not
                                    ' exist yet; the handlers route keys and leave events to the
                                    ' shared popup logic.
                                    AddHandler lcntrl.KeyPress, AddressOf ToolTipOnDemand
                                    AddHandler lcntrl.Leave, AddressOf DestroyPopupWindow
                                    AddHandler lcntrl.MouseLeave, AddressOf DestroyPopupWindow
                                    ' If a handle is already registered, the first settings stay.
                                    If Not mHashControlHandles.ContainsKey(lcntrl.Handle.ToInt32) Then
                                        mHashControlHandles.Add(lcntrl.Handle.ToInt32, lobjTooltipData)
                                    End If
                                Else
                                    ' Permanent tooltip: the CBalloonToolTip object is not kept by
                                    ' the controller.
                                    lobjTooltip = New CBalloonToolTip(lobjTooltipData)
                                    lobjTooltip.CreateToolTip(lcntrl.Handle.ToInt32)
                                End If
                            End If
                        End If
                    End If
                End If
            End While
        End If
    End Sub

    ''' <summary>
    ''' Handles KeyPress for on-demand controls and shows the popup only when the typed character
    ''' equals the row's HelpChar.
    ''' </summary>
    Public Sub ToolTipOnDemand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim lobjControl As Control
        Dim lobjTooltipData As ToolTipData
        Try
            lobjControl = CType(sender, Control)
            ' Any keypress in a wired control hides the current popup first, whether or not it is
            ' the help character.
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
            End If
            If mHashControlHandles.ContainsKey(lobjControl.Handle.ToInt32) Then
                lobjTooltipData = CType(mHashControlHandles.Item(lobjControl.Handle.ToInt32), ToolTipData)
                ' With HelpChar "?", typing ? shows the popup, and e.Handled stops the ? from
                ' reaching the control.
                If lobjTooltipData.HelpChar = e.KeyChar Then
                    mobjTooltipOnDemand = New CBalloonToolTip(lobjTooltipData)
                    mobjTooltipOnDemand.CreateToolTip(lobjControl.Handle.ToInt32)
                    mobjTooltipOnDemand.Show(0, 0, lobjControl.Handle.ToInt32)

                    ' The Interval is in milliseconds; Windows Forms rejects a value below 1 with
                    ' an exception, which is logged by the catch below.
                    mobjPopupTimer.Enabled = True
                    mobjPopupTimer.Interval = lobjTooltipData.VisibleTime
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,ToolTipOnDemand Function" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Leave and MouseLeave on any wired control hide the popup; the timer is only stopped when a
    ''' popup existed.
    ''' </summary>
    Public Sub DestroyPopupWindow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
                mobjPopupTimer.Enabled = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,Destroying Tooltip" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works as a single shot: it hides the popup and then disables itself.
    ''' </summary>
    Private Sub mobjPopupTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mobjPopupTimer.Tick
        Try
            If Not mobjTooltipOnDemand Is Nothing Then
                mobjTooltipOnDemand.Destroy()
                mobjTooltipOnDemand = Nothing
            End If
            mobjPopupTimer.Enabled = False
        Catch ex As Exception
            Logger.WriteLog("Error in ToolTipController,Destroying Tooltip" & ex.Message)
        End Try
    End Sub
End Class
