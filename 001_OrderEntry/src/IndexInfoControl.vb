' Shows one market index as a name label and a coloured value label, and offers a context menu to
' add an alert, remove the index, open an index form, a chart, a technical chart or a market
' watch. Data comes from the shared gobjUtilityScript.gobjIndicesByName lookup, keyed by the
' upper-cased, trimmed name held in lblIndexName.Tag. UpdateIndexControl re-reads that lookup to
' redraw the value, and callers on other threads are marshalled onto the UI thread. Every loaded
' instance subscribes to one shared FontChanged event, so setting IndicesFont restyles them all.
' Names containing "/" are handled differently throughout: their value is shown without a change
' or percentage, and the index form and chart menu items do nothing for them.
Imports Infrastructure

Public Class IndexInfoControl
    Private Delegate Sub FontChangedEventHandler()
    ''' <summary>
    ''' Shared across all instances. Each control adds MyFontChanged in its Load handler, and the
    ''' IndicesFont setter raises this event.
    ''' </summary>
    Private Shared Event FontChanged As FontChangedEventHandler

    ''' <summary>
    ''' Shared font applied to both labels on Load and on every FontChanged. It defaults to Verdana
    ''' 12 bold until IndicesFont replaces it.
    ''' </summary>
    Private Shared pobjFont As New Font("Verdana", 12, FontStyle.Bold)
    Private _MarketWatchID As Integer
    ''' <summary>
    ''' Reused by each UpdateIndexControl call on this instance and cleared at the start of each
    ''' use, so no text carries over between updates.
    ''' </summary>
    Dim mobjStringBuilder As New System.Text.StringBuilder

#Region "Override Methods"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    Public Property IndiceNameTag() As String
        Get
            Return lblIndexName.Tag
        End Get
        Set(ByVal value As String)
            lblIndexName.Tag = value
        End Set
    End Property

    Public Property IndiceNameText() As String
        Get
            Return lblIndexName.Text
        End Get
        Set(ByVal value As String)
            lblIndexName.Text = value
        End Set
    End Property

    Public Property IndiceNameValue() As String
        Get
            Return lblIndexValue.Text
        End Get
        Set(ByVal value As String)
            lblIndexValue.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Set when the context menu opens. It is 0 when no market watch name matches this index's
    ''' label text, and mntOpenMW_Click depends on that value.
    ''' </summary>
    Private Property MarketWatchID() As Integer
        Get
            Return _MarketWatchID
        End Get
        Set(ByVal value As Integer)
            _MarketWatchID = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing value is ignored and raises no event. Otherwise the new font replaces the shared
    ''' one and every subscribed instance re-applies it and recomputes its height.
    ''' </summary>
    Public Shared WriteOnly Property IndicesFont() As Font
        Set(ByVal value As Font)
            If Not value Is Nothing Then
                pobjFont = value
                RaiseEvent FontChanged()
            End If
        End Set
    End Property

#End Region

