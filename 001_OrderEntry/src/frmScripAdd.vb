' Hosts a multi-leg scrip-add control in a tool window and passes its results to the frmMultiLegMW
' form set through setActiveMW. Load hooks the control's events to handlers here and restores the
' saved location. A caller sets the market watch, calls setInitialInfo to configure the legs and
' height, then calls AddScript or RefreshForm to rebuild the legs and focus the right input. The
' flag mblnIsEvntRaised is shared by the Enter key handling and the event handlers, and it decides
' whether Enter validates. Closing only hides the form, and it keeps the location that
' saveSizeNLocation later stores.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports GUI
Imports Constants
Imports CommonDialog
Imports Utilities

Public Class frmScripAdd

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Declarations"

#Region "API"
#End Region

#Region "Event Declarations"
    Public Event ValidationFinished()
    Public Event AddRow(ByVal pstrMessage As String)
    Public Event InvalidSelection(ByVal pStrError As String)
    Public Event GetInfoOnRowAdd(ByRef pstrReturnInfo As String)
#End Region

#Region "constants and Variables"

    '*****************************************************************************
    '      Notes           :   Holds the Active Market Watch Form
    '*****************************************************************************
    Private mfrmActiveMW As frmMultiLegMW
    Public mintNumberOfLegs As Integer
    Private mCurrFormLocation As Point
    ''' <summary>
    ''' Set by the validation, error and Enter paths and cleared by RefreshForm and AddRowToMW;
    ''' while it is True, an Enter key clears it instead of validating.
    ''' </summary>
    Private mblnIsEvntRaised As Boolean = False
    Public mblnIsVELRORENScripADD As Boolean = False
#End Region
#End Region

#Region "Properties"

    '*****************************************************************************
    '      Notes           :   Property that Sets the Active Mw
    '*****************************************************************************
    Public Property setActiveMW() As frmMultiLegMW
        Get
            setActiveMW = mfrmActiveMW
        End Get
        Set(ByVal Value As frmMultiLegMW)
            mfrmActiveMW = Value
        End Set
    End Property

    '*****************************************************************************
    '      Notes           :   Property that Returns the Scrip Add Control
    '*****************************************************************************
    Public ReadOnly Property getctlScript() As ScripAddMultiLeggedDummy
        Get
            getctlScript = ctlScriptAdd
        End Get
    End Property
#End Region

