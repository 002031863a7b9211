' Shared helpers for the MDI main window: closing the database connections, small string and array
' utilities, moving keyboard focus between the main form, its active MDI child and popup windows,
' opening market watch windows, message boxes, startup checks and sending filter requests over
' TCP. All focus moves end in Putfocus, which takes a handle or falls back to the active child or
' main form. Popup cycling relies on shared state: the Tag numbers and top index written by
' isTopmostFormVisible(True) are what ShiftBetweenPopupWindows steps through. gstrActivePopupWin
' records which popup holds focus between calls.
Imports CommonDialog
Imports GUI
Imports System.Text
Imports System.IO
Imports System.Threading
Imports System.Net.Sockets
Imports Infrastructure.LogProcessor
Imports GetDataForStocks
Imports Finisar.SQLite
Imports System.Runtime.InteropServices
Imports Infrastructure
Imports LDB.LDBMain
Imports LDB.clsMultiLegMW


Partial Module modMDI

#Region "Disconnect from the Database"
    ''' <summary>
    ''' Closes both routes to the SQLite masters database, the utility script's own disconnect and
    ''' the helper's shared connection, and closes the connection only when it is not already
    ''' closed. Any exception is logged with message and stack trace and reported as False.
    ''' </summary>
    Public Function DisConnectSQLLiteMasters() As Boolean
        Try
            'Disconnect the Utility and SQL Scripts to Common Masters
            If Not gobjUtilityScript Is Nothing Then
                gobjUtilityScript.DisConnectMasters()
            End If
            If Not Utilities.UtilitiesHelper.UtilityScript.MastersConnection Is Nothing Then
                If Not Utilities.UtilitiesHelper.UtilityScript.MastersConnection.State = ConnectionState.Closed Then
                    Utilities.UtilitiesHelper.UtilityScript.MastersConnection.Close()
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in DisConnectSqliteMasters" & ex.Message)
            Logger.WriteLog("Error in DisConnectSqliteMasters" & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only asks the SQL script object to disconnect; a missing object counts as success, and an
    ''' exception returns False without logging.
    ''' </summary>
    Public Function DisConnectSQLExpressMasters() As Boolean
        Try
            'Disconnect the Utility and SQL Scripts to Common Masters
            If Not gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript.DisConnectMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the screens SQLite connection when it exists and is not already closed; a Nothing
    ''' connection still returns True.
    ''' </summary>
    Public Function DisConnectSQLLiteScreens() As Boolean
        Try
            If Not gobjSQLLiteScreensCon Is Nothing Then
                If Not gobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Close()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the first SysInfo row's ClientVersion equals the given number. A
    ''' failed connect, an empty table, a mismatch or any exception all give False. The Finally
    ''' block closes the reader and disposes the command even on the True path. The masters
    ''' connection itself is left open.
    ''' </summary>
    Private Function IsSQLiteVersionInSync(ByVal pintVersionToMatch As Integer) As Boolean
        Dim lcmdSqlite As SQLiteCommand = Nothing
        Dim lobjSqliteReader As SQLiteDataReader = Nothing
        Try
            If ConnectToSQLLiteMasters() = True Then
                Dim lstrSQL As String = " SELECT " & _
                                        "ClientVersion " & _
                                        "FROM SysInfo "
                Try
                    lcmdSqlite = DirectCast(Utilities.UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand, SQLiteCommand)
                    lcmdSqlite.CommandType = CommandType.Text
                    lcmdSqlite.CommandText = lstrSQL.ToString

                    lobjSqliteReader = lcmdSqlite.ExecuteReader()
                    If lobjSqliteReader.Read Then
                        If lobjSqliteReader.Item("ClientVersion") = pintVersionToMatch Then
                            Return True
                        End If
                    End If
                Catch ex As Exception
                    Return False
                Finally
                    If Not lobjSqliteReader Is Nothing Then
                        lobjSqliteReader.Close()
                        lobjSqliteReader = Nothing
                    End If
                    If Not lcmdSqlite Is Nothing Then
                        lcmdSqlite.Dispose()
                    End If
                    lcmdSqlite = Nothing
                End Try
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region
    ''' <summary>
    ''' Selects list items from a comma-separated list of order type IDs: the intraday value selects
    ''' item 0 and the delivery value selects item 1. Each part is trimmed, so spaces after commas
    ''' are allowed. Existing selections are not cleared, unknown IDs are ignored, and Nothing does
    ''' nothing.
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)
        If pstrOrderTypeId Is Nothing Then Exit Sub

        Dim lArrOrdType() As String = pstrOrderTypeId.Split(CChar(","))
        For lintCntr As Integer = 0 To lArrOrdType.Length - 1
            If lArrOrdType(lintCntr).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If
            If lArrOrdType(lintCntr).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the text at exactly pintLenReq characters, padding with trailing spaces or cutting
    ''' from the right. Example: ("ABC", 5) gives "ABC  " and ("ABCDEFG", 5) gives "ABCDE"; a string
    ''' already at length 5 comes back unchanged through Substring.
    ''' </summary>
    Public Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer) As String
        If pstrValue.Length < pintLenReq Then
            While pstrValue.Length < pintLenReq
                pstrValue &= " "
            End While
            Return pstrValue
        Else
            Return pstrValue.Substring(0, pintLenReq)
        End If
    End Function

    ''' <summary>
    ''' Loads the assembly named by the text before the first dot of the full type name, so
    ''' "Abc.Def.Ghi" loads assembly "Abc" and looks up type "Abc.Def.Ghi". Public and non-public
    ''' static and instance fields are all read.
    ''' </summary>
    Public Function GetFieldNames(ByVal pstrAssemblyClassName As String) As String()
        Dim lobjAssembly As System.Reflection.Assembly = System.Reflection.Assembly.Load(pstrAssemblyClassName.Split(CChar("."))(0))
        Dim lobjType As Type = lobjAssembly.GetType(pstrAssemblyClassName)
        Dim larrInfo As System.Reflection.FieldInfo() = lobjType.GetFields(System.Reflection.BindingFlags.Instance Or _
                                                                 System.Reflection.BindingFlags.Static Or _
                                                                 System.Reflection.BindingFlags.Public Or _
                                                                 System.Reflection.BindingFlags.NonPublic)
        ' Loop through each field and collect the values of the fields.
        Dim larrFields(larrInfo.Length - 1) As String
        Dim lintIndex As Integer = 0
        For Each lobjInfo As System.Reflection.FieldInfo In larrInfo
            ' Fields whose names start with NUMBER or SERVLET are skipped, so lintIndex counts
            ' only the kept values, stored in GetFields order.
            If Not lobjInfo.Name.StartsWith("NUMBER") AndAlso Not lobjInfo.Name.StartsWith("SERVLET") Then
                larrFields(lintIndex) = CStr(lobjInfo.GetValue(Nothing))
                lintIndex += 1
            End If
        Next
        If lintIndex >= 0 Then
            ' Shrinks the array to the number of values actually kept, dropping the empty slots
            ' left by skipped fields.
            ReDim Preserve larrFields(lintIndex - 1)
            Return larrFields
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends the same suffix to every element in place, so {"A", "B"} with "_x" becomes {"A_x",
    ''' "B_x"}. Always returns True; a Nothing array throws.
    ''' </summary>
    Public Function ConcatinateStringToArrayName(ByRef parrStringArray As String(), ByVal pstrStringValue As String) As Boolean
        Dim lintArrLength As Integer = parrStringArray.Length
        For lintCntr As Integer = 0 To lintArrLength - 1
            parrStringArray(lintCntr) &= pstrStringValue
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends the second array's items to the end of the first. Arrays of two or fewer elements
    ''' count as length zero here.
    ''' </summary>
    Public Function FillArrayWithArray(ByRef parrFillArray As String(), ByVal parrWithArray As String()) As Boolean
        Dim lintWithArrayLen As Integer
        Dim lintFillArrayLen As Integer
        If parrFillArray Is Nothing Then
            lintFillArrayLen = 0
        Else
            ' A target of length 2 or less is treated as empty, so after the ReDim its slots are
            ' overwritten from index 0 by the source items.
            If parrFillArray.Length > 2 Then
                lintFillArrayLen = parrFillArray.Length
            Else
                lintFillArrayLen = 0
            End If
        End If
        ' A source of two or fewer items returns False and leaves the target untouched.
        If parrWithArray.Length > 2 Then
            lintWithArrayLen = parrWithArray.Length
        Else
            lintWithArrayLen = 0
            Return False
        End If
        ' Example: target length 3 and source length 4 give upper index 6; slots 3 to 6 receive
        ' source items 0 to 3.
        Dim lintUpperIndex As Integer = lintFillArrayLen + lintWithArrayLen - 1
        ReDim Preserve parrFillArray(lintUpperIndex)
        For lintCntr As Integer = lintFillArrayLen To lintUpperIndex
            parrFillArray(lintCntr) = parrWithArray(lintCntr - lintFillArrayLen)
        Next
        Return True
    End Function

    ''' <summary>
    ''' A zero handle means no target was given, so focus goes to the active MDI child when it is
    ''' visible and has a handle, otherwise to the main form.
    ''' </summary>
    Public Function Putfocus(ByVal hwnd As IntPtr) As IntPtr
        Try
            If (hwnd <> IntPtr.Zero) Then
                Putfocus_Main(hwnd)
            Else
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus_Main(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Putfocus_Main(gfrmMDIMain.Handle)
                End If
            End If
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' Where user32 isn't there (Mono on Linux) the window is focused through Windows Forms.
            Dim lobjControl As Control = Control.FromHandle(If(hwnd <> IntPtr.Zero, hwnd, If(gfrmMDIMain.ActiveMdiChild, CType(gfrmMDIMain, Form)).Handle))
            ' Control.FromHandle finds only windows created by this process's Windows Forms, so an
            ' unknown handle yields Nothing and nothing is focused.
            If lobjControl IsNot Nothing Then lobjControl.Focus()
        End Try
    End Function

    ''' <summary>
    ''' After Alt+Tab, focus is put back on the visible active MDI child, or on the main form when
    ''' there is none. A Nothing main form does nothing, and exceptions are swallowed.
    ''' </summary>
    Public Sub activateFormOnALTTAB()
        Try
            If gfrmMDIMain IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Putfocus(gfrmMDIMain.Handle)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Escape handling: first focus the visible switchable popup latest in the collection's order,
    ''' then let ShiftBetweenPopupWindows try, then try other owned windows, and finally fall back
    ''' to the active MDI child or main form.
    ''' </summary>
    Public Sub ShiftBetweenPopupWindowsOnEscape(Optional ByVal pblnCalledFrmPOPUP As Boolean = False)
        Dim lblnPopupShifted As Boolean = False
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            Dim larrPopupWinColl As New List(Of cmpForm)
            larrPopupWinColl.AddRange(gfrmSwitchPopupWinColl)
            ' The copy is reversed so the popup last in the collection's order is tried first;
            ' copying also leaves the shared collection's order unchanged.
            larrPopupWinColl.Reverse()
            For Each lfrm As cmpForm In larrPopupWinColl
                If lfrm IsNot My.Forms.frmGrabAnalysis AndAlso lfrm IsNot Nothing AndAlso lfrm.Visible = True AndAlso lfrm.Handle <> IntPtr.Zero Then
                    Putfocus(lfrm.Handle)
                    lblnPopupShifted = True
                    gstrActivePopupWin = lfrm.Name
                    Exit Sub
                End If
            Next

            ' Reached only when no switchable popup qualified, because the loop above leaves the
            ' sub on its first match. The returned flag is not used here.
            ShiftBetweenPopupWindows(pblnCalledFrmPOPUP)

            If lblnPopupShifted = False Then
                For lintCnt As Int16 = 0 To gfrmMDIMain.OwnedForms.Length - 1
                    ' An owned form is considered only if it is visible, has a handle, is not one
                    ' of the two boards named by their captions, and the switch collection is not
                    ' empty.
                    If Not gfrmMDIMain.OwnedForms(lintCnt) Is Nothing AndAlso gfrmMDIMain.OwnedForms(lintCnt).Visible = True AndAlso gfrmMDIMain.OwnedForms(lintCnt).Handle <> IntPtr.Zero AndAlso gfrmMDIMain.OwnedForms(lintCnt).Text <> "Indices Board" AndAlso gfrmMDIMain.OwnedForms(lintCnt).Text <> "Message Board" AndAlso Not gfrmSwitchPopupWinColl Is Nothing AndAlso gfrmSwitchPopupWinColl.Count > 0 Then
                        ' Owned forms that are in the switch collection get focus directly; any
                        ' other owned form, including the panel named here, sends focus to the
                        ' fast order panel or the floating order window instead, if either is
                        ' showing.
                        If gfrmMDIMain.OwnedForms(lintCnt).Name <> "frmFasmineLixtryPanel" AndAlso gfrmSwitchPopupWinColl.Contains(gfrmMDIMain.OwnedForms(lintCnt)) Then
                            Putfocus(gfrmMDIMain.OwnedForms(lintCnt).Handle)
                            lblnPopupShifted = True
                            Exit Sub
                        Else
                            'code added for giving focus to floating order when it from MW
                            If Not gobjFastOrderPanel Is Nothing AndAlso gobjFastOrderPanel.Visible AndAlso gobjFastOrderPanel.Handle <> IntPtr.Zero Then
                                gobjFastOrderPanel.Focus()
                                Exit Sub
                            End If

                            If gfrmFloatingOrder IsNot Nothing AndAlso gfrmFloatingOrder.Visible AndAlso gfrmFloatingOrder.Handle <> IntPtr.Zero Then
                                Putfocus(gfrmFloatingOrder.Handle)
                                Exit Sub
                            End If
                        End If
                    End If
                Next
                ' No popup took focus, so the active popup name is cleared before focus returns to
                ' the MDI child or main form.
                gstrActivePopupWin = ""
            End If

            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                Logger.WriteLog("Putting focus on gfrmMDIMain.ActiveMdiChild " + gfrmMDIMain.ActiveMdiChild.Name)
                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
            Else
                Logger.WriteLog("Putting focus on gfrmMDIMain " + gfrmMDIMain.Name)
                Putfocus(gfrmMDIMain.Handle)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Steps focus through visible popups by their Tag number, skipping frmGrabAnalysis. From a
    ''' popup the target is the next Tag. From anywhere else it starts at Tag 1. Returns True when
    ''' at least one popup was visible, and False when the collection is empty, an error occurs or
    ''' focus was sent back to the MDI side.
    ''' </summary>
    Public Function ShiftBetweenPopupWindows(Optional ByVal pblnCalledFrmPOPUP As Boolean = False) As Boolean

        Dim lblnVisible As Boolean = False
        Dim lblnPopupShifted As Boolean = False
        Dim lintTabIndex As Integer = 0

        Try
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
                If pblnCalledFrmPOPUP = True Then
                    If gstrActivePopupWin <> "" Then
                        ' Tag holds each popup's tab position, 1 to gintActivePopUpTabIndex, as
                        ' numbered by isTopmostFormVisible(True). From a popup the next position
                        ' is the current popup's Tag + 1. If the active name is not a key, the
                        ' lookup yields Nothing, the Tag access throws, and the Catch returns
                        ' False.
                        lintTabIndex = DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), cmpForm).Tag + 1
                    Else
                        ' With no active popup recorded, a call from a popup targets the highest
                        ' tab index.
                        lintTabIndex = gintActivePopUpTabIndex
                    End If

                    ' Stepping past the last tab wraps around. With an MDI child open, the Tag 1
                    ' popup gets focus and the function returns False. If that popup is the only
                    ' one, focus goes straight back to the MDI child, or the main form if no child
                    ' is visible. Without an MDI child the target just restarts at 1.
                    If (lintTabIndex > gintActivePopUpTabIndex) Then
                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing Then
                            For Each lFormID As String In gfrmPopupWinColl.Keys
                                If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Tag = 1 Then
                                    gstrActivePopupWin = DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Name
                                    If gfrmPopupWinColl.Item(lFormID) IsNot Nothing AndAlso DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Visible AndAlso DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Handle <> IntPtr.Zero Then
                                        Putfocus(DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Handle)
                                    End If
                                End If
                            Next
                            If gfrmPopupWinColl.Count = 1 Then
                                gstrActivePopupWin = ""
                                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                            End If
                            Return False
                        Else
                            lintTabIndex = 1
                        End If
                    End If
                Else
                    ' Not called from a popup, so cycling always begins at the first tab position.
                    lintTabIndex = 1
                End If
                ' Hashtable key order need not follow Tag order, so this pass can only match the
                ' target if that form comes after any hidden forms that moved the target forward.
                For Each lFormID As String In gfrmPopupWinColl.Keys
                    If lFormID <> "frmGrabAnalysis" Then
                        If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Visible = True Then
                            lblnVisible = True
                            ' When called from a popup, the popup that already has focus is never
                            ' chosen again, even if its Tag matches.
                            If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Tag = lintTabIndex AndAlso Not (lFormID = gstrActivePopupWin AndAlso pblnCalledFrmPOPUP = True) Then
                                If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Handle <> IntPtr.Zero Then
                                    Putfocus(DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Handle)
                                    gstrActivePopupWin = lFormID
                                    lblnPopupShifted = True
                                    lblnVisible = True
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                                Exit For
                            End If
                        Else
                            ' A hidden popup at the target position moves the target on. Example
                            ' with top index 3: target 2 is hidden, so the target becomes 3; had
                            ' it passed 3, a call from a popup returns focus to the MDI side, and
                            ' any other call wraps to 1.
                            If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Tag = lintTabIndex Then
                                lintTabIndex += 1
                                If lintTabIndex > gintActivePopUpTabIndex Then
                                    If pblnCalledFrmPOPUP = True Then
                                        If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible = True AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                        Else
                                            Putfocus(gfrmMDIMain.Handle)
                                        End If
                                        Return False
                                    Else
                                        lintTabIndex = 1
                                    End If
                                End If
                                lblnPopupShifted = False
                            End If
                        End If
                    End If
                Next
                ' Second pass with the final target, for a matching visible popup the first pass
                ' had already walked past. This pass uses Form.Activate rather than Putfocus.
                If lblnPopupShifted = False Then
                    For Each lFormID As String In gfrmPopupWinColl.Keys
                        If lFormID <> "frmGrabAnalysis" Then
                            If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Visible = True AndAlso DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Tag = lintTabIndex AndAlso Not (lFormID = gstrActivePopupWin AndAlso pblnCalledFrmPOPUP = True) Then
                                DirectCast(gfrmPopupWinColl.Item(lFormID), Form).Activate()
                                gstrActivePopupWin = lFormID
                                lblnPopupShifted = True
                                lblnVisible = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Popups are showing but none was picked and the call came from outside a popup,
                ' so the last active popup is brought forward again.
                If lblnVisible Then
                    If lblnPopupShifted = False Then
                        If pblnCalledFrmPOPUP = False Then
                            If gstrActivePopupWin <> "" Then
                                DirectCast(gfrmPopupWinColl.Item(gstrActivePopupWin), Form).Activate()
                                lblnPopupShifted = True
                            End If
                        End If
                    End If
                End If

                Return lblnVisible
            End If
        Catch ex As Exception

            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Searches owned forms first, then MDI children, then the main form itself, and returns the
    ''' first matching form's Name. "Unknown" covers both no match and a Nothing main form.
    ''' </summary>
    Public Function GetControlNameFromHandle(ByVal plngHandler As IntPtr) As String
        If Not gfrmMDIMain Is Nothing Then
            For Each lForm As Form In gfrmMDIMain.OwnedForms
                If lForm.Handle = plngHandler Then
                    Return lForm.Name
                End If
            Next
            For Each lForm As Form In gfrmMDIMain.MdiChildren
                If lForm.Handle = plngHandler Then
                    Return lForm.Name
                End If
            Next
            If gfrmMDIMain.Handle = plngHandler Then
                Return gfrmMDIMain.Name
            End If
        End If
        Return "Unknown"
    End Function


    ''' <summary>
    ''' Without pblnResetTags, returns True as soon as any popup other than frmGrabAnalysis is
    ''' visible.
    ''' </summary>
    Public Function isTopmostFormVisible(Optional ByVal pblnResetTags As Boolean = False) As Boolean
        Dim lblnVisible As Boolean = False
        Dim lintTabIndex As Int16 = 0

        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            For Each lFormID As String In gfrmPopupWinColl.Keys
                If lFormID <> "frmGrabAnalysis" Then
                    If DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Visible = True AndAlso pblnResetTags = False Then
                        lblnVisible = True
                        Exit For
                    Else
                        If pblnResetTags Then
                            lintTabIndex += 1
                            ' With pblnResetTags every popup except frmGrabAnalysis is renumbered
                            ' 1..n in Hashtable order, visible or not, and n is stored as the top
                            ' tab index. In this mode the function always returns False. Example:
                            ' three popups plus frmGrabAnalysis get tags 1, 2 and 3, and
                            ' gintActivePopUpTabIndex becomes 3.
                            DirectCast(gfrmPopupWinColl.Item(lFormID), cmpForm).Tag = lintTabIndex
                        End If
                    End If
                End If
            Next
        End If
        If pblnResetTags Then
            gintActivePopUpTabIndex = lintTabIndex
        End If

        Return lblnVisible
    End Function

    ''' <summary>
    ''' Refreshes colours on each live market watch window, skipping Nothing and disposed slots. It
    ''' stops once the refreshed count reaches gintNoOfMWOpen. Example: gintNoOfMWOpen = 2 and slots
    ''' [A, Nothing, B, C] refresh A and B only. Exceptions are swallowed.
    ''' </summary>
    Public Sub SetMarketWatchColorSettings()
        Try
            Dim intCntr As Integer
            Dim intCntr1 As Integer
            Dim lfrmMultiLegMak As frmMultiLegMW
            intCntr1 = 0
            For intCntr = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intCntr) Is Nothing Then
                    If Not gfrmMarketWatch.Item(intCntr).IsDisposed Then
                        lfrmMultiLegMak = gfrmMarketWatch.Item(intCntr)
                        lfrmMultiLegMak.RefreshColorSettings()
                        intCntr1 += 1
                        lfrmMultiLegMak = Nothing
                    End If
                End If
                If intCntr1 = gintNoOfMWOpen Then
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Brings an already open market watch to the front if one matches. Otherwise it looks up the
    ''' watch's name by ID and opens a new window, but only while the list holds fewer windows than
    ''' gintNoOfMWOpen or is empty.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintMarketWatchID As Integer) As Boolean
        Dim lstrMarketWatchName As String = Nothing
        Dim AppSettings As New System.Configuration.AppSettingsReader
        Dim lintCntr As Integer
        Try
            For lintCntr = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(lintCntr) Is Nothing Then
                    If gfrmMarketWatch.Item(lintCntr).IsDisposed = False Then
                        If gfrmMarketWatch.Item(lintCntr).MarketWatchId = gobjMarketWatchColl.MarketWatch(pintMarketWatchID).Id Then
                            gfrmMarketWatch.Item(lintCntr).Activate()
                            Return True
                        End If
                    Else
                        ' Disposed windows are set to Nothing rather than removed, so the list
                        ' keeps its Count, and that Count is what the open limit below checks.
                        gfrmMarketWatch.Item(lintCntr) = Nothing
                    End If
                End If
            Next

            For Each marketWatch As LDB.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                If pintMarketWatchID = marketWatch.Id Then
                    lstrMarketWatchName = marketWatch.Name
                    Exit For
                End If

            Next

            ' An ID with no matching watch leaves the name Nothing, which VB compares equal to "".
            ' The saved default market watch ID is then cleared so it is not tried again, and
            ' False is returned.
            If lstrMarketWatchName = "" Then
                gobjUtilityLoginDetails.DefaultMWID = ""
                Return False
            End If


            If gfrmMarketWatch.Count < gintNoOfMWOpen OrElse gfrmMarketWatch.Count = 0 Then
                'Market Watch is not loaded
                Dim lFrmMultilegMW As New frmMultiLegMW
                ' MdiParent must be set before Show so the window opens inside the main form. Data
                ' is loaded after the window is shown, and the window is listed only once loading
                ' has not thrown.
                lFrmMultilegMW.MdiParent = gfrmMDIMain
                lFrmMultilegMW.MarketWatchId = pintMarketWatchID
                lFrmMultilegMW.Text = lstrMarketWatchName
                lFrmMultilegMW.Show()
                lFrmMultilegMW.LoadMultiLegMW(pintMarketWatchID)
                gfrmMarketWatch.Add(lFrmMultilegMW)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any error is shown to the user, and the function falls through to return False.
            MyMessage.Show(ex.Message, "", "Mod", CustomDialogIcons.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Shorter overloads feed the full version with an empty title and OK buttons where none are
    ''' given.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", MessageBoxButtons.OK, icon)
    End Function

    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Return MessageBox_Show(calledFrom, text, caption, "", buttons, icon)
    End Function

    ''' <summary>
    ''' The box is owned by the main form when it exists, so it stays in front of the application.
    ''' Afterwards focus goes back to calledFrom, which therefore must not be Nothing.
    ''' </summary>
    Public Function MessageBox_Show(ByVal calledFrom As Form, ByVal text As String, ByVal caption As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim lReturnResult As DialogResult

        If Not gfrmMDIMain Is Nothing Then
            lReturnResult = MessageBox.Show(gfrmMDIMain, text, caption, buttons, icon)
        Else
            lReturnResult = MessageBox.Show(text, caption, buttons, icon)
        End If
        calledFrom.Focus()
        Return lReturnResult
    End Function

    ''' <summary>
    ''' Shows the message as "Form: Method()" followed by a new line and "Exception: " plus the
    ''' exception message.
    ''' </summary>
    Public Sub ExceptionHandler(ByVal pstrFrmName As String, ByVal pstrMethodName As String, ByRef ex As Exception)
        MyMessage.Show(pstrFrmName & ": " & pstrMethodName & "()" & ControlChars.NewLine & "Exception: " & ex.Message, "", "My Broker", CustomDialogIcons.Error)
    End Sub

#Region "Application Main Function"

    ''' <summary>
    ''' Starts logging before anything else so later failures can be written to the trace. Returns
    ''' False only when another process with the same name is running.
    ''' </summary>
    Public Function MainProcess() As Boolean
        Try
            InitializeLogger()

            'Catch the Unhandled Exceptions
            Dim lobjThreadEH As New ThreadExceptionEventHandler(AddressOf modMDI.UnHandledException)
            'The thread exception handler
            '   handles only UI exceptions! 
            AddHandler Application.ThreadException, lobjThreadEH
            ' Application.ThreadException only sees UI thread errors, so the domain handler is
            ' added for exceptions on other threads.
            AddHandler System.AppDomain.CurrentDomain.UnhandledException, AddressOf modMDI.UnHandledException_Domain
            Logger.WriteLog("Application Initialize Phase One")
        Catch ex As Exception
            MyMessage.Show("There is some Problem With initialization Trace File." & ex.Message, gstrMyTitle, "Alert", CustomDialogIcons.Alert)
        End Try
        Try
            ' The process list includes this process, so UBound > 0 means at least two. Example:
            ' two running copies give UBound 1 and startup stops. A failure in the check is
            ' logged, and startup continues.
            If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
                MyMessage.Show("Another Instance Of the Application is Currently Running.", gstrMyTitle, "Alert", CustomDialogIcons.Alert)
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while checking another version." + ex.Message + "---" + ex.StackTrace)
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Routes the shared log processor to the trace logger singleton and names its file "Trace"
    ''' before starting it.
    ''' </summary>
    Private Sub InitializeLogger()
        Dim logProcess As Infrastructure.LogProcessor = Infrastructure.LogProcessor.GetInstance
        logProcess.CurrentLogger = TraceLogger.GetInstance
        CType(logProcess.CurrentLogger, TraceLogger).TRACE_FILE_NAME = "Trace"
        logProcess.StartLogger(False)
    End Sub

#End Region
#Region "Booking Of Order over TCP"
    'This method is called by AddRemoveToFilterList and LoadDefaultFilterset Methods of Fast and Direct Order Entry Screens. 
    'This takes the request parameters as a byref argument, from which the Request String is built and SENT. 
    Public Function QueryServerOverTCP(ByRef pobjRequestBook As RequestBookFilterParameters) As Boolean
        Try
            Dim lstrData As New System.Text.StringBuilder

            'Append the Request header which contains TRANSACTION_CODE (which remains fixed throgh out the controls for each Transaction. 
            lstrData.Append(mstrHeaderUpperPart)
            'This Appends the SCREEN_ID to the transaction header.  The control contains a record which holds this information. 
            'Take ScreenID property from the RequestBook object
            lstrData.Append(appendBlankSpaces(pobjRequestBook.RequestScreenID.Trim, 10))
            lstrData.Append(mstrHeaderLowerPart) 'Append the Remaining header information. 
            lstrData.Append(pobjRequestBook.ToString)

            'To The Socket Object which sends the Data String built with the record or Recordset Object. 
            If gobjInteractiveSocket IsNot Nothing AndAlso gblnOrdOverTCP = True AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(lstrData.ToString, True)
                lstrData.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog("Error in QueryServerOverTCP. " + ex.Message)
            Return False
        End Try
    End Function
#End Region
End Module
