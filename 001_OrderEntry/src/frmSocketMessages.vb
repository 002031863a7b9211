Imports CommonDialog
Imports System.IO
Imports System.Environment
Imports System.Collections

Partial Public Class frmSocketMessages
    Inherits GUI.cmpForm
#Region " Variable Declaration "
    Private mobjSocketHash As Hashtable
    Private mobjArrayList As ArrayList
    Private mobjColumnHeaderHash As Hashtable
    Private mobjMessageCodesHash As Hashtable
    Private mobjArrivedMessagesHash As Hashtable
#End Region

#Region " Delegate and Event Handler Objects "
    Public Delegate Sub SelectedEventHandler()
    Public Event Selected As SelectedEventHandler
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Get Message Codes "
    Sub GetMessageCodes()
        ' The keys of this table decide which tabs exist. The rows themselves come from
        ' GetSocketMessages later.
        mobjArrivedMessagesHash = SocketConnection.SocketMessagesCollection.ReadArrivedMessages()
        Dim lintKey As Integer
        Dim lcolKeys As ICollection
        Dim lstrMessageName As String
        '---Check if the hashtable exists
        If mobjArrivedMessagesHash IsNot Nothing Then
            '--- Get All the  keys from the hash table      
            lcolKeys = mobjArrivedMessagesHash.Keys
            '--Create the TabControl On the Screen on Low FrontLayer
            GenerateTab()
            '-- open each of the object in the collection into an integer variable
            For Each lintKey In lcolKeys
                ' Tabs are only created when the code names were loaded at form load. A code
                ' without a name gets a tab with an empty title.
                If mobjMessageCodesHash IsNot Nothing Then
                    If mobjMessageCodesHash.ContainsKey(lintKey) = True Then
                        lstrMessageName = mobjMessageCodesHash(lintKey)
                    Else
                        lstrMessageName = ""
                    End If
                    'Create the TabPage On the Screen on Low FrontLayer
                    GenerateTabPage(lintKey, lstrMessageName)
                End If
            Next
        End If
    End Sub
#End Region

