' Shows client master records in an inherited list control and lets the user search them. On load,
' the form fills the suggestion lists of seven search boxes from the collection shared through
' ClientMastersController. List All renders that whole collection, while Search passes the seven
' box texts to ClientMastersController.SearchClientMaster and renders only the collection it
' returns. Both build the same tilde-separated message, a header followed by one row per record,
' and hand it through a RecordHelper to ctlInheritedList.SetMessage. Failures are only logged.
Imports RecordSplitter
Imports Search
Imports GUI
Imports System.Text
Imports Infrastructure.Interface
Imports Infrastructure.Delegates
Imports CommonDialog.CommonFunctionsRenmerio
Imports CommonDialog.CommonFunctions
Imports CommonDialog
Imports Constants
Partial Public Class frmClientMasters
    Inherits cmpForm

    ''' <summary>
    ''' The controller is created before the shared collection is tested, so its read of the users
    ''' file has already run. If the collection is Nothing, the boxes get no suggestions. Any
    ''' exception is logged, and the form still opens.
    ''' </summary>
    Private Sub frmClientMasters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The controller reads the users file the client master download left in the user's
            ' folder (it says so when there is none); the boxes offer that file's values.
            Dim lobjController As New ClientMastersController(gobjUtilityLoginDetails.UserId)
            If ClientMastersController.mobjClientMastersCollection IsNot Nothing Then
                ' Each box gets the values of one column, looked up by the UserBean field name;
                ' these are the same seven columns Search filters on.
                txtLoginID.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_LoginId)
                txtBackOfficeID.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_BackOfficeId)
                txtFirstName.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_FirstName)
                txtLastName.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_LastName)
                txtUSstatus.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_Status)
                txtUSType.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_Type)
                txtUSCreatedAt.Choices = ClientMastersController.GetColumnDetailsInArray(UserBean.f_CreatedAt)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in frmClientMasters_Load,frmClientMasters:" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Public, so other code can also refresh the list with every record. It renders the shared
    ''' collection as it stands; nothing here reloads it.
    ''' </summary>
    Public Sub ListClientMasterDetailsAll()

        Dim sbInput As New StringBuilder
        ' The header is five ~-ended sections: a leading section, then the column names, a code
        ' per column, a width per column and the order 1 to 8. Every section after the first must
        ' hold eight pipe-separated entries in the same column order as the row values below.
        ' btnSearch_Click builds the identical header, so a column change must be made in both
        ' places.
        sbInput.Append("0||1|8~")
        sbInput.Append(UserBean.f_Id)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_LoginId)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_BackOfficeId)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_FirstName)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_LastName)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_Status)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_Type)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_CreatedAt)
        sbInput.Append("~")
        sbInput.Append("SLN|SLAO|SLNO|SLAO|SLAO|SLO|SLNO|SLNO")
        sbInput.Append("~")
        sbInput.Append("0|120|120|120|100|70|100|170")
        sbInput.Append("~")
        sbInput.Append("1|2|3|4|5|6|7|8")
        sbInput.Append("~")
        Dim objClientMastersHash As ClientMastersHash

        objClientMastersHash = ClientMastersController.mobjClientMastersCollection
        Try
            If objClientMastersHash IsNot Nothing Then
                ' Runs only when the collection exists, and wipes any search criteria the user
                ' typed before the list is filled.
                Clearboxes()
                Dim objIDictionaryEnumerator As System.Collections.IDictionaryEnumerator = objClientMastersHash.GetEnumerator
                Dim objClientMastersInfo As ClientMastersInfo

                ' Rows follow the collection's enumeration order, since no sorting is done here;
                ' each record becomes eight pipe-separated values ending in ~.
                While objIDictionaryEnumerator.MoveNext
                    objClientMastersInfo = objIDictionaryEnumerator.Value

                    sbInput.Append(objClientMastersInfo.USID)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.USLoginID)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.USBackOfficeID)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.FirstName)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.LastName)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.USstatus)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.USType)
                    sbInput.Append("|")
                    sbInput.Append(objClientMastersInfo.USCreatedAt)
                    sbInput.Append("~")

                End While
                ' Drops the last ~ so the message does not end in an empty row. With two records,
                ' text ending in row1~row2~ becomes row1~row2. With none, the ~ after
                ' 1|2|3|4|5|6|7|8 is removed, leaving only the header.
                sbInput.Remove(sbInput.Length - 1, 1)
                objIDictionaryEnumerator = Nothing
                Dim mRecordHelper As New RecordSplitter.RecordHelper(sbInput.ToString)
                ctlInheritedList.SetMessage(mRecordHelper)
            End If
        Catch ex As Exception
            ' A failure here is logged without telling the user.
            Infrastructure.Logger.WriteLog("Error in ListAll Function,frmClientMasters:" & ex.Message)
        End Try
    End Sub
    Private Sub btnListAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAll.Click
        ListClientMasterDetailsAll()
    End Sub
    Private Sub btnCloseForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        Me.Close()
    End Sub
    Private Sub btnClearBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearBoxes.Click
        Clearboxes()
    End Sub
    ''' <summary>
    ''' Unlike List All, Search does not clear the boxes, so the criteria stay visible. All seven
    ''' texts are passed, including empty ones. When SearchClientMaster returns Nothing, the list is
    ''' left as it was rather than emptied.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim sbInput As New StringBuilder
        sbInput.Append("0||1|8~")
        sbInput.Append(UserBean.f_Id)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_LoginId)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_BackOfficeId)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_FirstName)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_LastName)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_Status)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_Type)
        sbInput.Append("|")
        sbInput.Append(UserBean.f_CreatedAt)
        sbInput.Append("~")
        sbInput.Append("SLN|SLAO|SLNO|SLAO|SLAO|SLO|SLNO|SLNO")
        sbInput.Append("~")
        sbInput.Append("0|120|120|120|100|70|100|170")
        sbInput.Append("~")
        sbInput.Append("1|2|3|4|5|6|7|8")
        sbInput.Append("~")
        Try
            Dim objClientMastersHash As ClientMastersHash = ClientMastersController.SearchClientMaster(txtLoginID.Text, txtBackOfficeID.Text, txtFirstName.Text, txtLastName.Text, txtUSstatus.Text, txtUSType.Text, txtUSCreatedAt.Text)
            If objClientMastersHash IsNot Nothing Then

                Dim InnerloopIDictionaryEnumerator As System.Collections.IDictionaryEnumerator = objClientMastersHash.GetEnumerator
                Dim InnerloopClientMastersInfo As ClientMastersInfo
                While InnerloopIDictionaryEnumerator.MoveNext
                    InnerloopClientMastersInfo = InnerloopIDictionaryEnumerator.Value

                    sbInput.Append(InnerloopClientMastersInfo.USID)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.USLoginID)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.USBackOfficeID)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.FirstName)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.LastName)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.USstatus)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.USType)
                    sbInput.Append("|")
                    sbInput.Append(InnerloopClientMastersInfo.USCreatedAt)
                    sbInput.Append("~")


                End While
                InnerloopIDictionaryEnumerator = Nothing
                ' This is the same trailing-~ removal as in ListClientMasterDetailsAll, so an
                ' empty but non-Nothing result shows only the header.
                sbInput.Remove(sbInput.Length - 1, 1)
                Dim mRecordHelper As New RecordSplitter.RecordHelper(sbInput.ToString)
                ctlInheritedList.SetMessage(mRecordHelper)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Search Function,frmClientMasters:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Used by the Clear button and by ListClientMasterDetailsAll. Errors are logged rather than
    ''' raised, so a listing that calls this still goes on.
    ''' </summary>
    Private Sub Clearboxes()
        Try
            txtFirstName.SelectedText = ""
            txtLoginID.Text = ""
            txtBackOfficeID.Text = ""
            txtFirstName.Text = ""
            txtLastName.Text = ""
            txtUSstatus.Text = ""
            txtUSType.Text = ""
            txtUSCreatedAt.Text = ""
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Clearboxes Function,frmClientMasters:" & ex.Message)
        End Try
    End Sub
End Class
