' Tests the User class against a users file written fresh into a uniquely named temp folder for
' each test. User.FilePath is shared state, so each test sets it before creating a User or loading
' the cached collection. Searches answer through the SearchedUsers event, and the Search helper
' turns that into a blocking call with a five-second limit. The tests cover search by prefix with
' the institutional flag, lookup of a single user, maximum id and row count, broker codes, the
' cached collection, a missing file and the BackOffice picker control.
Imports System.IO
Imports System.Windows.Forms
Imports LoginBackOfficeIdControl
Imports Utilities
Imports Xunit

''' <summary>
''' The users file as the program writes it after a client-master download: a header line,
''' comma-separated upper-case rows, and Schema.ini beside it.
''' </summary>
Public Class UsersTests
    Private Shared Function WriteUsersFolder(ByVal ParamArray pstrRows() As String) As String
        ' A new GUID per call keeps each test's folder separate from every other run.
        Dim lstrFolder As String = Path.Combine(Path.GetTempPath(), "p10users" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrFolder)
        ' The section name matches Users.txt. USID, USSTATUS and USTYPE are declared Long, so they
        ' read as numbers, and the rest read as text of the given width.
        File.WriteAllText(Path.Combine(lstrFolder, "Schema.ini"), "[Users.txt]" & vbCrLf & "ColNameHeader=True" & vbCrLf & "Format=CSVDelimited" & vbCrLf &
                          "Col1=USID Long" & vbCrLf & "Col2=USFIRSTNAME Text Width 62" & vbCrLf & "Col3=USLASTNAME Text Width 62" & vbCrLf &
                          "Col4=USLOGINID Text Width 30" & vbCrLf & "Col5=USBACKOFFICEID Text Width 30" & vbCrLf & "Col6=USSTATUS Long" & vbCrLf &
                          "Col7=USTYPE Long" & vbCrLf & "Col8=USCREATEDAT Text Width 30" & vbCrLf & "Col9=IS_INSTITUTIONCLIENT Text Width 1" & vbCrLf &
                          "Col10=PARTICIPANTCODE Text Width 30" & vbCrLf & "Col11=OFSCategory Text Width 4" & vbCrLf & "Col12=OFSCPCode Text Width 30" & vbCrLf &
                          "Col13=OFSCustodianCode Text Width 30" & vbCrLf)
        ' One header row with the column names, then the rows joined by CRLF, ending with a final
        ' CRLF.
        File.WriteAllText(Path.Combine(lstrFolder, "Users.txt"),
                          "USID,USFIRSTNAME,USLASTNAME,USLOGINID,USBACKOFFICEID,USSTATUS,USTYPE,USCREATEDAT,IS_INSTITUTIONCLIENT,PARTICIPANTCODE,OFSCATEGORY,OFSCPCODE,OFSCUSTODIANCODE" & vbCrLf &
                          String.Join(vbCrLf, pstrRows) & vbCrLf)
        Return lstrFolder
    End Function

    ''' <summary>
    ''' Thirteen fields per row; field 9 is the institutional flag, which is Y in the second and
    ''' fourth rows. The ids 7, 12, 3 and 40 are out of order so the maximum-id test has to compare
    ''' them as numbers.
    ''' </summary>
    Private Shared ReadOnly SampleRows() As String = {
        "7,RAVI,KUMAR,RK01,BO7,1,2,2020-01-01,N,,,,",
        "12,ASHA,RAO,AM02-T5,BO12,1,3,2020-01-02,Y,P12,IC,CP12,CU12",
        "3,RAJ,SINGH,RS03-T9,BO3,1,2,2020-01-03,N,,,,",
        "40,MEERA,RAMAN,MR04-T5,BO40,1,2,2020-01-04,Y,,,,"}

    Private Shared Function Search(ByVal pobjUser As User, ByVal pstrText As String, ByVal pblnInstitutional As Boolean, ByVal pblnCheckFlag As Boolean) As UserDetails()
        Dim lobjResult As UserDetails() = Nothing
        Dim lobjDone As New Threading.ManualResetEvent(False)
        ' The handler is attached before the fetch starts, so a reply raised inside
        ' FetchUsersForSmartSearch itself is still caught.
        Dim lobjHandler As User.SearchedUsersEventHandler = Sub(pobjUsers)
                                                                lobjResult = pobjUsers
                                                                lobjDone.Set()
                                                            End Sub
        AddHandler pobjUser.SearchedUsers, lobjHandler
        pobjUser.FetchUsersForSmartSearch(pstrText, pblnInstitutional, pblnCheckFlag)
        ' On timeout the result stays Nothing, so a Nothing from this helper means the event never
        ' came within 5 seconds.
        lobjDone.WaitOne(5000)
        ' Detaching keeps later searches on the same User from writing into this call's variables.
        RemoveHandler pobjUser.SearchedUsers, lobjHandler
        Return lobjResult
    End Function

    <Fact>
    Public Sub SmartSearchFiltersTheUsersFileByPrefixAndInstitutionalFlag()
        User.FilePath = WriteUsersFolder(SampleRows)
        Dim lobjUser As New User

        ' "ra" matches RAVI (first name), RAJ (first name), RAO and RAMAN (last names); only the
        ' non-institutional ones are asked for.
        Dim lobjFound As UserDetails() = Search(lobjUser, "ra", False, True)

        Assert.NotNull(lobjFound)
        ' Of the four rows matching "ra", the two with flag N are the ones expected.
        Assert.Equal({"RK01", "RS03-T9"}, lobjFound.Select(Function(u) u.LoginId).OrderBy(Function(s) s).ToArray())
        Dim lobjRavi As UserDetails = lobjFound.First(Function(u) u.LoginId = "RK01")
        Assert.Equal("7", lobjRavi.UserId)
        Assert.Equal("BO7", lobjRavi.BackOfficeId)
        Assert.Equal("KUMAR", lobjRavi.LastName)

        ' A read of no matches ends at once; it used to finish before the handler was attached.
        For i As Integer = 1 To 50
            ' Each of the fifty calls must receive an array, even an empty one; Nothing here means
            ' the five-second wait ran out.
            Assert.NotNull(Search(lobjUser, "zz", False, False))
        Next
    End Sub

    <Fact>
    Public Sub BackOfficeIdOrLoginDetailFindsOneUserWithItsPreTradeCodes()
        User.FilePath = WriteUsersFolder(SampleRows)
        Dim lobjUser As New User

        ' Lower-case "bo12" still finds the upper-case BO12. The second call passes the "login -
        ' first last" form instead of an id.
        Dim lobjByBackOffice As UserDetails = lobjUser.GetDataWithBackOfficeId("bo12")
        Dim lobjByDetail As UserDetails = lobjUser.GetDataWithBackOfficeId("RS03-T9 - RAJ SINGH")

        Assert.Equal("AM02-T5", lobjByBackOffice.LoginId)
        Assert.Equal("P12", lobjByBackOffice.ParticipantCode)
        Assert.Equal("IC", lobjByBackOffice.OFSCATEGORY)
        Assert.Equal("CU12", lobjByBackOffice.OFSCUSTODIANCODE)
        Assert.Equal("3", lobjByDetail.UserId)
        ' An id with no row gives Nothing.
        Assert.Null(lobjUser.GetDataWithBackOfficeId("BO99"))
    End Sub

    <Fact>
    Public Sub HighestUserIdIsTakenInNumberOrderAndCountCoversEveryRow()
        ' As text, "7" would sort above "40" and "12".
        User.FilePath = WriteUsersFolder(SampleRows)

        Assert.Equal(40L, User.GetMAXUserIdUnderThisOwner())
        ' Counts the four data rows; the header line is not counted.
        Assert.Equal(4L, User.GetMAXUserCountInUserFile())
    End Sub

    <Fact>
    Public Sub BrokerCodesAreDistinctAndSkipTheOwnLogin()
        User.FilePath = WriteUsersFolder("1,OWN,DMA,ME-T1,BO1,1,2,2020-01-01,N,,,,",
                                         "12,ASHA,RAO,AM02-T5,BO12,1,3,2020-01-02,Y,P12,IC,CP12,CU12",
                                         "3,RAJ,SINGH,RS03-T9,BO3,1,2,2020-01-03,N,,,,",
                                         "40,MEERA,RAMAN,MR04-T5,BO40,1,2,2020-01-04,Y,,,,")

        ' "ME-T1" is the own login and is skipped. The digits after "-T" in the other logins are
        ' 5, 9 and 5, which leave the distinct set {"5", "9"}.
        Assert.Equal({"5", "9"}, User.GetDistinctBrokerCodesForDMAUser("ME-T1").OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub CachedUsersAreSearchedWithTheirInstitutionalFlag()
        User.FilePath = WriteUsersFolder(SampleRows)
        ' Loads the shared UserCollection from the FilePath set just above, so it must come after
        ' that assignment.
        User.InitializeUserCollection()
        Dim lobjUser As New User
        Dim lobjFound As UserDetails() = Nothing
        AddHandler lobjUser.SearchedUsers, Sub(pobjUsers) lobjFound = pobjUsers

        ' The assertions follow straight after this call with no wait, so they rely on the event
        ' having been raised before the call returns.
        lobjUser.FetchUsersForLinq("m", True, True)

        Assert.Equal(4, User.UserCollection.Count)
        Assert.True(User.UserCollection.First(Function(u) u.LoginId = "AM02-T5").Is_InstitutionClient)
        Assert.Equal({"MR04-T5"}, lobjFound.Select(Function(u) u.LoginId).ToArray())
    End Sub

    <Fact>
    Public Sub MissingUsersFileGivesNoUsers()
        ' The folder is never created, so no users file exists there.
        User.FilePath = Path.Combine(Path.GetTempPath(), "p10nousers" & Guid.NewGuid().ToString("N"))
        Dim lobjUser As New User

        Dim lobjFound As UserDetails() = Search(lobjUser, "ra", False, False)
        User.InitializeUserCollection()

        Assert.Equal(0L, User.GetMAXUserIdUnderThisOwner())
        ' A missing file yields a one-element array holding Nothing rather than an empty array.
        Assert.Equal(1, lobjFound.Length)
        Assert.Null(lobjFound(0))
        Assert.Empty(User.UserCollection)
    End Sub

    <Fact>
    Public Sub PickerListsTheSubUsersAndNarrowsThemAsTheUserTypes()
        User.FilePath = WriteUsersFolder(SampleRows)
        User.InitializeUserCollection()
        Using lobjForm As New Form
            Dim lobjPicker As New BackOffice
            lobjForm.Controls.Add(lobjPicker)
            lobjForm.Show()
            ' GETInstance returns the shared login details, which the picker reads once they are
            ' assigned through LoginDetails below.
            Dim lobjLogin As UtilitiesHelper.UtilityLoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
            lobjLogin.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR
            lobjLogin.HasSubUsers = True
            lobjLogin.NumberOfSubUsers = User.UserCollection.Count
            ' The picker is fed from the cached collection loaded above, not from the file.
            lobjLogin.SubUserDetailsForSmartSearch = User.UserCollection.ToArray()

            lobjPicker.LoginDetails = lobjLogin
            Dim lobjCombo As GUI.SmartCombo = Find(Of GUI.SmartCombo)(lobjPicker)

            Assert.True(lobjCombo.Visible)
            Assert.Equal(4, lobjCombo.Items.Count)

            lobjCombo.Text = "M"
            ' Typing "M" and then running SearchUser narrows the list to one row. The picker's
            ' sub-user login and back office id then come from that row.
            lobjPicker.SearchUser()

            Assert.Equal(1, lobjCombo.Items.Count)
            Assert.Equal("MR04-T5", lobjPicker.SubUserLoginId)
            Assert.Equal("BO40", lobjPicker.SubUserBackOfficeId)
        End Using
    End Sub
End Class
