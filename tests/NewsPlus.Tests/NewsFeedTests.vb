' Tests the NewsPlus feed store and reader against the one store file at
' RSSDataAccessLayer.DataFilePath. The tests cover reading every feed a shipped store lists,
' skipping items already stored, marking one item read, and rejecting input that is not a feed.
' They also cover selecting, limiting and deleting stored items. Each test first replaces or
' deletes the store file, so none relies on what another left behind. Queries take parallel
' ArrayLists of column names and values, matched by position.
Imports System.IO
Imports NewsPlus
Imports Xunit

''' <summary>
''' The news store (ReadURL.XML beside the program) and the feed reader of NewsPlus. The tests
''' share that one file, so they stay in this class and run one after another.
''' </summary>
Public Class NewsFeedTests

    ''' <summary>
    ''' Reads every stored item from ItemMaster.
    ''' </summary>
    Private Shared Function Items() As DataTable
        Return RSSDataAccessLayer.SelectDataFromTable("ItemMaster")
    End Function

    <Fact>
    Public Sub RefreshReadsTheFeedsTheShippedStoreNamesAndStoresEachItemOnce()
        ' The shipped copy overwrites any store left by an earlier test, so the refresh starts
        ' from its sectors and feeds alone.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "shipped", "ReadURL.XML"), RSSDataAccessLayer.DataFilePath, True)

        ' As MainWindow.LoadRssMasterFilesFromNet: every feed of every sector, then what it stored
        ' goes to the columns and the headline scroller.
        Dim lintLastID As Integer = RSSDataAccessLayer.SelectMaxID("ItemMaster", "ID")
        For Each lobjSector As DataRow In RSSDataAccessLayer.SelectDataFromTable("SectorMaster").Rows
            Dim lobjCols As New ArrayList From {"SectorID"}
            Dim lobjVals As New ArrayList From {lobjSector("ID")}
            ' Feeds of one sector: the column and value lists pair SectorID with the sector's ID.
            For Each lobjFeed As DataRow In RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, lobjCols, lobjVals).Rows
                Assert.NotNull(RSSReadClass.ReadRssFile(CStr(lobjFeed("url")), "", "", ""))
            Next
        Next
        ' All three items come from source 1, and a stored item starts with IsRead 0.
        Assert.Equal(3, Items.Rows.Count)
        Assert.All(Items.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(1, CInt(r("SourceID"))))
        Assert.Equal("Markets open higher on banking shares", Items.Rows(0)("Title"))
        Assert.Equal("http://127.0.0.1/news/1", Items.Rows(0)("URL"))
        Assert.Equal(0, CInt(Items.Rows(0)("IsRead")))
        ' SelectItemsAfter, given the highest ID taken before reading, lists exactly the new
        ' items, in its own order with the table's first row last.
        Assert.Equal({"Metal stocks slip on weak global cues", "Rupee steady against the dollar", "Markets open higher on banking shares"}, RSSDataAccessLayer.SelectItemsAfter(lintLastID).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Title"))).ToArray())

        ' A second refresh finds nothing new.
        lintLastID = RSSDataAccessLayer.SelectMaxID("ItemMaster", "ID")
        ' Reading the same feed again stores nothing, so an item already present is not added
        ' twice and the highest ID stays the same.
        RSSReadClass.ReadRssFile("LocalNews.xml", "", "", "")
        Assert.Equal(3, Items.Rows.Count)
        Assert.Equal(0, RSSDataAccessLayer.SelectItemsAfter(lintLastID).Rows.Count)

        ' As MainWindow.OnReadNews: the opened item alone is marked read.
        RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", New ArrayList From {"IsRead"}, New ArrayList From {1}, New ArrayList From {"URL"}, New ArrayList From {"http://127.0.0.1/news/2"})
        Assert.Equal({0, 1, 0}, Items.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("IsRead"))).ToArray())
    End Sub

    <Fact>
    Public Sub AFeedThatCannotBeReadGivesNothingAndStoresNothing()
        ' Starting with no store file, a failed read must leave the item table empty.
        File.Delete(RSSDataAccessLayer.DataFilePath)
        Dim lstrNotAFeed As String = Path.GetTempFileName()
        File.WriteAllText(lstrNotAFeed, "<html><body>not a feed</body></html>")

        ' An HTML page and a path that does not exist both give Nothing rather than an exception.
        Assert.Null(RSSReadClass.ReadRssFile(lstrNotAFeed, "", "", ""))
        Assert.Null(RSSReadClass.ReadRssFile(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml"), "", "", ""))
        Assert.Equal(0, Items.Rows.Count)
    End Sub

    <Fact>
    Public Sub StoreSelectsNewestFirstWithinTheLimitAndDeletesOnlyItemsOlderThanTheCutoff()
        ' With the store file deleted, SelectMaxID on the empty table gives 0.
        File.Delete(RSSDataAccessLayer.DataFilePath)
        Assert.Equal(0, RSSDataAccessLayer.SelectMaxID("ItemMaster", "ID"))
        Dim lobjCols As New ArrayList From {"ID", "SourceID", "Title", "LastUpdateTime"}
        ' Three items with IDs 1, 2, 3, sources 5, 5, 6, dated ten days ago, now and two days ago.
        RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", lobjCols, New ArrayList From {1, 5, "ten days", Now.AddDays(-10)})
        RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", lobjCols, New ArrayList From {2, 5, "today", Now})
        RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", lobjCols, New ArrayList From {3, 6, "two days", Now.AddDays(-2)})
        Assert.Equal(3, RSSDataAccessLayer.SelectMaxID("ItemMaster", "ID"))

        ' With a limit of 2, the optional arguments skipped, and ordering by LastUpdateTime Desc,
        ' the two newest remain: today, then two days ago.
        Dim lobjNewest As DataTable = RSSDataAccessLayer.SelectLimitedRecordFromTable("ItemMaster", 2, , , , "LastUpdateTime Desc")
        Assert.Equal({"today", "two days"}, lobjNewest.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Title"))).ToArray())

        ' As MainWindow.DeleteOldRecords with DaysToRetain 7.
        RSSDataAccessLayer.DeleteRecords("ItemMaster", New ArrayList From {"LastUpdateTime"}, New ArrayList From {Now.AddDays(-7)}, " < ")
        Assert.Equal({2, 3}, Items.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("ID"))).ToArray())

        ' As MainWindow.RemoveContainer: a feed's items go by SourceID.
        RSSDataAccessLayer.DeleteRecords("ItemMaster", New ArrayList From {"SourceID"}, New ArrayList From {"6"}, " = ")
        Assert.Equal({2}, Items.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("ID"))).ToArray())
    End Sub

End Class