#Region "Form Events"

    '*****************************************************************************
    '      Notes           :   on Form Load
    '*****************************************************************************
    Private Sub frmScripAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each handler is removed before it is added, so it stays attached once and an event never
        ' runs the same handler twice.
        RemoveHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished
        AddHandler ctlScriptAdd.ValidationFinished, AddressOf OnValidationFinished

        RemoveHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW
        AddHandler ctlScriptAdd.AddRow, AddressOf AddRowToMW

        RemoveHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.ErrorOccured, AddressOf OnErrorOccured

        ' InvalidSelection uses the same handler as ErrorOccured, so an invalid choice shows the
        ' same stop dialog.
        RemoveHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured
        AddHandler ctlScriptAdd.InvalidSelection, AddressOf OnErrorOccured

        RemoveHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        AddHandler ctlScriptAdd.GetInfoOnRowAdd, AddressOf OnSendInfoOnRowAdd
        ' The form is placed only after the handlers are wired, using the stored location or the
        ' default position.
        setSizeNLocation()

    End Sub
    ''' <summary>
    ''' Sets the flag first, so the next Enter only clears it instead of validating the same input
    ''' again.
    ''' </summary>
    Public Sub OnValidationFinished()
        mblnIsEvntRaised = True
        Dim activeHandle As IntPtr = mfrmActiveMW.Handle
        ' Compares window handles to check whether this form's market watch is still the globally
        ' active one; if it is not, the form closes (which only hides it) and the result is not
        ' sent to the other watch.
        If (activeHandle.ToInt64() <> gfrmActiveMarketWatch.Handle.ToInt64) Then
            Me.Close()
        Else
            mfrmActiveMW.OnValidationFinished()
        End If
    End Sub


    '*****************************************************************************
    '      Notes           :   Function Adds a new Row
    '*****************************************************************************
    Public Sub AddRowToMW(ByVal pstrMessage As String)
        ' The message goes to the market watch, then the flag is cleared so the next Enter
        ' validates a new scrip.
        mfrmActiveMW.AddRowToMW(pstrMessage)
        mblnIsEvntRaised = False
    End Sub


    '*****************************************************************************
    '      Notes           :   Routine Generates Error
    '*****************************************************************************
    Public Sub OnErrorOccured(ByVal pStrError As String)
        ' Sets the flag so that the next Enter on this form, after the dialog, clears it instead
        ' of validating at once.
        mblnIsEvntRaised = True
        CommonDialog.MyMessage.Show(pStrError, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.STOP)
    End Sub

    Public Sub OnSendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        ' Info is filled in only when gblnMarketWatchLocal is True; otherwise pstrReturnInfo comes
        ' back to the raiser unchanged.
        If gblnMarketWatchLocal Then mfrmActiveMW.SendInfoOnRowAdd(pstrReturnInfo)
    End Sub


    '*****************************************************************************
    '      Notes           :   Routine to set information on Opening the form for the first time
    '*****************************************************************************
    Public Sub setInitialInfo(ByVal pintNoOfLegs As Short, ByVal pobjExchList As ArrayList, ByVal pobjSelranexList As ArrayList, ByVal pobjLegNames As ArrayList, ByVal plngMWID As Long)
        ' The counts and lists are passed straight to the control, which builds its legs from them
        ' in AddLegs.
        ctlScriptAdd.NumberOfLegs = pintNoOfLegs
        ctlScriptAdd.Exchanges = pobjExchList
        ctlScriptAdd.Markets = pobjSelranexList
        ctlScriptAdd.LegNames = pobjLegNames
        ctlScriptAdd.MarketWatchId = plngMWID
        ctlScriptAdd.BussinessLogic = gobjBusinessLogic

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
        ' Height grows 35 pixels per leg plus 40, for example 2 legs give 110 and 4 legs give 180;
        ' the border is sizable while the height is set and fixed afterwards.
        Me.Height = (35 * pintNoOfLegs) + 40
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

    End Sub


    '*****************************************************************************
    '      Notes           :   Routine to Add Rows to the Form
    '*****************************************************************************

    Public Sub AddScript(ByVal pstrMarket As String)
        ' RefreshForm rebuilds the legs, so the last child of ctlScriptAdd is the leg just added;
        ' this relies on the control holding at least one child.
        RefreshForm()
        ' mblnIsVELRORENScripADD must be set before this call. When true, the leg is locked to
        ' pstrMarket. Otherwise any earlier lock is released.
        If mblnIsVELRORENScripADD = True Then
            ' Both branches set the same two members, so a reused leg never keeps a market lock
            ' from an earlier call.
            DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).mblnIsOnlyVELROREN = True
            DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).SetnFixVELRORENMarket = pstrMarket
        Else
            DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).mblnIsOnlyVELROREN = False
            DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).ReleaseVELRORENMarket()
        End If
    End Sub


    '*****************************************************************************
    '      Notes           :   Routine to Focus to Form 
    '*****************************************************************************
    Public Sub RefreshForm()

        ' Clears the flag and the control, then adds the legs again, so each call starts from a
        ' fresh, empty set of legs.
        mblnIsEvntRaised = False
        ctlScriptAdd.ClearControls(True)
        ctlScriptAdd.AddLegs()

        ctlScriptAdd.Focus()
        Try 'error In Marketwise focus
            ' Focus is chosen in order: the exchange combo when the default exchange is always
            ' used; the symbol box for the equity market id; the repo selector when the market
            ' text is SELRANEX_REPO; otherwise the contract selector.
            If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
                DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).cboExchange.Focus()
            Else

                If (gobjUtilityEMS.GetMarketId(CType(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).Market) = Constants.General.SELRANEX_EQUITY_VALUE) Then
                    CType(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).txtSymbol.Focus()
                    Me.SuspendLayout()
                    ' Setting the minimum, maximum and size to the same value pins the form at
                    ' 1000 by 70; SuspendLayout and ResumeLayout apply the three changes in one
                    ' layout pass.
                    Me.MinimumSize = New Size(1000, 70)
                    Me.MaximumSize = New Size(1000, 70)
                    Me.Size = New Size(1000, 70)
                    Me.ResumeLayout()
                ElseIf (CType(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).cboMarket.Text.Trim = Constants.General.SELRANEX_REPO) Then
                    DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).ctlRepoContractSelector.SetFocusToSymbol()
                Else
                    DirectCast(ctlScriptAdd.Controls(ctlScriptAdd.Controls.Count - 1), OrderEntry.ScriptAddControl).ctlContractSelector.SetFocusToSymbol()

                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, so a focus failure never stops the refresh or reaches the
            ' caller.
            Infrastructure.Logger.WriteLog("Error In Refress Form: " & ex.Message)

        End Try


    End Sub


    '*****************************************************************************
    '      Notes           :   Clean Up on Closing
    '*****************************************************************************

    Private Sub frmScripAdd_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The location is kept before hiding because saveSizeNLocation stores this value rather
        ' than the live one.
        mCurrFormLocation = Me.Location
        Me.Hide()
        ' Focus goes back to the market watch only if it is not disposed, is visible and has a
        ' handle.
        If Not mfrmActiveMW.IsDisposed Then
            If mfrmActiveMW.Visible AndAlso mfrmActiveMW.Handle <> IntPtr.Zero Then
                Putfocus(mfrmActiveMW.Handle)
            End If
        End If
        ' Closing is cancelled, so the form and its control survive and can be shown again; Escape
        ' and the Close call in OnValidationFinished therefore only hide it.
        e.Cancel = True
    End Sub

