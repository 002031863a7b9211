' Shared helpers for the MDI shell of the order-entry program, kept in one part of the modMDI
' module. They reset session-wide globals, build or reuse the scrip-add bar and the contract
' search window, dock a panel through a Crownwood DockingManager, and find or create MDI child
' forms by type or by type name. They also parse port lists, set read-only tooltips on text boxes,
' open the indices window and clear contract selectors. Most routines read or replace module-level
' globals such as gfrmMDIMain, gfrmScripAdd, gobjfrmIndices and wc, so gfrmMDIMain must already
' exist before any form helper runs.
#Region "Imports"

Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus
Imports System.Net.Dns
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.DateAndTime
Imports Utility.HTTPRequestHelper
Imports ElreLio.ElreLio
Imports ContractSelector.ContractSelector
Imports CRM.Web.ClientHelper
Imports MultiLegMW.MultiLegMW
Imports GetLDBScrips
Imports System.Collections
Imports Utilities.UtilitiesHelper
imports SearchControl
Imports Finisar.SQLite
Imports Ticker.frmTickerSetting
Imports GetDataForStocks.frmRadars
Imports Constants.General
Imports KeyMaps.KeyMapController
Imports ObjectListView
Imports GUI
Imports Infrastructure

#End Region

Partial Module modMDI

#Region "Declarations"

    'Purpose : Declare Changed for StatusStrip


#End Region

#Region "Global variables from SharedMemory"

    ' mdi form changes


#End Region

