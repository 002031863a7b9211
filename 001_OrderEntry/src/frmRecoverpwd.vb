' Lets a user ask for password recovery by login ID: the submit handler posts the ID to a
' forgot-password servlet and shows the server's reply. The load handler puts the login-ID
' parameter name in slot 0 of the shared three-slot name array. The submit handler puts the typed
' ID in slot 0 of the value array, and GetDataFromServer fills the last two slots with
' connection-wide parameters before sending. Server replies and local errors share one
' pipe-separated shape, and its first field picks the dialog icon and whether the form closes.
Imports System.Web
Imports Constants.UserConstants
Imports CommonDialog.MyMessage

Public Class frmRecoverpwd
    Inherits GUI.cmpForm
    ' Level I KeySet List
    Private mobjSecureServletList As Hashtable = Nothing

    ''' <summary>
    ''' Slot 0 is filled by the load handler, so the form must load before the first submit. Slots 1
    ''' and 2 are written by GetDataFromServer on every call, because the arrays are passed by
    ''' reference.
    ''' </summary>
    Private mstrNameParameters(2) As String

    Private mstrValueParameters(2) As String
    Dim lstrValue As String
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        If txtLoginId.Text = "" Then
            CommonDialog.MyMessage.Show("Please Enter Login Id ", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogExclamation)
            Exit Sub
        End If
        mstrValueParameters(0) = txtLoginId.Text

        lstrValue = GetDataFromServer(Constants.UserConstants.SERVLET_ForgotPassword, mstrNameParameters, mstrValueParameters)

        Dim strValues() As String
        Dim strLoginID() As String
        ' The reply is split on '|', and its second field is split on '~'. For "1|Mail sent~x",
        ' the first field "1" shows "Mail sent" as information and keeps the form open; any other
        ' first field shows a warning and closes the form. A reply without '|' has no index 1, so
        ' the indexing below throws.
        strValues = lstrValue.Split(Chr(124))
        strLoginID = strValues(1).Split(Chr(126))
        If strValues(0) = "1" Then
            CommonDialog.MyMessage.Show(strLoginID(0), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogInformation)
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            CommonDialog.MyMessage.Show(strLoginID(0), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.DialogExclamation)
            Me.Cursor = Cursors.Default
            Me.Close()
            Exit Sub
        End If


    End Sub
    Private Sub frmRecoverpwd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mstrNameParameters(0) = PARAMUSERLOGINID
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets data from server given servlet & parameters
    ''' </summary>
    ''' <param name="pstrServlet">Servlet from which data needs to be fetched</param>
    ''' <param name="pstrParameters">Array of parameters for the given servlet</param>
    ''' <param name="pstrValues">Array of value of parameters</param>
    ''' <param name="pblnSecure">True if connection is secure, otherwise false</param>
    ''' <datemodified>12 Nov 2007</datemodified>
    ''' <milestone>2.1M12</milestone>
    ''' <change>Adding protocol support</change>
    ''' <returns>String returned by the server</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetDataFromServer( _
            ByVal pstrServlet As String, _
            ByVal pstrParameters() As String, _
            ByVal pstrValues() As String, _
            Optional ByVal pblnSecure As Boolean = False, _
            Optional ByVal pobjDelegate As [Delegate] = Nothing) _
    As String
        ' Both arrays must match in length and have at least two slots, since the last two are
        ' overwritten below. A mismatch returns an error string in the reply's "flag|message|0"
        ' shape instead of throwing.
        If Not (pstrParameters.Length = pstrValues.Length) Then
            Return "1|Parameter size mismatch|0"
        End If
        Dim lstrHTTPResponse As String
        Dim lHTTP As New HTTPRequestHelper.HTTPHelper

        lHTTP.Method = "Post"
        lHTTP.TimeOut = gintHTTPTimeOut

        ' Proxy settings are copied only when a proxy server is configured, and credentials only
        ' when a proxy user is set as well.
        With gobjUTILITYConnParameters
            If Not .PROXYSERVER Is Nothing Then
                lHTTP.ProxyServer = .PROXYSERVER
                lHTTP.ProxyPort = .PROXYPORT

                ' Add user credentials for proxy authentication
                If Not .PROXYUSER Is Nothing Then
                    lHTTP.ProxyUserId = .PROXYUSER
                    lHTTP.ProxyUserPassword = .PROXYPASSWORD
                End If
            End If
        End With

        '''''''''''''''''''''''''''''
        ' Newly Added for Protocols
        pblnSecure = gblnSecureConnection OrElse IsServletInSecureList(pstrServlet)
        If pblnSecure Then
            lHTTP.Protocol = "https://"
        Else
            lHTTP.Protocol = "http://"
        End If
        ' Newly Added for Protocols
        '''''''''''''''''''''''''''''

        lHTTP.Server = gobjUtilityConnParameters.SERVER
        lHTTP.Servlet = pstrServlet
        lHTTP.CompressData = gblnHTTPCompressed
        ' These writes go into the caller's arrays. The last slot carries the thick-client pair
        ' and the one before it the login-key pair, and a missing login key is sent as an empty
        ' value. With three slots, indices 2 and 1 are taken here, leaving only index 0 for the
        ' caller.
        Dim Length As Int32 = pstrParameters.Length - 1
        pstrParameters(Length) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(Length) = gobjUtilityConnParameters.ThickClientValue
        Length -= 1
        pstrParameters(Length) = gobjUtilityConnParameters.LoginKeyName
        If (gobjUtilityConnParameters.LoginKeyValue Is Nothing) Then
            pstrValues(Length) = ""
        Else
            pstrValues(Length) = gobjUtilityConnParameters.LoginKeyValue
        End If
        lHTTP.setValues(pstrParameters, pstrValues)

        Try
            ' With a delegate, the request runs through sendThread and this returns an empty
            ' string at once; the reply reaches the delegate through OnHTTPResponseCompleted.
            ' Without a delegate, send blocks and its reply is returned.
            If Not pobjDelegate Is Nothing Then ' Non Blocking Response Handling
                AddHandler lHTTP.OnHTTPResponseCompleted, CType(pobjDelegate, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                lHTTP.sendThread()
                lstrHTTPResponse = ""
            Else ' Blocking Response Handling
                lstrHTTPResponse = lHTTP.send
            End If
        Catch ex As System.Exception
            ' An exception raised while sending becomes a "1|message|0" string, so callers get
            ' text to split rather than an exception.
            lstrHTTPResponse = "1|" & ex.Message & "|0"
        End Try
        Return lstrHTTPResponse
    End Function
    ''' <summary>
    ''' Every '/' is removed before the name is looked up as a key, so "/Reports/" matches the key
    ''' "Reports". A null, empty or all-slash name, a missing list, or any exception gives False.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try
            If Not pstrServlet Is Nothing AndAlso pstrServlet <> "" Then
                pstrServlet = pstrServlet.Replace("/", "")
                If pstrServlet <> "" AndAlso Not mobjSecureServletList Is Nothing Then
                    Return mobjSecureServletList.ContainsKey(pstrServlet)
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try
    End Function
End Class