#Region "Methods"

    Private Sub lblIndexValue_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndexValue.DoubleClick, lblIndexName.DoubleClick
        ' Double-clicking either label opens the indices form only for names without a "/".
        If lblIndexName.Tag.ToString().IndexOf("/") > -1 = False Then
            OpenIndiceFormByName(lblIndexName.Tag.ToString())
        End If
    End Sub

    Private Sub lblIndexValue_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub lblIndexValue_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndexValue.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click
        ' The name is looked up the same way the rest of the control does it, trimmed and
        ' upper-cased. An unknown name opens nothing.
        If gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()) Is Nothing Then
            Return
        Else
            Dim objIndice As Utilities.UtilitiesHelper.Indices
            objIndice = gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper())
            Dim strID As String = objIndice.Id
            ' The alert key is the integer of the indices alert type, a caret, then the index Id.
            ' It is used both to find an existing alert and to seed a new one.
            Dim strKey As String = CInt(Constants.General.AlertType.Indices) & "^" & strID
            Dim objEditAlert As frmUserAlerts
            objEditAlert = New frmUserAlerts()
            ' If an alert already exists for this Id, the form opens on that alert's ID. Otherwise
            ' it opens in add mode with the key preset.
            If gobjUserAlertController.IndicesColl.Contains(CInt(strID)) Then
                objEditAlert.UserAlertID() = gobjUserAlertController.GetAlertID_FromKey(strKey)
            Else
                objEditAlert.UserAlertID() = Constants.General.ADD_MODE
                objEditAlert.Key = strKey
            End If
            If gblnMDIChild Then objEditAlert.Owner = Me.ParentForm
            objEditAlert.Show()
        End If
    End Sub

    Private Sub mntRemoveIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRemoveIndex.Click
        Dim strMessage As String
        Dim strSegment As String, strSource As String, strID As String, strName As String
        Try
            ' The control is taken off its parent first, then unhooked from the shared FontChanged
            ' event. Without the unhook, the shared event would keep referencing this instance and
            ' keep calling its MyFontChanged.
            Me.Parent.Controls.Remove(Me)
            RemoveHandler FontChanged, AddressOf MyFontChanged

            If IndiceNameTag Is Nothing Then Return
            If gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()) Is Nothing Then
                Return
            Else
                strID = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()), Utilities.UtilitiesHelper.Indices).Id
                strSegment = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()), Utilities.UtilitiesHelper.Indices).Segment
                strSource = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()), Utilities.UtilitiesHelper.Indices).Source
                strName = CType(gobjUtilityScript.gobjIndicesByName(IndiceNameTag.Trim().ToUpper()), Utilities.UtilitiesHelper.Indices).Name
                ' The close message has the form
                ' CLOSECONCISEINDEX|userId|loginKey|id^source^segment^name. It is sent over the
                ' socket before the settings are saved.
                strMessage = "CLOSECONCISEINDEX|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityLoginDetails.LoginKeyValue & _
                             "|" & strID & "^" & strSource & "^" & strSegment & "^" & strName
                SendMessagesOverSocket(strMessage)
                SaveSettings()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the menu opens. It scans the index market watches for one whose trimmed,
    ''' upper-cased name equals the label text, not the tag, and keeps the first match's Id. The
    ''' Open Market Watch item is hidden when there is no match.
    ''' </summary>
    Private Sub cmRemoveCntrl_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmRemoveCntrl.Opening
        MarketWatchID = 0
        For Each objMarketWatch As LDB.LocalMarketWatch.MarketWatch In gobjIndexMarketWatchColl

            If objMarketWatch.Name.Trim().ToUpper() = Me.IndiceNameText.Trim().ToUpper() Then
                MarketWatchID = objMarketWatch.Id
                Exit For
            End If

        Next
        If MarketWatchID = 0.0 Then
            mntOpenMW.Visible = False
        Else
            mntOpenMW.Visible = True
        End If


    End Sub

    Private Sub mntOpenMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMW.Click
        ' Relies on the Id captured when the menu opened. A value of 0 means there was no match.
        If MarketWatchID = 0.0 Then
            Return
        End If
        Dim varMarketWatch As LDB.LocalMarketWatch.MarketWatch
        varMarketWatch = gobjIndexMarketWatchColl.MarketWatch(MarketWatchID)
        If varMarketWatch IsNot Nothing Then
            Dim objListMarketWatch As frmListMarketWatch
            objListMarketWatch = New frmListMarketWatch
            objListMarketWatch.OpenMarketWatch(varMarketWatch.Id, varMarketWatch.Name, True)
            objListMarketWatch = Nothing
        End If
    End Sub

    Private Sub mntOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenChart.Click
        ' Names containing "/" get no chart.
        If lblIndexName.Tag.ToString().IndexOf("/") > -1 = True Then Exit Sub
        Dim blnShowFormAsDialog As Boolean
        Dim strName As String
        Dim objIndices As Utilities.UtilitiesHelper.Indices
        strName = lblIndexName.Tag.ToString()
        blnShowFormAsDialog = False
        If strName Is Nothing Then
            Return
        End If
        If strName.Trim() = "" Then
            Return
        End If
        If gobjUtilityScript.gobjIndicesByName Is Nothing Then Exit Sub
        objIndices = gobjUtilityScript.gobjIndicesByName(strName.Trim().ToUpper())
        If objIndices Is Nothing Then
            Return
        End If
        Try
            ''to reload the chart again everytime, especially for the multimonitor set-ups, 
            If gobjfrmIndicesChart IsNot Nothing Then
                gobjfrmIndicesChart = Nothing
            End If
            gobjfrmIndicesChart = New frmIndicesChart()
            gobjfrmIndicesChart.SetFormDetails()
            gobjfrmIndicesChart.ShowInTaskbar = False

            gobjfrmIndicesChart.WindowState = FormWindowState.Normal
            gobjfrmIndicesChart.Indice = objIndices
            gobjfrmIndicesChart.ShowDialog()
            gobjfrmIndicesChart.Dispose()
        Catch ex As Exception
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
        End Try
    End Sub
    Private Sub mntOpenTechnicalChart_Click(sender As System.Object, e As System.EventArgs) Handles mntOpenTechnicalChart.Click
        If lblIndexName.Tag.ToString().IndexOf("/") > -1 = True Then Exit Sub
        Dim blnShowFormAsDialog As Boolean
        Dim strName As String
        Dim objIndices As Utilities.UtilitiesHelper.Indices
        strName = lblIndexName.Tag.ToString()
        blnShowFormAsDialog = False
        If strName Is Nothing Then
            Return
        End If
        If strName.Trim() = "" Then
            Return
        End If
        If gobjUtilityScript.gobjIndicesByName Is Nothing Then Exit Sub
        objIndices = gobjUtilityScript.gobjIndicesByName(strName.Trim().ToUpper())
        If objIndices Is Nothing Then
            Return
        End If
        Try
            ' The chart window is identified by "Id^Source^0".
            OpenChartWindow(objIndices.Id & "^" & objIndices.Source & "^0")
        Catch ex As Exception
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the single global indices form for a name. Blank names, a missing lookup or an unknown
    ''' index exit quietly.
    ''' </summary>
    Private Sub OpenIndiceFormByName(ByVal pstrIndiceName As String)
        Dim blnShowFormAsDialog As Boolean
        Dim objIndices As Utilities.UtilitiesHelper.Indices
        blnShowFormAsDialog = False
        If pstrIndiceName Is Nothing Then Exit Sub
        If pstrIndiceName.Trim() = "" Then Exit Sub
        If gobjUtilityScript.gobjIndicesByName Is Nothing Then Exit Sub

        objIndices = gobjUtilityScript.gobjIndicesByName(pstrIndiceName.Trim().ToUpper())
        If objIndices Is Nothing Then
            Exit Sub
        End If
        Try

            ''to reload the indices again everytime, especially for the multimonitor set-ups,  
            If gobjfrmIndices IsNot Nothing Then
                gobjfrmIndices.Close()
                gobjfrmIndices = Nothing
            End If

            gobjfrmIndices = New frmIndices()
            gobjfrmIndices.ShowInTaskbar = False
            gobjfrmIndices.WindowState = FormWindowState.Normal
            gobjfrmIndices.Indice = objIndices

            ' In MDI mode an unowned form is given the main window as owner before it is shown.
            If gblnMDIChild AndAlso gobjfrmIndices.Owner Is Nothing Then gobjfrmIndices.Owner = gfrmMDIMain
            gobjfrmIndices.SetFormDetails()

            ' Wires the form's grid double-click to GridItemDoubleClick, which opens a chart for
            ' the row that was clicked.
            AddHandler gobjfrmIndices.ctlIndices.GridItemDoubleClicked, AddressOf GridItemDoubleClick

            gobjfrmIndices.Show()
        Catch ex As Exception
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the index collection, then makes one menu item per sorted name. Each item is wired
    ''' to IndiceMenuItemClick and carries pobjControl as its target. The menu is attached to the
    ''' control and shown at pobjPosition only when it has at least one item.
    ''' </summary>
    Private Sub ShowIndexPopUp(ByVal pobjControl As Control, ByVal pobjPosition As Point, ByVal pstrDefaultIndiceName As String)
        Dim objContextMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
        Dim objIndice As Utilities.UtilitiesHelper.Indices
        Dim objToolStripMenuItem As IndiceContextMenuItem
        'Create a new context menu instance
        gfrmMDIMain.RefreshIndicesCollection()
        objContextMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        If gobjUtilityScript.gobjIndicesByName Is Nothing Then Exit Sub
        For intCount As Integer = 0 To gobjSortedIndicesByName.Count - 1
            objIndice = gobjUtilityScript.gobjIndicesByName(CStr(gobjSortedIndicesByName.Item(intCount)).Trim().ToUpper())

            objToolStripMenuItem = Nothing
            objToolStripMenuItem = New IndiceContextMenuItem(objIndice, pobjControl)
            objContextMenu.Items.Add(objToolStripMenuItem)
            If objToolStripMenuItem IsNot Nothing Then
                If objIndice.Name.Trim().ToUpper() = pstrDefaultIndiceName.Trim().ToUpper() Then
                End If
                AddHandler objToolStripMenuItem.Click, AddressOf IndiceMenuItemClick
            End If
        Next
        If objContextMenu.Items.Count > 0 Then
            pobjControl.ContextMenuStrip = Nothing
            pobjControl.ContextMenuStrip = objContextMenu
            pobjControl.ContextMenuStrip.Show(pobjControl, pobjPosition)
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen index's Label into the target control's Text and its Name into its Tag. It
    ''' then redraws through UpdateIndexControl(Nothing), which reads the name from
    ''' lblIndexName.Tag.
    ''' </summary>
    Public Sub IndiceMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender Is Nothing Then Exit Sub

        Dim pobjMenuItem As IndiceContextMenuItem
        Dim pobjParentContol As System.Windows.Forms.Control

        pobjMenuItem = sender
        pobjParentContol = pobjMenuItem.MenuParent

        If pobjParentContol IsNot Nothing Then
            pobjParentContol.Text = pobjMenuItem.Indice.Label
            pobjParentContol.Tag = pobjMenuItem.Indice.Name
        End If

        UpdateIndexControl(Nothing)
    End Sub

    Private Delegate Sub del_UpdateIndexControl(ByVal pobjIndice As Utilities.UtilitiesHelper.Indices)

    ''' <summary>
    ''' When pobjIndice is given, its name is used only to check that it matches this control's Tag,
    ''' so a broadcast for another index leaves the control unchanged. The values shown always come
    ''' from a fresh lookup by name.
    ''' </summary>
    Public Sub UpdateIndexControl(ByVal pobjIndice As Utilities.UtilitiesHelper.Indices)

        If InvokeRequired = True Then
            ' BeginInvoke queues the call on the UI thread. The loop polls every 5 ms until it has
            ' run, and EndInvoke then completes it and rethrows anything it raised. In effect the
            ' caller waits synchronously.
            Dim objResult As IAsyncResult = BeginInvoke(New del_UpdateIndexControl(AddressOf UpdateIndexControl), New Object() {pobjIndice})
            While objResult.IsCompleted = False
                System.Threading.Thread.Sleep(5)
            End While
            EndInvoke(objResult)
        Else
            Control.CheckForIllegalCrossThreadCalls = False
            Dim strIndiceName As String = String.Empty
            Dim objIndice As Utilities.UtilitiesHelper.Indices
            ' A Nothing tag becomes an empty string. The name is then blank and the method exits
            ' without throwing on ToString.
            If lblIndexName.Tag Is Nothing Then lblIndexName.Tag = ""
            If pobjIndice IsNot Nothing Then
                strIndiceName = pobjIndice.Name.Trim().ToUpper()
            Else
                strIndiceName = lblIndexName.Tag.ToString().Trim().ToUpper()
            End If

            If strIndiceName Is Nothing Then
                Exit Sub
            ElseIf strIndiceName.Trim().Length = 0 Then
                Exit Sub
            End If
            If gobjUtilityScript.gobjIndicesByName Is Nothing Then
                Exit Sub
            End If
            If strIndiceName <> lblIndexName.Tag.ToString().Trim().ToUpper() Then
                Exit Sub
            End If

            objIndice = gobjUtilityScript.gobjIndicesByName(strIndiceName.Trim().ToUpper())
            If objIndice Is Nothing Then
                Exit Sub
            End If
            ' The name text is filled only when empty, with "&" doubled so that the label shows an
            ' ampersand rather than treating it as a mnemonic marker.
            If String.IsNullOrEmpty(lblIndexName.Text) Then
                lblIndexName.Text = objIndice.Label.Replace("&", "&&")
            End If

            lblIndexValue.SuspendLayout()
            ' Names with "/" show only the value on green.
            If lblIndexName.Tag.ToString.IndexOf("/") > -1 Then
                lblIndexValue.Text = objIndice.Value()
                lblIndexValue.BackColor = Color.Green
            Else
                ' Otherwise the text is "value (change)". A " [pct%] " part is added only when
                ' both strings are non-empty and both parse to non-zero decimals, and one trailing
                ' space is added otherwise. For example, value 210 with change 10 gives "210 (10)
                ' [5%] ".
                Dim linChangePer As String
                Try
                    mobjStringBuilder.Clear()
                    mobjStringBuilder.Append(objIndice.Value())
                    mobjStringBuilder.Append(" (")
                    mobjStringBuilder.Append(objIndice.ChangeValue)
                    mobjStringBuilder.Append(")")

                    ' AndAlso stops evaluation before CDec when a string is blank. A non-numeric
                    ' value makes CDec throw, and the Catch then writes "value ( change )"
                    ' instead.
                    If objIndice.ChangeValue.Trim().Length() > 0 AndAlso objIndice.Value.Trim.Length > 0 AndAlso CDec(objIndice.ChangeValue) <> 0 AndAlso CDec(objIndice.Value) <> 0 Then
                        'ZALVITRO Currency value and ZALVITRO-500 indices is of similar values hence calculation is wrong for the same.	
                        If objIndice.Source = Constants.General.EX_ZALVITRO_VALUE AndAlso objIndice.Segment = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            ' For this source and segment pair, Ids 100 and 101 get no percentage,
                            ' only a space.
                            If CDbl(objIndice.Id) <> 100 AndAlso CDbl(objIndice.Id) <> 101 Then
                                mobjStringBuilder.Append(" [")
                                ' The divisor is Value minus ChangeValue. For example, a change of
                                ' 10 on a value of 210 gives 10 / 200 * 100 = 5, and the result is
                                ' then cut to two places. A change equal to the value
                                ' divides by zero, which lands in the Catch below.
                                linChangePer = CStr(CDec(objIndice.ChangeValue) / (CDec(objIndice.Value) - CDec(objIndice.ChangeValue)) * 100)
                                mobjStringBuilder.Append(Utilities.UtilityValidateChar.GetExactPrecisionWithoutRounding(linChangePer, 2))
                                mobjStringBuilder.Append("%] ")
                            Else
                                mobjStringBuilder.Append(" ")
                            End If
                        Else
                            mobjStringBuilder.Append(" [")
                            linChangePer = CStr(CDec(objIndice.ChangeValue) / (CDec(objIndice.Value) - CDec(objIndice.ChangeValue)) * 100)
                            mobjStringBuilder.Append(Utilities.UtilityValidateChar.GetExactPrecisionWithoutRounding(linChangePer, 2))
                            mobjStringBuilder.Append("%] ")
                        End If
                    Else
                        mobjStringBuilder.Append(" ")
                    End If

                    lblIndexValue.Text = mobjStringBuilder.ToString
                Catch ex As Exception
                    Logger.WriteLog("Error while calculating change % in IndexInfoControl.")
                    lblIndexValue.Text = objIndice.Value() & " ( " & objIndice.ChangeValue() & " )"
                End Try
                Dim dblChangeValue As Double
                ' If the change cannot be parsed, TryParse leaves 0, which counts as non-negative.
                ' Zero or positive change paints the value and panel dark green, and negative
                ' change paints them red.
                Double.TryParse(objIndice.ChangeValue(), dblChangeValue)
                If dblChangeValue >= 0 Then
                    lblIndexValue.BackColor = Color.DarkGreen
                    SplitContainer1.Panel2.BackColor = Color.DarkGreen
                Else
                    lblIndexValue.BackColor = Color.Red
                    SplitContainer1.Panel2.BackColor = Color.Red
                End If
            End If
            lblIndexValue.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Passes a broadcast message on only when the global indices form exists and is visible.
    ''' </summary>
    Public Sub UpdateIndexForms(ByVal pstrBroadCastMsg As String)
        If gobjfrmIndices IsNot Nothing AndAlso gobjfrmIndices.Visible Then
            gobjfrmIndices.MessageArrived(pstrBroadCastMsg)
        End If
    End Sub

#End Region

    Private Sub IndexInfoControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.SuspendLayout()
            lblIndexValue.Font = pobjFont
            lblIndexValue.Visible = True
            lblIndexName.Font = pobjFont
            ' The height is the value label's height plus five sixths of the font size. With the
            ' default 12-point font that adds 10 pixels.
            Me.Height = CInt(lblIndexValue.Height + (5 * (pobjFont.Size / 6)))
            ' Subscribing here pairs with the RemoveHandler in mntRemoveIndex_Click.
            AddHandler FontChanged, AddressOf MyFontChanged
            Me.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in fetching Indices Font from config file.")
        End Try
    End Sub

    ''' <summary>
    ''' Raised through the shared event for every subscribed instance. It re-applies the shared font
    ''' and uses the same height formula as Load.
    ''' </summary>
    Private Sub MyFontChanged()
        lblIndexValue.Font = pobjFont
        lblIndexName.Font = pobjFont
        Me.Height = CInt(lblIndexValue.Height + (5 * (pobjFont.Size / 6)))
    End Sub

    Private Sub Application_Do()
        Me.Invalidate()
        Me.Refresh()
    End Sub
    Private Sub SetNameBackGroundOnValuesChanged(ByVal pblnIsUp As Boolean)
    End Sub

#Region "Mouse Events"

    Private Sub OnMouse_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        If lblIndexName.Tag IsNot Nothing Then
            If lblIndexName.Tag.ToString().IndexOf("/") > -1 = False Then
                OpenIndiceFormByName(lblIndexName.Tag.ToString())
            End If
        End If
    End Sub

    Private Sub OnMouse_Down(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Dim objIndice As Utilities.UtilitiesHelper.Indices
        ' Looks the index up by the label's displayed Text as it stands, not by the tag, and not
        ' trimmed or upper-cased. It then starts a move drag carrying "INDEX|" followed by the
        ' index Key.
        objIndice = gobjUtilityScript.gobjIndicesByName(lblIndexName.Text)
        If objIndice Is Nothing Then Exit Sub
        Me.DoDragDrop("INDEX|" & objIndice.Key, System.Windows.Forms.DragDropEffects.Move)
    End Sub


#End Region

    ''' <summary>
    ''' Takes the index name from column 0 of the clicked row. Negative rows and empty names are
    ''' ignored, and a found index opens a new modal chart.
    ''' </summary>
    Private Sub GridItemDoubleClick(ByVal Row As Integer, ByVal col As Integer)
        Try
            If Not gobjfrmIndices Is Nothing Then
                If Row >= 0 Then
                    Dim strCurrentIndiceName As String
                    Dim objIndice As Utilities.UtilitiesHelper.Indices
                    strCurrentIndiceName = gobjfrmIndices.ctlIndices.GetCellData(Row, 0)
                    If strCurrentIndiceName = "" Then Return


                    objIndice = gobjUtilityScript.gobjIndicesByName(strCurrentIndiceName.Trim().ToUpper())
                    If objIndice IsNot Nothing Then
                        Try
                            If gobjfrmIndicesChart IsNot Nothing Then
                                gobjfrmIndicesChart = Nothing
                            End If
                            gobjfrmIndicesChart = New frmIndicesChart()
                            gobjfrmIndicesChart.ShowInTaskbar = False

                            gobjfrmIndicesChart.WindowState = FormWindowState.Normal
                            gobjfrmIndicesChart.Indice = objIndice
                            gobjfrmIndicesChart.ShowDialog()
                        Catch ex As Exception
                            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
                            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In GridItemDoubleClick : " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' A menu item that remembers its index and the control it should update. Names with "/" show
    ''' as "Label [ Value ] ". Other names show as "Label [ Value ( Change ) ] ", with "&amp;"
    ''' doubled so that, for example, "A&amp;B" displays as written. A Nothing index leaves the text
    ''' empty.
    ''' </summary>
    Friend Class IndiceContextMenuItem
        Inherits System.Windows.Forms.ToolStripMenuItem
        Private mobjIndice As Utilities.UtilitiesHelper.Indices
        Private mobjParent As System.Windows.Forms.Control

        Public Sub New(ByVal pobjIndice As Utilities.UtilitiesHelper.Indices, ByVal pobjControl As System.Windows.Forms.Control)
            mobjIndice = pobjIndice
            If mobjIndice IsNot Nothing Then
                If pobjIndice.Name.Trim().IndexOf("/") > -1 Then
                    Me.Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ] "
                Else
                    If mobjIndice.Label.Contains("&") Then
                        Me.Text = mobjIndice.Label.Replace("&", "&&") & " [ " & mobjIndice.Value & " ( " & mobjIndice.ChangeValue & " ) ] "
                    Else
                        Me.Text = mobjIndice.Label & " [ " & mobjIndice.Value & " ( " & mobjIndice.ChangeValue & " ) ] "
                    End If

                End If
            End If
            mobjParent = pobjControl
        End Sub

        Public Property Indice() As Utilities.UtilitiesHelper.Indices
            Get
                Return mobjIndice
            End Get
            Set(ByVal value As Utilities.UtilitiesHelper.Indices)
                mobjIndice = value
            End Set
        End Property

        Public ReadOnly Property MenuParent() As System.Windows.Forms.Control
            Get
                Return mobjParent
            End Get
        End Property
    End Class

End Class
