' Class Name		    :	FrmServerMWtoLDBMW
' Purpose		    :	This form provides copy of data from server Database to local Database of Market Watch entity 	
Imports CommonDialog.MyMessage
Imports LDB.LocalMarketWatch


Public Class FrmServerMWtoLDBMW
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Controller that does the copying and deleting; the server and local collections are reached
    ''' as shared members through its class name.
    ''' </summary>
    Private mobjServerMWToLDBMWController As New ServerMWToLDBMWController
    ''' <summary>
    ''' Counts the local market watches this form knows of: it rises on each add, falls on each
    ''' delete, and is checked against mintMaxNoOfMWAllowed before every add.
    ''' </summary>
    Private mintNoOfCreatableLocalMW As Integer
    Private mintMaxNoOfMWAllowed As Integer
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Public Event MarketWatchDeleted(ByVal pintMarketWatchId As Integer)


    ''' <summary>
    ''' The count parameter is passed ByRef but only copied into the field, so changes made later in
    ''' this form do not reach the caller's variable.
    ''' </summary>
    Public Sub New(ByRef pintNumberOfMarketWatch As Integer, ByVal pintMaxNoOfMarketWatchCreated As Integer, ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        MyBase.New()
        InitializeComponent()
        mintNoOfCreatableLocalMW = pintNumberOfMarketWatch
        mintMaxNoOfMWAllowed = pintMaxNoOfMarketWatchCreated
        mobjGetDataForStocks = pobjGetDataForStocks
    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    Private Sub FrmServerMWtoLDBMW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both lists are filled before the delete handler is attached, so controller deletions are
        ' forwarded only after loading.
        Call LoadServerMWList()
        Call LoadLDBMWList()
        AddHandler mobjServerMWToLDBMWController.MWDeleted, New ServerMWToLDBMWController.MWDeletedEventHandler(AddressOf HandleDeleteEvent)
    End Sub

    Public Sub LoadServerMWList()
        Dim objDataTable As DataTable
        objDataTable = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjServerMWCollection)
        mobjServerMWToLDBMWController.ConstructServerMWHash()
        If Not objDataTable Is Nothing Then
            lstServerMW.DataSource = objDataTable
            lstServerMW.DisplayMember = objDataTable.Columns("Name").ColumnName
            lstServerMW.ValueMember = objDataTable.Columns("ID").ColumnName
        End If
    End Sub

    Public Sub LoadLDBMWList()
        Dim objDataTable As DataTable
        objDataTable = mobjServerMWToLDBMWController.GetMarketWatches(ServerMWToLDBMWController.mobjLDBMWCollection)
        mobjServerMWToLDBMWController.ConstructLDBMWHash()
        If Not objDataTable Is Nothing Then
            ' The binding is cleared before the new table is assigned, so the list is rebuilt from
            ' the reloaded data.
            lstLDBMW.DataSource = Nothing
            lstLDBMW.DataSource = objDataTable
            lstLDBMW.DisplayMember = objDataTable.Columns("Name").ColumnName
            lstLDBMW.ValueMember = objDataTable.Columns("ID").ColumnName
        End If
    End Sub
    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        Dim objDRV As DataRowView
        Dim intItemID As Integer
        Dim strItem As String
        ' Each checked server entry is handled in turn; an Exit Sub stops the rest and leaves
        ' entries already copied in place.
        For Each objDRV In lstServerMW.CheckedItems
            intItemID = objDRV("ID")
            strItem = objDRV("Name")
            ' The limit is checked per item; for example, with a maximum of 5 and a count of 5 the
            ' warning is shown and nothing more is copied.
            If Me.mintNoOfCreatableLocalMW < mintMaxNoOfMWAllowed Then
                For Each objLocalMw As LocalMarketWatch.MarketWatch In ServerMWToLDBMWController.mobjLDBMWCollection
                    ' Names are compared case-insensitively, with only the server name trimmed; on
                    ' a match the local entry is selected and the whole add stops.
                    If objLocalMw.Name.ToUpper = strItem.Trim.ToUpper Then
                        CommonDialog.MyMessage.Show(strItem & " Name already exists : Please change the Marketwatch Name", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                        lstLDBMW.SelectedValue = objLocalMw.Id
                        Exit Sub
                    End If
                Next
                ' A True result sends the item to the overwrite prompt instead of a plain add.
                If Not mobjServerMWToLDBMWController.CompareMarketWatchID(intItemID) Then
                    If Not mobjServerMWToLDBMWController.AddServerMWToLDBMW(intItemID, mobjGetDataForStocks) Then Exit Sub
                    mintNoOfCreatableLocalMW += 1
                    Me.mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                Else
                    ' Only the answer equal to 6 replaces the local entry; any other answer skips
                    ' this item and goes on with the next.
                    If CommonDialog.MyMessage.Show("Market Watch With Same Id Is Present in Local DataBase Do you want to overwrite it", "", 4) = 6 Then
                        mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(intItemID)
                        ' The delete and re-add leave the count unchanged overall, but if the add
                        ' fails the count stays one lower and the add stops.
                        mintNoOfCreatableLocalMW -= 1
                        If Not mobjServerMWToLDBMWController.AddServerMWToLDBMW(intItemID, mobjGetDataForStocks) Then Exit Sub
                        mintNoOfCreatableLocalMW += 1
                        Me.mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW
                    End If
                End If
                ' The local list is reloaded after each handled item.
                Call LoadLDBMWList()
            Else
                CommonDialog.MyMessage.Show("Number of Market Watches exceed the Max Limit of " & mintMaxNoOfMWAllowed & " Delete Market Watch From Local Data Base", "", Me.Text, CommonDialog.CustomDialogIcons.Warning)
                Exit Sub
            End If

        Next
        ' Server checkmarks are cleared only when the loop ends without an early exit.
        Call ClearListBoxes(lstServerMW)
    End Sub

    Public Sub ClearListBoxes(ByRef plstBox As CheckedListBox)
        Dim objEnumerator As IEnumerator = plstBox.CheckedItems.GetEnumerator()
        Dim intCount As Integer
        ' Every item is unchecked by index, whether or not it was checked.
        For intCount = 0 To plstBox.Items.Count - 1
            plstBox.SetItemCheckState(intCount, CheckState.Unchecked)

        Next
    End Sub
    Public Sub DeleteLDBMW()
        Dim intMarketWatchId As Integer
        Dim objDRV As DataRowView
        Dim objEnumerator As IEnumerator
        ' With nothing checked, no prompt or reload happens and only the unchecking step runs.
        If Me.lstLDBMW.CheckedItems.Count > 0 Then
            objEnumerator = lstLDBMW.CheckedItems.GetEnumerator()
            If CommonDialog.MyMessage.Show("Are you sure you want to delete Checked marketwatch(es) ", "", Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Info) = CommonDialog.CustomDialogResults.Yes Then
                While objEnumerator.MoveNext()
                    objDRV = CType(objEnumerator.Current, DataRowView)
                    intMarketWatchId = objDRV("ID")
                    Call mobjServerMWToLDBMWController.DeleteEntryFromLDBMW(intMarketWatchId)
                    ' The count drops once for each checked entry deleted.
                    mintNoOfCreatableLocalMW = mintNoOfCreatableLocalMW - 1
                End While
            End If
            ' The list is reloaded even when the user declines the deletion.
            Call LoadLDBMWList()
        End If
        Call ClearListBoxes(lstLDBMW)
    End Sub
    Private Sub Btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_delete.Click
        Call DeleteLDBMW()
    End Sub
    ''' <summary>
    ''' Passes the controller's deletion on to whoever listens to this form's MarketWatchDeleted
    ''' event.
    ''' </summary>
    Private Sub HandleDeleteEvent(ByVal pintMarketWatchId As Integer)
        RaiseEvent MarketWatchDeleted(pintMarketWatchId)

    End Sub
End Class
