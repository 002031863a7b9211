' Lets the user assign up to five forms to five panel positions and saves that choice in a
' per-user file. The caller sets Pnl1Form to Pnl5Form before showing the dialog, and Load copies
' them into cmb1 to cmb5. Save checks that no non-blank choice repeats and that at least one is
' filled. After the user confirms, it writes a two-line comma-separated file under
' StartupPath\UserId and returns DialogResult Yes. The default button deletes that file instead,
' and Cancel returns No; the chosen values go to the file, not back into the properties.
Imports System.IO
Imports CommonDialog
Imports Infrastructure
Public Class frmMstrScreenConfig
    ''' <summary>
    ''' Backing fields hold the starting values from the caller. They are read only in Load, and
    ''' saving never writes the combo text back into them.
    ''' </summary>
    Private mstrPnl1Form As String
    Private mstrPnl2Form As String
    Private mstrPnl3Form As String
    Private mstrPnl4Form As String
    Private mstrPnl5Form As String
    ''' <summary>
    ''' Save and the default button both build the path from this name, so the two stay in step.
    ''' </summary>
    Private Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"
    ''' <summary>
    ''' SaveFormsSeqSettings sets this flag and btnSave_Click reads it right after the call, so a
    ''' failed write keeps the dialog open instead of returning Yes.
    ''' </summary>
    Private mblnSaveFailed As Boolean

    Public Property Pnl1Form() As String
        Get
            Return mstrPnl1Form
        End Get
        Set(ByVal value As String)
            mstrPnl1Form = value
        End Set
    End Property
    Public Property Pnl2Form() As String
        Get
            Return mstrPnl2Form
        End Get
        Set(ByVal value As String)
            mstrPnl2Form = value
        End Set
    End Property
    Public Property Pnl3Form() As String
        Get
            Return mstrPnl3Form
        End Get
        Set(ByVal value As String)
            mstrPnl3Form = value
        End Set
    End Property
    Public Property Pnl4Form() As String
        Get
            Return mstrPnl4Form
        End Get
        Set(ByVal value As String)
            mstrPnl4Form = value
        End Set
    End Property
    Public Property Pnl5Form() As String
        Get
            Return mstrPnl5Form
        End Get
        Set(ByVal value As String)
            mstrPnl5Form = value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        ' The result No tells the caller that no file was written or deleted.
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    Private Sub frmMstrScreenConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The background image is loaded only when the file exists, so a missing image leaves the
        ' panel as designed.
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") = True Then
            Me.pnlMain.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If

        ' Load copies the properties once, so the caller must set them before showing the form;
        ' later changes do not reach the combos.
        Me.cmb1.Text = Me.mstrPnl1Form
        Me.cmb2.Text = Me.mstrPnl2Form
        Me.cmb3.Text = Me.mstrPnl3Form
        Me.cmb4.Text = Me.mstrPnl4Form
        Me.cmb5.Text = Me.mstrPnl5Form
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Each call checks one combo against the other four, and the first failure stops the save.
        ' For example, if cmb2 and cmb4 both hold "Orders", the CMB1 check passes when cmb1
        ' differs, and the CMB2 check warns and focuses cmb2.
        If ValidateFormsPositons("CMB1") = False Then Exit Sub
        If ValidateFormsPositons("CMB2") = False Then Exit Sub
        If ValidateFormsPositons("CMB3") = False Then Exit Sub
        If ValidateFormsPositons("CMB4") = False Then Exit Sub
        If ValidateFormsPositons("CMB5") = False Then Exit Sub
        ' Blank combos are skipped by the duplicate check, so five blanks pass it; this check
        ' rejects that case.
        If Me.cmb1.Text.Trim.Length = 0 AndAlso Me.cmb2.Text.Trim.Length = 0 AndAlso Me.cmb3.Text.Trim.Length = 0 AndAlso Me.cmb4.Text.Trim.Length = 0 AndAlso Me.cmb5.Text.Trim.Length = 0 Then
            MyMessage.Show("All blocks should not be blank.Select at least one Form", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
            Me.cmb1.Focus()
            Exit Sub
        End If

        ' Answering No skips the write but still sets DialogResult to Yes, which closes the modal
        ' dialog without saving.
        If MyMessage.Show("Do You Want Save Configuration? ", gstrMyTitle, Me.Text, CustomDialogButtons.cdbYesNo, CustomDialogIcons.cdiQuestion) = CustomDialogResults.cdrYes Then
            SaveFormsSeqSettings()
            If mblnSaveFailed Then Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Save homepage forms seq file
    ''' </summary>
    Private Sub SaveFormsSeqSettings()
        ' Path is StartupPath\UserId\MyHomePageFormsSeq.txt. FileStream does not create the user
        ' folder, so it is created here when missing.
        Dim strFileName As String = Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\" & FORMSSEQFILE
        ' The flag is reset on each call so an earlier failure does not block a later successful
        ' save.
        mblnSaveFailed = False
        Try
            ' CreateDirectory does nothing when the folder already exists, so it is safe to call
            ' before every write.
            System.IO.Directory.CreateDirectory(Path.GetDirectoryName(strFileName))
            ' Append mode would add lines to an existing file, so the old file is deleted first
            ' and each save writes exactly a header and one data line. For example, choosing
            ' panels 1 and 3 gives "Orders,,Stock,,".
            If System.IO.File.Exists(strFileName) = True Then
                System.IO.File.Delete(strFileName)
            End If
            Dim objFS As FileStream = New FileStream(strFileName, FileMode.Append, FileAccess.Write)
            Dim objStreamWriter As StreamWriter = New StreamWriter(objFS)
            objStreamWriter.WriteLine("PANEL1,PANEL2,PANEL3,PANEL4,PANEL5")
            objStreamWriter.WriteLine(Me.cmb1.Text.Trim & "," & Me.cmb2.Text.Trim & "," & Me.cmb3.Text.Trim & "," & Me.cmb4.Text.Trim & "," & Me.cmb5.Text.Trim)
            objStreamWriter.Flush()
            objStreamWriter.Close()
            objFS.Close()
            objStreamWriter = Nothing
            objFS = Nothing

        Catch ex As Exception
            ' Failures are logged and shown, and the dialog stays open.
            Logger.WriteLog("Error while creating MyHomePageFormsSeq.txt file: " & ex.Message.ToString)
            ' Any exception in the block, including from creating the folder or deleting the old
            ' file, lands here.
            mblnSaveFailed = True
            MyMessage.Show("Unable to save configuration.", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
        End Try

    End Sub

    Private Sub btnDefaultConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultConfig.Click
        ' This path must match the one in SaveFormsSeqSettings. Removing the file leaves no saved
        ' sequence, and Yes is returned without validation or confirmation.
        Dim strFileName As String = Application.StartupPath & "\" & CStr(gobjUtilityLoginDetails.UserId) & "\" & FORMSSEQFILE
        If System.IO.File.Exists(strFileName) = True Then
            System.IO.File.Delete(strFileName)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Compares the trimmed text of the named combo with the other four. A blank combo is never
    ''' flagged, and a name other than CMB1 to CMB5 returns True.
    ''' </summary>
    Private Function ValidateFormsPositons(ByVal pstrComboName As String) As Boolean
        Dim blnRetval As Boolean = True
        Select Case pstrComboName
            Case "CMB1"
                If Me.cmb1.Text.Trim.Length > 0 Then
                    If Me.cmb1.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb1.Text.Trim = Me.cmb5.Text.Trim Then
                        MyMessage.Show("One Form Should be Placed in one Block Only", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                        Me.cmb1.Focus()
                        blnRetval = False
                    End If
                End If
            Case "CMB2"
                If Me.cmb2.Text.Trim.Length > 0 Then
                    If Me.cmb2.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb2.Text.Trim = Me.cmb5.Text.Trim Then
                        MyMessage.Show("One Form Should be Placed in one Block Only", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                        Me.cmb2.Focus()
                        blnRetval = False
                    End If
                End If
            Case "CMB3"
                If Me.cmb3.Text.Trim.Length > 0 Then
                    If Me.cmb3.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb4.Text.Trim OrElse Me.cmb3.Text.Trim = Me.cmb5.Text.Trim Then
                        MyMessage.Show("One Form Should be Placed in one Block Only", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                        Me.cmb3.Focus()
                        blnRetval = False
                    End If
                End If
            Case "CMB4"
                If Me.cmb4.Text.Trim.Length > 0 Then
                    If Me.cmb4.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb4.Text.Trim = Me.cmb5.Text.Trim Then
                        MyMessage.Show("One Form Should be Placed in one Block Only", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                        Me.cmb4.Focus()
                        blnRetval = False
                    End If
                End If
            Case "CMB5"
                If Me.cmb5.Text.Trim.Length > 0 Then
                    If Me.cmb5.Text.Trim = Me.cmb1.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb2.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb3.Text.Trim OrElse Me.cmb5.Text.Trim = Me.cmb4.Text.Trim Then
                        MyMessage.Show("One Form Should be Placed in one Block Only", gstrMyTitle, Me.Text, CustomDialogIcons.cdiWarning)
                        Me.cmb5.Focus()
                        blnRetval = False
                    End If
                End If
        End Select
        Return blnRetval
    End Function
End Class
