' Positions and sets up an order-entry panel form and fills its combo boxes. The window position
' is read from and saved to a per-user settings store, keyed by the form's Name. The
' gblnLDBSelf/gblnLDBAll flags choose whether that store is reached through a SQL connection or an
' SQLite connection. The settlement-type and market autofill helpers read mobjDeptOrderEntry and
' its DeptContract, so those must be set before they run.
Imports Utilities

Partial Public Class frmDepmineLixtryPanel
    Inherits GUI.cmpForm

#Region " Private Methods "

#Region " SetSizeNLoc "
    'Type in other Windows position and size Code 

    Private Sub SetSizeNLoc()

        Dim oHashTable As Hashtable

        ' Either flag selects the SQL-backed store, otherwise SQLite is used; SaveWinSizenLoc
        ' makes the same choice, so reads and writes reach the same store.
        If (gblnLDBSelf OrElse gblnLDBAll) Then
            oHashTable = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            oHashTable = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If


        ' Only Location is restored from a saved entry, not the stored size. With no entry, x is
        ' 10 and y is either two pixels above the MDI broadcast textbox's Top or a fixed 465.
        If (Not oHashTable Is Nothing) AndAlso oHashTable.ContainsKey(Me.Name) Then
            Dim owls As GUI.WindowLocationAndSize
            owls = oHashTable(Me.Name)
            Me.Location = owls.Location
            owls = Nothing
            oHashTable.Clear()
            oHashTable = Nothing
        Else
            If gblnShowSingleLineBroadCast Then
                Me.Location = New Point(10, gfrmMDIMain.txtBroadcast.Top - 2)
            Else
                Me.Location = New Point(10, 465)
            End If

        End If
    End Sub
#End Region

#Region " SaveWinSizenLoc "
    'Type in other Windows position and size Code 
    Public Sub SaveWinSizenLoc()
        Dim owls As GUI.WindowLocationAndSize
        Dim oHashTable As Hashtable

        Try
            oHashTable = New Hashtable
            ' An X of 0 is treated as not yet recorded, so the current Location is used instead.
            If (mCurrFormLocation.X = 0) Then
                mCurrFormLocation = Me.Location
            End If

            ' Stores a one-entry table holding this form's position and current size; any
            ' exception while saving is swallowed.
            owls = New GUI.WindowLocationAndSize(Me.Name, mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)
            oHashTable.Add(Me.Name, owls)

            If gblnLDBSelf OrElse gblnLDBAll Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, oHashTable, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, oHashTable, False)
            End If


        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

    Private Sub frmDepthOrderEntryPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

       ' Clears the click flag when the mouse button is released over the form.
       mblnClick = False
    End Sub

    ''' <summary>
    ''' Joins the contract fields with carets, e.g. Token 123, ExchangeId 1, MarketId 2 gives
    ''' "123^1^2"; gives "" when no order entry or contract exists.
    ''' </summary>
    Private ReadOnly Property CurrentKey() As String
        Get
            If (Not mobjDeptOrderEntry Is Nothing) AndAlso (Not mobjDeptOrderEntry.DeptContract Is Nothing) Then
                Return mobjDeptOrderEntry.DeptContract.Token & "^" & mobjDeptOrderEntry.DeptContract.ExchangeId & "^" & mobjDeptOrderEntry.DeptContract.MarketId
            Else
                Return ""
            End If
        End Get
    End Property

#Region " Client Type"

    Private Sub FillClientType()
        cboClientType.Items.Clear()

        cboClientType.Items.Add(Constants.General.INSTITUTION)
        cboClientType.Items.Add(Constants.General.CLIENT)
        cboClientType.Items.Add(Constants.General.OWN)

        cboClientType.SelectedIndex = 0
    End Sub

#End Region

    Private Sub FillSettlementTypeBasedOnSegment()
        cboSettlementType.Items.Clear()
        ' Segment "I" offers only T+1 and "R" only T+2; SelectedIndex 0 below needs one of these
        ' to have added an item.
        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            cboSettlementType.Items.Add("T+1")
        ElseIf mobjDeptOrderEntry.DeptContract.Segment = "R" Then
            cboSettlementType.Items.Add("T+2")
        End If

        cboSettlementType.SelectedIndex = 0

    End Sub

    Private Sub FillGoodTillCancel()
        cboGoodTillCancel.Items.Clear()

        ' The blank first item is selected by default, meaning no good-till-cancel option.
        cboGoodTillCancel.Items.Add("")

        cboGoodTillCancel.Items.Add(Constants.General.ORDER_TYPE_PF_KILL)

        cboGoodTillCancel.SelectedIndex = 0

    End Sub
    Private Sub PopulateAutoFillTextBoxes(ByRef pstrMarket As String)
        cboMarket.Text = pstrMarket
        ' Symbol and ISIN choices load only for the SELRANEX_DEBT market, compared after trimming
        ' and upper-casing.
        If pstrMarket.Trim.ToUpper = Constants.General.SELRANEX_DEBT Then
            txtSymbol.Choices = gobjUtilityScript.GetDeptSymbols("")
            txtISIN.Choices = gobjUtilityScript.GetDeptISINs("")
        End If

    End Sub
    Private Sub SelectSettlementType()
        ' Any other settlement value leaves the combo text unchanged.
        If mobjDeptOrderEntry.SettlementType = Constants.General.SettlementType.T1 Then
            cboSettlementType.Text = "T+1"
        ElseIf mobjDeptOrderEntry.SettlementType = Constants.General.SettlementType.T2 Then
            cboSettlementType.Text = "T+2"
        End If
    End Sub

End Class
