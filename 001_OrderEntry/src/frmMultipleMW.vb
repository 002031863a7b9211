' Hosts up to four market-watch windows side by side, one per panel, each picked from its own
' combo box. Loading fills the combos, reads panel sizes and the last chosen watch names from a
' per-user text file, and puts the names back into the combos. Closing writes them out again and
' closes the hosted watches. Choosing a combo entry closes the panel's current watch and closes
' any other open copy of the chosen one through the shared gfrmMarketWatch list. It then opens a
' new frmMultiLegMW inside the panel and blanks any other combo showing that same id. Each slot
' keeps a form field and an id field in step, and id 0 and combo index 0 both mean an empty slot.
Imports System.Runtime.InteropServices
Imports LDB.LocalMarketWatch
Imports CommonDialog
Imports Infrastructure
Imports System.IO

Public Class frmMultipleMW

#Region "Demo"
    ''' <summary>
    ''' The watch form hosted in each of the four slots; the number matches the combo, close button
    ''' and panel of that slot.
    ''' </summary>
    Private mobjFrmMultiLegMW1 As frmMultiLegMW
    Private mobjFrmMultiLegMW2 As frmMultiLegMW
    Private mobjFrmMultiLegMW3 As frmMultiLegMW
    Private mobjFrmMultiLegMW4 As frmMultiLegMW
    ''' <summary>
    ''' Id of the watch shown in each slot, 0 when the slot is empty. CloseMarketWatch and
    ''' OpenMarketWatch update these through ByRef parameters, and the selection handlers compare
    ''' them so that one id is not left showing in two slots.
    ''' </summary>
    Private mintcurrMW1 As Int32 = 0
    Private mintcurrMW2 As Int32 = 0
    Private mintcurrMW3 As Int32 = 0
    Private mintcurrMW4 As Int32 = 0
    ''' <summary>
    ''' Stored in a folder named after the logged-in user id, below the application's startup
    ''' folder, so each user has a separate layout.
    ''' </summary>
    Private Const MWsSIZEFILE As String = "MWsSizeInMultipleMW.txt"
    ''' <summary>
    ''' Watch names per slot, carried from the file to the combos on load and from the combos to the
    ''' file on close.
    ''' </summary>
    Dim mstrMWinPnl1 As String = ""
    Dim mstrMWinPnl2 As String = ""
    Dim mstrMWinPnl3 As String = ""
    Dim mstrMWinPnl4 As String = ""


    Private Sub frmMultipleMW_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        FillMarketWatchCombo()
        cmbMW1.Focus()

        gfrmMDIMain.ShowHideMsgPnl()

        ' Must run before the combos are set, because it fills the mstrMWinPnl fields read just
        ' below.
        RestoreMWsSize()
        ' Assigning a name that matches a combo entry selects that entry, which goes through the
        ' combo's SelectedIndexChanged handler and opens the watch in its panel.
        cmbMW1.Text = mstrMWinPnl1
        cmbMW2.Text = mstrMWinPnl2
        cmbMW3.Text = mstrMWinPnl3
        cmbMW4.Text = mstrMWinPnl4

    End Sub

    ''' <summary>
    ''' Also wired to each hosted watch's KeyDown in OpenMarketWatch, so keys pressed inside a panel
    ''' arrive here with the watch as sender.
    ''' </summary>
    Private Sub frmMultipleMW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape pressed in a hosted watch stops here and is not passed on. Escape on this form
        ' itself, and every other key, goes to the MDI main form's key handler.
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW) Then
            Exit Sub
        End If
        gfrmMDIMain.frmMDI_KeyDown(sender, e)
    End Sub
    Private Sub frmMultipleMW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Focus on first combo when user press alt+w key
        cmbMW1.Focus()
    End Sub
    Private Sub frmMultipleMW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try

            ' The current combo texts are copied first because SaveMwsSize writes these fields,
            ' not the combos.
            mstrMWinPnl1 = cmbMW1.Text
            mstrMWinPnl2 = cmbMW2.Text
            mstrMWinPnl3 = cmbMW3.Text
            mstrMWinPnl4 = cmbMW4.Text

            Call SaveMwsSize()

            ' Each hosted watch is closed and its field cleared. Since one Try covers all four, an
            ' exception in an earlier slot is logged and the later slots are not closed.
            If mobjFrmMultiLegMW1 IsNot Nothing Then
                mobjFrmMultiLegMW1.CloseMW()
                mobjFrmMultiLegMW1 = Nothing
            End If
            If mobjFrmMultiLegMW2 IsNot Nothing Then
                mobjFrmMultiLegMW2.CloseMW()
                mobjFrmMultiLegMW2 = Nothing
            End If
            If mobjFrmMultiLegMW3 IsNot Nothing Then
                mobjFrmMultiLegMW3.CloseMW()
                mobjFrmMultiLegMW3 = Nothing
            End If
            If mobjFrmMultiLegMW4 IsNot Nothing Then
                mobjFrmMultiLegMW4.CloseMW()
                mobjFrmMultiLegMW4 = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while closing Multiple MW form " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This method reads the MWs Size from the text file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RestoreMWsSize()
        ' When the file is missing nothing is read, and the designer sizes and empty names stay.
        Dim strFilePath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE

        If File.Exists(strFilePath) Then
            Dim objFileStream As FileStream
            Dim objReader As StreamReader
            Dim strREAD As String
            Dim strMWSize(0), strMWSize1(0), strMWsName(0) As String

            Try
                File.SetAttributes(strFilePath, FileAttributes.Normal)

                objFileStream = File.Open(strFilePath, FileMode.Open, FileAccess.Read)
                objReader = New StreamReader(objFileStream)

                ' File layout, as written by SaveMwsSize: a header line, then four width,height
                ' pairs joined by '|', then four watch names joined by '|'. The header is read and
                ' discarded.
                strREAD = objReader.ReadLine() 'Reading First Line
                strREAD = objReader.ReadLine() 'Reading Second line
                ' A blank second line leaves every panel size alone. For
                ' 300,200|310,220|320,240|330,260 the first pair sets pnl1's width to 300 and
                ' pnlMW1 to 300x200, and the next three pairs size pnlMW2, pnlMW3 and pnlMW4 in
                ' order. Fewer than four pairs, or a non-number, throws; the catch logs it and the
                ' names line is not read.
                If strREAD.Trim <> "" Then

                    strMWSize = strREAD.Split("|"c)

                    strMWSize1 = strMWSize(0).Split(","c)
                    pnl1.Width = CInt(strMWSize1(0))
                    pnlMW1.Size = New Size(CInt(strMWSize1(0)), CInt(strMWSize1(1)))

                    strMWSize1 = strMWSize(1).Split(","c)
                    pnlMW2.Size = New Size(CInt(strMWSize1(0)), CInt(strMWSize1(1)))

                    strMWSize1 = strMWSize(2).Split(","c)
                    pnlMW3.Size = New Size(CInt(strMWSize1(0)), CInt(strMWSize1(1)))

                    strMWSize1 = strMWSize(3).Split(","c)
                    pnlMW4.Size = New Size(CInt(strMWSize1(0)), CInt(strMWSize1(1)))

                    strMWSize = Nothing
                    strMWSize1 = Nothing
                End If

                strREAD = objReader.ReadLine() 'Reading Third Line
                ' A missing line makes ReadLine return Nothing and the Trim call throws into the
                ' catch. With fewer than four names the indexing throws after the earlier names
                ' are assigned, so the later names stay empty.
                If strREAD.Trim <> "" Then

                    strMWsName = strREAD.Split("|"c)

                    mstrMWinPnl1 = strMWsName(0)
                    mstrMWinPnl2 = strMWsName(1)
                    mstrMWinPnl3 = strMWsName(2)
                    mstrMWinPnl4 = strMWsName(3)
                End If

                objReader.Close()
                objFileStream.Close()
                objReader = Nothing
                objFileStream = Nothing

            Catch ex As Exception
                Logger.WriteLog("Error:While restoring MWs Size in Multiple MWs form " & ex.Message.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This method saves the MWs Size in the text file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveMwsSize()
        ' Same per-user path as RestoreMWsSize. If the user's folder does not exist, creating the
        ' stream throws and the failure is only logged.
        Dim strFilePath As String = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & MWsSIZEFILE

        Try
            ' Deleting first means the Append mode below starts a new file, so each save replaces
            ' the whole layout instead of adding to it.
            If File.Exists(strFilePath) Then
                File.Delete(strFilePath)
            End If

            Dim objFileStream As FileStream
            Dim objWriter As StreamWriter

            objFileStream = New FileStream(strFilePath, FileMode.Append, FileAccess.Write)
            objWriter = New StreamWriter(objFileStream)

            ' RestoreMWsSize skips this header with its first ReadLine. The two lines after it
            ' must keep this order and the '|' and ',' separators that it parses.
            objWriter.WriteLine("MW1|MW2|MW3|MW4")
            objWriter.WriteLine(pnlMW1.Size.Width & "," & pnlMW1.Size.Height & "|" & pnlMW1.Size.Width & "," & pnlMW2.Size.Height & "|" & pnlMW3.Size.Width & "," & pnlMW3.Size.Height & "|" & pnlMW4.Size.Width & "," & pnlMW4.Size.Height)
            ' The names come from the mstrMWinPnl fields, which the Closing handler refreshes from
            ' the combos just before this call.
            objWriter.WriteLine(mstrMWinPnl1 & "|" & mstrMWinPnl2 & "|" & mstrMWinPnl3 & "|" & mstrMWinPnl4)

            objWriter.Flush()

            objWriter.Close()
            objFileStream.Close()
            objWriter = Nothing
            objFileStream = Nothing

        Catch ex As Exception
            Logger.WriteLog("Error while creating MWsSizeInMultipleMW.txt file: " & ex.Message)
        End Try
    End Sub

    'This function will fill the combo(MW) 
    Public Sub FillMarketWatchCombo()
        ' All four combos get the same list, so any watch can be picked in any slot. The selection
        ' handlers deal with the same id being picked in two slots.
        Try
            Dim i As Integer
            Dim objMarketWatch As MarketWatch
            cmbMW1.Items.Clear()
            cmbMW2.Items.Clear()
            cmbMW3.Items.Clear()
            cmbMW4.Items.Clear()
            For Each objMarketWatch In gobjMarketWatchColl
                ' The counter counts every entry, so only the first gintNumberOfMarketWatch
                ' positions of gobjMarketWatchColl are looked at. Of those, only watches whose
                ' Type converts to 1 are listed. With five watches of types 1,2,1,1,1 and a limit
                ' of 3, the combos get the first and third watches.
                i = i + 1
                If i <= gintNumberOfMarketWatch Then
                    If CDbl(objMarketWatch.Type) = 1 Then
                        cmbMW1.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                        cmbMW2.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                        cmbMW3.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                        cmbMW4.Items.Add(New ComboBoxItem(CStr(objMarketWatch.Id), objMarketWatch.Name))
                    End If
                End If
            Next

            ' A blank entry goes in at index 0 and is selected, and every handler treats index 0
            ' as an empty slot. When no watch is listed, no blank entry is added and the combo
            ' stays without a selection.
            If cmbMW1.Items.Count > 0 Then
                cmbMW1.Items.Insert(0, "")
                cmbMW1.SelectedIndex = 0
            End If
            If cmbMW2.Items.Count > 0 Then
                cmbMW2.Items.Insert(0, "")
                cmbMW2.SelectedIndex = 0
            End If
            If cmbMW3.Items.Count > 0 Then
                cmbMW3.Items.Insert(0, "")
                cmbMW3.SelectedIndex = 0
            End If
            If cmbMW4.Items.Count > 0 Then
                cmbMW4.Items.Insert(0, "")
                cmbMW4.SelectedIndex = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Filling MW Combo in Multiple MW form " & ex.Message.ToString)
        End Try
    End Sub

#Region "Demo"


    ''' <summary>
    ''' Index 0 only clears the slot's id; closing the form in the panel is left to the close button
    ''' or to the next selection. Any other index swaps the panel's watch for the chosen one.
    ''' </summary>
    Private Sub cmbMW1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMW1.SelectedIndexChanged
        If cmbMW1.SelectedIndex = 0 Then
            mintcurrMW1 = 0
            Exit Sub
        End If
        ' CloseMarketWatch looks the watch up by the slot's id. When it closes one, it sets
        ' mintcurrMW1 back to 0 through its ByRef parameter.
        If CloseMarketWatch(mintcurrMW1) Then 'check if there is a MW in the panel, if yes,close it.
            mobjFrmMultiLegMW1 = Nothing
        End If
        ' OpenMarketWatch also closes any copy of the chosen id open elsewhere and sets
        ' mintcurrMW1 to the new id. It returns Nothing when the open limit is reached or opening
        ' fails.
        mobjFrmMultiLegMW1 = DirectCast(OpenMarketWatch(CInt(DirectCast(cmbMW1.SelectedItem, ComboBoxItem).MarketWatchId), cmbMW1.Text, mobjFrmMultiLegMW1, Me.pnlMW1, mintcurrMW1), frmMultiLegMW)
        If mobjFrmMultiLegMW1 Is Nothing = False Then
            mobjFrmMultiLegMW1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ' Another slot holding the same id had its watch closed by OpenMarketWatch, so its
            ' combo is blanked, which also zeroes its id. Example: slot 2 shows id 7 and id 7 is
            ' picked here. Afterwards slot 1 holds it and cmbMW2 is back on the blank entry.
            If mintcurrMW1 = mintcurrMW2 Then
                cmbMW2.SelectedIndex = 0
            End If

            If mintcurrMW1 = mintcurrMW3 Then
                cmbMW3.SelectedIndex = 0
            End If

            If mintcurrMW1 = mintcurrMW4 Then
                cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmbMW1_SelectedIndexChanged, for slot 2 checked against slots 1, 3 and 4.
    ''' </summary>
    Private Sub cmbMW2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMW2.SelectedIndexChanged
        If cmbMW2.SelectedIndex = 0 Then
            mintcurrMW2 = 0
            Exit Sub
        End If
        If CloseMarketWatch(mintcurrMW2) Then 'check if there is a MW in the panel, if yes,close it.
            mobjFrmMultiLegMW2 = Nothing
        End If
        mobjFrmMultiLegMW2 = DirectCast(OpenMarketWatch(CInt(DirectCast(cmbMW2.SelectedItem, ComboBoxItem).MarketWatchId), cmbMW2.Text, mobjFrmMultiLegMW2, Me.pnlMW2, mintcurrMW2), frmMultiLegMW)
        If mobjFrmMultiLegMW2 Is Nothing = False Then
            mobjFrmMultiLegMW2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            If mintcurrMW2 = mintcurrMW1 Then
                cmbMW1.SelectedIndex = 0
            End If

            If mintcurrMW2 = mintcurrMW3 Then
                cmbMW3.SelectedIndex = 0
            End If

            If mintcurrMW2 = mintcurrMW4 Then
                cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmbMW1_SelectedIndexChanged, for slot 3 checked against slots 1, 2 and 4.
    ''' </summary>
    Private Sub cmbMW3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMW3.SelectedIndexChanged
        If cmbMW3.SelectedIndex = 0 Then
            mintcurrMW3 = 0
            Exit Sub
        End If
        If CloseMarketWatch(mintcurrMW3) Then 'check if there is a MW in the panel, if yes,close it.
            mobjFrmMultiLegMW3 = Nothing
        End If
        mobjFrmMultiLegMW3 = DirectCast(OpenMarketWatch(CInt(DirectCast(cmbMW3.SelectedItem, ComboBoxItem).MarketWatchId), cmbMW3.Text, mobjFrmMultiLegMW3, Me.pnlMW3, mintcurrMW3), frmMultiLegMW)
        If mobjFrmMultiLegMW3 Is Nothing = False Then
            mobjFrmMultiLegMW3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            If mintcurrMW3 = mintcurrMW1 Then
                cmbMW1.SelectedIndex = 0
            End If

            If mintcurrMW3 = mintcurrMW2 Then
                cmbMW2.SelectedIndex = 0
            End If

            If mintcurrMW3 = mintcurrMW4 Then
                cmbMW4.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmbMW1_SelectedIndexChanged, for slot 4 checked against slots 1, 2 and 3.
    ''' </summary>
    Private Sub cmbMW4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMW4.SelectedIndexChanged
        If cmbMW4.SelectedIndex = 0 Then
            mintcurrMW4 = 0
            Exit Sub
        End If
        If CloseMarketWatch(mintcurrMW4) Then 'check if there is a MW in the panel, if yes,close it.
            mobjFrmMultiLegMW4 = Nothing
        End If
        mobjFrmMultiLegMW4 = DirectCast(OpenMarketWatch(CInt(DirectCast(cmbMW4.SelectedItem, ComboBoxItem).MarketWatchId), cmbMW4.Text, mobjFrmMultiLegMW4, Me.pnlMW4, mintcurrMW4), frmMultiLegMW)
        If mobjFrmMultiLegMW4 Is Nothing = False Then
            mobjFrmMultiLegMW4.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            If mintcurrMW4 = mintcurrMW1 Then
                cmbMW1.SelectedIndex = 0
            End If

            If mintcurrMW4 = mintcurrMW2 Then
                cmbMW2.SelectedIndex = 0
            End If

            If mintcurrMW4 = mintcurrMW3 Then
                cmbMW3.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the slot's watch by id and then blanks the combo. The form field is not cleared here,
    ''' so the resize handler may find it holding a closed form.
    ''' </summary>
    Private Sub btnMW1Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMW1Close.Click
        If cmbMW1.SelectedIndex <> 0 Then
            CloseMarketWatch(mintcurrMW1)
            cmbMW1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same as btnMW1Close_Click, for slot 2.
    ''' </summary>
    Private Sub btnMW2Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMW2Close.Click
        If cmbMW2.SelectedIndex <> 0 Then
            CloseMarketWatch(mintcurrMW2)
            cmbMW2.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnMW3Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMW3Close.Click
        If cmbMW3.SelectedIndex <> 0 Then
            CloseMarketWatch(mintcurrMW3)
            cmbMW3.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnMW4Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMW4Close.Click
        If cmbMW4.SelectedIndex <> 0 Then
            CloseMarketWatch(mintcurrMW4)
            cmbMW4.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Closes the open watch whose MarketWatchId equals pintMWId and returns True, setting pintMWId
    ''' to 0 so that the caller's slot id is cleared. It returns False when nothing matches or on
    ''' error.
    ''' </summary>
    Public Function CloseMarketWatch(ByRef pintMWId As Integer) As Boolean
        Dim BlnMWClosed As Boolean = False

        Dim intNoOfMWOpenedCount As Integer = 0
        Try
            Dim i As Integer

            For i = 0 To gfrmMarketWatch.Count - 1
                If gfrmMarketWatch.Item(i) IsNot Nothing Then
                    If gfrmMarketWatch.Item(i).MarketWatchId = pintMWId Then
                        ' A loaded watch takes itself off the list as it closes; Remove takes off one
                        ' that did not, and the loop leaves at once.
                        Dim lfrmOpen As frmMultiLegMW = gfrmMarketWatch.Item(i)
                        lfrmOpen.CloseMW()
                        gfrmMarketWatch.Remove(lfrmOpen)
                        pintMWId = 0
                        BlnMWClosed = True
                        Exit For
                    End If

                    ' Non-matching, non-empty entries are counted, and the search stops once the
                    ' count reaches gintNoOfMWOpen. Example: with gintNoOfMWOpen = 2 and entries
                    ' holding ids 3, 5 and 7, a search for 7 stops after 5 and returns False.
                    intNoOfMWOpenedCount = intNoOfMWOpenedCount + 1
                End If
                If intNoOfMWOpenedCount = gintNoOfMWOpen Then Exit For

            Next

            Return BlnMWClosed
        Catch ex As Exception
            Logger.WriteLog("Error: While Closing Previously Open MW in Multiple MW Screen " & ex.Message.ToString)
        End Try
        Return BlnMWClosed
    End Function

    ''' <summary>
    ''' Closes any open watch with the new id. Then, unless the open limit is reached, it creates a
    ''' frmMultiLegMW inside pobjPnl, writes the id into pintCurrMWID, registers the form in
    ''' gfrmMarketWatch and returns it; otherwise it returns Nothing. pobjname is passed ByVal, so
    ''' callers take the new form from the return value.
    ''' </summary>
    Public Function OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String, ByVal pobjname As frmMultiLegMW, ByVal pobjPnl As Panel, ByRef pintCurrMWID As Integer) As GUI.cmpForm
        Try
            ' The flag starts True and is only ever set True, so every call goes on to the limit
            ' check whether or not a copy was found.
            Dim blnNewMarketWatchFound As Boolean = True
            Dim intNoOfMWOpenedCount As Integer = 0

            Dim i As Integer
            For i = 0 To gfrmMarketWatch.Count - 1
                If gfrmMarketWatch.Item(i) IsNot Nothing Then
                    If gfrmMarketWatch.Item(i).IsDisposed = False Then
                        ' A copy of the requested watch is closed and taken off the shared list
                        ' first, so it is not counted by the limit check below.
                        If gfrmMarketWatch.Item(i).MarketWatchId = pintNewMarketwatchId Then
                            Dim lfrmOpen As frmMultiLegMW = gfrmMarketWatch.Item(i)
                            lfrmOpen.CloseMW()
                            gfrmMarketWatch.Remove(lfrmOpen)
                            blnNewMarketWatchFound = True
                            Exit For
                        End If

                    End If

                    intNoOfMWOpenedCount = intNoOfMWOpenedCount + 1
                End If

                ' Same bounded search as CloseMarketWatch: it ends after gintNoOfMWOpen non-empty
                ' entries.
                If intNoOfMWOpenedCount = gintNoOfMWOpen Then Exit For
            Next

            If blnNewMarketWatchFound = True Then
                ' The limit counts live forms in gfrmMarketWatch, not gintNoOfMWOpen.
                If IsMaxNoOfOpenMWsLimitReached() Then

                    'show Message
                    Dim strMsg As String = ("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " MarketWatch")
                    MyMessage.Show(strMsg, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Return Nothing
                End If
                pobjname = New frmMultiLegMW()
                pobjname.MarketWatchId = pintNewMarketwatchId
                pobjname.Text = pstrNewMarketName
                ' The new form's handle is passed together with the panel's handle to
                ' frmMasters.SetParent, so the watch sits inside the panel. Position (0,0) and the
                ' Maximized state then make it fill the panel.
                frmMasters.SetParent(pobjname.Handle, pobjPnl.Handle)
                ' Routes the watch's key presses to this form's KeyDown handler, where Escape from
                ' a watch is dropped.
                AddHandler pobjname.KeyDown, AddressOf frmMultipleMW_KeyDown
                pobjname.Location = New Point(0, 0)
                pobjname.WindowState = FormWindowState.Maximized
                pobjname.MaximizeBox = False
                pobjname.SetMultiFrmOnwer = Me
                pobjname.AutoScroll = True
                pintCurrMWID = pintNewMarketwatchId
                pobjname.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                pobjname.Show()


                ' Loading happens after Show. If it throws, the catch logs it, and the form is
                ' neither added to gfrmMarketWatch nor counted in gintNoOfMWOpen; Nothing is
                ' returned.
                pobjname.LoadMultiLegMW(pintNewMarketwatchId)
                gfrmMarketWatch.Add(pobjname)

                gintNoOfMWOpen = gintNoOfMWOpen + 1
                Return pobjname
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while opening MW in Multiple MW form " & ex.Message.ToString)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' True once the number of live watches is at or above MAX_NO_OF_MARKET_WATCHES_OPEN, and a
    ''' limit of zero or less means no limit. Example: with a limit of 4, three live watches allow
    ''' one more and four block it.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intNoOfMWOpen As Integer = GetNumberOfOpenMWs()

        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then Return False
        If intNoOfMWOpen < MAX_NO_OF_MARKET_WATCHES_OPEN Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Counts every entry of gfrmMarketWatch that is set and not disposed, scanning the whole list
    ''' rather than stopping at gintNoOfMWOpen.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intNoOfMWOpenedCount As Integer
        intNoOfMWOpenedCount = 0
        Try


            Dim i As Integer

            For i = 0 To gfrmMarketWatch.Count - 1
                If gfrmMarketWatch.Item(i) IsNot Nothing Then
                    If Not gfrmMarketWatch.Item(i).IsDisposed Then
                        intNoOfMWOpenedCount = intNoOfMWOpenedCount + 1
                    End If
                End If
            Next
            Return intNoOfMWOpenedCount
        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs in  : " & ex.Message)
            Return intNoOfMWOpenedCount
        End Try
        Return intNoOfMWOpenedCount
    End Function

    ''' <summary>
    ''' Blanks every combo whose slot currently holds pintMWID. The blank selection runs that slot's
    ''' handler, which sets its id to 0.
    ''' </summary>
    Public Sub ResetMWComboSelInd(ByVal pintMWID As Integer)

        If pintMWID = mintcurrMW1 Then
            cmbMW1.SelectedIndex = 0
        End If

        If pintMWID = mintcurrMW2 Then
            cmbMW2.SelectedIndex = 0
        End If

        If pintMWID = mintcurrMW3 Then
            cmbMW3.SelectedIndex = 0
        End If

        If pintMWID = mintcurrMW4 Then
            cmbMW4.SelectedIndex = 0
        End If

    End Sub

#End Region
    'Keep the MW maximized inside its panel when the panel is resized
    Private Sub pnlMW1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMW1.Resize
        ' The field may still point at a watch closed by the close button, so a disposed form is
        ' skipped. Switching to Normal and back to Maximized makes the form take the panel's new
        ' size, and the form is hidden during the switch.
        If mobjFrmMultiLegMW1 IsNot Nothing Then
            If mobjFrmMultiLegMW1.IsDisposed Then Exit Sub
            mobjFrmMultiLegMW1.Visible = False
            mobjFrmMultiLegMW1.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW1.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW1.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' Same as pnlMW1_Resize, for slot 2.
    ''' </summary>
    Private Sub pnlMW2_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMW2.Resize
        If mobjFrmMultiLegMW2 IsNot Nothing Then
            If mobjFrmMultiLegMW2.IsDisposed Then Exit Sub
            mobjFrmMultiLegMW2.Visible = False
            mobjFrmMultiLegMW2.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW2.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW2.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Same as pnlMW1_Resize, for slot 3.
    ''' </summary>
    Private Sub pnlMW3_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMW3.Resize
        If mobjFrmMultiLegMW3 IsNot Nothing Then
            If mobjFrmMultiLegMW3.IsDisposed Then Exit Sub
            mobjFrmMultiLegMW3.Visible = False
            mobjFrmMultiLegMW3.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW3.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same as pnlMW1_Resize, for slot 4.
    ''' </summary>
    Private Sub pnlMW4_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMW4.Resize
        If mobjFrmMultiLegMW4 IsNot Nothing Then
            If mobjFrmMultiLegMW4.IsDisposed Then Exit Sub
            mobjFrmMultiLegMW4.Visible = False
            mobjFrmMultiLegMW4.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW4.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW4.Visible = True
        End If
    End Sub

#End Region

End Class
