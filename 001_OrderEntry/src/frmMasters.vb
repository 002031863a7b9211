' Builds a trading home page by embedding separate book forms and one market watch form inside
' panels of this form, so that they act as resizable tiles. On load, the filter combos and the
' market watch list are filled, then OpenForms lays out the book panels from a per-user sequence
' file. After that, SetAllPanelsize restores the saved panel sizes and the last market watch, and
' closing writes both back through SaveAllPanelsize. Embedded book forms are tracked in two
' tables: mPnlFrmRel, keyed by panel name, serves the resize handlers, and the shared
' gfrmMstrChilds, keyed by form class name, serves the shared Open*, CallMethodFromKeyMap and
' disposal code. The refresh button and broadcast calls pass filter values or incoming records to
' whichever child forms currently exist.
Imports System.Windows.Forms
Imports GUI.cmpForm
Imports System.Data.SqlTypes
Imports System.IO
Imports Microsoft.VisualBasic
Imports Utilities.UtilitiesHelper
Imports System.Web.HttpUtility
Imports System.Convert
Imports Infrastructure
Imports Constants.General


''' <summary>
''' Every hosted child is made borderless and maximized inside its panel, so a panel's size decides
''' its child's size and the resize handlers re-fit the child after each change.
''' </summary>
Public Class frmMasters
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Unlike the other child fields, this one starts with an instance, but OpenForms disposes it
    ''' before building the layout. After that it holds either the form ShowFormInPnl created for an
    ''' "Order Book" entry or Nothing.
    ''' </summary>
    Private mobjfrmOrd As New frmListOrders
    ''' <summary>
    ''' Set only by ShowFormInPnl, and Nothing when no panel was given this form. Every refresh and
    ''' broadcast method below checks for Nothing before use, so a book left out of the layout is
    ''' simply skipped.
    ''' </summary>
    Private mobjfrmTrd As frmListTrades
    Private mobjfrmRms As frmUserMarginDetail
    Private mobjfrmDP As frmUserStocks
    Private mobjfrmNet As frmListNetPosition
    ''' <summary>
    ''' The single market watch hosted in pnlMW. It is created by OpenMarketWatch and set to Nothing
    ''' by CloseMarketWatch.
    ''' </summary>
    Private mobjFrmMultiLegMW As frmMultiLegMW
    ''' <summary>
    ''' ID of the market watch shown in pnlMW, where 0 means none. OpenMarketWatch sets it, and
    ''' CloseMarketWatch and ResetMWComboSelInd put it back to 0.
    ''' </summary>
    Private mintCurrentOpenMWID As Integer = 0

    ''' <summary>
    ''' Both files live in Application.StartupPath\&lt;UserId&gt;\. OpenForms reads only the second
    ''' line of this one.
    ''' </summary>
    Private Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"
    ''' <summary>
    ''' Four lines are written by SaveAllPanelsize and read back by position in SetAllPanelsize: a
    ''' header, seven "width,height" pairs joined by "|", a second header, and "MWID|MWNAME".
    ''' </summary>
    Private Const PANELSIZEFILE As String = "MyHomePagePanelsSize.txt"
    ''' <summary>
    ''' Each name must match a Case in ShowFormInPnl after upper-casing, spaces included, and there
    ''' are no spaces after the commas. For example, " Trade Book" with a leading space matches no
    ''' case.
    ''' </summary>
    Private Const DEFAULTFORMSEQ As String = "Net Position,Trade Book,Order Book,User Stocks,User Margin"

    ''' <summary>
    ''' Holds the market watch ID as text. Closing assigns it from the Integer mintCurrentOpenMWID,
    ''' SetAllPanelsize fills it from the file, and Load compares it numerically with 0.
    ''' </summary>
    Private mstrMWIDfromFile As String = ""
    Private mstrMWNameFromFile As String = ""

    Private mstrFormSeq As String = ""
    ''' <summary>
    ''' Filled by OpenForms from mstrFormSeq. btnConfig_Click reads indexes 0 to 4 from it, so it
    ''' must hold five entries by then.
    ''' </summary>
    Private mstrFormSeqArr() As String

    ''' <summary>
    ''' Maps a panel's Name (for example "pnlOrd") to the form embedded in it. The resize handlers
    ''' look it up with literal panel names. Hashtable.Add rejects a key that is already present,
    ''' which is why OpenForms removes a panel's key before filling that panel again.
    ''' </summary>
    Private mPnlFrmRel As Hashtable

    ''' <summary>
    ''' Win32 SetParent returns the previous parent window's handle, or zero on failure. Here that
    ''' value is declared as Integer, and every caller in this class ignores it.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", EntryPoint:="SetParent", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> Private Shared Function NativeSetParent(ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Puts the form's window inside the panel's window through user32. Where user32 has no
    ''' SetParent (Mono), the form becomes a child control of the panel instead.
    ''' </summary>
    Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer
        Try
            Return NativeSetParent(hWndChild, nWndPArent)
        Catch ex As Exception When TypeOf ex Is EntryPointNotFoundException OrElse TypeOf ex Is DllNotFoundException
            ' Control.FromHandle finds only windows that belong to managed controls in this
            ' process. For any other handle the result is Nothing, and 0 is returned, as a native
            ' failure would.
            Dim lobjChild As Control = Control.FromHandle(hWndChild)
            Dim lobjParent As Control = Control.FromHandle(nWndPArent)
            If lobjChild Is Nothing OrElse lobjParent Is Nothing Then Return 0
            ' A Form must stop being top-level before it can be added to another control's
            ' Controls collection; otherwise Add throws.
            If TypeOf lobjChild Is Form Then DirectCast(lobjChild, Form).TopLevel = False
            ' It fills the panel, as a maximized child window does (Mono maximizes only top-level forms).
            lobjChild.Dock = DockStyle.Fill
            lobjParent.Controls.Add(lobjChild)
            ' Any non-zero value stands for success, matching the native call. The callers here do
            ' not read it.
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Order matters here: the combos and the market watch list are filled first, then OpenForms
    ''' builds the panels, and then SetAllPanelsize sizes them and loads the last market watch ID
    ''' and name. Only after that can the saved market watch be selected.
    ''' </summary>
    Private Sub frmMasters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Cursor = Cursors.WaitCursor
            ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
            gfrmMDIMain.ShowHideMsgPnl()
            gobjUtilityEMS.FillExchangeCombo(cmbExchanges, True)
            gobjUtilityEMS.FillMarketCombo(cmbMarket, True)
            ' Loads symbols for exchange 0 and the equity market. cmbMarket_SelectedIndexChanged
            ' replaces this list once a market is picked.
            txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(0, SELRANEX_EQUITY_VALUE, "", "", False, False, "", "")

            'Fill Market Watch
            FillMarketWatchCombo()

            'Get sequence of forms
            OpenForms()

            'Set panels size
            SetAllPanelsize()

            ' When the combo holds an item with the saved name, setting Text selects it, and
            ' cmbMarketWatch_SelectedIndexChanged then opens that market watch in pnlMW.
            cmbMarketWatch.Focus()

            'Open the last opened Marketwatch
            If Not mstrMWIDfromFile.Trim = "" AndAlso Not mstrMWIDfromFile = 0 Then
                cmbMarketWatch.Text = mstrMWNameFromFile
            End If

            ' With sub users, an account has to be chosen in ctlBackOffice first. RefreshForms
            ' stops with a message while SubUserLoginId is empty, so the user refreshes later with
            ' btnRefresh.
            If Not gobjUtilityLoginDetails.HasSubUsers Then
                RefreshForms()
            End If


        Catch exc As Exception
            Logger.WriteLog("Error:While loading My HomePage " & exc.Message.ToString)
        End Try
        ' Both lines run after the Try, so the cursor is restored and the open flag is set even
        ' when loading logged an error.
        Me.Cursor = Cursors.Default
        gblnIsMasterFormOpen = True
    End Sub

    ''' <summary>
    ''' The current market watch ID and name are copied into the fields before CloseMarketWatch
    ''' runs, because CloseMarketWatch resets mintCurrentOpenMWID to 0. SaveAllPanelsize then writes
    ''' those fields to the file.
    ''' </summary>
    Private Sub frmMasters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim mstrKey As String
        Try

            mstrMWIDfromFile = mintCurrentOpenMWID
            mstrMWNameFromFile = cmbMarketWatch.Text

            If Not mintCurrentOpenMWID = 0 Then
                CloseMarketWatch(mintCurrentOpenMWID)
            End If

            mintCurrentOpenMWID = 0

            ' This must follow the copy of the market watch fields, because the last line of the
            ' file is built from them.
            SaveAllPanelsize()

            Me.Hide()

            If gblnRefreshMTM Then
                If Not mobjfrmNet Is Nothing Then
                    mobjfrmNet.SendCloseMessage()
                End If
            End If

            ' This disposes every registered child, including a market watch stored under
            ' "frmMultiLegMW". Only disposal happens inside the loop, because the table cannot be
            ' cleared while its Keys are being enumerated.
            For Each mstrKey In gfrmMstrChilds.Keys
                CType(gfrmMstrChilds(mstrKey), GUI.cmpForm).Dispose()
            Next

            gfrmMstrChilds.Clear()

            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
            End If

            ' Clearing the fields makes the Nothing checks in the refresh and broadcast methods
            ' skip the disposed forms.
            mobjfrmOrd = Nothing
            mobjfrmTrd = Nothing
            mobjfrmNet = Nothing
            mobjfrmDP = Nothing
            mobjfrmRms = Nothing
            gblnIsMasterFormOpen = False
        Catch exc As Exception
            Logger.WriteLog("Error : While Clearing gfrmMstrChilds on closing  My HomePage " & exc.Message.ToString)
        End Try

    End Sub

    Private Sub frmMasters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        cmbMarketWatch.Focus()
    End Sub

    ''' <summary>
    ''' The second line is read as seven "w,h" parts. Parts 0 to 5 give the sizes of pnlMW, pnlNet,
    ''' pnlTrd, pnlOrd, pnlDP and pnlMargin, and part 6 gives Splitter1's X. For example,
    ''' "600,400|500,200|500,200|500,200|500,200|600,150|603,0" makes pnl1 600 wide and puts
    ''' Splitter1.Left at 603. The fourth line gives the market watch ID and name.
    ''' </summary>
    Private Sub SetAllPanelsize()

        Dim fs As FileStream
        Dim sr As StreamReader
        Dim strLine As String
        Dim arrAllPnalsLine() As String
        Dim arrEachPanelLine() As String
        Dim strFilePath As String

        Try
            strFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & PANELSIZEFILE
            If File.Exists(strFilePath) Then
                Try
                    ' Clearing the attributes also lets SaveAllPanelsize delete this file later,
                    ' since File.Delete fails on a read-only file.
                    File.SetAttributes(strFilePath, FileAttributes.Normal)
                    fs = File.Open(strFilePath, FileMode.Open, FileAccess.Read)
                    sr = New StreamReader(fs)

                    ' The first ReadLine skips the header. A file with fewer lines makes ReadLine
                    ' return Nothing, and then Trim throws, so the Catch logs it and no sizes or
                    ' market watch are applied.
                    strLine = sr.ReadLine
                    strLine = sr.ReadLine

                    'Set all panels size
                    If Not strLine.Trim = "" Then
                        ' Fewer than seven parts throws at the first missing index. A non-numeric
                        ' width or height throws when it is converted to Integer. Either way, the
                        ' panels sized before the failure keep their new sizes.
                        arrAllPnalsLine = strLine.Split("|")
                        'Market Watch
                        arrEachPanelLine = arrAllPnalsLine(0).Split(",") 'Split each Panel info
                        ' pnl1 takes the saved market watch width, because pnl1 is the left column
                        ' that holds pnlMW.
                        pnl1.Width = arrEachPanelLine(0)
                        pnlMW.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel
                        arrEachPanelLine = arrAllPnalsLine(6).Split(",") 'Split each Panel info
                        Splitter1.Left = arrEachPanelLine(0)

                        'Net position
                        arrEachPanelLine = arrAllPnalsLine(1).Split(",") 'Split each Panel info
                        pnlNet.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel

                        'Trade Book
                        arrEachPanelLine = arrAllPnalsLine(2).Split(",") 'Split each Panel info
                        pnlTrd.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel

                        'Order Book
                        arrEachPanelLine = arrAllPnalsLine(3).Split(",") 'Split each Panel info
                        pnlOrd.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel

                        'User Stocks
                        arrEachPanelLine = arrAllPnalsLine(4).Split(",") 'Split each Panel info
                        pnlDP.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel

                        'User Margin
                        arrEachPanelLine = arrAllPnalsLine(5).Split(",") 'Split each Panel info
                        pnlMargin.Size = New Size(arrEachPanelLine(0), arrEachPanelLine(1)) 'Set the Size of Panel

                    End If

                    'Last opened Market Watch
                    strLine = sr.ReadLine
                    strLine = sr.ReadLine
                    sr.Close()
                    fs.Close()

                    sr = Nothing
                    fs = Nothing

                    ' A blank last line leaves the market watch fields as they were.
                    If strLine.Trim = "" Then Exit Sub

                    ' The line is split at "|" twice. If there is no "|", the ID is already
                    ' assigned when index 1 throws. A name that itself contains "|" is cut at that
                    ' character.
                    mstrMWIDfromFile = strLine.Split("|")(0)
                    mstrMWNameFromFile = strLine.Split("|")(1)

                Catch ex As Exception
                    Logger.WriteLog("Error:While reading and applying Panels size from file " & ex.Message.ToString)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("Error:While reading and applying Panels size from file " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The file is rebuilt on each close. It is deleted first, and then opening with Append on the
    ''' now missing file creates it fresh. If the user folder does not exist, the FileStream throws,
    ''' the error is logged, and no file is written.
    ''' </summary>
    Private Sub SaveAllPanelsize()

        Dim strFilePath As String
        Dim strAllPanelSize As String
        Dim fs As FileStream
        Dim sr As StreamWriter

        strFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & PANELSIZEFILE

        Try
            If File.Exists(strFilePath) Then
                File.Delete(strFilePath)
            End If

            fs = New FileStream(strFilePath, FileMode.Append, FileAccess.Write)
            sr = New StreamWriter(fs)

            ' This header is not parsed. SetAllPanelsize only skips this line and reads the next
            ' one by position.
            sr.WriteLine("PANEL1|PANEL2|PANEL3|PANEL4|PANEL5")

            ' The order of the pairs must match the indexes SetAllPanelsize reads, 0 to 6. The
            ' splitter's Y is written but never read back.
            strAllPanelSize = pnlMW.Width.ToString & "," & pnlMW.Height.ToString & "|" & pnlNet.Width.ToString & "," & pnlNet.Height.ToString & "|" & pnlTrd.Width.ToString & "," & pnlTrd.Height.ToString & "|" & pnlOrd.Width.ToString & "," & pnlOrd.Height.ToString & "|" & pnlDP.Width.ToString & "," & pnlDP.Height.ToString & "|" & pnlMargin.Width.ToString & "," & pnlMargin.Height.ToString & "|" & Splitter1.Location.X.ToString & "," & Splitter1.Location.Y.ToString

            sr.WriteLine(strAllPanelSize)

            sr.WriteLine("MWID|MWNAME")
            ' These fields are the ones Closing sets just before this method runs, so this line
            ' records the market watch that was open.
            sr.WriteLine(mstrMWIDfromFile & "|" & mstrMWNameFromFile)

            sr.Flush()
            sr.Close()
            fs.Close()

            sr = Nothing
            fs = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while creating MyHomePageFormsSeq.txt file: " & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the per-user panel assignment from the second line of FORMSSEQFILE, comma-separated,
    ''' or falls back to DEFAULTFORMSEQ, then builds the layout. Entries 0 to 3 go to pnlNet,
    ''' pnlTrd, pnlOrd and pnlDP, stacked top to bottom in pnl2. Entry 4 goes to pnlMargin under the
    ''' Market Watch. A blank entry hides that panel. The line must hold at least five entries; a
    ''' shorter one throws at the missing index, and the Catch logs it and leaves the layout half built.
    ''' </summary>
    Private Sub OpenForms()

        Dim strFilePath As String
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim ln As String
        Dim blnIsOpen As Boolean

        Try
            'Netposition,Tradebook,Orderbook, Userstocks, Usermargin
            'Get list of forms and its sequence 
            strFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE
            ' Cleared first, so that a missing file or a blank second line both lead to
            ' DEFAULTFORMSEQ below.
            mstrFormSeq = ""
            If File.Exists(strFilePath) Then
                Try
                    File.SetAttributes(strFilePath, FileAttributes.Normal)
                    fs = File.Open(strFilePath, FileMode.Open, FileAccess.Read)
                    sr = New StreamReader(fs)

                    ln = sr.ReadLine
                    ' The first line is a header. If the file has only one line, ReadLine returns
                    ' Nothing, Trim throws, the inner Catch logs it, and the default sequence is
                    ' used.
                    ln = sr.ReadLine

                    If Not ln.Trim = "" Then
                        mstrFormSeq = ln
                    End If

                    sr.Close()
                    fs.Close()
                    sr = Nothing
                    fs = Nothing
                Catch ex As Exception
                    Logger.WriteLog("Error:While reading MyHomePageFormsSeqFile " & ex.Message.ToString)
                End Try
            End If
            If mstrFormSeq.Trim = "" Then
                mstrFormSeq = DEFAULTFORMSEQ
            End If

            'Get list of forms to be opened and in which panel
            mstrFormSeqArr = mstrFormSeq.Split(",")

            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
                mPnlFrmRel = Nothing
            End If

            ' A new map is made for every rebuild. The old forms it listed are closed or disposed
            ' just below, through their own fields.
            mPnlFrmRel = New Hashtable

            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Close()
                mobjfrmNet = Nothing
            End If

            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Dispose()
                mobjfrmTrd = Nothing
            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.Dispose()
                mobjfrmOrd = Nothing
            End If

            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Dispose()
                mobjfrmDP = Nothing
            End If

            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Dispose()
                mobjfrmRms = Nothing
            End If

            ' Records whether any of the four panels on the right received a form. If none did,
            ' pnl2 is hidden further down.
            blnIsOpen = False

            ' The right side starts out visible on each rebuild, because an earlier rebuild may
            ' have hidden it.
            pnl2.Visible = True
            pnl2.Dock = DockStyle.Fill
            Splitter1.Visible = True
            pnl1.Dock = DockStyle.Left

            If Not mstrFormSeqArr(0) Is Nothing Then
                If Not mstrFormSeqArr(0).Trim = "" Then
                    pnlNet.Visible = True
                    pnlNet.Dock = DockStyle.Fill
                    SplitterPnl21.Visible = True
                    ' Each non-blank entry must be one of the names ShowFormInPnl knows. An
                    ' unknown name adds no map entry, so the Dispose of that entry when the next
                    ' panel is filled throws, and the Catch logs it and stops the rest of the layout.
                    ShowFormInPnl(mstrFormSeqArr(0), pnlNet)
                    blnIsOpen = True
                Else
                    pnlNet.Visible = False
                    SplitterPnl21.Visible = False
                End If
            Else
                pnlNet.Visible = False
                SplitterPnl21.Visible = False
            End If

            ' When pnlNet is already showing, it changes from Fill to Top so that pnlTrd can fill
            ' below it. Its form is disposed and made again so the new form is sized to the
            ' Top-docked panel. With the default sequence, the Net, Trade and Order books are each
            ' created twice, because each later panel redocks the one above it.
            If Not mstrFormSeqArr(1) Is Nothing Then
                If Not mstrFormSeqArr(1).Trim = "" Then
                    pnlTrd.Visible = True
                    If pnlNet.Visible Then
                        pnlNet.Dock = DockStyle.Top
                        SplitterPnl21.Visible = True
                        CType(mPnlFrmRel(pnlNet.Name), GUI.cmpForm).Dispose()
                        mPnlFrmRel.Remove(pnlNet.Name)
                        ' ShowFormInPnl replaces the matching field, for example mobjfrmNet, with
                        ' the new instance. The disposed form stays referenced only until the next
                        ' line runs.
                        ShowFormInPnl(mstrFormSeqArr(0), pnlNet)
                    End If

                    pnlTrd.Dock = DockStyle.Fill
                    ShowFormInPnl(mstrFormSeqArr(1), pnlTrd)
                    blnIsOpen = True
                Else
                    pnlTrd.Visible = False
                    If Not pnlNet.Visible Then
                        SplitterPnl21.Visible = False
                    End If
                End If
            Else
                pnlTrd.Visible = False
                If Not pnlNet.Visible Then
                    SplitterPnl21.Visible = False
                End If
            End If

            If Not mstrFormSeqArr(2) Is Nothing Then
                If Not mstrFormSeqArr(2).Trim = "" Then
                    pnlOrd.Visible = True
                    ' The same redocking step, one panel down: pnlTrd moves to Top and gets a new
                    ' form, and pnlOrd fills the rest.
                    If pnlTrd.Visible Then
                        Splitterpnl22.Visible = True
                        pnlTrd.Dock = DockStyle.Top
                        CType(mPnlFrmRel(pnlTrd.Name), GUI.cmpForm).Dispose()
                        mPnlFrmRel.Remove(pnlTrd.Name)
                        ShowFormInPnl(mstrFormSeqArr(1), pnlTrd)
                    End If

                    pnlOrd.Dock = DockStyle.Fill
                    ShowFormInPnl(mstrFormSeqArr(2), pnlOrd)
                    blnIsOpen = True
                Else
                    pnlOrd.Visible = False
                    If Not pnlTrd.Visible Then
                        SplitterPnl21.Visible = False
                    End If
                    Splitterpnl22.Visible = False
                End If
            Else
                pnlOrd.Visible = False
                If Not pnlTrd.Visible Then
                    SplitterPnl21.Visible = False
                End If
                Splitterpnl22.Visible = False
            End If

            If Not mstrFormSeqArr(3) Is Nothing Then
                If Not mstrFormSeqArr(3).Trim = "" Then
                    pnlDP.Visible = True
                    ' The same again: pnlOrd moves to Top and gets a new form, and pnlDP fills
                    ' below it.
                    If pnlOrd.Visible Then
                        pnlOrd.Dock = DockStyle.Top
                        SplitterPnl23.Visible = True
                        CType(mPnlFrmRel(pnlOrd.Name), GUI.cmpForm).Dispose()
                        mPnlFrmRel.Remove(pnlOrd.Name)
                        ShowFormInPnl(mstrFormSeqArr(2), pnlOrd)
                    End If

                    pnlDP.Dock = DockStyle.Fill
                    blnIsOpen = True
                    ShowFormInPnl(mstrFormSeqArr(3), pnlDP)
                Else
                    pnlDP.Visible = False
                    SplitterPnl23.Visible = False
                End If
            Else
                pnlDP.Visible = False
                SplitterPnl23.Visible = False
            End If

            ' With no book panels on the right, the market watch column takes the whole form.
            If Not blnIsOpen Then
                Splitter1.Visible = False
                pnl2.Visible = False
                pnl1.Dock = DockStyle.Fill
            End If

            ' The fifth entry sits under the market watch in the left column. pnlMW moves to Top
            ' so that pnlMargin can fill the space below it.
            If Not mstrFormSeqArr(4) Is Nothing Then
                If Not mstrFormSeqArr(4).Trim = "" Then
                    pnlMW.Dock = DockStyle.Top
                    pnlMargin.Visible = True
                    pnlMargin.Dock = DockStyle.Fill
                    SplitterPnl1.Visible = True
                    ShowFormInPnl(mstrFormSeqArr(4), pnlMargin)
                Else
                    pnlMargin.Visible = False
                    SplitterPnl1.Visible = False
                    pnlMW.Dock = DockStyle.Fill
                End If
            Else
                pnlMargin.Visible = False
                SplitterPnl1.Visible = False
                pnlMW.Dock = DockStyle.Fill
            End If

            ' The shared table is replaced on every rebuild. Any "frmMultiLegMW" entry that
            ' OpenMarketWatch added is dropped with it.
            If Not gfrmMstrChilds Is Nothing Then
                gfrmMstrChilds.Clear()
                gfrmMstrChilds = Nothing
            End If
            gfrmMstrChilds = New Hashtable
            gfrmMstrChilds.Clear()

            ' Each child that was created is set up only after the layout is finished. It becomes
            ' borderless and maximized inside its panel, sends its KeyDown to frmMasters_KeyDown,
            ' and is registered under its class name. OpenOrd, OpenTrd, OpenNet and
            ' CallMethodFromKeyMap look children up by that name.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Location = New System.Drawing.Point(0, 0)
                mobjfrmNet.WindowState = FormWindowState.Maximized
                mobjfrmNet.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmNet.AutoScroll = True
                mobjfrmNet.SetMultiFrmOnwer = Me
                mobjfrmNet.btnFind.Visible = False
                mobjfrmNet.btnCancel.Visible = False
                mobjfrmNet.KeyPreview = True
                AddHandler mobjfrmNet.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmNet.Show()
                gfrmMstrChilds.Add("frmListNetPosition", mobjfrmNet)
                mobjfrmNet.dockmanger.HideAllContents()
            End If
            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Location = New System.Drawing.Point(0, 0)
                mobjfrmTrd.WindowState = FormWindowState.Maximized
                mobjfrmTrd.AutoScroll = True
                mobjfrmTrd.SetMultiFrmOnwer = Me
                mobjfrmTrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmTrd.cmdFind.Visible = False
                mobjfrmTrd.btnCancel.Visible = False
                mobjfrmTrd.KeyPreview = True
                AddHandler mobjfrmTrd.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmTrd.Show()
                gfrmMstrChilds.Add("frmListTrades", mobjfrmTrd)
                mobjfrmTrd.dockmanger.HideAllContents()
            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.AutoScroll = True
                mobjfrmOrd.Location = New System.Drawing.Point(0, 0)
                mobjfrmOrd.WindowState = FormWindowState.Maximized
                mobjfrmOrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmOrd.SetMultiFrmOnwer = Me

                mobjfrmOrd.cmdFind.Visible = False
                mobjfrmOrd.btnCancel.Visible = False
                mobjfrmOrd.KeyPreview = True
                AddHandler mobjfrmOrd.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmOrd.Show()

                mobjfrmOrd.showCombinedBook(False)
                gfrmMstrChilds.Add("frmListOrders", mobjfrmOrd)
                mobjfrmOrd.dockmanger.HideAllContents()
            End If

            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Location = New System.Drawing.Point(0, 0)
                mobjfrmDP.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmDP.SetMultiFrmOnwer = Me
                mobjfrmDP.ctlBackOffice.Visible = False
                mobjfrmDP.lblClientId.Visible = False
                mobjfrmDP.btnFind.Visible = False
                mobjfrmDP.btnClose.Visible = False
                mobjfrmDP.WindowState = FormWindowState.Maximized
                mobjfrmDP.AutoScroll = True
                mobjfrmDP.KeyPreview = True
                AddHandler mobjfrmDP.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmDP.Show()
                gfrmMstrChilds.Add("frmUserStocks", mobjfrmDP)
                mobjfrmDP.dockmanger.HideAllContents()
            End If

            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Location = New System.Drawing.Point(0, 0)
                mobjfrmRms.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmRms.SetMultiFrmOnwer = Me
                mobjfrmRms.WindowState = FormWindowState.Maximized
                ' The deposit details area is fixed at 100 pixels high when the margin form is
                ' embedded.
                mobjfrmRms.pnlDepositDetails.Height = 100
                mobjfrmRms.AutoScroll = True
                mobjfrmRms.btnRefresh.Visible = False
                mobjfrmRms.KeyPreview = True
                AddHandler mobjfrmRms.KeyDown, AddressOf frmMasters_KeyDown
                mobjfrmRms.Show()
                gfrmMstrChilds.Add("frmUserMarginDetail", mobjfrmRms)
                mobjfrmRms.dockmanger.HideAllContents()
            End If

        Catch ex As Exception
            Logger.WriteLog("Error:While building My HomePage layout " & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the form that matches the name, reparents its window into the panel, sizes it to the
    ''' panel, and records it under the panel's Name. Reading Handle creates the window if needed,
    ''' so SetParent always gets a real window. A name that matches no Case does nothing and adds no
    ''' map entry. A panel that already has an entry makes Add throw after the new form has been
    ''' created.
    ''' </summary>
    Private Sub ShowFormInPnl(ByVal pstrForm As String, ByVal pobjPanel As GUI.cmpPanel)

        ' UCase makes the match ignore case, so "net position" and "NET POSITION" both open the
        ' net position form.
        Select Case UCase(pstrForm)
            Case "NET POSITION"
                mobjfrmNet = New frmListNetPosition
                mobjfrmNet.Location = New Point(0, 0)
                SetParent(mobjfrmNet.Handle, pobjPanel.Handle)
                mobjfrmNet.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmNet)

            Case "TRADE BOOK"
                mobjfrmTrd = New frmListTrades
                mobjfrmTrd.Location = New Point(0, 0)
                SetParent(mobjfrmTrd.Handle, pobjPanel.Handle)
                mobjfrmTrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmTrd)


            Case "ORDER BOOK"
                mobjfrmOrd = New frmListOrders
                mobjfrmOrd.Location = New Point(0, 0)
                SetParent(mobjfrmOrd.Handle, pobjPanel.Handle)
                mobjfrmOrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmOrd)


            Case "USER STOCKS"
                mobjfrmDP = New frmUserStocks
                mobjfrmDP.Location = New Point(0, 0)
                SetParent(mobjfrmDP.Handle, pobjPanel.Handle)

                mobjfrmDP.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmDP)

            Case "USER MARGIN"
                mobjfrmRms = New frmUserMarginDetail
                mobjfrmRms.Location = New Point(0, 0)
                SetParent(mobjfrmRms.Handle, pobjPanel.Handle)
                mobjfrmRms.Size = New System.Drawing.Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmRms)
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the list of market watches that can be shown here. The open market watch is closed
    ''' first, because its combo item is about to disappear.
    ''' </summary>
    Public Sub FillMarketWatchCombo()
        Dim objMW As LDB.LocalMarketWatch.MarketWatch
        Dim intCount As Integer
        Try

            cmbMarketWatch.Items.Clear()

            If mintCurrentOpenMWID <> 0 Then
                CloseMarketWatch(mintCurrentOpenMWID)
            End If

            ' intCount counts every item in the collection, including those of other types. Only
            ' the first gintNumberOfMarketWatch items are considered. For example, with a limit of
            ' 3 and types [1,2,1,1], the first and third are listed and the fourth is skipped.
            For Each objMW In gobjMarketWatchColl
                intCount += 1
                If intCount <= gintNumberOfMarketWatch Then
                    If objMW.Type = 1 Then

                        cmbMarketWatch.Items.Add(New ComboBoxItem(objMW.Id, objMW.Name))
                    End If
                End If
            Next

            If cmbMarketWatch.Items.Count > 0 Then
                ' The blank item at index 0 stands for "none". Selecting it fires
                ' SelectedIndexChanged, which ignores index 0. An empty list gets no blank item
                ' and no selection.
                cmbMarketWatch.Items.Insert(0, "")
                cmbMarketWatch.SelectedIndex = 0
            End If

        Catch exc As Exception

        End Try

    End Sub

    Private Sub cmbMarketWatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged

        ' Index 0 is the blank item, so choosing it does not close the open market watch.
        If cmbMarketWatch.SelectedIndex > 0 Then
            ' Choosing the market watch that is already open does nothing, so it is not closed and
            ' reloaded.
            If mintCurrentOpenMWID = DirectCast(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId Then Exit Sub


            If Not mintCurrentOpenMWID = 0 Then
                CloseMarketWatch(mintCurrentOpenMWID)
            End If

            OpenMarketWatch(DirectCast(cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId, cmbMarketWatch.Text)
        End If

    End Sub

    ''' <summary>
    ''' Scans gfrmMarketWatch for the ID. intCount counts the non-empty entries that did not match,
    ''' and the scan stops once that count reaches gintNoOfMWOpen. For example, with gintNoOfMWOpen
    ''' = 2 and entries with IDs 5, 7 and 9, closing 9 stops after checking 5 and 7.
    ''' </summary>
    Public Sub CloseMarketWatch(ByVal pintMWId As Integer)

        Dim intCount As Integer = 0
        Try
            For intCount2 As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intCount2) Is Nothing Then
                    If gfrmMarketWatch.Item(intCount2).MarketWatchId = pintMWId Then
                        gfrmMarketWatch.Item(intCount2).CloseMW()
                        ' Since only one market watch is hosted here, a match clears the current
                        ' ID and the form field, whichever entry matched.
                        mintCurrentOpenMWID = 0
                        mobjFrmMultiLegMW = Nothing
                        ' The loop must exit right after RemoveAt, because removing an entry
                        ' shifts the later indexes while the loop bound stays fixed.
                        gfrmMarketWatch.RemoveAt(intCount2)
                        Exit Sub
                    End If
                    intCount = intCount + 1
                End If
                If intCount = gintNoOfMWOpen Then
                    Exit Sub
                End If
            Next
        Catch exc As Exception
            Logger.WriteLog("Error: While Closing Previously Open MW in Master Screen " & exc.Message.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Any listed market watch with this ID is closed and removed first, so that only one instance
    ''' of it stays registered. The limit check and the creation below run whether or not a matching
    ''' form was found.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String)
        Dim intCount As Integer
        Dim blnIsClosed As Boolean
        Try

            blnIsClosed = True

            intCount = 0
            For intCount2 As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intCount2) Is Nothing Then
                    If Not gfrmMarketWatch.Item(intCount2).IsDisposed AndAlso gfrmMarketWatch.Item(intCount2).MarketWatchId = pintNewMarketwatchId Then
                        gfrmMarketWatch.Item(intCount2).CloseMW()
                        blnIsClosed = True
                        gfrmMarketWatch.RemoveAt(intCount2)
                        Exit For
                    End If
                    intCount = intCount + 1
                End If
                If intCount = gintNoOfMWOpen Then
                    Exit For
                End If
            Next

            If blnIsClosed Then
                ' The count covers every non-disposed form in gfrmMarketWatch, not just this
                ' page's form. Hitting the limit leaves the previous market watch closed and pnlMW
                ' empty.
                If IsMaxNoOfOpenMWsLimitReached() Then
                    CommonDialog.MyMessage.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " Market Watches", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Info)
                    Exit Sub
                End If

                mobjFrmMultiLegMW = New frmMultiLegMW
                mobjFrmMultiLegMW.MarketWatchId = pintNewMarketwatchId
                mobjFrmMultiLegMW.Text = pstrNewMarketName
                ' The form is reparented into pnlMW before it is sized, so the size and the
                ' maximized state refer to the panel.
                SetParent(mobjFrmMultiLegMW.Handle, pnlMW.Handle)
                AddHandler mobjFrmMultiLegMW.KeyDown, AddressOf frmMasters_KeyDown
                mobjFrmMultiLegMW.Size = New Size(pnlMW.Width, pnlMW.Height)
                mobjFrmMultiLegMW.Location = New Point(0, 0)
                mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
                mobjFrmMultiLegMW.MaximizeBox = False
                mobjFrmMultiLegMW.SetMultiFrmOnwer = Me
                mobjFrmMultiLegMW.AutoScroll = True
                mintCurrentOpenMWID = pintNewMarketwatchId
                mobjFrmMultiLegMW.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjFrmMultiLegMW.Show()
                ' Loading happens after Show, on a form that is already visible inside pnlMW.
                mobjFrmMultiLegMW.LoadMultiLegMW(pintNewMarketwatchId)
                gfrmMarketWatch.Add(mobjFrmMultiLegMW)
                ' The old key is removed first because Hashtable.Add rejects a key that already
                ' exists.
                If gfrmMstrChilds.ContainsKey("frmMultiLegMW") Then
                    gfrmMstrChilds.Remove("frmMultiLegMW")
                End If
                gfrmMstrChilds.Add("frmMultiLegMW", mobjFrmMultiLegMW)
                gintNoOfMWOpen = gintNoOfMWOpen + 1
            End If

        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' A limit of zero or less means there is no limit. Otherwise the limit is reached when the
    ''' count is equal to or above it: with a limit of 4, four open forms return True and three
    ''' return False.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        ' Returns True if maxnoof MWs opened else returns False
        Dim intNumberOfOpenMWs As Integer

        intNumberOfOpenMWs = GetNumberOfOpenMWs()

        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then Return False

        If intNumberOfOpenMWs < MAX_NO_OF_MARKET_WATCHES_OPEN Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Counts the entries that are not Nothing and not disposed. If the scan throws, the count so
    ''' far is returned.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intNoOfMWsOpen As Integer
        intNoOfMWsOpen = 0
        Try
            For i As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(i) Is Nothing Then
                    If Not gfrmMarketWatch.Item(i).IsDisposed Then
                        intNoOfMWsOpen = intNoOfMWsOpen + 1
                    End If
                End If
            Next
            Return intNoOfMWsOpen
        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs : " & ex.Message)
        End Try
        Return intNoOfMWsOpen
    End Function
    ''' <summary>
    ''' The ID is cleared before the blank item is selected, so picking the same market watch again
    ''' is not skipped by the equality check in cmbMarketWatch_SelectedIndexChanged. This method
    ''' does not close the form itself. On an empty combo, setting index 0 throws and the error is
    ''' swallowed, with the ID already cleared.
    ''' </summary>
    Public Sub ResetMWComboSelInd()

        Try
            mintCurrentOpenMWID = 0
            cmbMarketWatch.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
    'Function to invoke message from LDB adapter
    Public Shared Sub OpenOrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        ' This method is Shared, so it reaches the order book only through gfrmMstrChilds, and
        ' this local only shares its name with the instance field. A Hashtable returns Nothing for
        ' a missing key, so an unregistered name does nothing. An entry of another type fails the
        ' CType, and the error is logged.
        Dim mobjfrmOrd As frmListOrders
        Try
            If Not gfrmMstrChilds(pstrFrmName) Is Nothing Then
                mobjfrmOrd = CType(gfrmMstrChilds(pstrFrmName), frmListOrders)
                mobjfrmOrd.RefreshControls()
                ' In segment 1 the passed symbol is used. In any other segment, the global
                ' gstrFNOSymbol and gstrFNOInstrumentName are used instead of the parameters.
                If gintCurrentSegment = 1 Then
                    mobjfrmOrd.SetSymbol = pstrCMSymbol
                    mobjfrmOrd.SetSymbol = pstrCMSymbol

                Else
                    mobjfrmOrd.SetSymbol = gstrFNOSymbol
                    mobjfrmOrd.SetInstrumentName = gstrFNOInstrumentName

                End If
                mobjfrmOrd.ListOrder(True, True, "", "", "", "", "", "", Nothing)
                mobjfrmOrd.Activate()
            End If
        Catch exc As Exception
            Logger.WriteLog("Error:in To open Ord,Trd and net from master screens" & exc.Message.ToString)
        Finally
            mobjfrmOrd = Nothing
        End Try
    End Sub
    'Function to invoke message from LDB adapter
    Public Shared Sub OpenTrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        ' Works like OpenOrd, but for the trade book registered under pstrFrmName, and it runs
        ' FindTrade.
        Dim mobjfrmTrd As frmListTrades
        Try
            If Not gfrmMstrChilds(pstrFrmName) Is Nothing Then
                mobjfrmTrd = CType(gfrmMstrChilds(pstrFrmName), frmListTrades)
                mobjfrmTrd.RefreshControls()
                If gintCurrentSegment = 1 Then
                    mobjfrmTrd.SetSymbol = pstrCMSymbol
                    mobjfrmTrd.SetSymbol = pstrCMSymbol

                Else
                    mobjfrmTrd.SetSymbol = gstrFNOSymbol
                    mobjfrmTrd.SetInstrumentName = gstrFNOInstrumentName

                End If
                mobjfrmTrd.FindTrade(True, True, "", "", "", "", "", Nothing)
                mobjfrmTrd.Activate()
            End If
        Catch exc As Exception
            Logger.WriteLog("Error:in To Trd from master screens" & exc.Message.ToString)
        Finally
            mobjfrmTrd = Nothing
        End Try
    End Sub
    'Function to invoke message from LDB adapter
    Public Shared Sub OpenNet(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, ByVal pstrFNOInstrumentName As String)
        ' Works like OpenOrd, but for the net position form registered under pstrFrmName, and it
        ' runs ListNetPositions.
        Dim mobjfrmNet As frmListNetPosition
        Try
            If Not gfrmMstrChilds(pstrFrmName) Is Nothing Then
                mobjfrmNet = CType(gfrmMstrChilds(pstrFrmName), frmListNetPosition)
                mobjfrmNet.RefreshControls()
                If gintCurrentSegment = 1 Then
                    mobjfrmNet.SetSymbol = pstrCMSymbol
                    mobjfrmNet.SetSymbol = pstrCMSymbol

                Else
                    mobjfrmNet.SetSymbol = gstrFNOSymbol
                    mobjfrmNet.SetInstrumentName = gstrFNOInstrumentName

                End If
                mobjfrmNet.ListNetPositions(True, True, "", "", "", Nothing, "")
                mobjfrmNet.Activate()
            End If
        Catch exc As Exception
            Logger.WriteLog("Error:in To net from master screens" & exc.Message.ToString)
        Finally
            mobjfrmNet = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' A maximized child does not follow its parent's new size by itself. Switching to Normal and
    ''' back to Maximized makes it fit the panel again, and the form is hidden during the switch.
    ''' The literal key must match the panel's Name, as used in ShowFormInPnl.
    ''' </summary>
    Private Sub pnlOrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlOrd.Resize

        Dim objForm As System.Windows.Forms.Form

        Try

            If mPnlFrmRel Is Nothing Then Exit Sub

            objForm = CType(mPnlFrmRel("pnlOrd"), GUI.cmpForm)

            If objForm Is Nothing Then Exit Sub

            objForm.Location = New System.Drawing.Point(0, 0)
            objForm.Visible = False
            objForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            objForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objForm.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same re-fit as the other panels, but the market watch is found through mobjFrmMultiLegMW,
    ''' because it is not in mPnlFrmRel.
    ''' </summary>
    Private Sub pnlMW_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMW.Resize

        Try

            If IsNothing(mobjFrmMultiLegMW) Then Exit Sub

            mobjFrmMultiLegMW.Visible = False
            mobjFrmMultiLegMW.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW.Visible = True

        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same re-fit for the form in pnlNet. If the panel has no entry, the lookup returns Nothing
    ''' and the handler exits.
    ''' </summary>
    Private Sub pnlNet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlNet.Resize
        Dim objForm As System.Windows.Forms.Form

        Try

            If mPnlFrmRel Is Nothing Then Exit Sub

            objForm = CType(mPnlFrmRel("pnlNet"), GUI.cmpForm)

            If objForm Is Nothing Then Exit Sub

            objForm.Location = New System.Drawing.Point(0, 0)
            objForm.Visible = False
            objForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            objForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objForm.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same re-fit for the form in pnlTrd.
    ''' </summary>
    Private Sub pnlTrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTrd.Resize

        Dim objForm As System.Windows.Forms.Form

        Try

            If mPnlFrmRel Is Nothing Then Exit Sub

            objForm = CType(mPnlFrmRel("pnlTrd"), GUI.cmpForm)

            If objForm Is Nothing Then Exit Sub

            objForm.Location = New System.Drawing.Point(0, 0)
            objForm.Visible = False
            objForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            objForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objForm.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same re-fit for the form in pnlMargin.
    ''' </summary>
    Private Sub pnlMargin_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMargin.Resize

        Dim objForm As System.Windows.Forms.Form

        Try

            If mPnlFrmRel Is Nothing Then Exit Sub

            objForm = CType(mPnlFrmRel("pnlMargin"), GUI.cmpForm)

            If objForm Is Nothing Then Exit Sub

            objForm.Location = New System.Drawing.Point(0, 0)
            objForm.Visible = False
            objForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            objForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objForm.Visible = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same re-fit for the form in pnlDP.
    ''' </summary>
    Private Sub pnlDP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDP.Resize

        Dim objForm As System.Windows.Forms.Form

        Try

            If mPnlFrmRel Is Nothing Then Exit Sub

            objForm = CType(mPnlFrmRel("pnlDP"), GUI.cmpForm)

            If objForm Is Nothing Then Exit Sub

            objForm.Location = New System.Drawing.Point(0, 0)
            objForm.Visible = False
            objForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            objForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
            objForm.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On this form the handler runs on KeyUp. On each hosted child, which was wired with
    ''' AddHandler, it runs on KeyDown. Keys without a mapped function go on to the MDI form's own
    ''' key handler.
    ''' </summary>
    Private Sub frmMasters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Esc pressed on the Market Watch is left to the Market Watch itself
        If e.KeyCode = Keys.Escape AndAlso sender.GetType Is GetType(frmMultiLegMW) Then
            Return
        End If
        If Not gfrmMDIMain.CallKeyMappedFunction(e, CType(sender, GUI.cmpForm)) Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    'Refresh
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForms()
    End Sub

    'Catch Function Key- Added
    Public Sub MenuOnClick(ByRef e As System.EventArgs, ByRef pobjActiveFrm As GUI.cmpForm)
        If Not Me.MdiParent Is Nothing Then
            gfrmMDIMain.CallKeyMappedFunction(e, pobjActiveFrm)
        End If
    End Sub

    'Refresh button on click event
    Private Sub RefreshForms()

        ' The account is required before any book is refreshed, because every child below is
        ' filtered by SubUserLoginId.
        If ctlBackOffice.SubUserLoginId = "" Then
            CommonDialog.MyMessage.Show("User BackOffice Id is mandatory", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Info)
            ctlBackOffice.Focus()
            Exit Sub

        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            'Refresh Net position
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.RefreshControls()
                mobjfrmNet.scNetPosition.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmNet.scNetPosition.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmNet.scNetPosition.SelectedAccount = ctlBackOffice.SubUserLoginId
                mobjfrmNet.scNetPosition.SelectedSymbol = txtSymbol.Text
                mobjfrmNet.ListNetPositions(True, True, "", "", "", Nothing, "")
            End If

            'Refresh Trade Book
            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.RefreshControls()
                mobjfrmTrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmTrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmTrd.ctlSearchControl.SelectedAccount = ctlBackOffice.SubUserLoginId
                mobjfrmTrd.ctlSearchControl.SelectedSymbol = txtSymbol.Text
                mobjfrmTrd.FindTrade(True, True, "", "", "", "", "", Nothing)
            End If

            'Refresh order book
            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.RefreshControls()
                mobjfrmOrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmOrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmOrd.ctlSearchControl.SelectedAccount = ctlBackOffice.SubUserLoginId
                mobjfrmOrd.ctlSearchControl.SelectedSymbol = txtSymbol.Text
                mobjfrmOrd.ListOrder(True, True, "", "", "", "", "", "", Nothing)

            End If

            'Refresh Userstocks and userMargin for selected backoffice Id
            If Not mobjfrmDP Is Nothing Then


                ' The user stocks form has its back office text set before it loads. The margin
                ' form below loads first and gets its text afterwards.
                mobjfrmDP.ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.SubUserBackOfficeId
                mobjfrmDP.OpenDP(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
            End If
            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.OpenMargin(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                mobjfrmRms.ctlBackOffice.SetTxtBackOfficeId = ctlBackOffice.SubUserBackOfficeId
            End If
        Catch ex As Exception
            Logger.WriteLog("Error: in RefreshForms() in My HomePage " & ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the child registered under pstrKey, then calls the named member on it through
    ''' reflection, with the integer flags used as BindingFlags. A missing key gives Nothing and a
    ''' NullReferenceException, which is rethrown as a plain Exception. A missing member is rethrown
    ''' as MissingMethodException, so callers can tell the two apart.
    ''' </summary>
    Public Shared Sub CallMethodFromKeyMap(ByVal pobjFrm As IBaseForm, ByVal pstrKey As String, ByVal pType As Type, ByVal pstrFuncName As String, ByVal pintBindingsFlg As Integer, ByVal ppramValues As Object())
        Try

            CType(gfrmMstrChilds(pstrKey), GUI.cmpForm).Show()
            CType(gfrmMstrChilds(pstrKey), GUI.cmpForm).GetType.InvokeMember(pstrFuncName, pintBindingsFlg, Nothing, CType(gfrmMstrChilds(pstrKey), GUI.cmpForm), ppramValues)

        Catch ex As MissingMethodException
            Throw New System.MissingMethodException(ex.Message.ToString())
        Catch ex As Exception
            Throw New System.Exception(ex.Message.ToString())
        End Try
    End Sub

    Public Sub GetRefreshData(ByVal pstrBookType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrSelranex As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrdata As String = "")
        ' Invoked from adapter on BroadCast received
        Try
            ' The book type is matched without regard to case or surrounding spaces. Unknown types
            ' do nothing, and a Nothing type throws at Trim, which is logged.
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    'Refresh order book
                    If Not mobjfrmOrd Is Nothing Then
                        ' Passes the broadcast's order number, user, exchange, token, transaction
                        ' code and record to the order book, instead of asking for a full reload.
                        mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                    End If

                ' A trade updates the order book and the trade book. The net position is reloaded
                ' as well, unless gblnLDBSelf or gblnLDBAll is set.
                Case "T"
                    'Refresh order book
                    If Not mobjfrmOrd Is Nothing Then
                        mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                    End If

                    'Refresh Trade Book
                    If Not mobjfrmTrd Is Nothing Then
                        mobjfrmTrd.FindTrades(False, True, pstrTrdNum, pstrUsid, pstrExch, pstrToken, pstrOrdNum, pobjRecordHelper)

                    End If
                    If Not gblnLDBSelf AndAlso Not gblnLDBAll Then
                        'Refresh Net position
                        If Not mobjfrmNet Is Nothing Then
                            mobjfrmNet.ListNetPositions(False, True, "", "", "", Nothing, "")
                        End If
                    End If

                Case "N"
                    If Not mobjfrmNet Is Nothing Then
                        ' Net position updates pass the raw data along with the record.
                        mobjfrmNet.AutoRefreshNetBook(pstrUsid, pstrExch, pstrToken, pobjRecordHelper, pstrdata)
                    End If
            End Select
        Catch exc As Exception
            Logger.WriteLog("Error:in master form while refreshing BookType : " & pstrBookType & " on broad cast" & exc.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each type reloads the matching book without key filters. "D" and "M" use the accounts chosen
    ''' in ctlBackOffice. Errors are swallowed.
    ''' </summary>
    Public Sub ActivateChildForm(ByVal pstrBookType As String)
        Try
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    'Refresh order book
                    If Not mobjfrmOrd Is Nothing Then
                        mobjfrmOrd.ListOrder(False, True, "", "", "", "", "", "", Nothing)
                    End If

                Case "T"
                    'Refresh Trade Book
                    If Not mobjfrmTrd Is Nothing Then
                        mobjfrmTrd.FindTrade(False, True, "", "", "", "", "", Nothing)

                    End If

                Case "N"
                    'Refresh Net position
                    If Not mobjfrmNet Is Nothing Then
                        mobjfrmNet.ListNetPositions(False, True, "", "", "", Nothing, "")
                    End If

                Case "D"
                    'Refresh User stocks
                    If Not mobjfrmDP Is Nothing Then
                        mobjfrmDP.OpenDP(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                    End If

                Case "M"
                    'Refresh User margin
                    If Not mobjfrmRms Is Nothing Then
                        mobjfrmRms.OpenMargin(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Forwarded only when an order book is embedded; otherwise nothing happens.
    ''' </summary>
    Public Sub EditOrder()
        If Not mobjfrmOrd Is Nothing Then
            mobjfrmOrd.EditOrder(True)
        End If
    End Sub
    Public Sub SetFocus()
        If Not mobjfrmOrd Is Nothing Then
            mobjfrmOrd.SetFocus(True)
        End If
    End Sub
    ''' <summary>
    ''' The message is passed only to an embedded net position form. Errors are swallowed.
    ''' </summary>
    Public Sub RefreshMTMInNetPostion(ByVal pstrMessage As String)
        Try
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.UpdateMTM(pstrMessage)
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The dialog is preloaded with the current five entries. Only a Yes result rebuilds the
    ''' layout. OpenForms then reads the sequence from FORMSSEQFILE again, not from the dialog's
    ''' properties. The rebuilt children are not refreshed, and the saved panel sizes are not
    ''' applied again.
    ''' </summary>
    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        Dim objfrmMSCOnfig As New frmMstrScreenConfig

        'Get previous settings
        objfrmMSCOnfig.Pnl1Form = mstrFormSeqArr(0)
        objfrmMSCOnfig.Pnl2Form = mstrFormSeqArr(1)
        objfrmMSCOnfig.Pnl3Form = mstrFormSeqArr(2)
        objfrmMSCOnfig.Pnl4Form = mstrFormSeqArr(3)
        objfrmMSCOnfig.Pnl5Form = mstrFormSeqArr(4)

        If objfrmMSCOnfig.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            OpenForms()
        End If
    End Sub

    ''' <summary>
    ''' The symbol choices are reloaded for the selected exchange and market. If that fails, the
    ''' error is swallowed and the previous choices stay.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Dim intExchId As Integer
        Dim intSelranexId As Integer

        Try

            intExchId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            intSelranexId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)

            'Re-fill the Script Symbols for Market selected
            txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(intExchId, intSelranexId, "", "", False, False, "", "")

        Catch ex As Exception

        End Try
    End Sub
End Class
