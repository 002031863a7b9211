' Fetches the ListVELRORENOpenInt list from the server on load and on each Refresh click. A reply
' that starts with the success flag goes whole to ctlSLBOI; any other reply is shown as an error
' message.
Imports Constants.Strings
Imports Constants.Cache
Imports CommonDialog
Imports Constants

Public Class frmListSLBOI
    Implements IBaseForm

    Private Sub frmListSLBOI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillSLBOI()
    End Sub

    Private Sub FillSLBOI()
        Dim mstrReturn As String = ""
        Dim mstrFieldNames(1) As String
        Dim mstrValues(1) As String

        Try
            mstrReturn = modMDI.GetDataFromServer("ListVELRORENOpenInt", mstrFieldNames, mstrValues, False, Nothing, False, "")

        Catch ex As Exception
            ' A failed call shows the exception text and leaves the control's contents as they
            ' were.
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, 5)
            Exit Sub
        End Try
        If mstrReturn.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            ctlSLBOI.SetMessage(mstrReturn)
        Else    'failed
            ' The error text starts at index 2 and runs to the next '|' or the end of the reply,
            ' so "?|Bad|x" gives intEnd 5 and shows "Bad".
            Dim intEnd As Integer = mstrReturn.IndexOf("|", 2)
            If intEnd <= 0 Then intEnd = mstrReturn.Length
            CommonDialog.MyMessage.Show(mstrReturn.Substring(2, intEnd - 2).ToString, gstrMyTitle, Me.Text, 1)
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillSLBOI()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function


End Class
