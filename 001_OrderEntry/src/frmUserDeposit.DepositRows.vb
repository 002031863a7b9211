' Builds the rows of deposit controls on the user deposit form for a pair of security and
' commodity deposit levels. ConstructForm asks GetDepositLevelDetails for one integer key array
' per row and turns each array into a row heading. It then lays out ten controls per row, reusing
' controls already held in the form's parallel arrays and creating only the slots that are still
' empty. Typing in the row text boxes and ticking either add checkbox runs ComputeDepositAmount,
' and each row's keys are kept in the Tag of its deposit amount box. The levels last built are
' stored at the end, so a repeat call with the same pair returns without touching the form.
#Region " Imports "

Imports GUI
Imports System.Windows.Forms
Imports System
Imports Constants.General
Imports Constants.KeyMaps
Imports Utilities.Validation
Imports Utilities.Collection
Imports Utilities.Strings
Imports Microsoft.VisualBasic.CompilerServices

#End Region

Partial Public Class frmUserDeposit
    Inherits cmpForm

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

#End Region

#Region "Class member declarations"



    'Variable to hold number of deposit levels for display

#End Region

#Region " Class Private Routines "

    ''' <summary>
    ''' Rebuilds the deposit rows for the given levels. Rows are slots n in the ten parallel control
    ''' arrays, and a slot is filled for all ten controls in the same pass, so a slot whose label
    ''' exists has all its controls. A level pair that leads to no GetDepositLevelDetails call, such
    ''' as a negative level with the other level not zero, leaves lstResults empty, shrinks every
    ''' array to zero length and shows no rows.
    ''' </summary>
    Private Sub ConstructForm( _
            ByVal pintSecurityDepositLevel As Integer, _
            ByVal pintCommodityDepositLevel As Integer _
            )

        Dim intexchanges() As Integer
        Dim lstResults As New ArrayList()
        Dim i As Integer, n As Integer
        Dim strTempHeading As String
        Dim strBlockDeposit As String
        ' Holds the elements of the Integer key array while the row key string is built, despite
        ' its prefix.
        Dim lngTempDepositLevelValue As Integer
        Dim strTempKeys As String = ""
        ' The whole rebuild is skipped while mblnConstructForm is False, and in that case the
        ' stored levels are not updated either.
        If mblnConstructForm = False Then Exit Sub

        ' The stored levels are written only at the end of this method, so this check only skips a
        ' rebuild for a pair that was fully built before.
        If (pintSecurityDepositLevel = mintSecurityDepositLevel) And (pintCommodityDepositLevel = mintCommodityDepositLevel) Then Exit Sub
        ' Set before any control is reset, so it is already True when resetting a reused checkbox
        ' below raises CheckedChanged and runs ComputeDepositAmount.
        mblnComputeDeposits = True

        ' Hides every row of the previous layout before the new rows are shown again. A slot
        ' that holds no row yet is skipped.
        If (Not mlblDepositType Is Nothing) AndAlso (mlblDepositType.Length > 0) Then
            ' This loop runs before the ReDim below, so rows beyond the new count are hidden while
            ' they can still be reached through the arrays. Those controls stay on the form after
            ' the arrays shrink.
            For i = 0 To mlblDepositType.Length - 1
                If mlblDepositType(i) Is Nothing Then Continue For
                mtxtDepositAmount(i).Visible = False
                mlblDepositType(i).Visible = False
                mtxtMultiplicationFactor(i).Visible = False
                mtxtActualDepositAmount(i).Visible = False
                mtxtAdhocDeposit(i).Visible = False
                mchkAddAdhoc(i).Visible = False
                mchkDelete(i).Visible = False
                mtxtMTMFactor(i).Visible = False
                mtxtMTMEffAmt(i).Visible = False
                mchkAddAdhocToMTM(i).Visible = False

            Next i
        End If

        ' Picks which categories to load. Levels 5 and 5 load securities only, levels 7 and 7 load
        ' securities and then commodities, and levels 5 and 6 fall to the Else branch and load
        ' both. The rows are whatever the calls leave in lstResults, in list order.
        If (pintSecurityDepositLevel > 4) And (pintSecurityDepositLevel = pintCommodityDepositLevel) Then
            GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, lstResults)
            If pintCommodityDepositLevel = 7 Then
                GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, lstResults)
            End If
        Else
            ' Each level is handled on its own here. Security 3 with commodity 0 loads securities
            ' only.
            If pintSecurityDepositLevel > 0 Then
                GetDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, lstResults)
            End If
            If pintCommodityDepositLevel > 0 Then
                GetDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, lstResults)
            End If
            ' Only the pair 0 and 0 reaches this call. With a single level above zero, one of the
            ' two calls above has already run.
            If pintSecurityDepositLevel = 0 AndAlso pintCommodityDepositLevel = 0 Then
                GetDepositLevelDetails(0, 0, lstResults)
            End If
        End If
        ' One result gives one row. The count sizes every control array below and is kept for the
        ' rest of the form.
        mintDepositCount = lstResults.Count

        ' Preserve keeps the controls already built in slots 0 to count-1, so they are reused and
        ' not created again. With a count of 0 the upper bound is -1, which gives empty arrays.
        ReDim Preserve mlblDepositType(mintDepositCount - 1)
        ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
        ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
        ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
        ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
        ReDim Preserve mchkDelete(mintDepositCount - 1)
        ReDim Preserve mchkAddAdhoc(mintDepositCount - 1)
        ReDim Preserve mtxtMTMFactor(mintDepositCount - 1)
        ReDim Preserve mtxtMTMEffAmt(mintDepositCount - 1)
        ReDim Preserve mchkAddAdhocToMTM(mintDepositCount - 1)

        ' Walks every slot of the resized arrays, so n runs from 0 to mintDepositCount-1.
        For n = 0 To mlblDepositType.Length - 1
            If (n <= mintDepositCount) And (n < lstResults.Count) Then
                ' Each result is an Integer array read as category, exchange, market and product,
                ' at indexes 0 to 3.
                intexchanges = CType(lstResults.Item(n), Integer())
                strTempHeading = ""

                ' Heading parts are joined with a trailing space each. Exchange and market with no
                ' product give a heading that ends in a space, which the label keeps and only the
                ' block check below trims.
                If intexchanges(1) > 0 Then
                    strTempHeading = strTempHeading & gobjUtilityEMS.GetExchangeString(CStr(intexchanges(1))) & " "
                    ' The category name is added after the exchange only when both levels are 2
                    ' and the exchange is ZALVITRO or NSE.
                    If (pintSecurityDepositLevel = 2) AndAlso (pintCommodityDepositLevel = 2) Then
                        If (intexchanges(1) = CDbl(EX_ZALVITRO_VALUE)) OrElse (intexchanges(1) = CDbl(EX_NSE_VALUE)) Then
                            If (intexchanges(0) > 0) Then
                                strTempHeading = strTempHeading & Categories(intexchanges(0)).Trim & " "
                            End If
                        End If
                    End If
                End If
                ' A market key of zero or below adds nothing to the heading.
                If intexchanges(2) > 0 Then
                    strTempHeading = strTempHeading & gobjUtilityEMS.GetMarketString(CStr(intexchanges(2))) & " "
                End If
                ' The product key is used only when it indexes inside Product, so a key equal to
                ' Product.Length or larger drops the product from the heading and does not raise
                ' an error.
                If (intexchanges(3) > 0) And intexchanges(3) < Product.Length Then
                    strTempHeading &= Product(intexchanges(3))
                End If
                ' A row with no exchange, market or product text falls back to its category name.
                ' With no category either it is shown as "User Deposit", as for the 0 and 0
                ' levels.
                If strTempHeading = "" Then
                    If intexchanges(0) > 0 Then
                        strTempHeading = Categories(intexchanges(0)).Trim
                    Else
                        strTempHeading = "User Deposit"
                    End If
                End If
                ' Font, colours, size and the parent link are set only when the control is first
                ' made. Position, name, text and state are reset on every rebuild.
                If mlblDepositType(n) Is Nothing Then
                    mlblDepositType(n) = New cmpLabel(components)
                    Me.Controls.Add(mlblDepositType(n))
                    mlblDepositType(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mlblDepositType(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mlblDepositType(n).Size = New Size(180, 28)
                End If
                ' Rows are 30 pixels apart from y 225, so row 2 sits at y 285. Every control in
                ' the row uses the same y, and only x differs per column.
                mlblDepositType(n).Location = New Point(10, 225 + (n * 30))
                mlblDepositType(n).Name = "lblDepositType1_" & CStr(n)
                mlblDepositType(n).TabIndex = 0
                mlblDepositType(n).Text = ""
                mlblDepositType(n).Text = strTempHeading
                mlblDepositType(n).Visible = True

                ' Event handlers are attached only when the control is created. A reused control
                ' keeps the ones it already has, so a rebuild never attaches them twice.
                If mtxtActualDepositAmount(n) Is Nothing Then
                    mtxtActualDepositAmount(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtActualDepositAmount(n))
                    mtxtActualDepositAmount(n).BackColor = System.Drawing.Color.White
                    mtxtActualDepositAmount(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtActualDepositAmount(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtActualDepositAmount(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtActualDepositAmount(n).Size = New System.Drawing.Size(80, 20)
                    mtxtActualDepositAmount(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtActualDepositAmount(n).MaxLength = 10
                    AddHandler mtxtActualDepositAmount(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtActualDepositAmount(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                End If
                mtxtActualDepositAmount(n).Location = New Point(200, 225 + (n * 30))
                mtxtActualDepositAmount(n).Name = "txtUserAmount1_" & CStr(n)
                ' All ten controls of a row share TabIndex n+10. The label always takes 0.
                mtxtActualDepositAmount(n).TabIndex = n + 10
                mtxtActualDepositAmount(n).Text = ""
                mtxtActualDepositAmount(n).Visible = True
                mtxtActualDepositAmount(n).Enabled = True

                ' The adhoc checkbox recomputes on every change of state, and this includes the
                ' reset to unchecked further down.
                If mchkAddAdhoc(n) Is Nothing Then
                    mchkAddAdhoc(n) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddAdhoc(n))
                    mchkAddAdhoc(n).BackColor = System.Drawing.Color.White
                    mchkAddAdhoc(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mchkAddAdhoc(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddAdhoc(n).Size = New System.Drawing.Size(40, 20)
                    mchkAddAdhoc(n).TextAlign = System.Drawing.ContentAlignment.TopLeft
                    AddHandler mchkAddAdhoc(n).CheckedChanged, AddressOf ComputeDepositAmount
                End If
                mchkAddAdhoc(n).Location = New Point(300, 225 + (n * 30))
                mchkAddAdhoc(n).Name = "chkAddAdhoc1_" & CStr(n)
                mchkAddAdhoc(n).TabIndex = n + 10
                mchkAddAdhoc(n).Visible = True
                ' For a reused box that was ticked, this reset raises CheckedChanged and runs
                ' ComputeDepositAmount during the rebuild.
                mchkAddAdhoc(n).Checked = False

                ' The adhoc amount box is editable but starts disabled and empty on every rebuild.
                ' Nothing in this method enables it again.
                If mtxtAdhocDeposit(n) Is Nothing Then
                    mtxtAdhocDeposit(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtAdhocDeposit(n))
                    mtxtAdhocDeposit(n).BackColor = System.Drawing.Color.White
                    mtxtAdhocDeposit(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtAdhocDeposit(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtAdhocDeposit(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtAdhocDeposit(n).Size = New System.Drawing.Size(80, 20)
                    mtxtAdhocDeposit(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtAdhocDeposit(n).MaxLength = 10
                    mtxtAdhocDeposit(n).ReadOnly = False
                    AddHandler mtxtAdhocDeposit(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtAdhocDeposit(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                End If
                mtxtAdhocDeposit(n).Location = New Point(350, 225 + (n * 30))
                mtxtAdhocDeposit(n).Name = "txtUserAdhocAmount1_" & CStr(n)
                mtxtAdhocDeposit(n).TabIndex = n + 10
                mtxtAdhocDeposit(n).Visible = True
                mtxtAdhocDeposit(n).Text = ""
                mtxtAdhocDeposit(n).Enabled = False


                ' The factor box takes at most 5 characters and uses the decimal key filter
                ' without a minus sign, so it accepts no negative factor. The amount boxes use the
                ' filter with a minus sign.
                If mtxtMultiplicationFactor(n) Is Nothing Then
                    mtxtMultiplicationFactor(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMultiplicationFactor(n))
                    mtxtMultiplicationFactor(n).BackColor = System.Drawing.Color.White
                    mtxtMultiplicationFactor(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMultiplicationFactor(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtMultiplicationFactor(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMultiplicationFactor(n).Size = New System.Drawing.Size(40, 20)
                    mtxtMultiplicationFactor(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMultiplicationFactor(n).MaxLength = 5
                    AddHandler mtxtMultiplicationFactor(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtMultiplicationFactor(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                End If
                mtxtMultiplicationFactor(n).Location = New Point(450, 225 + (n * 30))
                mtxtMultiplicationFactor(n).Name = "txtFactor1_" & CStr(n)
                mtxtMultiplicationFactor(n).TabIndex = n + 10
                mtxtMultiplicationFactor(n).Visible = True
                mtxtMultiplicationFactor(n).Enabled = True
                mtxtMultiplicationFactor(n).Text = ""

                ' The deposit amount box is read-only, so it can't be typed in. It still carries
                ' the row's key string in its Tag.
                If mtxtDepositAmount(n) Is Nothing Then
                    mtxtDepositAmount(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtDepositAmount(n))
                    mtxtDepositAmount(n).BackColor = System.Drawing.Color.White
                    mtxtDepositAmount(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtDepositAmount(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtDepositAmount(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtDepositAmount(n).Size = New System.Drawing.Size(80, 20)
                    mtxtDepositAmount(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtDepositAmount(n).MaxLength = 10
                    mtxtDepositAmount(n).ReadOnly = True
                    AddHandler mtxtDepositAmount(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtDepositAmount(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign


                End If
                mtxtDepositAmount(n).Location = New Point(510, 225 + (n * 30))
                mtxtDepositAmount(n).Name = "txtUserDepositAmount1_" & CStr(n)
                mtxtDepositAmount(n).TabIndex = n + 10
                mtxtDepositAmount(n).Visible = True
                mtxtDepositAmount(n).Enabled = True
                mtxtDepositAmount(n).Text = ""

                ' The MTM checkbox recomputes on every change of state, and this includes the
                ' reset to unchecked below.
                If mchkAddAdhocToMTM(n) Is Nothing Then
                    mchkAddAdhocToMTM(n) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkAddAdhocToMTM(n))
                    mchkAddAdhocToMTM(n).BackColor = System.Drawing.Color.White
                    mchkAddAdhocToMTM(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mchkAddAdhocToMTM(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkAddAdhocToMTM(n).Size = New System.Drawing.Size(40, 20)
                    mchkAddAdhocToMTM(n).TextAlign = System.Drawing.ContentAlignment.TopLeft
                    AddHandler mchkAddAdhocToMTM(n).CheckedChanged, AddressOf ComputeDepositAmount
                End If
                mchkAddAdhocToMTM(n).Location = New Point(640, 225 + (n * 30))
                mchkAddAdhocToMTM(n).Name = "chkAddAdhocToMTM1_" & CStr(n)
                mchkAddAdhocToMTM(n).TabIndex = n + 10
                mchkAddAdhocToMTM(n).Visible = True
                mchkAddAdhocToMTM(n).Checked = False

                ' The MTM factor box takes at most 5 characters, uses the decimal filter without a
                ' minus sign, and recomputes on KeyUp.
                If mtxtMTMFactor(n) Is Nothing Then
                    mtxtMTMFactor(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMTMFactor(n))
                    mtxtMTMFactor(n).BackColor = System.Drawing.Color.White
                    mtxtMTMFactor(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMTMFactor(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtMTMFactor(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMTMFactor(n).Size = New System.Drawing.Size(40, 20)
                    mtxtMTMFactor(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMTMFactor(n).MaxLength = 5
                    mtxtMTMFactor(n).ReadOnly = False
                    AddHandler mtxtMTMFactor(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtMTMFactor(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                End If
                mtxtMTMFactor(n).Location = New Point(720, 225 + (n * 30))
                mtxtMTMFactor(n).Name = "txtMTMFactor1_" & CStr(n)
                mtxtMTMFactor(n).TabIndex = n + 10
                mtxtMTMFactor(n).Visible = True
                mtxtMTMFactor(n).Text = ""


                ' This box has two KeyPress handlers, which run in the order they are attached:
                ' the decimal filter and then ClearMTMFactor.
                If mtxtMTMEffAmt(n) Is Nothing Then
                    mtxtMTMEffAmt(n) = New cmpTextbox(components)
                    Me.Controls.Add(mtxtMTMEffAmt(n))
                    mtxtMTMEffAmt(n).BackColor = System.Drawing.Color.White
                    mtxtMTMEffAmt(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    mtxtMTMEffAmt(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mtxtMTMEffAmt(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mtxtMTMEffAmt(n).Size = New System.Drawing.Size(80, 20)
                    mtxtMTMEffAmt(n).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    mtxtMTMEffAmt(n).MaxLength = 10
                    mtxtMTMEffAmt(n).ReadOnly = False
                    AddHandler mtxtMTMEffAmt(n).KeyUp, AddressOf ComputeDepositAmount
                    AddHandler mtxtMTMEffAmt(n).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                    AddHandler mtxtMTMEffAmt(n).KeyPress, AddressOf ClearMTMFactor


                End If
                mtxtMTMEffAmt(n).Location = New Point(790, 225 + (n * 30))
                mtxtMTMEffAmt(n).Name = "txtMTMEffAmt1_" & CStr(n)
                mtxtMTMEffAmt(n).TabIndex = n + 10
                mtxtMTMEffAmt(n).Visible = True
                mtxtMTMEffAmt(n).Text = ""


                ' The delete checkbox gets no handler, so ticking it does not recompute anything.
                ' It is reset to unchecked on each rebuild.
                If mchkDelete(n) Is Nothing Then
                    mchkDelete(n) = New cmpCheckbox(components)
                    Me.Controls.Add(mchkDelete(n))
                    mchkDelete(n).BackColor = System.Drawing.Color.White
                    mchkDelete(n).Font = New Font("Microsoft Sans Serif", 11, FontStyle.Regular, GraphicsUnit.Pixel)
                    mchkDelete(n).ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
                    mchkDelete(n).Size = New System.Drawing.Size(40, 20)
                    mchkDelete(n).TextAlign = System.Drawing.ContentAlignment.TopLeft
                End If
                mchkDelete(n).Location = New Point(920, 225 + (n * 30))
                mchkDelete(n).Name = "chkDelete1_" & CStr(n)
                mchkDelete(n).TabIndex = n + 10
                mchkDelete(n).Visible = True
                mchkDelete(n).Checked = False

                ' Builds one field per key, each ended by "|". Zero and negative keys leave the
                ' field empty, so {1, 3, 0, 2} gives "1|3||2|".
                strTempKeys = ""
                For Each lngTempDepositLevelValue In intexchanges
                    If lngTempDepositLevelValue > 0 Then
                        strTempKeys &= CStr(lngTempDepositLevelValue) & "|"
                    Else : strTempKeys &= "|"
                    End If
                Next
                ' The key string is attached to the deposit amount box of the row, so it is reset
                ' on each rebuild along with the row.
                mtxtDepositAmount(n).Tag = strTempKeys

                ' Upper-cased and trimmed only for the block match below. The label has already
                ' been given the heading in its first case.
                strTempHeading = UCase(strTempHeading).Trim
                ' The check runs only when user deposits are not allowed. An empty block list
                ' skips it.
                If Not mblnAllowUserDeposits AndAlso mblockDeposits.Length > 0 Then
                    For Each strBlockDeposit In mblockDeposits
                        ' The match is a substring test on the upper-cased heading, so an entry
                        ' such as "ZALVITRO" locks every row whose heading contains ZALVITRO. Blank entries
                        ' are skipped. The entry itself is not trimmed before matching, so any
                        ' spaces around it must also appear in the heading.
                        If strBlockDeposit.Trim <> "" AndAlso strTempHeading.IndexOf(UCase(strBlockDeposit)) <> -1 Then
                            ' Runs the row's recompute handler twice, once with the amount box and
                            ' once with the factor box as sender and with no event arguments,
                            ' while the row is still enabled. The row is disabled after that.
                            ComputeDepositAmount(mtxtActualDepositAmount(n), Nothing)
                            ComputeDepositAmount(mtxtMultiplicationFactor(n), Nothing)
                            ' A locked row keeps its controls visible but disabled. Exit For stops
                            ' at the first matching entry, so later entries are never checked for
                            ' that row.
                            mtxtDepositAmount(n).Enabled = False
                            mtxtMultiplicationFactor(n).Enabled = False
                            mtxtActualDepositAmount(n).Enabled = False
                            mtxtAdhocDeposit(n).Enabled = False
                            Exit For
                        End If
                    Next
                End If
                ' In add mode the amount box stays editable even when changes are not allowed. A
                ' row locked above stays disabled either way.
                If Not mblnAllowToChangeAmt AndAlso mlngId <> ADD_MODE Then
                    mtxtActualDepositAmount(n).Enabled = False
                End If

            Else
                ' This branch hides a slot that has no result. Slot 0 is never hidden here.
                If n <> 0 Then
                    mtxtDepositAmount(n).Visible = False
                    mlblDepositType(n).Visible = False
                    mtxtMultiplicationFactor(n).Visible = False
                    mtxtActualDepositAmount(n).Visible = False
                    mtxtAdhocDeposit(n).Visible = False
                    mchkAddAdhoc(n).Visible = False
                    mchkDelete(n).Visible = False
                    mtxtMTMFactor(n).Visible = False
                    mtxtMTMEffAmt(n).Visible = False
                    mchkAddAdhocToMTM(n).Visible = False
                End If
            End If
        Next n
        ' Storing the levels only after every row is built is what lets the check at the top skip
        ' a repeat call with the same pair.
        mintCommodityDepositLevel = pintCommodityDepositLevel
        mintSecurityDepositLevel = pintSecurityDepositLevel
    End Sub

#End Region

End Class