#Region " Selected Listview "
    Sub SelectedListview()
        Dim lobjListview As ListView = Nothing
        Dim lobjctrl, lobjctrl1 As Control
        '---Find the Listview Control Of the selected TabPage
        For Each lobjctrl In pnlTabs.Controls
            If TypeOf lobjctrl Is TabControl AndAlso CType(lobjctrl, TabControl).SelectedTab IsNot Nothing Then
                For Each lobjctrl1 In CType(lobjctrl, TabControl).SelectedTab.Controls
                    If TypeOf lobjctrl1 Is ListView Then
                        lobjListview = CType(lobjctrl1, ListView)
                    End If
                Next
            End If
        Next
        MyMessage.Show(lobjListview.Name.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
    End Sub
#End Region

#Region " Generate Tabcontrol "
    Public Sub GenerateTab()
        Dim lobjTabControl As New TabControl

        '---Clear the Previous TabControl if it Contains Any Before Adding a new one
        If pnlTabs.Controls.Count > 0 Then
            ' Removes and releases the previous tab control so each load shows only the codes
            ' that have currently arrived.
            Dim lobjOldControls As New ArrayList(pnlTabs.Controls)
            pnlTabs.Controls.Clear()
            For Each lobjOldControl As Control In lobjOldControls
                lobjOldControl.Dispose()
            Next
        End If
        '---Add the newly created TabControl
        pnlTabs.Controls.Add(lobjTabControl)
        '---Assign varoius properties
        lobjTabControl.Name = "tabMessages"
        lobjTabControl.Parent = pnlTabs
        lobjTabControl.Width = pnlTabs.Width
        lobjTabControl.Height = pnlTabs.Height
        lobjTabControl.Multiline = True
        '---Add the handler to display the correct message count
        AddHandler lobjTabControl.Click, AddressOf lobjctrlTab_Click
    End Sub
#End Region

#Region " Tab Click Event Handler "
    ''' <summary>
    ''' Raised by the tab control's Click event. Until a tab is clicked, lblMessageCount keeps its
    ''' earlier text.
    ''' </summary>
    Private Sub lobjctrlTab_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjctrl As Control
        Dim lobjlistView As ListView
        Dim lobjTab As TabControl = CType(sender, TabControl)
        Dim lobjTabPage As TabPage = lobjTab.SelectedTab
        '-Iterate Through the Controls within the TabPage
        For Each lobjctrl In lobjTabPage.Controls
            '-If the control is the ListView Then
            If TypeOf lobjctrl Is ListView Then
                '-Dim the objListview variable
                lobjlistView = CType(lobjctrl, ListView)
                '-Add the Count
                lblMessageCount.Text = "Total Number Of Messages Is " & lobjlistView.Items.Count
            End If
        Next
    End Sub
#End Region

#Region " Gemerate TabPage "
    Sub GenerateTabPage(ByVal pintKey As Integer, ByVal pstrMessageName As String)
        Dim lobjctrlTabControl As Control
        Dim lobjctrlTab As TabControl
        Dim lobjctrlTabPage As TabPage

        '--- Cycle through all controls in the panel pnlTabs
        For Each lobjctrlTabControl In pnlTabs.Controls
            '-- Check if the particular control in the loop is a tab control
            If TypeOf lobjctrlTabControl Is TabControl Then
                '-- Cast the control to a TabControl
                lobjctrlTab = CType(lobjctrlTabControl, TabControl)
                '-- Instantiate a new Tab Page and assign it to variable lobjctrlTabPage
                lobjctrlTabPage = New TabPage
                '-- Add a new TabPage to the Collection of TabPages in the control
                lobjctrlTab.TabPages.Add(lobjctrlTabPage)
                '--- Assign tab page properties
                lobjctrlTabPage.Name = "tpg" & pintKey
                lobjctrlTabPage.Text = pstrMessageName
                ' GenerateListView copies this width and height into the list view, so they must
                ' be set before that call.
                lobjctrlTabPage.Height = 1000
                lobjctrlTabPage.Width = 1000
                '-- Stick the tab page object ontop of the tab control
                lobjctrlTabPage.Parent = lobjctrlTab
                '--Create the ListView On the Screen on Low FrontLayer
                GenerateListView(lobjctrlTab, lobjctrlTabPage)

            End If

        Next
    End Sub
#End Region

#Region " Generate ListView "
    Sub GenerateListView(ByVal pobjctrlTab As TabControl, ByVal pobjctrlTabPage As TabPage)
        Dim lobjctrlTabPage As TabPage
        Dim lobjListView As ListView

        lobjctrlTabPage = pobjctrlTabPage
        lobjListView = New ListView
        lobjctrlTabPage.Controls.Add(lobjListView)

        ' The list view is named after its tab page, e.g. "tpg105" becomes "lvw105".
        lobjListView.Name = pobjctrlTabPage.Name.ToString.Replace("tpg", "lvw")
        lobjListView.Width = pobjctrlTabPage.Width
        lobjListView.Height = pobjctrlTabPage.Height
        '---- Initialize the View as A Details View With Gridlines Displayed
        lobjListView.View = View.Details
        lobjListView.GridLines = True
        lobjListView.FullRowSelect = True
        lobjListView.Scrollable = True
        lobjListView.Parent = pobjctrlTabPage
        '------ Add the Event Handler To Display The Current Message In The Listview 
        AddHandler lobjListView.SelectedIndexChanged, AddressOf lvwMessages_SelectedIndexChanged
        lobjctrlTabPage = Nothing
    End Sub

    Private Sub lvwMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjListview As ListView
        Dim lintCounter As Integer
        Dim lstrMessage As String
        Dim lobjtem As ListViewItem
        lobjListview = CType(sender, ListView)
        '-- If any of the Item is Selected
        For Each lobjtem In lobjListview.SelectedItems
            '--- Go To First Column Of Data
            lstrMessage = lobjtem.Text.ToString & "|"
            ' Joins the cells with '|', the separator the incoming messages use. Sub items are
            ' trimmed, the first cell is not.
            For lintCounter = 1 To lobjListview.Columns.Count - 1
                If lintCounter < lobjListview.Columns.Count - 1 Then
                    lstrMessage &= lobjtem.SubItems(lintCounter).Text.Trim & "|"
                Else
                    lstrMessage &= lobjtem.SubItems(lintCounter).Text.Trim
                End If
            Next
            ' With several rows selected, each one overwrites the box, so the last selected row is
            ' the one shown.
            txtSelectedMessage.Text = lstrMessage
        Next
    End Sub
#End Region

#Region " Initialize Socket Hashtable "
    Sub InitializeSocketHashTable()
        mobjSocketHash = SocketConnection.SocketMessagesCollection.GetSocketMessages()
    End Sub
#End Region

#Region " Initialize Message Codes Hashtable "
    Sub InitializeMessageCodesHash()
        mobjMessageCodesHash = SocketConnection.SocketMessagesCollection.ReadMessageCodeFiles()
    End Sub
#End Region

#Region " Initialize Column Headers Hashtable "
    Sub InitializeColumnHeaderHashTable()
        mobjColumnHeaderHash = SocketConnection.SocketMessagesCollection.ReadColumnHeaderFiles()
    End Sub
#End Region

#Region " Initialize Listview Column Headers "
    ''' <summary>
    ''' When the column table has no entries at all, generic columns are added as described below.
    ''' When it lacks this code, one generic column is added per '|' field of the first entry, e.g.
    ''' "105|A|B" gives COLUMN1 to COLUMN3.
    ''' </summary>
    Public Sub InitializeListviewHeaders(ByVal pobjListView As ListView, ByVal pintMessageCode As Integer, ByVal pobjArrayList As ArrayList)
        Dim lintCounter As Integer
        Dim lobjColumnHash As Hashtable
        Dim lstrColumnName As String
        Dim larrstrHeaders As String()
        Dim lstrMessage As String

        '----Check if there is a Column hashtable entry or a first message to build columns from
        If mobjColumnHeaderHash.Count > 0 OrElse pobjArrayList.Count > 0 Then
            '--- check if the Column hash table contains the requested message code
            If mobjColumnHeaderHash.ContainsKey(pintMessageCode) = True Then
                '--- If it contains the message then take its column names
                lobjColumnHash = CType(mobjColumnHeaderHash.Item(pintMessageCode), Hashtable)
                '--- If there are some elements in the hashtable then enter
                If lobjColumnHash.Count > 0 Then
                    '--- Iterate through the hashtable and add the column to the listview.
                    For lintCounter = 1 To lobjColumnHash.Count
                        ' Column names are keyed by position from 1 to Count. A missing position
                        ' gives Nothing, which Convert.ToString turns into an empty header.
                        lstrColumnName = Convert.ToString(lobjColumnHash.Item(lintCounter))
                        pobjListView.Columns.Add(lstrColumnName, 100, HorizontalAlignment.Center)
                    Next
                End If
            Else '--- If the requested message is not found in the hashtable then
                '--- If Arraylist contains the first message
                If pobjArrayList.Count > 0 Then
                    '-- Take the first message to se how many columns there can be
                    lstrMessage = CType(pobjArrayList(0), String)
                    '-- Extract the number of columns from the message
                    larrstrHeaders = lstrMessage.Split("|")
                    '-- Add generic column names to all the columns in the query
                    For lintCounter = 1 To larrstrHeaders.Length
                        pobjListView.Columns.Add("COLUMN" & lintCounter, 100, HorizontalAlignment.Center)
                    Next
                End If
            End If
        End If
    End Sub
#End Region

#Region " Split Message and send for population "
    Sub SplitMessage(ByVal pobjListView As ListView, ByVal pstrMessage As String)
        Dim larrstrMessage As String()
        larrstrMessage = pstrMessage.Split("|")
        '--- Check if the array has some elements
        If larrstrMessage.Length > 0 Then
            AddMessageToListview(pobjListView, larrstrMessage)
        End If
    End Sub
#End Region

#Region " Add Message to Listview "
    Public Sub AddMessageToListview(ByVal pobjListView As ListView, ByVal parrstrMessage As String())
        Dim lobjlvwItem As ListViewItem
        Dim lintCounter As Integer

        ' The first field becomes the item text in column 0. Sub items fill columns 1 to Count -
        ' 1, so every row has one cell per column. Extra fields are dropped and missing ones are
        ' padded, e.g. three columns and "7|x" give "7", "x", "".
        lobjlvwItem = pobjListView.Items.Add(parrstrMessage(0).ToString)
        For lintCounter = 1 To pobjListView.Columns.Count - 1
            If lintCounter < parrstrMessage.Length Then
                lobjlvwItem.SubItems.Add(parrstrMessage(lintCounter))
            Else
                lobjlvwItem.SubItems.Add("")
            End If
        Next
    End Sub
#End Region

#Region " Export To Text File "
    Sub ExportToTextFile(ByVal pstrFileName As String, ByVal pobjListView As ListView)

        Dim lstrStreamWriter As StreamWriter = Nothing
        Dim larrstrRow As String
        Dim lobjListviewItem As ListViewItem
        Dim lintCounter As Integer

        Try
            'Delete file if exists
            If File.Exists(pstrFileName) Then
                ' The old file is removed so that AppendText starts a new file instead of adding
                ' to it.
                File.Delete(pstrFileName)
            End If
            'Create The Stream 
            lstrStreamWriter = File.AppendText(pstrFileName)
            'Write The Column Headers First
            For lintCounter = 0 To pobjListView.Columns.Count - 1
                larrstrRow = pobjListView.Columns.Item(lintCounter).Text.ToString.Trim
                If lintCounter < pobjListView.Columns.Count - 1 Then
                    lstrStreamWriter.Write(larrstrRow & ",")
                Else
                    lstrStreamWriter.Write(larrstrRow & vbCrLf)
                End If
            Next

            'Start Writing Values
            For Each lobjListviewItem In pobjListView.Items
                larrstrRow = lobjListviewItem.Text.Trim
                lstrStreamWriter.Write(larrstrRow & ",")
                ' SubItems includes the item text at index 0, so the loop starts at 1 to avoid
                ' writing the first cell twice.
                For lintCounter = 1 To lobjListviewItem.SubItems.Count - 1
                    larrstrRow = ""
                    larrstrRow = lobjListviewItem.SubItems(lintCounter).Text.Trim
                    If lintCounter < lobjListviewItem.SubItems.Count - 1 Then
                        lstrStreamWriter.Write(larrstrRow & ",")
                    Else
                        lstrStreamWriter.Write(larrstrRow & vbCrLf)
                    End If
                Next
            Next

            '---Show the user that A Stream Has been successfully Created
            MyMessage.Show("Message Successfully stored In The Path " & pstrFileName.Trim, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Catch ex As Exception
            MyMessage.Show(ex.Message.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        Finally
            'Close The Stream 
            If lstrStreamWriter IsNot Nothing Then
                ' Runs on success and on failure, so the file is released even when a write
                ' throws.
                lstrStreamWriter.Close()
            End If
        End Try
    End Sub
#End Region

#Region " Get Keys Button Clicked Event "
    Private Sub btnGetKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetKeys.Click
        Try
            ' Order matters. GetMessageCodes rebuilds the tab control with empty list views. The
            ' socket and column header tables must be loaded before CreateAndLoadListView reads
            ' them, and InitializeListviewHeaders reads mobjColumnHeaderHash.Count without a
            ' Nothing check.
            Call GetMessageCodes()
            Call InitializeSocketHashTable()
            Call InitializeColumnHeaderHashTable()
            ' ListView.Clear removes columns as well as items, so the headers added next are not
            ' doubled.
            Call ClearValuesFromListView()
            Call GetValuesFromHashAndCreateListView()
            ' The panel only becomes visible when none of the steps above threw.
            pnlSelectedMessages.Visible = True
        Catch ex As Exception
            MyMessage.Show(ex.Message.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try
    End Sub
#End Region

#Region " Export to Text File Button Clicked Event "
    Private Sub btnExporttoTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporttoTextFile.Click
        Dim lstrFileName As String
        Dim lobjctrl, lobjctrl1 As Control
        Dim lobjListview As ListView = Nothing
        Dim lobjtabcontrol As TabControl
        Dim lobjTabPage As TabPage

        '---Find the Listview Control Of the selected TabPage
        For Each lobjctrl In pnlTabs.Controls
            If TypeOf lobjctrl Is TabControl Then
                lobjtabcontrol = CType(lobjctrl, TabControl)
                ' SelectedTab is Nothing when the tab control has no pages. The check then leaves
                ' lobjListview as Nothing and the no-messages box is shown.
                lobjTabPage = lobjtabcontrol.SelectedTab
                If lobjTabPage IsNot Nothing Then
                    For Each lobjctrl1 In lobjTabPage.Controls
                        If TypeOf lobjctrl1 Is ListView Then
                            lobjListview = CType(lobjctrl1, ListView)
                        End If
                    Next
                End If
            End If
        Next
        '---Show the File Save Dialog
        If lobjListview IsNot Nothing AndAlso lobjListview.Items.Count > 0 Then
            dlgSave.Filter = "Text files (*.txt)|*.txt"
            If dlgSave.ShowDialog() = DialogResult.OK Then
                lstrFileName = dlgSave.FileName.ToString.Trim
                Call ExportToTextFile(lstrFileName, lobjListview)
            End If
        Else
            MyMessage.Show("There are No Messages In the Listview", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub
#End Region

#Region " Socket Message Form Load Event"
    Private Sub frmSocketMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitializeMessageCodesHash()
        ' Code names are read once per form load. Later Get Messages clicks reuse them.
        pnlSelectedMessages.Visible = False
    End Sub
#End Region

#Region " Listview Creation On TabPage and Population of Values"

    Public Sub ClearValuesFromListView()
        Dim lobjctrl, lobjctrl1, lobjctrl2 As Control
        Dim lobjlistview As ListView

        For Each lobjctrl In pnlTabs.Controls
            If TypeOf lobjctrl Is TabControl Then
                Dim lobjTabControl As TabControl = CType(lobjctrl, TabControl)
                For Each lobjctrl1 In lobjTabControl.Controls
                    If TypeOf lobjctrl1 Is TabPage Then
                        Dim lobjTabPage As TabPage = CType(lobjctrl1, TabPage)
                        For Each lobjctrl2 In lobjTabPage.Controls
                            If TypeOf lobjctrl2 Is ListView Then
                                lobjlistview = CType(lobjctrl2, ListView)
                                lobjlistview.Clear()
                            End If
                        Next
                    End If
                Next
            End If
        Next

    End Sub


    Public Sub GetValuesFromHashAndCreateListView()
        Dim lobjctrl, lobjctrl1 As Control
        For Each lobjctrl In pnlTabs.Controls
            If TypeOf lobjctrl Is TabControl Then
                Dim lobjtabControl As TabControl = CType(lobjctrl, TabControl)
                For Each lobjctrl1 In lobjtabControl.Controls
                    If TypeOf lobjctrl1 Is TabPage Then
                        Dim lobjTabPage As TabPage = CType(lobjctrl1, TabPage)
                        Call CreateAndLoadListView(lobjTabPage)
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub CreateAndLoadListView(ByVal pobjctrlTabPage As TabPage)
        Dim lintCounter, lintKey As Integer
        Dim lobjCtrl As Control
        '--- Add the Listview that will be placed on the tab page
        Dim lobjListview As New ListView
        Dim lobjArrayList As ArrayList
        Dim lstrMessage As String
        Dim larrstrMessage As String()

        If Not mobjSocketHash Is Nothing Then
            '----Go Through the Collection
            For Each lobjCtrl In pobjctrlTabPage.Controls
                If TypeOf lobjCtrl Is ListView Then
                    lobjListview = CType(lobjCtrl, ListView)
                    ' Recovers the message code from the tab page name set in GenerateTabPage,
                    ' e.g. "tpg105" gives 105, read as an Integer like the key everywhere else.
                    lintKey = Convert.ToInt32(pobjctrlTabPage.Name.ToString.Replace("tpg", ""))
                    lobjArrayList = CType(mobjSocketHash.Item(lintKey), ArrayList)
                    If Not lobjArrayList Is Nothing Then
                        For lintCounter = 0 To lobjArrayList.Count - 1
                            '--- Get The  individual Message
                            lstrMessage = CType(lobjArrayList(lintCounter), String)
                            '--- If it is the first Message --> Transfer the first element to find out how many columns to create
                            If lintCounter = 0 Then
                                '-- Split the first message 
                                larrstrMessage = lstrMessage.Split("|")
                                ' The first entry of each list builds the columns and is then
                                ' added as a row. Its first field is read as the
                                ' message code for the header lookup, and CInt throws if that
                                ' field is not a number.
                                Call InitializeListviewHeaders(lobjListview, CInt(larrstrMessage(0)), lobjArrayList)
                                SplitMessage(lobjListview, lstrMessage)
                            Else
                                SplitMessage(lobjListview, lstrMessage)
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub
#End Region

End Class
