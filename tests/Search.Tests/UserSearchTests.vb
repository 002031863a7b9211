Imports System.Net
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The user search dialog against a local HTTP endpoint that answers the user search servlet:
''' the users picked in multi-select go back to the caller as SearchedUser items.
''' </summary>
Public Class UserSearchTests
    Implements IDisposable

    Private ReadOnly mobjListener As New HttpListener
    Private ReadOnly mintPort As Integer = New Random().Next(20000, 40000)
    Private mstrRequest As String = ""

    Public Sub New()
        mobjListener.Prefixes.Add("http://127.0.0.1:" & mintPort & "/stocks/")
        mobjListener.Start()
        mobjListener.BeginGetContext(AddressOf Answer, Nothing)
        Dim lobjParameters As UtilityConnParameters = UtilityConnParameters.GetInstance()
        lobjParameters.SERVER = "127.0.0.1:" & mintPort & "/stocks"
        lobjParameters.LoginKeyName = "LoginKey"
        lobjParameters.LoginKeyValue = "k1"
        lobjParameters.ThickClientParameter = "ThickClient"
        lobjParameters.ThickClientValue = "Y"
        DataForStocks.GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
    End Sub

    ''' <summary>The servlet's answer: the status record, then one row per user.</summary>
    Private Sub Answer(ByVal pobjResult As IAsyncResult)
        Dim lobjContext As HttpListenerContext = mobjListener.EndGetContext(pobjResult)
        Using lobjReader As New IO.StreamReader(lobjContext.Request.InputStream)
            mstrRequest = lobjContext.Request.Url.AbsolutePath & "?" & lobjReader.ReadToEnd()
        End Using
        Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes("0|Found|2~41|Asha|Rao|asha1|BO41~42|Ashok|Nair|ashok2|BO42")
        lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
        lobjContext.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjListener.Close()
    End Sub

    <Fact>
    Public Sub PickedUsersGoBackToTheCaller()
        Dim lfrmSearch As New Search.frmUserSearch
        Dim lobjPicked As Collection = Nothing
        AddHandler lfrmSearch.SelectionFinished, Sub(sender, e) lobjPicked = e.Users
        lfrmSearch.Show()
        Try
            lfrmSearch.MultiSelect = True
            Masters.Find(Of TextBox)(lfrmSearch, "txtFirstName").Text = "Ash"
            Masters.Find(Of Button)(lfrmSearch, "cmdFind").PerformClick()
            Assert.Contains("/stocks/" & Constants.UserConstants.SERVLET_USER_SEARCH, mstrRequest)
            Assert.Contains(Constants.UserConstants.PARAMUSERFIRSTNAME & "=Ash", mstrRequest)

            Dim lobjList As ListView = Masters.Find(Of ListView)(lfrmSearch, "lvwFoundUsers")
            Assert.Equal(2, lobjList.Items.Count)
            lobjList.Items(0).Selected = True
            lobjList.Items(1).Selected = True
            Masters.Find(Of Button)(lfrmSearch, "cmdDone").PerformClick()

            Assert.Equal(2, lobjPicked.Count)
            Dim lobjUser As Search.SearchedUser = CType(lobjPicked(2), Search.SearchedUser)
            Assert.Equal("42", lobjUser.Id)
            Assert.Equal("ashok2", lobjUser.LoginId)
            Assert.Equal("BO42", lobjUser.BackOfficeId)
        Finally
            lfrmSearch.Dispose()
        End Try
    End Sub

End Class
