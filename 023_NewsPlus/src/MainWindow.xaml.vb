' Drives the main news-reader window: on load it sets up tracing, prunes old items, reads proxy
' credentials from a settings file, fixes the item colours, fills the sector combo and starts a
' background fetch of every stored feed. The chosen sector is rebuilt from the RSSMaster and
' ItemMaster tables into either a horizontal or a vertical collection of feed containers. Each
' container is named "NC_" plus its feed ID, so newly fetched items can later be put into the
' right one. A refresh timer reruns the background fetch, which hands new rows back to the UI
' thread through the Dispatcher, while a second timer rotates the headline scroller. Feed, sector
' and favourite edits go straight to the tables through RSSDataAccessLayer, and a search runs on
' its own thread before it is shown as a single container.
Imports System.ComponentModel
Imports System.ServiceModel.Syndication
Imports System.Windows.Threading
Imports System.IO
Imports System.Threading
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media


''' <summary>
''' Interaction logic for MainWindow.xaml
''' </summary>
Partial Public Class MainWindow
    Implements INotifyPropertyChanged
#Region "Member Variables"
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' The container most recently built for the horizontal view; the Home, search and watch views
    ''' also reuse this field for their one container.
    ''' </summary>
    Private mobjNewsContainer As NewsContainar
    ''' <summary>
    ''' Brushes for new, old and read items; MainWindow_Loaded fills them and also copies them into
    ''' the shared brush properties of NewsItem, NewNewsItem and DisplayContent.
    ''' </summary>
    Private mdblFontSize As Double = 12
    Private mobjNewBackGroundBrush As Brush
    Private mobjOLDBackGroundBrush As Brush
    Private mobjReadBackGroundBrush As Brush
    ''' <summary>
    ''' Background brush for every HeaderItem this window creates.
    ''' </summary>
    Private mobjHeaderBackGroundBrush As Brush
    ''' <summary>
    ''' Sector rows bound to the combo; dataBinding reads the sector name from column index 1 of
    ''' these rows, so the column order of SectorMaster matters.
    ''' </summary>
    Private mTableSectorMaster As DataTable
    Private mstrFileName As String = "ReadURL.XML"
    Private mstrSchemaName As String = "SchemaName.XML"


    ''' <summary>
    ''' Proxy user name, password and domain, filled by SetCredentials and passed to every
    ''' RSSReadClass.ReadRssFile call except the market-watch query, which passes empty strings.
    ''' </summary>
    Public Shared Property mstrUserName As String = String.Empty
    Public Shared Property mstrpassword As String = String.Empty
    ''' <summary>
    ''' URL of the item last shown in the detail box; a double-click on txturls opens it.
    ''' </summary>
    Private mstrlasturl As String = String.Empty
    Public Shared Property mstrDomain As String = String.Empty
    ''' <summary>
    ''' When set, LoadRssMasterFilesFromNet exits before its fetch and also stops each sector's loop
    ''' before the next feed.
    ''' </summary>
    Public Shared Property IsCredentialErrorOccured As Boolean
    ''' <summary>
    ''' True while the Home view is shown; the background fetch reloads the whole Home view instead
    ''' of inserting items one by one, because the Home container's name never matches a feed ID.
    ''' </summary>
    Private IsHomePage As Boolean
    ''' <summary>
    ''' Sector ID taken from the combo in dataBinding and read by SelectRSSMasterAsPerSector.
    ''' </summary>
    Private mIntSelectedSectorID As Integer
    Private IsFavoritePage As Boolean
    ''' <summary>
    ''' Set while a search result is on screen; btnchange ignores clicks until dataBinding clears it
    ''' again.
    ''' </summary>
    Private mblnDisplaySearchResult As Boolean
    ''' <summary>
    ''' Collects the URLs of watch items inserted by LoadRssForMarketWatch.
    ''' </summary>
    Private mobjNewItemList As New ArrayList
    ''' <summary>
    ''' Picks the layout: True builds NewsContainerCollection for SVHorizontal, False builds
    ''' NewsContainerCollectionVerti for SVVertical.
    ''' </summary>
    Private mblnIsHorizontalDisplay As Boolean = True

    ''' <summary>
    ''' Milliseconds between scroller steps, so with 5000 the headline list rotates every five
    ''' seconds.
    ''' </summary>
    Private mintTimerScrollInterval As Integer = 5000
    ''' <summary>
    ''' System.Timers timers raise Elapsed on a thread-pool thread, so their handlers must not touch
    ''' controls directly.
    ''' </summary>
    Private timer As New System.Timers.Timer(gintRssRefreshInterval)
    Private timerScroll As New System.Timers.Timer(mintTimerScrollInterval)
    Dim TRACE_NAME As String = "StartTrace"
    Dim TRACE_FILE_NAME As String = "NewsPlusTraceLogFile.txt"
    ''' <summary>
    ''' Trace file name, listener name and size settings; only the name and the listener name are
    ''' read in this class.
    ''' </summary>
    Dim TRACE_FILE_SIZE As Long = 5000000
    Dim TRACE_FILE_SIZE_CONFIG_NAME As String = "TraceFileSize"
    ''' <summary>
    ''' Number of headlines loaded into the scroller at start; ScrollNews also uses it to decide
    ''' when old headlines are dropped.
    ''' </summary>
    Private mintNoOfNewsinScrollBar As Integer = 20
    ''' <summary>
    ''' Days of items kept in ItemMaster; read from the DaysToRetain app setting before
    ''' DeleteOldRecords uses it.
    ''' </summary>
    Private mintDaysToRetain As Integer
    ''' <summary>
    ''' Latest downloaded feed per symbol, replaced on every successful download for that symbol.
    ''' </summary>
    Private mobjMarketWatchFeed As Dictionary(Of String, System.ServiceModel.Syndication.SyndicationFeed)

    ''' <summary>
    ''' Headlines bound to the scrolling ticker; changes to it must happen on the UI thread.
    ''' </summary>
    Public Property ScrollNewsItems As New ObservableCollection(Of NewNewsItem)

    ''' <summary>
    ''' Backing lists for the two layouts; only the one picked by mblnIsHorizontalDisplay is filled,
    ''' and both are cleared before each rebuild.
    ''' </summary>
    Private mobjNewsContainerCollection As New ObservableCollection(Of NewsContainar)
    Private mobjNewsContainerCollectionVerti As New ObservableCollection(Of NewsContainerVerti)

    Public Property NewsContainerCollection() As ObservableCollection(Of NewsContainar)
        Get
            Return mobjNewsContainerCollection
        End Get
        Set(ByVal value As ObservableCollection(Of NewsContainar))
            mobjNewsContainerCollection = value
        End Set
    End Property

    Public Property NewsContainerCollectionVerti() As ObservableCollection(Of NewsContainerVerti)
        Get
            Return mobjNewsContainerCollectionVerti
        End Get
        Set(ByVal value As ObservableCollection(Of NewsContainerVerti))
            mobjNewsContainerCollectionVerti = value
        End Set
    End Property


#End Region
    ' Tasks are threads pools so we do not have to worry about
    ' disposing of them


    Protected Sub OnPropertyChange(ByVal PstrName As String)
        ' Raises PropertyChanged with the given property name so that bindings on this window
        ' refresh.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PstrName))
    End Sub

    ''' <summary>
    ''' One worker serves both the first load and every refresh tick, and CheckForUpdateOnTick only
    ''' restarts it when it is idle.
    ''' </summary>
    Private lobjBgWorker As New BackgroundWorker


    ''' <summary>
    ''' Matches the signature of AddToNewsScroller and UpdateNewsItem, so the background fetch can
    ''' queue either one through Dispatcher.BeginInvoke with the same argument array.
    ''' </summary>
    Delegate Sub LoadRSS(ByVal pstrID As String, ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pstrsummary As String, ByVal pPublishedTime As DateTime)
    Private Delegate Sub DeleScrollNews()
    Delegate Sub DelSearchDataDisplay(ByVal feed As SyndicationFeed, ByVal pstrurl As String)

    ''' <summary>
    ''' Setup order matters: tracing must be running before anything logs, DaysToRetain must be read
    ''' before DeleteOldRecords, and the brushes must be set before any container or scroller item
    ''' is built. An exception anywhere in the Try logs "Load --&gt; " and skips all later steps,
    ''' including the timers and the first fetch.
    ''' </summary>
    Private Sub MainWindow_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Dim MB As System.Windows.Media.BrushConverter

        ' Registered first, so an exception on any thread during the rest of startup is still
        ' written to the trace log.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnHandledException_Domain

        txtDisclaimer.Text = "Disclaimer :-" + modGlobal.GetDisclimarInOnline()

        Try

            StartTracing()
            Dim settings As New System.Configuration.AppSettingsReader
            mintDaysToRetain = settings.GetValue("DaysToRetain", GetType(Integer))
            AddHandler BlackCrystal.Setdetails, AddressOf SetTextInDetailBox
            mobjMarketWatchFeed = New Dictionary(Of String, ServiceModel.Syndication.SyndicationFeed)
            DeleteOldRecords()

            ' The first line of CurrentConnSettings.txt picks the credential file: "LAN" reads
            ' Settings.txt, "INTERNET" reads ISettings.txt, and any other text reads
            ' LSettings.txt. The match is case-insensitive and trimmed. If CurrentConnSettings.txt
            ' is missing, ReadAllLines throws and the outer Catch ends setup.
            Dim lstrarr = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/CurrentConnSettings.txt")

            If lstrarr.Length > 0 Then
                If lstrarr(0).Trim.ToUpper() = "LAN" Then
                    If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/Settings.txt") = True Then
                        Dim lstrSettings = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/Settings.txt")
                        SetCredentials(lstrSettings)
                    Else
                        MessageBox.Show("Setting file does not exists", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    End If
                ElseIf lstrarr(0).Trim.ToUpper() = "INTERNET" Then
                    If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/ISettings.txt") = True Then
                        Dim lstrSettings = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/ISettings.txt")
                        SetCredentials(lstrSettings)
                    Else
                        MessageBox.Show("Setting file does not exists", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    End If
                Else
                    If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/LSettings.txt") = True Then
                        Dim lstrSettings = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/LSettings.txt")
                        SetCredentials(lstrSettings)
                    Else
                        MessageBox.Show("Setting file does not exists", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    End If
                End If
            Else
                MessageBox.Show("Setting file does not exists", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
            End If
            ' Turns ARGB hex strings into brushes; ConvertFromString returns Object, so each
            ' assignment relies on late-bound conversion to Brush.
            MB = New System.Windows.Media.BrushConverter()
            mobjNewBackGroundBrush = MB.ConvertFromString("#FF004D97")
            mobjOLDBackGroundBrush = MB.ConvertFromString("#FF29677A")
            mobjReadBackGroundBrush = MB.ConvertFromString("#FF293955")
            mobjHeaderBackGroundBrush = MB.ConvertFromString("#FFB7C2D3")

            NewsItem.NewBrush = mobjNewBackGroundBrush
            NewsItem.OLDBrush = mobjOLDBackGroundBrush
            NewsItem.ReadBrush = mobjReadBackGroundBrush

            NewNewsItem.NewBrush = mobjNewBackGroundBrush
            NewNewsItem.OLDBrush = mobjOLDBackGroundBrush
            NewNewsItem.ReadBrush = mobjReadBackGroundBrush

            txtoldColor.Background = mobjOLDBackGroundBrush
            txtNewcolor.Background = mobjNewBackGroundBrush
            txtReadcolor.Background = mobjReadBackGroundBrush

            ' Both timers fire on pool threads: the refresh tick restarts the background fetch,
            ' and the scroll tick queues ScrollNews to the UI thread.
            AddHandler timer.Elapsed, AddressOf CheckForUpdateOnTick
            AddHandler timerScroll.Elapsed, AddressOf ScrollItem

            ' These are shared events on the container and item types, so one handler here serves
            ' every container that is created later.
            AddHandler NewsContainar.DeleteMe, AddressOf RemoveContainer
            AddHandler NewsContainar.AddToHome, AddressOf AddToHomePage
            AddHandler NewsContainar.DisplayAllNews, AddressOf DisplayAllNews
            AddHandler NewsContainerVerti.DeleteMe, AddressOf RemoveContainerFromVerti
            AddHandler NewsContainerVerti.AddToHome, AddressOf AddToHomePageVerti
            AddHandler NewsItem.ReadNews, AddressOf OnReadNews

            DisplayContent.ReadBrush = mobjReadBackGroundBrush
            DisplayContent.NewItemBrush = mobjNewBackGroundBrush

            SelectNewsForNewsScroller()
            ' Moves the disclaimer along Canvas.Right from minus its own width, just past the
            ' right edge, to the canvas width, past the left edge. It repeats every 30 seconds.
            ' Both widths are read once here, so later resizing does not change the path.
            Dim oAnim As New Animation.DoubleAnimation()
            oAnim.From = -txtDisclaimer.ActualWidth
            oAnim.To = canMain.ActualWidth
            oAnim.RepeatBehavior = Animation.RepeatBehavior.Forever
            oAnim.Duration = New Duration(TimeSpan.FromSeconds(30))
            txtDisclaimer.BeginAnimation(Canvas.RightProperty, oAnim)
            Try
            Catch ex As Exception

            End Try

            ' The sector combo must be filled before its text is set; setting the text to
            ' "Favorite" picks that item, and the SelectionChanged handler then builds the
            ' Favorite view.
            LoadSectorCombo()
            cboLoadSector.Text = "Favorite"
            ' The fetch runs off the UI thread, and its results come back through the Dispatcher.
            AddHandler lobjBgWorker.DoWork, AddressOf LoadRssMasterFilesFromNet
            lobjBgWorker.RunWorkerAsync()
            timerScroll.Start()
        Catch ex As Exception
            WriteToLogFile("Load --> " + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on a timer thread; calling RunWorkerAsync while the worker is busy would throw
    ''' InvalidOperationException, so a tick that lands during a fetch is skipped.
    ''' </summary>
    Private Sub CheckForUpdateOnTick(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        If Not lobjBgWorker.IsBusy Then
            lobjBgWorker.RunWorkerAsync()
        End If
    End Sub

    Private Sub OnDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' The sender must be a DisplayContent, or CType throws; the double-click is forwarded to
        ' that control's own button handler.
        Dim lCtrl As DisplayContent = CType(sender, DisplayContent)
        lCtrl.Button1_Click()
    End Sub
    Private Sub cboSector_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboLoadSector.SelectionChanged
        ' Rebuilds the view for the newly selected sector and keeps the current layout.
        dataBinding(False)
    End Sub
    Private Sub btnchange_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnchange.Click
        ' A search result is on screen, so the layout does not toggle.
        If mblnDisplaySearchResult = True Then
            Exit Sub
        End If
        dataBinding(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the feed containers for the selected combo item; when isChange is True it first
    ''' flips between the horizontal and vertical layouts. "Home" shows one container of the newest
    ''' items and returns before the refresh timer starts. "Favorite" loads feeds with IsFavorite =
    ''' '1', and any other sector loads the feeds with its SectorID. Each feed becomes one container
    ''' of its items, newest first. An exception logs and still reaches timer.Start.
    ''' </summary>
    Private Sub dataBinding(ByVal isChange As Boolean)
        Try
            mblnDisplaySearchResult = False
            If isChange = True Then
                If mblnIsHorizontalDisplay = True Then
                    mblnIsHorizontalDisplay = Not mblnIsHorizontalDisplay
                    SVHorizontal.Visibility = Windows.Visibility.Hidden
                    SVVertical.Visibility = Windows.Visibility.Visible
                Else
                    mblnIsHorizontalDisplay = Not mblnIsHorizontalDisplay
                    SVHorizontal.Visibility = Windows.Visibility.Visible
                    SVVertical.Visibility = Windows.Visibility.Hidden
                End If
            End If
            mIntSelectedSectorID = cboLoadSector.SelectedValue
            ' Reads the sector name by position (column 1 of the bound row), not by column name.
            Dim lstrSectorName As String = CType(cboLoadSector.Items(cboLoadSector.SelectedIndex), System.Data.DataRowView).Row.ItemArray(1).ToString
            Dim ldtbl As DataTable
            If lstrSectorName = "Home" Then
                'Home
                IsHomePage = True
                SelectNewsForHomePage()
                Exit Sub
            ElseIf lstrSectorName = "Favorite" Then
                'favorite
                IsFavoritePage = True
                ' Passing False with IsFavoritePage already True sends SelectRSSMasterAsPerSector
                ' to its IsFavorite branch.
                ldtbl = SelectRSSMasterAsPerSector(False)
            Else
                IsFavoritePage = False
                ldtbl = SelectRSSMasterAsPerSector(True)
            End If
            IsHomePage = False

            NewsContainerCollection.Clear()
            NewsContainerCollectionVerti.Clear()

            Dim llngOld As Long = 0

            For lintCounter = 0 To ldtbl.Rows.Count - 1
                ' Feeds whose Title is blank get no container.
                If ldtbl.Rows(lintCounter)("TItle").ToString.Trim.Length > 0 Then
                    Dim lobjSelecCols As New ArrayList
                    lobjSelecCols.Add("SourceID")
                    Dim lobjSelecColsValue As New ArrayList
                    lobjSelecColsValue.Add(ldtbl.Rows(lintCounter)("ID"))
                    ' Items for this feed are those whose SourceID equals the feed's ID, newest
                    ' LastUpdateTime first.
                    Dim ldtblItems As DataTable = RSSDataAccessLayer.SelectDataFromTable("ItemMaster", Nothing, lobjSelecCols, lobjSelecColsValue, "LastUpdateTime DESC")

                    If mblnIsHorizontalDisplay = True Then
                        mobjNewsContainer = New NewsContainar(ldtblItems)
                        mobjNewsContainer.HeaderItems.Add(New HeaderItem(ldtbl.Rows(lintCounter)("TItle").ToString, ldtbl.Rows(lintCounter)("URL"), mobjHeaderBackGroundBrush))
                        ' The "NC_" & ID name is the key UpdateNewsItem later matches to insert
                        ' fetched items into this container.
                        mobjNewsContainer.Name = "NC_" & ldtbl.Rows(lintCounter)("ID")
                        ' On the Favorite page the delete button only clears the favourite flag
                        ' (see RemoveContainer), so its tooltip and the hidden add button reflect
                        ' that.
                        If IsFavoritePage = True Then
                            mobjNewsContainer.btnAdd.Visibility = Windows.Visibility.Hidden
                            mobjNewsContainer.btnDelete.ToolTip = "Remove From Favorite"
                        Else
                            mobjNewsContainer.btnAdd.Visibility = Windows.Visibility.Visible
                            mobjNewsContainer.btnDelete.ToolTip = "Delete Feed"
                        End If

                        mobjNewsContainer.ID = ldtbl.Rows(lintCounter)("ID")
                        mobjNewsContainer.Height = mdblNewsitemHeight
                        NewsContainerCollection.Add(mobjNewsContainer)
                    Else

                        Dim NCV = New NewsContainerVerti(ldtblItems)
                        NCV.HeaderItems.Add(New HeaderItem(ldtbl.Rows(lintCounter)("TItle").ToString, ldtbl.Rows(lintCounter)("URL"), mobjHeaderBackGroundBrush))
                        NCV.Name = "NC_" & ldtbl.Rows(lintCounter)("ID")
                        NCV.ID = ldtbl.Rows(lintCounter)("ID")
                        If IsFavoritePage = True Then
                            NCV.btnAdd.Visibility = Windows.Visibility.Hidden
                            NCV.btnDelete.ToolTip = "Remove From Favorite"
                        Else
                            NCV.btnAdd.Visibility = Windows.Visibility.Visible
                            NCV.btnDelete.ToolTip = "Delete Feed"
                        End If
                        NewsContainerCollectionVerti.Add(NCV)
                    End If

                End If
            Next
        Catch ex As Exception
            WriteToLogFile("databinding --> " + ex.Message)
        End Try
        timer.Start()
    End Sub

    ''' <summary>
    ''' Returns the RSSMaster rows for the view. True filters by mIntSelectedSectorID. False filters
    ''' to IsFavorite = "1" when IsFavoritePage is set, and otherwise returns all rows. On an
    ''' exception it logs and returns Nothing.
    ''' </summary>
    Private Function SelectRSSMasterAsPerSector(Optional ByVal IsForSelecttedSector As Boolean = False) As DataTable
        Try
            If IsForSelecttedSector = True Then
                Dim lobjSelecCols As New ArrayList
                lobjSelecCols.Add("SectorID")
                Dim lobjSelecColsValue As New ArrayList
                lobjSelecColsValue.Add(mIntSelectedSectorID)
                Return RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, lobjSelecCols, lobjSelecColsValue, "")
            ElseIf IsFavoritePage = True Then
                Dim lobjSelecCols As New ArrayList
                lobjSelecCols.Add("IsFavorite")
                Dim lobjSelecColsValue As New ArrayList
                lobjSelecColsValue.Add("1")
                Return RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, lobjSelecCols, lobjSelecColsValue, "")
            Else
                Return RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, Nothing, Nothing, "")
            End If
        Catch ex As Exception
            WriteToLogFile("SelectRSSMasterAsPerSector --> " + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Shows or hides the new-sector text box; the sector is saved when Enter is pressed in it.
    ''' </summary>
    Private Sub btnadd_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnadd.Click
        If txtSector.Visibility = Windows.Visibility.Visible Then
            txtSector.Visibility = Windows.Visibility.Hidden
        Else
            txtSector.Visibility = Windows.Visibility.Visible
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the new-feed URL box; the feed is added when Enter is pressed in it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnaddfeed.Click
        If txtAddurl.Visibility = Windows.Visibility.Visible Then
            txtAddurl.Visibility = Windows.Visibility.Hidden
        Else
            txtAddurl.Visibility = Windows.Visibility.Visible
        End If
    End Sub


    Private Sub txtDetails_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles txturls.MouseDown
        ' Only a double-click with the left or middle button continues, because a single click or
        ' any right click does nothing.
        If e.ClickCount = 1 OrElse e.ChangedButton = Windows.Input.MouseButton.Right Then
        Else
            If mstrlasturl.Trim.Length > 0 Then
                Dim lobjUri As Uri = Nothing
                ' Only an absolute http or https address is handed to the shell, which opens it in
                ' the default browser.
                If Uri.TryCreate(mstrlasturl.Trim, UriKind.Absolute, lobjUri) AndAlso
                    (lobjUri.Scheme = Uri.UriSchemeHttp OrElse lobjUri.Scheme = Uri.UriSchemeHttps) Then
                    System.Diagnostics.Process.Start(lobjUri.AbsoluteUri)
                End If
            End If
        End If
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles MenuItem1.Click
        ' Copies the shown URL, trimmed, to the clipboard.
        System.Windows.Clipboard.SetDataObject(txturls.Text.Trim)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnMinimize.Click
        WindowState = Windows.WindowState.Minimized
    End Sub

    Private Sub btnMaximize_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnMaximize.Click
        If WindowState = Windows.WindowState.Maximized Then
            WindowState = Windows.WindowState.Normal
        Else
            WindowState = Windows.WindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' On Enter, saves the typed name as a new SectorMaster row whose ID is the current maximum
    ''' plus one, then reloads the combo.
    ''' </summary>
    Private Sub txtSector_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles txtSector.KeyDown
        If e.Key = Key.Enter Then
            Try
                If txtSector.Text.Trim.Length = 0 Then
                    MessageBox.Show("Please Enter Sector Name.", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    Exit Sub
                End If

                ' LoadSectorCombo rebinds the combo and loses the selection, so the selected ID is
                ' saved here and restored afterwards.
                Dim lobjLoadsectorSelectedValue As Object = cboLoadSector.SelectedValue

                Dim sectorName As New ArrayList
                sectorName.Add("ID")
                sectorName.Add("SectorName")

                Dim sector As New ArrayList
                sector.Add(RSSDataAccessLayer.SelectMaxID("SectorMaster", "ID") + 1)
                sector.Add(txtSector.Text.Trim)

                RSSDataAccessLayer.InsertDataIntoTable("SectorMaster", sectorName, sector)

                txtSector.Text = ""
                txtSector.Visibility = Windows.Visibility.Hidden
                MessageBox.Show("Sector Added Sucessfully", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                LoadSectorCombo()
                cboLoadSector.SelectedValue = lobjLoadsectorSelectedValue

            Catch ex As Exception
                MessageBox.Show("Problem in add Sector", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                WriteToLogFile("txtSector_KeyDown --- > " + ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' On Enter, adds the typed URL as a feed in the selected sector after a yes/no confirmation.
    ''' The Favorite entry is refused because feeds become favourites through their own button. The
    ''' row is inserted with IsFavorite 0, then its Title is set from the downloaded feed, then the
    ''' feed's items are stored and the view is rebuilt.
    ''' </summary>
    Private Sub txtAddurl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles txtAddurl.KeyDown
        If e.Key = Key.Enter Then

            Try
                If cboLoadSector.Text = "Favorite" Then
                    MessageBox.Show("Link addition for Favorites is not allowed, to mark a link as favorite kindly click on the Favorite button on the news item.", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    cboLoadSector.Focus()
                    Exit Sub
                End If
                If txtAddurl.Text.Trim.Length = 0 Then
                    MessageBox.Show("Please Enter URL", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    txtAddurl.Focus()
                    Exit Sub
                End If

                Dim Result As MessageBoxResult
                Result = MessageBox.Show("Link being added to " + cboLoadSector.Text + " Sector. You Wish to  continue?", AppTitle, MessageBoxButton.YesNo, MessageBoxImage.Information)

                If Result = MessageBoxResult.Yes Then

                    Cursor = Cursors.Wait

                    ' The feed is downloaded and parsed before anything is written. If it returns
                    ' Nothing, no RSSMaster row is created. Its items are stored once its row is.
                    Dim feed As SyndicationFeed = RSSReadClass.ReadRssFile(txtAddurl.Text.Trim, mstrUserName, mstrpassword, mstrDomain)

                    If feed IsNot Nothing Then
                        Dim columns As New ArrayList
                        columns.Add("ID")
                        columns.Add("URL")
                        columns.Add("IsFavorite")
                        columns.Add("SectorID")

                        Dim values As New ArrayList
                        ' New feed ID is the current maximum ID plus one; the same ID is reused
                        ' below to set the title.
                        Dim id As Integer = RSSDataAccessLayer.SelectMaxID("RSSMaster", "ID") + 1
                        values.Add(id)
                        values.Add(txtAddurl.Text.Trim)
                        values.Add(0)
                        values.Add(cboLoadSector.SelectedValue)

                        RSSDataAccessLayer.InsertDataIntoTable("RSSMaster", columns, values)

                        'Code to write logic for title
                        columns.Clear()
                        columns.Add("Title")

                        values.Clear()
                        values.Add(feed.Title.Text)

                        Dim lobjWhereCols As New ArrayList
                        lobjWhereCols.Add("ID")

                        Dim lobjWhereColsVal As New ArrayList
                        lobjWhereColsVal.Add(id)

                        RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", columns, values, lobjWhereCols, lobjWhereColsVal)
                        RSSReadClass.StoreNewItems(txtAddurl.Text.Trim, feed)
                        ' Rebuilds the current view without changing the layout, so the new feed's
                        ' container appears.
                        dataBinding(False)

                        MessageBox.Show("Record Inserted Sucessfully", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    Else
                        MessageBox.Show("There Seems to be a problem while downloding your RSS link.", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                    End If

                    ' The cursor is reset on both the success and the download-failure paths, and
                    ' also in the Catch.
                    Cursor = Cursors.Arrow

                    txtAddurl.Visibility = Windows.Visibility.Hidden
                    txtAddurl.Text = String.Empty
                End If

            Catch ex As Exception
                MessageBox.Show("Problem in add Link", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
                WriteToLogFile("btnAdd --> " + ex.Message)
                Cursor = Cursors.Arrow
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds an RSS search query for the typed text and downloads it on a separate thread so the
    ''' UI stays responsive. The progress bar shown here is hidden again by SearchDataDisplay.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs)
        If e.Key = Key.Enter Then
            pbar.Visibility = Windows.Visibility.Visible
            ' EscapeDataString encodes the search text, so spaces, "&" and "#" cannot break the
            ' query string; the query asks for 40 results in RSS form.
            Dim url As String = "http://news.google.co.in/news?num=40&gl=in&q=" + Uri.EscapeDataString(txtSearch.Text) + "&um=1&ie=UTF-8&output=rss"

            Dim lobjSearchThread As System.Threading.Thread = New System.Threading.Thread(AddressOf SearchDataDownLoad)
            lobjSearchThread.Name = "Search"
            lobjSearchThread.Start(url)
        End If
    End Sub

    ''' <summary>
    ''' Downloads each symbol's feed one after another on a single task, so the caller returns at
    ''' once and the list is handled in order.
    ''' </summary>
    Public Sub DownloadMarketWatchData(ByVal pstrListSymbol As List(Of String))
        Task.Factory.StartNew(Sub()
                                  For Index = 0 To pstrListSymbol.Count - 1

                                      MarketWatchDataDownLoad(pstrListSymbol(Index))
                                  Next
                              End Sub)
    End Sub

    ''' <summary>
    ''' Deletes the previous trace file, removes any listener that is still attached, then adds a
    ''' file listener named TRACE_NAME. AutoFlush writes each line out at once, and Console output
    ''' goes to the same file. Failures are swallowed so that tracing problems never stop startup.
    ''' </summary>
    Public Sub StartTracing()

        DeleteTraceFileIfExists()

        StopTracing()
        Dim aTraceFile As System.Diagnostics.TextWriterTraceListener
        Dim settings As New System.Configuration.AppSettingsReader()

        Try
            aTraceFile = New System.Diagnostics.TextWriterTraceListener(AppDomain.CurrentDomain.BaseDirectory + "\" + TRACE_FILE_NAME)
            aTraceFile.Name = TRACE_NAME
            System.Diagnostics.Trace.Listeners.Add(aTraceFile)
            System.Diagnostics.Trace.AutoFlush = True
            Console.SetOut(aTraceFile.Writer)

        Catch ex As System.Exception
        End Try

        settings = Nothing

    End Sub

    Public Sub StopTracing()

        Try
            ' Looks the listener up by the name StartTracing gave it; Clear then removes every
            ' listener, including the default one.
            If (System.Diagnostics.Trace.Listeners.Item("StartTrace") IsNot Nothing) Then
                System.Diagnostics.Trace.Listeners.Item("StartTrace").Close()
                System.Diagnostics.Trace.Listeners.Clear()

            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DeleteTraceFileIfExists()

        Try

            ' Errors (for example, the file held open by another process) are ignored.
            If File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\" + TRACE_FILE_NAME) = True Then

                File.Delete(AppDomain.CurrentDomain.BaseDirectory + "\" + TRACE_FILE_NAME)

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes one block per unhandled exception in the app domain: time, whether the runtime is
    ''' terminating, and the source, message, inner exception, target method and stack trace. It is
    ''' written through Trace, so it reaches the file listener set up by StartTracing.
    ''' </summary>
    Private Sub UnHandledException_Domain(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim lsbLogMessage As New System.Text.StringBuilder

        lsbLogMessage.AppendLine("************Domain Exception*****************")
        lsbLogMessage.AppendLine("**Time Of Exception**" + DateTime.Now().ToString + "**")
        lsbLogMessage.AppendLine("*******Exception Details**************")
        lsbLogMessage.AppendLine("DomainUnHandledException : ")
        lsbLogMessage.AppendLine("IsTerminating : " & e.IsTerminating)
        lsbLogMessage.AppendLine("Source : " + DirectCast(e.ExceptionObject, Exception).Source)
        lsbLogMessage.AppendLine("Message : " + DirectCast(e.ExceptionObject, Exception).Message)
        If (DirectCast(e.ExceptionObject, Exception).InnerException IsNot Nothing) Then
            lsbLogMessage.AppendLine("*******Inner Exception**************")
            lsbLogMessage.AppendLine("Inner Exception : " + DirectCast(e.ExceptionObject, Exception).InnerException.Message)
            lsbLogMessage.AppendLine("Inner Exception : " + DirectCast(e.ExceptionObject, Exception).InnerException.StackTrace)
            lsbLogMessage.AppendLine("**********************************")
        End If
        lsbLogMessage.AppendLine("TargetSite.Name : " + DirectCast(e.ExceptionObject, Exception).TargetSite.Name)
        lsbLogMessage.AppendLine("StackTrace : " + DirectCast(e.ExceptionObject, Exception).StackTrace)
        lsbLogMessage.AppendLine("**************************************")
        lsbLogMessage.AppendLine("")
        lsbLogMessage.AppendLine("")

        System.Diagnostics.Trace.WriteLine(lsbLogMessage.ToString)

    End Sub
#Region "Select, Insert, Delete, Update"

    ''' <summary>
    ''' Runs on the "Search" thread. The download blocks here, and the result is shown on the UI
    ''' thread through BeginInvoke, because SearchDataDisplay touches controls and bound
    ''' collections.
    ''' </summary>
    Private Sub SearchDataDownLoad(ByVal pstrurl As String)
        ' Set before the download, so the layout button is locked as soon as a search starts.
        mblnDisplaySearchResult = True
        Dim feed As SyndicationFeed = RSSReadClass.ReadRssFile(pstrurl, mstrUserName, mstrpassword, mstrDomain)

        Me.Dispatcher.BeginInvoke(New DelSearchDataDisplay(AddressOf SearchDataDisplay), feed, pstrurl)


    End Sub
    ''' <summary>
    ''' Shows the search result as one horizontal container named "NC_Google" with its add and
    ''' delete buttons hidden, and expands it. The horizontal panel is shown whatever
    ''' mblnIsHorizontalDisplay holds. A null feed or an exception shows "Search result not found.";
    ''' both paths hide the progress bar.
    ''' </summary>
    Private Sub SearchDataDisplay(ByVal feed As SyndicationFeed, ByVal pstrurl As String)
        Try

            If feed IsNot Nothing Then
                SVHorizontal.Visibility = Windows.Visibility.Visible
                SVVertical.Visibility = Windows.Visibility.Hidden
                NewsContainerCollection.Clear()

                mobjNewsContainer = New NewsContainar(feed)

                mobjNewsContainer.HeaderItems.Add(New HeaderItem(txtSearch.Text, pstrurl, mobjHeaderBackGroundBrush))
                mobjNewsContainer.Name = "NC_Google"
                mobjNewsContainer.btnAdd.Visibility = Windows.Visibility.Hidden
                mobjNewsContainer.btnDelete.Visibility = Windows.Visibility.Hidden

                NewsContainerCollection.Add(mobjNewsContainer)
                mobjNewsContainer.CollapseExpand()


            Else
                MessageBox.Show("Search result not found.", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)

            End If
            pbar.Visibility = Windows.Visibility.Hidden
        Catch ex As Exception
            pbar.Visibility = Windows.Visibility.Hidden
            MessageBox.Show("Search result not found.", AppTitle, MessageBoxButton.OK, MessageBoxImage.Information)
            WriteToLogFile("databinding --> " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DoWork handler, run on a BackgroundWorker thread. It notes the highest ItemMaster ID,
    ''' requests every feed of every sector, then treats each ItemMaster row with a higher ID as new
    ''' and hands it to the UI thread. Nothing here touches controls directly.
    ''' </summary>
    Private Sub LoadRssMasterFilesFromNet()
        Dim lobjPO As ParallelOptions
        Dim lobjCTS As CancellationTokenSource
        Dim lstrIDList As List(Of Integer)


        Try
            ' Stops here when a credential error has been flagged, so no feed is requested.
            If IsCredentialErrorOccured = True Then
                Exit Sub
            End If

            Dim lobjdtblSectorMaster As DataTable = RSSDataAccessLayer.SelectDataFromTable("SectorMaster")
            lstrIDList = New List(Of Integer)
            For llngCounter = 0 To lobjdtblSectorMaster.Rows.Count - 1
                lstrIDList.Add(lobjdtblSectorMaster.Rows(llngCounter)("ID"))
            Next

            ' Snapshot taken before any download; rows with a larger ID afterwards are the ones
            ' this run added.
            Dim lintLastItemID As Integer = RSSDataAccessLayer.SelectMaxID("ItemMaster", "ID")
            lobjPO = New ParallelOptions()
            lobjCTS = New CancellationTokenSource()
            lobjPO.CancellationToken = lobjCTS.Token
            ' A limit of 1 makes Parallel.ForEach handle the sectors one at a time.
            lobjPO.MaxDegreeOfParallelism = 1

            Parallel.ForEach(lstrIDList, lobjPO, Sub(lintSectorID As Integer)
                                                     Dim lobjSelecCols As New ArrayList
                                                     lobjSelecCols.Add("SectorID")
                                                     Dim lobjSelecColsValue As New ArrayList
                                                     lobjSelecColsValue.Add(lintSectorID)
                                                     Dim lobjdtblRSSMaster As DataTable = RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, lobjSelecCols, lobjSelecColsValue)

                                                     For llngCounter = 0 To lobjdtblRSSMaster.Rows.Count - 1
                                                         ' Exit Sub inside the lambda leaves only this
                                                         ' sector's loop; later sectors start and stop at
                                                         ' their first feed once the flag is set.
                                                         If IsCredentialErrorOccured = True Then
                                                             Exit Sub
                                                         End If
                                                         Dim feed As SyndicationFeed = RSSReadClass.ReadRssFile(CStr(lobjdtblRSSMaster.Rows(llngCounter)("url")), mstrUserName, mstrpassword, mstrDomain)

                                                     Next

                                                 End Sub)

            ' Each item this fetch stored goes into the headline scroller and, off the Home page
            ' (reloaded below), into its feed's column, oldest first so that the newest ends on top.
            ' Both touch bound collections, so they are queued to the UI thread.
            For Each lobjItem As DataRow In RSSDataAccessLayer.SelectItemsAfter(lintLastItemID).Rows
                ' Argument order matches the LoadRSS delegate: source ID, title, URL, details,
                ' update time.
                Dim lobjArgs As Object() = {lobjItem("SourceID").ToString, lobjItem("Title").ToString, lobjItem("URL").ToString, lobjItem("Details").ToString, lobjItem("LastUpdateTime")}
                Me.Dispatcher.BeginInvoke(New LoadRSS(AddressOf AddToNewsScroller), lobjArgs)
                If Not IsHomePage Then
                    Me.Dispatcher.BeginInvoke(New LoadRSS(AddressOf UpdateNewsItem), lobjArgs)
                End If
            Next

            ' The Home view is rebuilt once from the newest rows, because its single container
            ' can't be matched by feed ID.
            If IsHomePage Then
                Me.Dispatcher.BeginInvoke(New DeleScrollNews(AddressOf SelectNewsForHomePage))
            End If

        Catch ex As Exception
            WriteToLogFile("LoadRssMasterFilesFromNet --> " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handler for NewsItem.ReadNews. It sets IsRead = 1 on every ItemMaster row whose URL equals
    ''' the given string; errors are only logged.
    ''' </summary>
    Private Sub OnReadNews(ByVal IDURL As String)
        Try
            Dim columns As New ArrayList
            columns.Clear()
            columns.Add("IsRead")

            Dim values As New ArrayList
            values.Clear()
            values.Add(1)

            Dim lobjWhereCols As New ArrayList
            lobjWhereCols.Add("URL")

            Dim lobjWhereColsValues As New ArrayList
            lobjWhereColsValues.Add(IDURL)
            RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", columns, values, lobjWhereCols, lobjWhereColsValues)
        Catch ex As Exception
            WriteToLogFile("OnReadNews --> " + ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' For each symbol, queries the news search for the symbol OR the company name at the same
    ''' index in the second list; the two lists must be the same length. Items are walked from the
    ''' last to the first, and an item is inserted into WatchMaster only when no row has the same
    ''' URL and company. Apostrophes are removed from titles.
    ''' </summary>
    Private Sub LoadRssForMarketWatch(ByVal pstrSymbolList As ArrayList, ByVal pstrComnyNmeList As ArrayList)
        Try

            For lintCounter = 0 To pstrSymbolList.Count - 1
                Dim feed As SyndicationFeed = RSSReadClass.ReadRssFile("http://news.google.co.in/news?gl=in&pz=1&ned=in&hl=en&q=" + pstrSymbolList(lintCounter).ToString + " OR " + pstrComnyNmeList(lintCounter).ToString, "", "", "")
                If feed Is Nothing = False Then
                    For lintItemCount = feed.Items.Count - 1 To 0 Step -1

                        Dim lColumns As New ArrayList
                        Dim lvalues As New ArrayList
                        Dim lobjSelectColumns As New ArrayList
                        Dim lobjSelectValues As New ArrayList

                        lobjSelectColumns.Clear()
                        lobjSelectColumns.Add("URL")
                        lobjSelectColumns.Add("CompnyName")
                        lobjSelectValues.Clear()
                        lobjSelectValues.Add(feed.Items(lintItemCount).Links(0).Uri.ToString.Trim)
                        lobjSelectValues.Add(pstrComnyNmeList(lintCounter).ToString)
                        Dim ldtblSelect As DataTable = RSSDataAccessLayer.SelectDataFromTable("WatchMaster",, lobjSelectColumns, lobjSelectValues)


                        ' A null result (a failed select) skips the item instead of inserting it.
                        If ldtblSelect IsNot Nothing AndAlso ldtblSelect.Rows.Count = 0 Then
                            lobjSelectColumns.Clear()

                            lobjSelectColumns.Add("ID")
                            lobjSelectColumns.Add("Symbol")
                            lobjSelectColumns.Add("CompnyName")
                            lobjSelectColumns.Add("URL")
                            lobjSelectColumns.Add("Title")
                            lobjSelectColumns.Add("LastUpdateTime")

                            lobjSelectValues.Clear()
                            ' The ID is taken from WatchMaster's maximum.
                            lobjSelectValues.Add(RSSDataAccessLayer.SelectMaxID("WatchMaster", "ID") + 1)
                            lobjSelectValues.Add(pstrSymbolList(lintCounter).ToString.Trim)
                            lobjSelectValues.Add(pstrComnyNmeList(lintCounter).ToString.Trim)
                            lobjSelectValues.Add(feed.Items(lintItemCount).Links(0).Uri.ToString.Trim)
                            lobjSelectValues.Add(feed.Items(lintItemCount).Title.Text.Replace("'", "").Trim)
                            lobjSelectValues.Add(feed.Items(lintItemCount).PublishDate.DateTime)

                            ' The URL is recorded before the insert, so it stays in the list even
                            ' if the insert then fails.
                            mobjNewItemList.Add(feed.Items(lintItemCount).Links(0).Uri.ToString.Trim)

                            RSSDataAccessLayer.InsertDataIntoTable("WatchMaster", lobjSelectColumns, lobjSelectValues)
                        End If

                    Next lintItemCount
                End If

            Next

        Catch ex As Exception
            WriteToLogFile("LoadRssForMarketWatch --> " + ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the WatchMaster rows for one symbol and company pair, or Nothing after logging an
    ''' exception.
    ''' </summary>
    Private Function SelectMarketWatchMaster(ByVal pstrSymbol As String, ByVal pstrComnyName As String) As DataTable
        Try
            Dim ColValue As New ArrayList
            ColValue.Add("Symbol")
            ColValue.Add("CompnyName")

            Dim Value As New ArrayList
            Value.Add(pstrSymbol)
            Value.Add(pstrComnyName)

            Return RSSDataAccessLayer.SelectDataFromTable("WatchMaster",, ColValue, Value, True)

        Catch ex As Exception
            WriteToLogFile("SelectMarketWatchMaster --> " + ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Deletes ItemMaster rows whose LastUpdateTime is before now minus mintDaysToRetain days. With
    ''' 7, an item updated eight days ago is removed and one updated six days ago is kept. With 0,
    ''' every item older than now is removed.
    ''' </summary>
    Private Sub DeleteOldRecords()


        Try
            Dim colName As ArrayList = New ArrayList
            colName.Add("LastUpdateTime")
            Dim colvalue As New ArrayList
            colvalue.Add(DateTime.Now.AddDays(-mintDaysToRetain))
            RSSDataAccessLayer.DeleteRecords("ItemMaster", colName, colvalue, " < ")
        Catch ex As Exception
            WriteToLogFile("DeleteOldRecords --> " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so other classes can log; each line is prefixed with the time of day and goes to
    ''' every Trace listener.
    ''' </summary>
    Public Shared Sub WriteToLogFile(ByVal pstrMsg As String)
        System.Diagnostics.Trace.WriteLine(DateTime.Now.TimeOfDay.ToString + "---->" + pstrMsg)
    End Sub

    ''' <summary>
    ''' Fills the ticker once at start with the 20 newest items. CStr throws on a NULL Title, URL or
    ''' Details, and the Load handler's Catch then logs it.
    ''' </summary>
    Private Sub SelectNewsForNewsScroller()
        Dim lDtbl As DataTable = RSSDataAccessLayer.SelectLimitedRecordFromTable("ItemMaster", mintNoOfNewsinScrollBar, , , , "LastUpdateTime Desc")

        For lintCounter = 0 To lDtbl.Rows.Count - 1
            Dim lobjNewNewsItem As New NewNewsItem(CStr(lDtbl.Rows(lintCounter)("Title")), CStr(lDtbl.Rows(lintCounter)("URL")), CStr(lDtbl.Rows(lintCounter)("Details")), CType(lDtbl.Rows(lintCounter)("LastUpdateTime"), Date))
            ScrollNewsItems.Add(lobjNewNewsItem)
        Next
    End Sub

    ''' <summary>
    ''' Home view: the 100 newest items from every feed, in one container named "NC_Home" without
    ''' add or delete buttons, built in the current layout and expanded.
    ''' </summary>
    Private Sub SelectNewsForHomePage()
        Dim lDtbl As DataTable = RSSDataAccessLayer.SelectLimitedRecordFromTable("ItemMaster", 100, , , , "LastUpdateTime Desc")
        NewsContainerCollection.Clear()
        NewsContainerCollectionVerti.Clear()
        If mblnIsHorizontalDisplay = True Then

            mobjNewsContainer = New NewsContainar(lDtbl)

            mobjNewsContainer.HeaderItems.Add(New HeaderItem("Home", "", mobjHeaderBackGroundBrush))
            mobjNewsContainer.Name = "NC_Home"
            mobjNewsContainer.btnAdd.Visibility = Windows.Visibility.Hidden
            mobjNewsContainer.btnDelete.Visibility = Windows.Visibility.Hidden
            mobjNewsContainer.Height = mdblNewsitemHeight
            NewsContainerCollection.Add(mobjNewsContainer)
            mobjNewsContainer.CollapseExpand()

        Else
            Dim lobjNewsContainerVerti As New NewsContainerVerti(lDtbl)

            lobjNewsContainerVerti.HeaderItems.Add(New HeaderItem("Home", "", mobjHeaderBackGroundBrush))
            lobjNewsContainerVerti.Name = "NC_Home"
            lobjNewsContainerVerti.btnAdd.Visibility = Windows.Visibility.Hidden
            lobjNewsContainerVerti.btnDelete.Visibility = Windows.Visibility.Hidden
            NewsContainerCollectionVerti.Add(lobjNewsContainerVerti)
            lobjNewsContainerVerti.CollapseExpand()


        End If
    End Sub

    ''' <summary>
    ''' Called on the UI thread for each newly fetched row. It adds the headline with the "new"
    ''' brush at the end of the ticker, so the rotation reaches it after the items already there.
    ''' </summary>
    Private Sub AddToNewsScroller(ByVal pstrID As String, ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pstrsummary As String, ByVal pPublishedTime As Date)
        Dim lobjNewsItem As New NewNewsItem(pstrTitle, pstrURL, pstrsummary, pPublishedTime)
        lobjNewsItem.SetBrush(NewsItem.BRUSH_NEW)
        ScrollNewsItems.Add(lobjNewsItem)


    End Sub
    ''' <summary>
    ''' Called on the UI thread for each newly fetched row; it finds the container named "NC_" +
    ''' source ID in the active layout and puts the item at its top. If no such container exists in
    ''' the current view, the item is not shown there.
    ''' </summary>
    Private Sub UpdateNewsItem(ByVal pstrID As String, ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pstrsummary As String, ByVal pPublishedTime As Date)
        Try

            Dim lobjNewsItem As New NewsItem(pstrTitle, pstrURL, pstrsummary, pPublishedTime)
            lobjNewsItem.SetBrush(NewsItem.BRUSH_NEW)
            If mblnIsHorizontalDisplay = True Then

                For lintCounter = 0 To NewsContainerCollection.Count - 1
                    If NewsContainerCollection(lintCounter).Name = "NC_" + pstrID Then
                        NewsContainerCollection(lintCounter).NewsItems.Insert(0, lobjNewsItem)

                    End If
                Next
            Else
                For lintCounter = 0 To NewsContainerCollectionVerti.Count - 1
                    If NewsContainerCollectionVerti(lintCounter).Name = "NC_" + pstrID Then
                        NewsContainerCollectionVerti(lintCounter).NewsItems.Insert(0, lobjNewsItem)
                    End If
                Next
            End If


        Catch ex As Exception
            WriteToLogFile("UpdateNewsItem-->" + ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Same name matching and top insertion as UpdateNewsItem, in the active layout.
    ''' </summary>
    Private Sub UpdateNewsItemInHomePage(ByVal pstrID As String, ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pstrsummary As String, ByVal pPublishedTime As Date)
        Try

            Dim lobjNewsItem As New NewsItem(pstrTitle, pstrURL, pstrsummary, pPublishedTime)
            lobjNewsItem.SetBrush(NewsItem.BRUSH_NEW)
            If mblnIsHorizontalDisplay = True Then

                For lintCounter = 0 To NewsContainerCollection.Count - 1
                    If NewsContainerCollection(lintCounter).Name = "NC_" + pstrID Then
                        NewsContainerCollection(lintCounter).NewsItems.Insert(0, lobjNewsItem)

                    End If
                Next
            Else
                For lintCounter = 0 To NewsContainerCollectionVerti.Count - 1
                    If NewsContainerCollectionVerti(lintCounter).Name = "NC_" + pstrID Then
                        NewsContainerCollectionVerti(lintCounter).NewsItems.Insert(0, lobjNewsItem)
                    End If
                Next
            End If


        Catch ex As Exception
            WriteToLogFile("UpdateNewsItem-->" + ex.Message)
        End Try


    End Sub
#End Region
    ''' <summary>
    ''' Handler for the shared BlackCrystal.Setdetails event. It shows the URL, remembers it for the
    ''' double-click handler, and sends the details text to the browser control.
    ''' </summary>
    Public Sub SetTextInDetailBox(ByVal pstrDetails As String, ByVal pstrUrl As String)
        txturls.Text = pstrUrl
        mstrlasturl = pstrUrl
        OpenReportInBrowser(pstrDetails)

    End Sub

    Public Sub OpenReportInBrowser(ByVal pstrUrl As String)
        ctrlBrowser.OpenReportInBrowser(pstrUrl)
    End Sub
    ''' <summary>
    ''' Scans the settings lines for proxy values. A line containing PROXYUSER and a backslash gives
    ''' the domain (characters from index 10 up to the backslash) and the user (after the
    ''' backslash): "PROXYUSER=DOM\name" has its backslash at 13, giving domain "DOM" and user
    ''' "name". A backslash before index 10 makes the Substring length negative, which throws. A
    ''' line containing PROXYPASSWORD gives everything after its first 14 characters as the
    ''' password.
    ''' </summary>
    Private Sub SetCredentials(ByVal pstrCredential As String())


        For intloop = 0 To pstrCredential.Length - 1
            If pstrCredential(intloop).Contains("PROXYUSER") = True AndAlso pstrCredential(intloop).IndexOf("\") > 0 Then

                mstrUserName = pstrCredential(intloop).Substring(pstrCredential(intloop).IndexOf("\") + 1).Trim
                mstrDomain = pstrCredential(intloop).Substring(10, pstrCredential(intloop).IndexOf("\") - 10).Trim
            ElseIf pstrCredential(intloop).Contains("PROXYPASSWORD") = True AndAlso "PROXYPASSWORD=".Length >= 14 Then
                mstrpassword = pstrCredential(intloop).Substring("PROXYPASSWORD=".Length).Trim
            End If

        Next
    End Sub


    ''' <summary>
    ''' Outside the Favorite page, after confirmation it deletes the feed's RSSMaster row and every
    ''' ItemMaster row with that SourceID, then removes the container. On the Favorite page it only
    ''' sets IsFavorite to "0", and the container stays until the view is rebuilt.
    ''' </summary>
    Private Sub RemoveContainer(ByRef pobjNewsContainar As NewsContainar)
        If pobjNewsContainar Is Nothing = False Then
            Dim lValueResult As MessageBoxResult
            If IsFavoritePage = False Then
                lValueResult = MessageBox.Show("Are you sure, You want to delete this record?", AppTitle, MessageBoxButton.YesNo, MessageBoxImage.Information)
                If MessageBoxResult.Yes = lValueResult Then
                    Dim ColumnsforDelete As New ArrayList
                    ColumnsforDelete.Add("ID")

                    Dim valueforDelete As New ArrayList
                    valueforDelete.Add(pobjNewsContainar.ID)
                    RSSDataAccessLayer.DeleteRecords("RSSMaster", ColumnsforDelete, valueforDelete, " = ")

                    ColumnsforDelete.Clear()

                    ' valueforDelete still holds the feed ID, so the items deleted are those whose
                    ' SourceID is that ID.
                    ColumnsforDelete.Add("SourceID")

                    RSSDataAccessLayer.DeleteRecords("ItemMaster", ColumnsforDelete, valueforDelete, " = ")

                    NewsContainerCollection.Remove(pobjNewsContainar)
                End If
            Else
                lValueResult = MessageBox.Show("Are you sure, You want to delete From Favorite?", AppTitle, MessageBoxButton.YesNo, MessageBoxImage.Information)
                If MessageBoxResult.Yes = lValueResult Then


                    Dim Lcols As New ArrayList
                    Lcols.Add("IsFavorite")
                    Dim Lvalues As New ArrayList
                    Lvalues.Add("0")

                    Dim WhereCols As New ArrayList
                    WhereCols.Add("ID")
                    Dim WhereColsValues As New ArrayList
                    WhereColsValues.Add(pobjNewsContainar.ID)

                    RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", Lcols, Lvalues, WhereCols, WhereColsValues)

                End If

            End If
        End If
    End Sub

    Private Sub DisplayAllNews(ByVal newsContainar As NewsContainar)

    End Sub

    ''' <summary>
    ''' Handler for NewsContainar.AddToHome. It sets IsFavorite to "1" on the feed's RSSMaster row,
    ''' so the feed appears the next time the Favorite view is built.
    ''' </summary>
    Private Sub AddToHomePage(ByVal pobjNewsContainar As NewsContainar)
        'Update RSS Master

        If pobjNewsContainar Is Nothing = False Then

            Dim Lcols As New ArrayList
            Lcols.Add("IsFavorite")
            Dim Lvalues As New ArrayList
            Lvalues.Add("1")

            Dim WhereCols As New ArrayList
            WhereCols.Add("ID")
            Dim WhereColsValues As New ArrayList
            WhereColsValues.Add(pobjNewsContainar.ID)

            RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", Lcols, Lvalues, WhereCols, WhereColsValues)
        End If
    End Sub
    ''' <summary>
    ''' Vertical-layout version of RemoveContainer, with the same two paths: a full delete of the
    ''' feed and its items off the Favorite page, or only clearing IsFavorite on it.
    ''' </summary>
    Private Sub RemoveContainerFromVerti(ByVal pobjNewsContainar As NewsContainerVerti)
        If pobjNewsContainar Is Nothing = False Then
            Dim lValueResult As MessageBoxResult
            If IsFavoritePage = False Then
                lValueResult = MessageBox.Show("Are you sure, You want to delete this record?", AppTitle, MessageBoxButton.YesNo, MessageBoxImage.Information)
                If MessageBoxResult.Yes = lValueResult Then
                    Dim ColumnsforDelete As New ArrayList
                    ColumnsforDelete.Add("ID")

                    Dim valueforDelete As New ArrayList
                    valueforDelete.Add(pobjNewsContainar.ID)
                    RSSDataAccessLayer.DeleteRecords("RSSMaster", ColumnsforDelete, valueforDelete, " = ")

                    ColumnsforDelete.Clear()

                    ColumnsforDelete.Add("SourceID")

                    RSSDataAccessLayer.DeleteRecords("ItemMaster", ColumnsforDelete, valueforDelete, " = ")

                    NewsContainerCollectionVerti.Remove(pobjNewsContainar)
                End If
            Else
                lValueResult = MessageBox.Show("Are you sure, You want to delete From Favorite?", AppTitle, MessageBoxButton.YesNo, MessageBoxImage.Information)
                If MessageBoxResult.Yes = lValueResult Then


                    Dim Lcols As New ArrayList
                    Lcols.Add("IsFavorite")
                    Dim Lvalues As New ArrayList
                    Lvalues.Add("0")

                    Dim WhereCols As New ArrayList
                    WhereCols.Add("ID")
                    Dim WhereColsValues As New ArrayList
                    WhereColsValues.Add(pobjNewsContainar.ID)

                    RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", Lcols, Lvalues, WhereCols, WhereColsValues)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Vertical-layout version of AddToHomePage; it marks the feed favourite.
    ''' </summary>
    Private Sub AddToHomePageVerti(ByVal pobjNewsContainar As NewsContainerVerti)
        'Update RSS Master

        If pobjNewsContainar Is Nothing = False Then

            Dim Lcols As New ArrayList
            Lcols.Add("IsFavorite")
            Dim Lvalues As New ArrayList
            Lvalues.Add("1")

            Dim WhereCols As New ArrayList
            WhereCols.Add("ID")
            Dim WhereColsValues As New ArrayList
            WhereColsValues.Add(pobjNewsContainar.ID)

            RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", Lcols, Lvalues, WhereCols, WhereColsValues)
        End If
    End Sub
    ''' <summary>
    ''' Reloads sectors sorted by name and binds the combo to their default view, showing SectorName
    ''' and using ID as the value. This replaces the bound rows, so callers that need the current
    ''' selection must restore it afterwards.
    ''' </summary>
    Private Sub LoadSectorCombo()

        mTableSectorMaster = RSSDataAccessLayer.SelectDataFromTable("SectorMaster",,,, "SectorName")
        cboLoadSector.DisplayMemberPath = mTableSectorMaster.Columns("SectorName").ToString
        cboLoadSector.SelectedValuePath = mTableSectorMaster.Columns("ID").ToString
        cboLoadSector.DataContext = mTableSectorMaster.DefaultView

    End Sub


    ''' <summary>
    ''' Runs on a timer thread, so the scroll step is queued to the UI thread, which owns
    ''' ScrollNewsItems.
    ''' </summary>
    Private Sub ScrollItem(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Me.Dispatcher.BeginInvoke(New DeleScrollNews(AddressOf ScrollNews))

    End Sub
    ''' <summary>
    ''' Runs only when the ticker holds more than 12 items. It takes the first item off and appends
    ''' it again, except that once at least 25 items remain after the removal (20 + 5), an item 30
    ''' or more minutes old is dropped instead. With 26 items and a 45-minute-old head, the head is
    ''' dropped and 25 remain. With 25 items, 24 remain after the removal, so it is rotated.
    ''' </summary>
    Private Sub ScrollNews()
        If ScrollNewsItems.Count > 12 Then
            Dim lobjnewNewsItem As NewNewsItem = ScrollNewsItems(0)
            ScrollNewsItems.RemoveAt(0)
            If ScrollNewsItems.Count >= mintNoOfNewsinScrollBar + 5 AndAlso DateDiff(DateInterval.Minute, lobjnewNewsItem.Time, DateTime.Now) >= 30 Then

            Else
                ScrollNewsItems.Add(lobjnewNewsItem)
            End If
        End If
    End Sub




    ''' <summary>
    ''' Downloads the news feed for one symbol and stores it under that symbol, replacing any
    ''' earlier one. A failed download leaves the previous entry in place.
    ''' </summary>
    Private Sub MarketWatchDataDownLoad(ByVal pstrSymbol As String)
        Dim url As String = "http://news.google.co.in/news?gl=in&pz=1&cf=all&ned=in&hl=en&q=" + pstrSymbol + "&output=rss"

        Dim feed As SyndicationFeed = RSSReadClass.ReadRssFile(url, mstrUserName, mstrpassword, mstrDomain)

        If feed IsNot Nothing Then
            If (mobjMarketWatchFeed.ContainsKey(pstrSymbol)) Then
                mobjMarketWatchFeed.Remove(pstrSymbol)
            End If

            mobjMarketWatchFeed.Add(pstrSymbol, feed)
        End If
    End Sub


    ''' <summary>
    ''' Shows one feed as a single "NC_Watch" container in the current layout, with its header from
    ''' the feed's first link; the feed must have at least one link. Only the horizontal branch
    ''' expands the container.
    ''' </summary>
    Private Sub DisplayMarketWatchData(ByVal feed As SyndicationFeed)
        NewsContainerCollection.Clear()
        NewsContainerCollectionVerti.Clear()

        If mblnIsHorizontalDisplay = True Then

            mobjNewsContainer = New NewsContainar(feed)

            mobjNewsContainer.HeaderItems.Add(New HeaderItem(feed.Links(0).Title, feed.Links(0).Uri.ToString, mobjHeaderBackGroundBrush))
            mobjNewsContainer.Name = "NC_Watch"
            mobjNewsContainer.btnAdd.Visibility = Windows.Visibility.Hidden
            mobjNewsContainer.btnDelete.Visibility = Windows.Visibility.Hidden

            NewsContainerCollection.Add(mobjNewsContainer)
            mobjNewsContainer.CollapseExpand()
        Else
            Dim NCV = New NewsContainerVerti(feed)
            NCV.HeaderItems.Add(New HeaderItem(feed.Links(0).Title, feed.Links(0).Uri.ToString, mobjHeaderBackGroundBrush))
            NCV.Name = "NC_Watch"
            NCV.btnAdd.Visibility = Windows.Visibility.Hidden
            NCV.btnDelete.Visibility = Windows.Visibility.Hidden

            NewsContainerCollectionVerti.Add(NCV)
        End If
    End Sub

    ''' <summary>
    ''' A double-click on the scrolling disclaimer with the left or middle button opens a modal
    ''' popup; single clicks and right clicks are ignored.
    ''' </summary>
    Private Sub txtDisclaimer_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles txtDisclaimer.MouseDown
        If e.ClickCount = 1 OrElse e.ChangedButton = Windows.Input.MouseButton.Right Then
            Exit Sub
        End If
        Dim lobjPopup As New CustomPopupWPF

        lobjPopup.ShowDialog()
    End Sub

End Class
