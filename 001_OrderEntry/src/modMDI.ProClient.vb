Partial Module modMDI

    ''' <summary>
    ''' The account of an order window's pro-client box: pro clears the retain-client box, keeps
    ''' the account shown in pstrTempBackOfficeId and puts the broker's id in, locked; unchecking
    ''' puts that account back once, blanks a broker's id still shown (no client order goes out
    ''' under it) and unlocks the account as far as the user's type allows.
    ''' </summary>
    Public Sub SetProClient(ByVal pchkProClient As CheckBox, ByVal pchkRetainClient As CheckBox, ByVal pctlBackOfficeId As LoginBackOfficeIdControl.BackOffice, ByRef pstrTempBackOfficeId As String)
        If pchkProClient.Checked Then
            pchkRetainClient.Checked = False
            pstrTempBackOfficeId = pctlBackOfficeId.SubUserBackOfficeId
            pctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            pctlBackOfficeId.Enabled = False
        Else
            If pstrTempBackOfficeId IsNot Nothing AndAlso pstrTempBackOfficeId.Trim.Length > 0 Then
                pctlBackOfficeId.SetTxtBackOfficeId = pstrTempBackOfficeId
                pstrTempBackOfficeId = ""
            End If
            If pctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                pctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            pctlBackOfficeId.Enabled = True
            pctlBackOfficeId.ResetControlDisplay = True
        End If
    End Sub

End Module