#Region "Public function"

    ''' <summary>
    ''' Both parameters are ignored; the result is just the current value of gblnLDBSelf.
    ''' </summary>
    Public Function FetchFromLocalDatabase(ByVal plngForUserId As Long, ByVal pstrForBackOfficeId As String) As Boolean
        Return gblnLDBSelf

    End Function

    ''' <summary>
    ''' Puts session globals back to their starting values, hides both tickers and releases the two
    ''' shared database connections. Everything runs in one Try, so an exception at any step is
    ''' logged and every step after it is skipped.
    ''' </summary>
    Public Sub SetGlobalValuesToDefault()
        Try
            gblnTimeInStatusStripDefault = True
            gblnSpeculative = False


            SocketCompressionType = SocketConnection.SocketHelper.Compression_Normal

            gobjTickerZALVITRO.Visible = False
            gobjTickerNSE.Visible = False

            gstrArbitrageOrderPriceType = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP
            gstrArbitrageOrderVolumeType = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED
            gstrArbitrageOrderVolumeValue = ""

            ' A connection is closed only when it is not already closed, then disposed and set to
            ' Nothing, so later checks for Nothing treat it as absent.
            If Not gobjSQLLiteUserScreenFieldsCon Is Nothing Then
                If Not gobjSQLLiteUserScreenFieldsCon.State = System.Data.ConnectionState.Closed Then
                    gobjSQLLiteUserScreenFieldsCon.Close()
                End If
                gobjSQLLiteUserScreenFieldsCon.Dispose()
                gobjSQLLiteUserScreenFieldsCon = Nothing
            End If
            ' The transaction connection is released the same way as the SQLite connection above:
            ' close if open, dispose, then clear the global.
            If Not gobjTransactionConn Is Nothing Then
                If gobjTransactionConn.State <> ConnectionState.Closed Then gobjTransactionConn.Close()
                gobjTransactionConn.Dispose()
                gobjTransactionConn = Nothing
            End If

            gblnShowDownloadScriptsWarningOnLogin = True

            gobjKeyMapController = Nothing

            cmpForm.FormsHash = Nothing
            cmpForm.FormColumnHash = Nothing

        Catch ex As Exception
            Logger.WriteLog("Error in SetGlobalValuesToDefault : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The combo is cleared before the two items are added, so calling this again does not
    ''' duplicate them.
    ''' </summary>
    Public Sub FillEOD(ByRef pcboEOD As cmpCombobox)
        pcboEOD.Items.Clear()
        pcboEOD.Items.Add(Constants.General.EOTODY)
        pcboEOD.Items.Add(Constants.General.EOSESS)

        ' Index 1 is the second item added, so EOSESS becomes the default selection.
        pcboEOD.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Builds the non-VELROREN scrip-add bar for a market watch. The form is owned by gfrmMDIMain
    ''' and given the market watch and its leg, exchange and market lists before it is shown.
    ''' </summary>
    Public Sub ShowScripAddControl(ByVal pintNoOfLegs As Int16, ByVal pobjExchList As ArrayList, ByVal pobjSelranexList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Long, ByRef pfrmMW As frmMultiLegMW, ByVal pstrSelranex As String)

        Try

            ' A new bar is built on every call; the previous one is detached from the MDI
            ' owner, closed and disposed before the global is replaced.
            If Not gfrmScripAdd Is Nothing Then
                gfrmMDIMain.RemoveOwnedForm(gfrmScripAdd)
                gfrmScripAdd.Close()
                gfrmScripAdd.Dispose()
            End If

            gfrmScripAdd = New frmScripAdd
            gfrmMDIMain.AddOwnedForm(gfrmScripAdd)

            gfrmScripAdd.setActiveMW = pfrmMW

            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjSelranexList, pobjLegNames, plngMWID)

            ' Clears the flag that the VELROREN variant sets, so a bar built here is treated as
            ' the ordinary kind.
            gfrmScripAdd.mblnIsVELRORENScripADD = False

            Try
                ' The form is hidden and its layout suspended while it is shown and filled, and
                ' layout resumes only after AddScript and Activate.
                gfrmScripAdd.Visible = False
                gfrmScripAdd.SuspendLayout()

                gfrmScripAdd.Show()

                gfrmScripAdd.AddScript(pstrSelranex) 'To set market according to relevence
                ' The leg count is written again after AddScript, so it holds pintNoOfLegs even if
                ' the setup calls above changed it.
                gfrmScripAdd.mintNumberOfLegs = pintNoOfLegs
                gfrmScripAdd.Activate()


            Catch ex As Exception
                Logger.WriteLog("Error in ShowScripAddControl : " & ex.Message)
            End Try
            ' ResumeLayout sits outside the inner Try, so it still runs when Show, AddScript or
            ' Activate throws; those failures are only logged.
            gfrmScripAdd.ResumeLayout()
        Catch ex As Exception
            Logger.WriteLog("Error in ShowScripAddControl : " & ex.Message)
        End Try
    End Sub

    'To add Scripadd control for VELROREN
    Public Sub ShowScripAddControl_VELROREN(ByVal pintNoOfLegs As Int16, ByVal pobjExchList As ArrayList, ByVal pobjSelranexList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Long, ByRef pfrmMW As frmMultiLegMW, ByVal pstrSelranex As String)

        ' An existing gfrmScripAdd, whatever kind it was built as, is kept and only re-targeted,
        ' so the window is created and added to the MDI owner at most once here.
        Try

            ' Unlike the non-VELROREN routine, an existing bar is reused and only its settings are
            ' replaced.
            If gfrmScripAdd Is Nothing Then
                gfrmScripAdd = New frmScripAdd
                gfrmMDIMain.AddOwnedForm(gfrmScripAdd)
            End If

            gfrmScripAdd.setActiveMW = pfrmMW
            gfrmScripAdd.setInitialInfo(pintNoOfLegs, pobjExchList, pobjSelranexList, pobjLegNames, plngMWID)

            gfrmScripAdd.mblnIsVELRORENScripADD = True

            Try
                gfrmScripAdd.Visible = False

                gfrmScripAdd.SuspendLayout()
                ' Setting minimum, maximum and size to the same 1250 by 70 pins both the form and
                ' its inner control at that size, so they cannot be resized.
                gfrmScripAdd.MinimumSize = New Size(1250, 70)
                gfrmScripAdd.MaximumSize = New Size(1250, 70)
                gfrmScripAdd.Size = New Size(1250, 70)
                gfrmScripAdd.Size = New Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MinimumSize = New Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.MaximumSize = New Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New Size(1250, 70)
                gfrmScripAdd.ctlScriptAdd.Size = New Size(1250, 70)
                gfrmScripAdd.Show()

                ' Unlike the non-VELROREN routine, mintNumberOfLegs is not written here.
                ' Exceptions in this routine are caught without being logged.
                gfrmScripAdd.AddScript(pstrSelranex) 'To set market according to relevence
                gfrmScripAdd.Activate()


            Catch ex As Exception

            End Try
            gfrmScripAdd.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub


	''' <summary> To show Usercontrol of message panel dockable with in a container control(panel,tabpanel etc)</summary>
	Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As System.Windows.Forms.Control, ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)
		' Wraps pobjControlOfInterest in a new Content with no close button and the container's
		' back colour. Its size is 245 by 100 when docked or auto-hidden and 245 by 450 when
		' floating. The content is added to the manager in the dock state given by dockstyle.
		Try

			If Not pobjdockmanger Is Nothing Then


				If Not pobjInnerControl Is Nothing Then
					' The inner control is replaced only when one is passed; with Nothing the
					' manager keeps its current inner control.
					pobjdockmanger.InnerControl = pobjInnerControl
				End If


				Dim content1 As Content ' create content as extra pane or group of panes

				content1 = New Content(pobjdockmanger)
				content1.Control = pobjControlOfInterest
				content1.Title = pstrTitle
				content1.FullTitle = pstrTitle
				content1.CloseButton = False
				content1.Control.BackColor = pobjContainerControl.BackColor

				content1.AutoHideSize = New Size(245, 100)
				content1.DisplaySize = New Size(245, 100)
				content1.FloatingSize = New Size(245, 450)

				content1.Docked = True

				pobjdockmanger.Contents.Add(content1)

				' The window content returned here goes into the module-level wc and is cleared
				' again after use, so wc holds nothing between calls.
				wc = pobjdockmanger.AddContentWithState(content1, dockstyle)

				pobjdockmanger.AddContentToWindowContent(content1, wc)

				' Item(0) is the manager's first content. It is the panel added above only when
				' the manager had no earlier contents.
				pobjdockmanger.Contents.Item(0).Docked = True

				' AddHandler does not check for an existing subscription, so each call on the same
				' manager attaches another copy of both handlers.
				AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
				AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
				wc = Nothing
				content1 = Nothing
			End If
		Catch ex As Exception
			Logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
		End Try
	End Sub

	''' <summary> Function to show Usercontrol of message panel dockable with in a container control(panel,tabpanel etc)</summary>
	Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As cmpPanel, ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)
		Try
			If Not pobjdockmanger Is Nothing Then
				If Not pobjInnerControl Is Nothing Then
					pobjdockmanger.InnerControl = pobjInnerControl
				End If
				Dim content1 As Content ' create content as extra pane or group of panes

				content1 = New Content(pobjdockmanger)
				content1.Control = pobjControlOfInterest
				content1.Title = pstrTitle
				content1.FullTitle = pstrTitle
				content1.CloseButton = False
				content1.Control.BackColor = pobjContainerControl.BackColor

				content1.AutoHideSize = New Size(245, 100)
				content1.DisplaySize = New Size(245, 100)
				content1.FloatingSize = New Size(245, 450)

				content1.Docked = True

				pobjdockmanger.Contents.Add(content1)

				wc = pobjdockmanger.AddContentWithState(content1, dockstyle)

				pobjdockmanger.AddContentToWindowContent(content1, wc)

				pobjdockmanger.Contents.Item(0).Docked = True

				AddHandler pobjdockmanger.ContextMenu, AddressOf OnDockPnlContextMenu
				AddHandler pobjdockmanger.ContentHiding, AddressOf OnDockPnlContentHiding
				wc = Nothing
				content1 = Nothing
			End If
		Catch ex As Exception
			Logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Blocks hiding of a docked panel when the manager's container is a cmpForm whose
	''' SetMultiFrmOnwer is Nothing. In that case it applies a DockLeft auto-hide restore, marks the
	''' content docked and cancels the hide.
	''' </summary>
	Private Sub OnDockPnlContentHiding(ByVal c As Content, ByVal cea As System.ComponentModel.CancelEventArgs)


		Try


			If Not c.DockingManager.Container Is Nothing Then

				' CType throws when the container is not a cmpForm. The empty Catch then lets the
				' hide go ahead unchanged.
				If CType(c.DockingManager.Container, cmpForm).SetMultiFrmOnwer Is Nothing Then
					Dim rs As New RestoreAutoHideState(State.DockLeft, c)
					rs.PerformRestore(c.DockingManager)
					c.Docked = True
					cea.Cancel = True
					rs = Nothing
				End If
			End If

		Catch ex As Exception

		End Try

	End Sub

	Private Sub OnDockPnlContextMenu(ByVal pm As PopupMenu, ByVal cea As System.ComponentModel.CancelEventArgs)
		' Cancel this event to prevent the 
		' docking manager selfsup context menu being displayed
		cea.Cancel = True
	End Sub


    ''' <summary>
    ''' Toggles the manager's first content and records the new state in the ByRef flag. Example:
    ''' with the flag False and the content in an auto-hide panel, the Else branch brings it into
    ''' view, docks it and sets the flag True. The next call takes the first branch, restores the
    ''' DockLeft auto-hide state and sets it back to False.
    ''' </summary>
    Public Sub ShowHideSearchPnl(ByVal pobjDockmgr As DockingManager, ByRef pblnDockpnlstate As Boolean)

        Try

            ' A content with no AutoHidePanel always takes the restore branch, whatever the flag
            ' says.
            If pobjDockmgr.Contents(0).AutoHidePanel Is Nothing OrElse pblnDockpnlstate = True Then
                Dim rs As New RestoreAutoHideState(State.DockLeft, pobjDockmgr.Contents(0))
                rs.PerformRestore(pobjDockmgr)
                pblnDockpnlstate = False
            Else
                pobjDockmgr.Contents(0).AutoHidePanel.BringContentIntoView(pobjDockmgr.Contents(0))
                pobjDockmgr.Contents(0).Docked = True
                pblnDockpnlstate = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ShowHideSearchPnl : " & ex.Message)
        End Try
    End Sub



    ''' <summary>
    ''' Returns the first MDI child whose runtime type is exactly pobjType. Subclasses do not match,
    ''' and frmMultiLegMW children are never returned even when that type is asked for. Returns
    ''' Nothing when no child matches.
    ''' </summary>
    Public Function GetHandleFormAlreadyOpen(ByVal pobjType As System.Type) As Form

        For Each objForm As Form In gfrmMDIMain.MdiChildren

            If objForm.GetType IsNot GetType(frmMultiLegMW) Then
                If objForm.GetType Is pobjType Then
                    Return objForm
                End If
            End If

        Next

        Return Nothing

    End Function


    ''' <summary>
    ''' The name must be the full type name within the executing assembly. An unknown name resolves
    ''' to Nothing, which matches no child, so the result is Nothing. No return type is declared, so
    ''' the function returns Object.
    ''' </summary>
    Public Function GetFormFromMdiChildrensByName(ByVal pstrFormTypeName As String)

        Dim objType As Type = System.Reflection.Assembly.GetExecutingAssembly().GetType(pstrFormTypeName)

        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is objType Then
                Return objForm
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an open MDI child of the named type, or else creates a new instance without showing
    ''' it.
    ''' </summary>
    Public Function GetFormFromString(ByVal pstrFormTypeName As String) As Object

        Dim objKey As Object

        Dim objType As Type = System.Reflection.Assembly.GetExecutingAssembly().GetType(pstrFormTypeName)

        For Each objForm As Form In gfrmMDIMain.MdiChildren
            If objForm.GetType Is objType Then
                Return objForm
            End If
        Next

        objKey = Nothing

        Try

            ' For an unknown type name objType is Nothing, and CreateInstance throws
            ' ArgumentNullException. That is logged and Nothing is returned.
            objKey = System.Activator.CreateInstance(objType)
            If Not objKey Is Nothing Then
                ' When gblnMDIChild is set, a form with IS_MWLinked False becomes an MDI child,
                ' otherwise it is only owned by gfrmMDIMain. If the cast to cmpForm throws, objKey
                ' is already assigned, so the new form is returned with no parent set.
                If gblnMDIChild = True Then
                    If CType(objKey, cmpForm).IS_MWLinked = False Then
                        CType(objKey, System.Windows.Forms.Form).MdiParent = gfrmMDIMain
                    Else
                        CType(objKey, System.Windows.Forms.Form).Owner = gfrmMDIMain
                    End If
                End If
            End If

        Catch ex As Exception

            Logger.WriteLog("Error in GetFormFromString : " & ex.Message)

        End Try

        Return objKey

    End Function


    ''' <summary> To get the list of arraylist for forms having same type which are already open with in the mdi form</summary>
    ''' <param name="pobjType">pobjType</param>
    ''' <returns>list of arraylist for forms having same type</returns>
    Public Function GetHandleFormsAlreadyOpen(ByVal pobjType As System.Type) As ArrayList
        ' Stays Nothing unless a match is found, so callers get Nothing rather than an empty list
        ' when no form of the type is open.
        Dim objForms As ArrayList = Nothing
        For Each objinstanofexistingform As Form In gfrmMDIMain.MdiChildren
            If objinstanofexistingform.GetType Is pobjType Then
                If objForms Is Nothing Then
                    objForms = New ArrayList()
                End If
                objForms.Add(objinstanofexistingform)
            End If
        Next
        Return objForms
    End Function


    '' Function Added to set List of Post to be blocked in PortInformation table against particular job
    Public Function GetPortList(ByVal pstrIPPorts As String, ByVal pstrDefaultValue As String) As String
        Try
            Dim strPorts() As String
            Dim intCnt As Integer
            Dim strPortList As String = Nothing '' Declared string for return purpose

            strPorts = pstrIPPorts.Split(",")   '' Used to split IP:PORT and fetch PORT
            For intCnt = 0 To strPorts.Length - 1
                Dim strParts() As String = strPorts(intCnt).Split(":"c)
                If strParts.Length > 1 Then
                    ' The comma goes in only before the second and later ports, so the result has
                    ' no leading separator.
                    If Not (strPortList Is Nothing) Then
                        strPortList = strPortList & ","
                    End If
                    strPortList = strPortList & strParts(1) '' if ':' is present in IP:PORT than set the PORT after ':'
                End If
            Next

            ' When no entry held a port, the caller's default is returned. If pstrIPPorts is
            ' Nothing, Split throws and the Catch returns "" rather than the default.
            If strPortList Is Nothing OrElse strPortList.Trim = "" Then
                Return pstrDefaultValue
            Else
                Return strPortList
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '' Function to extract exename from the path for the current running process, used in LDB Login
    Public Function GetExeName() As String
        ' Returns the part of the assembly location after the last backslash, including its
        ' extension. For example "C:\App\OrderEntry.exe" gives "OrderEntry.exe".
        Dim str As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        Dim splittedString() As String = str.Split("\"c)
        Return splittedString(splittedString.Length - 1).ToString()
    End Function

    ''' <summary>
    ''' Walks the control tree depth first. Every TextBox found is made enabled and read-only, with
    ''' a tooltip holding its trimmed text at the time of the call. Each recursive call creates its
    ''' own ToolTip for that level.
    ''' </summary>
    Public Sub SetToolTipToTextBox(ByVal pobjctrlControlsCollection As Control.ControlCollection)

        Dim intCnt As Integer

        Dim O_objC As Control
        Dim d_TextBox As TextBox
        Dim objtooltip As System.Windows.Forms.ToolTip

        objtooltip = New System.Windows.Forms.ToolTip

        Try
            For intCnt = 0 To pobjctrlControlsCollection.Count - 1
                O_objC = pobjctrlControlsCollection.Item(intCnt)

                If TypeOf (O_objC) Is TextBox Then
                    d_TextBox = O_objC
                    d_TextBox.Enabled = True
                    d_TextBox.ReadOnly = True
                    objtooltip.SetToolTip(d_TextBox, d_TextBox.Text.Trim)
                End If

                ' Recursion happens for any control with children, including a TextBox, so nested
                ' containers at every depth are covered.
                If O_objC.Controls.Count > 0 Then
                    Call SetToolTipToTextBox(O_objC.Controls)
                End If
            Next

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message.ToString(), "Tooltip", MsgBoxStyle.OkOnly)
        End Try

    End Sub

    '---For indices management---
    Public Sub OpenIndiceFormByName(ByVal pstrIndiceName As String, Optional ByVal pstrExchange As String = "")
        ' Works out the exchange id in two ways. A non-empty pstrExchange is looked up first; if
        ' that gives 0, the indice name, trimmed and upper-cased, is looked up in
        ' gobjIndicesByName and its Source is used. With no id found, nothing opens.
        Dim blnShouldOpenForm As Boolean = False
        Dim objindice As Indices
        Dim intExchangeId As Integer = 0
        If Not pstrExchange Is Nothing AndAlso pstrExchange.Length > 0 Then
            intExchangeId = gobjUtilityEMS.GetExchangeId(pstrExchange)
        End If
        If intExchangeId = 0 Then

            If pstrIndiceName Is Nothing Then Exit Sub
            If pstrIndiceName.Trim() = "" Then Exit Sub
            If Not gobjUtilityScript.gobjIndicesByName Is Nothing Then
                objindice = gobjUtilityScript.gobjIndicesByName.Item(pstrIndiceName.Trim.ToUpper())
                If Not objindice Is Nothing Then
                    intExchangeId = objindice.Source
                End If
            End If
        End If

        If intExchangeId = 0 Then Exit Sub


        Try
            ' Clearing the global does not close a window that is already open; a new frmIndices
            ' is created on every successful call.
            If Not gobjfrmIndices Is Nothing Then
                gobjfrmIndices = Nothing
            End If

            gobjfrmIndices = New frmIndices()
            gobjfrmIndices.ShowInTaskbar = False
            gobjfrmIndices.WindowState = FormWindowState.Normal
            ' The segment is always set to 1, whatever the exchange.
            gobjfrmIndices.Indice.Source = intExchangeId
            gobjfrmIndices.Indice.Segment = 1
            gobjfrmIndices.SetFormDetails()
            gobjfrmIndices.Show()
            ' Once shown, the list is sorted on the "% Change" column, found by its header name.
            gobjfrmIndices.ctlIndices.mintSortableColumn = gobjfrmIndices.ctlIndices.GetColumnIndexFromName("% Change")
            gobjfrmIndices.ctlIndices.AutoShort()
            Exit Sub

        Catch ex As Exception
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.Message)
            Logger.WriteLog("Error in Refreshing Indices Form." & ex.StackTrace)
            Exit Sub
        End Try

    End Sub
#End Region

#Region "Search Form Handling Code"


    Public Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)

        ' Events are turned off while the five fields are reset and turned back on afterwards, so
        ' clearing them does not raise events one field at a time.
        pobjContractSelector.DoNotFireAnyEvents = True

        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""

        pobjContractSelector.DoNotFireAnyEvents = False

    End Sub

    ''' <summary>
    ''' Resets the repo selector's fields. No event-suppression flag is set around these
    ''' assignments.
    ''' </summary>
    Public Sub ClearRepoContract(ByRef pobjContractSelector As ContractSelector.REPOContractSelector)

        pobjContractSelector.SecurityType = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.SettlementType = ""
        pobjContractSelector.RepoType = ""
        pobjContractSelector.RepoTenure = False
        pobjContractSelector.MaturityDate = ""

    End Sub


    ''' <summary>
    ''' 	Common function to show contract search
    ''' </summary>
    Public Sub ShowScripSearchForm(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByRef pobjSearchFormObject As Search.frmSearchContracts, ByVal pobjCallerForm As Object, ByVal pobjMdiParent As System.Windows.Forms.Form, ByVal pstrReceiveScripsFucnName As String, Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True, Optional ByVal pblnMultiSelect As Boolean = True)

        ' Shows the contract search window for a caller. The window passed ByRef is reused only
        ' when it is not disposed and has the same exchange, market and caller. Otherwise it is
        ' closed and replaced by a new one, which is written back to pobjSearchFormObject.
        Dim objSearchFormObject As Search.frmSearchContracts
        Dim lobjMw As frmMultiLegMW

        Try
            objSearchFormObject = pobjSearchFormObject

            If Not objSearchFormObject Is Nothing _
            AndAlso Not objSearchFormObject.IsDisposed _
            AndAlso objSearchFormObject.ExchangeId = pintExchangeId _
            AndAlso objSearchFormObject.MarketId = pintMarketId _
            AndAlso objSearchFormObject.Caller Is pobjCallerForm Then

                objSearchFormObject.ExchangeId = pintExchangeId
                objSearchFormObject.MarketId = pintMarketId
                objSearchFormObject.MultiSelect = pblnMultiSelect
                objSearchFormObject.Show()
                objSearchFormObject.Focus()
                ' On reuse only MultiSelect and the receive function name are refreshed before
                ' FindScrip runs the lookup. The existing SelectionFinished handler stays
                ' attached.
                objSearchFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName
                objSearchFormObject.FindScrip(pstrSymbol, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSeries, pblnAutoRefresh)
                ' Exit Sub inside the Try skips the cursor reset at the end of the routine, so the
                ' reuse path leaves the caller's cursor as it was.
                Exit Sub
            Else
                If Not pobjSearchFormObject Is Nothing Then
                    ' The handler is removed before Close so the closed form no longer calls
                    ' ReceiveSelectedScript.
                    RemoveHandler objSearchFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
                    objSearchFormObject.Close()
                    objSearchFormObject = Nothing
                End If

                'Instantiate new search form object
                objSearchFormObject = New Search.frmSearchContracts

                If Not pobjMdiParent Is Nothing Then
                    objSearchFormObject.Owner = pobjMdiParent
                End If

                objSearchFormObject.Caller = pobjCallerForm
                objSearchFormObject.ReceiveFunctionName = pstrReceiveScripsFucnName

                objSearchFormObject.MultiSelect = pblnMultiSelect

                If Not gobjUtilityScript Is Nothing Then
                    ' Expiry dates are fetched only for market ids above SELRANEX_EQUITY_VALUE.
                    If pintMarketId > SELRANEX_EQUITY_VALUE Then
                        ' Expiry and long expiry lists are filled before Show. For market ids at
                        ' or below SELRANEX_EQUITY_VALUE they are left unset.
                        objSearchFormObject.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                        objSearchFormObject.LongExpiryDates = gobjUtilityScript.FetchScriptLongExpiryDates(pintExchangeId, pintMarketId)

                    End If
                End If

                objSearchFormObject.Show()

                ' The repo contract control is shown only when the market is SELRANEX_REPO_VALUE;
                ' market id 0 always hides it.
                If pintMarketId = 0 Then
                    objSearchFormObject.ShowctlRepocontract = False 'Only for Repo search is shown
                Else

                    If pintMarketId <> SELRANEX_REPO_VALUE Then
                        objSearchFormObject.ShowctlRepocontract = False
                    Else
                        objSearchFormObject.ShowctlRepocontract = True
                    End If
                End If



                ' Exchange and market are written after Show. The caller-specific code below may
                ' then overwrite them and fix them in place.
                objSearchFormObject.ExchangeId = pintExchangeId
                objSearchFormObject.MarketId = pintMarketId

                objSearchFormObject.Focus()

                If Not pobjCallerForm Is Nothing Then
                    If pobjCallerForm.GetType Is GetType(frmMultiLegMW) Then
                        lobjMw = CType(pobjCallerForm, frmMultiLegMW)
                        If Not lobjMw.MarketWatchHelper Is Nothing Then
                            ' For a market-watch caller, the first entry of Exchanges and of
                            ' Markets is used when it parses to a value above 0. A non-numeric
                            ' entry makes Integer.Parse throw, and the Catch then shows the error.
                            If Not lobjMw.MarketWatchHelper.Exchanges Is Nothing AndAlso lobjMw.MarketWatchHelper.Exchanges.Count > 0 AndAlso lobjMw.MarketWatchHelper.Exchanges(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(lobjMw.MarketWatchHelper.Exchanges(0)) > 0 Then
                                objSearchFormObject.ExchangeId = Integer.Parse(lobjMw.MarketWatchHelper.Exchanges(0))
                                objSearchFormObject.FixExchange()
                            End If

                            If Not lobjMw.MarketWatchHelper.Markets Is Nothing AndAlso lobjMw.MarketWatchHelper.Markets.Count > 0 AndAlso lobjMw.MarketWatchHelper.Markets(0).ToString.Trim.Length > 0 AndAlso Integer.Parse(lobjMw.MarketWatchHelper.Markets(0)) > 0 Then
                                objSearchFormObject.MarketId = Integer.Parse(lobjMw.MarketWatchHelper.Markets(0))
                                objSearchFormObject.FixMarket()
                            End If

                        End If

                    Else

                        'Update the control values
                        If pobjCallerForm IsNot Nothing Then
                            ' For a ScriptAddControl caller, the control's exchange and market
                            ' names are turned into ids. Each is fixed only when the lookup gives
                            ' a value above 0.
                            If pobjCallerForm.GetType Is GetType(OrderEntry.ScriptAddControl) Then
                                objSearchFormObject.ExchangeId = gobjUtilityEMS.GetExchangeId(CType(pobjCallerForm, OrderEntry.ScriptAddControl).Exchange)
                                If objSearchFormObject.ExchangeId > 0 Then
                                    objSearchFormObject.FixExchange()
                                End If
                                objSearchFormObject.MarketId = gobjUtilityEMS.GetMarketId(CType(pobjCallerForm, OrderEntry.ScriptAddControl).Market)

                                If objSearchFormObject.MarketId > 0 Then
                                    objSearchFormObject.FixMarket()
                                End If

                            End If
                        End If
                    End If

                End If

                ' The caller's variable is written only here, so if any step above throws it still
                ' refers to the previous, closed window.
                AddHandler objSearchFormObject.SelectionFinished, AddressOf ReceiveSelectedScript
                pobjSearchFormObject = objSearchFormObject
            End If

        Catch ex As Exception

            ' pobjCallerForm is Object, so Cursor and Text are resolved late-bound; a Nothing
            ' caller has no cursor to reset and gives the message no heading.
            If Not pobjCallerForm Is Nothing Then
                pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
            End If

            ' The caller's Text, read late-bound, is used as the message's extra heading, or ""
            ' when there is no caller.
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, If(pobjCallerForm Is Nothing, "", pobjCallerForm.Text), 5)

        End Try

        ' Runs after the new-form path and after any exception, so the caller's cursor is reset to
        ' Default in both cases.
        If Not pobjCallerForm Is Nothing Then
            pobjCallerForm.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

#End Region


End Module