#End Region

#Region "Utility Functions"

    Private Sub setSizeNLocation()
        Dim objWinAndSize As WindowLocationAndSize
        Dim hstWinAndSize As Hashtable

        ' gblnLDBSelf or gblnLDBAll selects the SQL store; otherwise the SQLite connection is
        ' read, keyed by user id and form name.
        If gblnLDBSelf Or gblnLDBAll Then
            hstWinAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize _
                                      (gobjUserScreenFieldsConn, _
                                      gobjUtilityLoginDetails.UserId, _
                                      Me.Name)
        Else
            hstWinAndSize = UserWindowSettings.GetWindowsLocationAndSize _
                                      (gobjSQLLiteUserScreenFieldsCon, _
                                      gobjUtilityLoginDetails.UserId, _
                                      Me.Name)
        End If


        ' Only the location is restored from the FRMSCRIPTADD entry; when the table is Nothing or
        ' has no such key, the form goes to point 2,70.
        If Not hstWinAndSize Is Nothing AndAlso hstWinAndSize.ContainsKey("FRMSCRIPTADD") Then
            objWinAndSize = hstWinAndSize("FRMSCRIPTADD")
            Me.Location = objWinAndSize.Location
            objWinAndSize = Nothing
            hstWinAndSize.Clear()
            hstWinAndSize = Nothing
        Else
            Me.Location = New Point(2, 70)
        End If
    End Sub

    Public Sub saveSizeNLocation()
        Dim objWinAndSize As WindowLocationAndSize
        Dim hstWinAndSize As Hashtable
        Try
            hstWinAndSize = New Hashtable
            ' An X of 0 is taken to mean no location was kept on closing, so the current location
            ' is used instead.
            If mCurrFormLocation.X = 0 Then
                mCurrFormLocation = Me.Location
            End If
            ' Location comes from the kept value, while width and height come from the live size,
            ' under the FRMSCRIPTADD key that setSizeNLocation reads back.
            objWinAndSize = New WindowLocationAndSize("FRMSCRIPTADD", mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)
            hstWinAndSize.Add("FRMSCRIPTADD", objWinAndSize)
            ' Uses the same store choice as setSizeNLocation; any exception is discarded, so a
            ' failed save never reaches the caller.
            If gblnLDBSelf Or gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, hstWinAndSize, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, hstWinAndSize, False)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " ProcessCmdKey Routine "

    '******************************************************************************************************
    '      Description :   Overriding the ProcessCmdKey routine
    '      Parameters  :   msg as Message, keyData as Keys
    '      Returns     :   Boolean
    '******************************************************************************************************

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Enter validates only when no event has set the flag. An Enter while the flag is set only
        ' clears it, so the next Enter validates again. The flag is set before validating, so that
        ' RefreshForm and AddRowToMW, which clear it once a row is added, leave the next Enter
        ' adding the next scrip.
        If keyData = Keys.Enter Then
            If Not mblnIsEvntRaised Then
                mblnIsEvntRaised = True
                ctlScriptAdd.validateNReturn()
            Else
                mblnIsEvntRaised = False
            End If
        ElseIf keyData = Keys.Escape Then
            Me.Close()
        End If
        ' The base routine is always called, so Enter and Escape still get default processing
        ' after being handled here.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

End Class
