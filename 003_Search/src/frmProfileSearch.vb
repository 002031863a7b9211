' A search dialog for profiles. Find sends the typed name to the server through the shared
' GetDataForStocks instance and rewrites the reply into the list control's message format. Done
' gathers the selected rows into a collection keyed by profile id and raises SelectionFinished.
' Cancel, and any attempt to close the form, raise the same event with an empty collection. Load
' must run before Find, because Load sets the parameter name and Find only fills in its value.
Imports System.ComponentModel
Imports GUI
Imports CommonDialog
Imports Constants.AccesscontrolConstants
Imports Constants.FormNames
Imports Constants.Messages
Imports ProfileSearchEventArgs = Search.ProfileSearchEventArgs
Imports System.Collections.Generic
Imports DataForStocks


Public Class frmProfileSearch
    Inherits cmpForm

#Region " Declarations "

    ''' <summary>
    ''' These arrays run in parallel, with seven slots each. Only slot 0 is filled here. The other
    ''' slots stay Nothing but are still passed to the server call.
    ''' </summary>
    Private mstrSearchParameterNames(6) As String
    Private mstrSearchParameterValues(6) As String
    Private mobjProfiles As New Microsoft.VisualBasic.Collection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnMultiSelect As Boolean
    Private mobjGetDataFromServer As GetDataForStocks = GetDataForStocks.GetInstance
#End Region

#Region " Events "

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)

    Public Event SelectionFinished As SelectionDone

#End Region

#Region " Code For Searching "

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Me.Cursor = Cursors.WaitCursor
        ctlFoundList.Clear()
        Try

            mstrSearchParameterValues(0) = txtProfileName.Text.Trim

            Dim strResult As String = mobjGetDataFromServer.GetDataFromServer(Constants.ProfileBean.SERVLET_SEARCH_PROFILE, mstrSearchParameterNames, mstrSearchParameterValues, False, Nothing)

            mobjRecordHelper = New RecordSplitter.RecordHelper(strResult)

            ' Field (0,0) of the reply is a status, where zero means success. Field (0,2) holds
            ' the row count, and field (0,1) holds the error text shown otherwise.
            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then

                If Convert.ToInt16(mobjRecordHelper.getField(0, 2).Trim) > 0 Then
                    ' This keeps the text from the first "~" onward, which drops the server's own
                    ' header record.
                    strResult = strResult.Trim.Substring(strResult.IndexOf("~"))
                    ' A new header is prepended: status 0, the row count, three columns with their
                    ' captions, type codes, widths of 80, 150 and 200, and -1 for each column.
                    strResult = "0||" & CStr(mobjRecordHelper.getField(0, 2)) & "|3~ Profile Id|Profile Name|Description~SLNO|SLAO|SLAO~80|150|200~-1|-1|-1" & strResult

                    Call ctlFoundList.SetMessage(strResult)
                End If

            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show(mobjRecordHelper.getField(0, 1), , Me.Text, CustomDialogIcons.cdiError)
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error " & ex.Message & " occured when trying to Fetch List of Profiles.", , Me.Text, CustomDialogIcons.cdiError)
        End Try

    End Sub

#End Region

#Region " Code For Form "

    Private Sub frmProfileSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Define the names of the parameterised sql query. This is to be copied from the servlet 
        mstrSearchParameterNames(0) = PARAMPROFILENAME

        ' Pressing Enter runs Find.
        AcceptButton = cmdFind

    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click

        ' In single-select mode the collection is rebuilt from the current selection on every
        ' Done.
        If Not mblnMultiSelect Then
            mobjProfiles = New Microsoft.VisualBasic.Collection
            AddToSelectedProfiles()
        End If
        ' If nothing is selected, the user is prompted and no event is raised.
        If mobjProfiles.Count > 0 Then
            Dim objProfileEventArgs As New ProfileSearchEventArgs(mobjProfiles)
            RaiseEvent SelectionFinished(Me, objProfileEventArgs)
        Else
            MyMessage.Show("Select a Profile", , Me.Text, CustomDialogIcons.cdiInformation)
        End If

    End Sub

    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            mblnMultiSelect = Value
            ctlFoundList.MultiSelect = Value
            ' Changing the mode also empties the list and the collected profiles.
            Clear()
        End Set
    End Property

    Private Sub AddToSelectedProfiles()

        Dim objProfile As SearchedProfile
        Dim intCount As Int32
        For intCount = 0 To ctlFoundList.SelectedItems.Count - 1
            objProfile = New SearchedProfile
            ' Sub-items 0, 1 and 2 match the three columns declared in the header built by Find.
            objProfile.ProfileId = ctlFoundList.SelectedItems(intCount).SubItems(0).Text
            objProfile.ProfileName = ctlFoundList.SelectedItems(intCount).SubItems(1).Text
            objProfile.ProfileDescription = ctlFoundList.SelectedItems(intCount).SubItems(2).Text
            ' The profile id is the key, so a repeated id makes Collection.Add throw.
            mobjProfiles.Add(objProfile, objProfile.ProfileId)
        Next

    End Sub

    Public Sub Clear()
        ctlFoundList.Clear()
        mobjProfiles = New Microsoft.VisualBasic.Collection
        txtProfileName.Focus()
    End Sub

#End Region

#Region " Handling Events "

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' An empty collection tells the listener that no profile was chosen.
        Dim obj As New ProfileSearchEventArgs(New Microsoft.VisualBasic.Collection)
        RaiseEvent SelectionFinished(Me, obj)

    End Sub

#End Region

    Private Sub frmProfileSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        cmdCancel_Click(Me, New System.EventArgs)
        ' Closing is always cancelled, so the form stays alive. The listener receives a
        ' cancel-style event instead.
        e.Cancel = True

    End Sub

    Private Sub ctlFoundList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlFoundList.DoubleClick
        ' A double-click acts like Done on the current selection.
        cmdDone.PerformClick()
    End Sub

End Class
