' Shows the HTTP requests and responses held by HTTPHelper, either listed in the order GetAllKeys
' returns their keys or grouped by servlet name. The radio buttons and the Fetch button bring one
' group box to the front and refill its list. In the servlet view, GetServletRequest fills a combo
' box and mobjServletHash, and picking a name fills lbxServlet from that hash. Selecting a request
' in either list formats its details and, when a response exists for its RequestId, the response
' split into "~"-separated records. The write button has HTTPHelper save a text file and opens it.
Imports HTTPRequestHelper

Public Class frmRequestResponseLog
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Maps each servlet name to the ArrayList from RequestOnServletName. It is cleared and rebuilt
    ''' together with cboServlet so that every name in the combo has an entry here for
    ''' cboServlet_SelectedValueChanged to read.
    ''' </summary>
    Private mobjServletHash As New Hashtable

    Private Sub GetServletRequest()
        cboServlet.Items.Clear()
        mobjServletHash.Clear()
        Dim lobjServletNames As ArrayList = HTTPHelper.Request.GetAllKeys()

        For lintLoopCounter As Int32 = 0 To lobjServletNames.Count - 1
            ' Each key is converted with CInt and used to index HTTPHelper.Request, and the result
            ' must be a MyRequest for the cast to succeed.
            Dim lobjMyRequest As MyRequest = CType(HTTPHelper.Request(CInt(lobjServletNames(lintLoopCounter))), MyRequest)
            Dim lstrServletName As String = lobjMyRequest.ServletName
            ' The Contains check adds each servlet name once. For example, three requests on two
            ' servlets give two combo entries, each holding that servlet's full request list.
            If Not mobjServletHash.Contains(lstrServletName) Then
                Dim lobjRequestOnServletName As ArrayList = HTTPHelper.Request.RequestOnServletName(lstrServletName)
                mobjServletHash.Add(lstrServletName, lobjRequestOnServletName)
                cboServlet.Items.Add(lstrServletName)
            End If

        Next
    End Sub

    Private Sub GetTimeBasedRequest()
        lbxTimeBased.Items.Clear()
        Dim lobjRequestId As ArrayList = HTTPHelper.Request.GetAllKeys()
        ' The loop variable is typed Int32, so every key returned by GetAllKeys must be an
        ' integer. The list shows whatever ToString of each stored request returns.
        For Each lintRequestId As Int32 In lobjRequestId
            lbxTimeBased.Items.Add(HTTPHelper.Request(lintRequestId))
        Next
    End Sub

    Private Sub lbxTimeBased_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxTimeBased.SelectedIndexChanged

        Dim lobjRequest As MyRequest

        Dim lobjMyRequestString As New System.Text.StringBuilder
        Dim lobjMyResponseString As New System.Text.StringBuilder
        Dim lstrSplit(0) As Char
        ' "~" separates the records inside a response's ResultString.
        lstrSplit(0) = "~"

        ' Show all object values
        Me.SuspendLayout()
        rtfRequest.Clear()
        rtfResponse.Clear()

        ' Every item in lbxTimeBased comes from HTTPHelper.Request, so the selected item is cast
        ' straight to MyRequest.
        lobjRequest = CType(lbxTimeBased.SelectedItem, MyRequest)

        lobjMyRequestString.Append("URL  :  ")
        lobjMyRequestString.Append(lobjRequest.URL)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" ServerName  :  ")
        lobjMyRequestString.Append(lobjRequest.ServerName)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" Servlet Name  :  ")
        lobjMyRequestString.Append(lobjRequest.ServletName)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" Method Called  :  ")
        lobjMyRequestString.Append(lobjRequest.MethodCalled)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" Time Of Request  :  ")
        lobjMyRequestString.Append(lobjRequest.TimeOfRequest)
        lobjMyRequestString.Append(vbCrLf)

        lobjMyRequestString.Append(" Parameter Name  : Parameter Values  ")

        ' Names and values are paired by index, so ParameterValues needs at least as many entries
        ' as ParameterNames.
        For lintLoopCounter As Integer = 0 To lobjRequest.ParameterNames.Count - 1
            lobjMyRequestString.Append(vbCrLf)
            lobjMyRequestString.Append(lobjRequest.ParameterNames(lintLoopCounter))
            lobjMyRequestString.Append(":")
            lobjMyRequestString.Append(lobjRequest.ParameterValues(lintLoopCounter))
        Next

        ' The response is found by the request's RequestId. When none exists, neither text box is
        ' assigned, so both stay cleared and even the request details are not shown.
        Dim lobjResponse As MyResponse = CType(HTTPHelper.Response(lobjRequest.RequestId), MyResponse)
        If lobjResponse IsNot Nothing Then
            ' For example, "A~B~C" splits into three records shown as Record 1 to Record 3. An
            ' empty ResultString still yields one empty record.
            Dim lstrResultStringArray() As String = lobjResponse.ResultString.Split(lstrSplit)

            lobjMyResponseString.Append("Time Of Response")
            lobjMyResponseString.Append(vbCrLf)
            lobjMyResponseString.Append(lobjResponse.TimeOfResponse)
            lobjMyResponseString.Append(vbCrLf)
            lobjMyResponseString.Append(lobjResponse.ResultString)
            lobjMyResponseString.Append(vbCrLf)
            lobjMyResponseString.Append(vbCrLf)

            ' Records are numbered from 1 by adding 1 to the zero-based index.
            For lintLoopCounter As Integer = 0 To lstrResultStringArray.Length - 1
                lobjMyResponseString.Append("Record ")
                lobjMyResponseString.Append(lintLoopCounter + 1)
                lobjMyResponseString.Append(vbCrLf)
                lobjMyResponseString.Append(lstrResultStringArray(lintLoopCounter))
                lobjMyResponseString.Append(vbCrLf)
            Next
            rtfRequest.Text = lobjMyRequestString.ToString()
            rtfResponse.Text = lobjMyResponseString.ToString()

        End If
        ' Pairs with the SuspendLayout above, so layout is deferred only while the text boxes are
        ' refilled.
        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Formats the selection the same way as the time-based handler but omits the request time, the
    ''' response time and its heading.
    ''' </summary>
    Private Sub lbxServlet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxServlet.SelectedIndexChanged

        Dim lobjRequest As MyRequest

        Dim lobjMyRequestString As New System.Text.StringBuilder
        Dim lobjMyResponseString As New System.Text.StringBuilder
        Dim lstrSplit(0) As Char
        lstrSplit(0) = "~"

        ' Show all object values
        Me.SuspendLayout()
        rtfRequest.Clear()
        rtfResponse.Clear()

        lobjRequest = CType(lbxServlet.SelectedItem, MyRequest)

        lobjMyRequestString.Append("URL  :  ")
        lobjMyRequestString.Append(lobjRequest.URL)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" ServerName  :  ")
        lobjMyRequestString.Append(lobjRequest.ServerName)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" Servlet Name  :  ")
        lobjMyRequestString.Append(lobjRequest.ServletName)
        lobjMyRequestString.Append(vbCrLf)
        lobjMyRequestString.Append(" Method Called  :  ")
        lobjMyRequestString.Append(lobjRequest.MethodCalled)
        lobjMyRequestString.Append(vbCrLf)

        lobjMyRequestString.Append(" Parameter Name  : Parameter Values  ")

        For lintLoopCounter As Integer = 0 To lobjRequest.ParameterNames.Count - 1
            lobjMyRequestString.Append(vbCrLf)
            lobjMyRequestString.Append(lobjRequest.ParameterNames(lintLoopCounter))
            lobjMyRequestString.Append(":")
            lobjMyRequestString.Append(lobjRequest.ParameterValues(lintLoopCounter))
        Next

        Dim lobjResponse As MyResponse = CType(HTTPHelper.Response(lobjRequest.RequestId), MyResponse)
        If lobjResponse IsNot Nothing Then
            Dim lstrResultStringArray() As String = lobjResponse.ResultString.Split(lstrSplit)

            lobjMyResponseString.Append(lobjResponse.ResultString)
            lobjMyResponseString.Append(vbCrLf)
            lobjMyResponseString.Append(vbCrLf)

            For lintLoopCounter As Integer = 0 To lstrResultStringArray.Length - 1
                lobjMyResponseString.Append("Record ")
                lobjMyResponseString.Append(lintLoopCounter + 1)
                lobjMyResponseString.Append(vbCrLf)
                lobjMyResponseString.Append(lstrResultStringArray(lintLoopCounter))
                lobjMyResponseString.Append(vbCrLf)
            Next
            rtfRequest.Text = lobjMyRequestString.ToString()
            rtfResponse.Text = lobjMyResponseString.ToString()

        End If
        Me.ResumeLayout()

    End Sub

    Private Sub cboServlet_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServlet.SelectedValueChanged
        lbxServlet.Items.Clear()

        ' The trimmed combo text is the key into mobjServletHash, and the stored ArrayList
        ' supplies the requests to list.
        Dim lstrServletName As String = cboServlet.SelectedItem.Trim
        Dim lobjServletId As ArrayList = CType(mobjServletHash(lstrServletName), ArrayList)
        ' Each entry is added as a MyRequest object rather than as text, so
        ' lbxServlet_SelectedIndexChanged can cast SelectedItem back to read its fields.
        For lintLoopCounter As Integer = 0 To lobjServletId.Count - 1
            Dim lobjRequest As MyRequest = CType(lobjServletId(lintLoopCounter), MyRequest)
            lbxServlet.Items.Add(lobjRequest)
        Next
    End Sub

    Private Sub optTimeBased_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeBased.CheckedChanged
        ' Switching between the two radio buttons raises this handler and
        ' optServletRequset_CheckedChanged. Because each handler branches on its own Checked
        ' state, both refresh the same newly chosen view.
        If optTimeBased.Checked Then
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        Else
            grbServletTime.BringToFront()
            GetServletRequest()
        End If
    End Sub

    Private Sub optServletRequset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optServletRequset.CheckedChanged
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            GetServletRequest()
        Else
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        End If
    End Sub

    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        ' Refetches the view of whichever option is checked, picking up requests logged since the
        ' last fill.
        If optServletRequset.Checked Then
            grbServletTime.BringToFront()
            GetServletRequest()
        Else
            grbTimeBased.BringToFront()
            GetTimeBasedRequest()
        End If
    End Sub

    Private Sub btnWriteToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteToFile.Click
        ' WriteToTextFile reports success as a Boolean. Only on success is RequestResponse.txt, in
        ' the application's startup folder, opened through Process.Start with its associated
        ' program.
        If HTTPHelper.WriteToTextFile() Then
            CommonDialog.MyMessage.Show("", "", "Successfully Written")
            Process.Start(Application.StartupPath & "\RequestResponse.txt")
        Else
            CommonDialog.MyMessage.Show("", "", "Failed to Write to File")
        End If
    End Sub
End Class
