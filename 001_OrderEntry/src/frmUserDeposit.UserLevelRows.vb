' Builds one row of controls for each user deposit type that GetUserDepositLevelDetails returns
' for the security and commodity levels passed in. Each kind of row control lives in its own
' member array indexed by row. A control is created the first time its slot is empty, then reused,
' repositioned and shown again on later builds, and trailing rows left from a larger build are
' hidden rather than removed. Most editable boxes, and two of the three check boxes, send their
' changes to ComputeUserDepositAmount. The read-only deposit amount box in each row carries that
' row's deposit type identifiers in its Tag.
#Region " Inheritance and Imports Statements "
Imports System.Math
Imports GUI
Imports GUI.cmpForm
Imports GUI.Utilities
Imports GUI.CLocalDB
Imports GUI.GeneralFunctions
Imports GUI.RenmerioConstants
Imports GUI.RenmerioCommonDeposit
Imports GUI.RenmerioCommonUserDeposit
Imports System.ComponentModel
Imports GUI.RenmerioGlobalClasses
#End Region

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

#Region " Form Variables " ' --------------------------------------------------------------------------------------------

#Region "Common Variables"

#Region "Object Declarations"
#End Region

#End Region

#Region "User Level Declarations"

#End Region

#Region "Base Level Declarations"
#End Region

#End Region ' Form Variables --------------------------------------------------------------------------------------------

#Region " Prviate Methods " ' ---------------------------------------------------------------------------------------

#Region "Common functions"

    ''' <summary>
    ''' Rebuilds the user deposit rows for the given security and commodity levels. A level above 0
    ''' requests details for that category, and the level-less details are requested only when both
    ''' levels are exactly 0. All results go into one list, so when both levels are positive the
    ''' securities rows come before the commodities rows. A row's index in every control array
    ''' equals its index in that list.
    ''' </summary>
    Private Sub ConstructUserLevelForm(ByVal pintSecurityDepositLevel As Integer, ByVal pintCommodityDepositLevel As Integer)

        Dim lintcount As Integer
        Dim lintTypes() As Integer
        Dim lField As Integer
        Dim lstrFieldtxt As String
        Dim lstrFieldTag As String
        ' GetUserDepositLevelDetails fills this list, and each entry is read back as an Integer
        ' array of deposit type identifiers for one row. The list's count decides how many rows
        ' are shown.
        Dim larrListOfDepositTypes As New ArrayList

        ' Used for checking which deposit to compute. Related to enhancement that displays a warning everytime the M2M compute is entered. No longer require alert after setting a flag.
        mblnComputeDeposits = True

        ' Both early exits come after mblnComputeDeposits is set, so that flag is True even when
        ' no rows are rebuilt. While mblnConstructForm is False, no layout work happens at all.
        If mblnConstructForm = False Then Exit Sub
        ' Unchanged levels mean the rows already on screen match the request. The levels are
        ' compared with mintSecurityDepositLevel and mintCommodityDepositLevel, but this method
        ' never assigns those fields itself.
        If pintSecurityDepositLevel = mintSecurityDepositLevel And pintCommodityDepositLevel = mintCommodityDepositLevel Then Exit Sub

        'view the septate user siily levels first
        If pintSecurityDepositLevel > 0 Then
            ' The security and commodity calls append to the same list instead of replacing it, so
            ' the order of these two calls is the row order on screen.
            GetUserDepositLevelDetails(CATEGORY_SECURITIES, pintSecurityDepositLevel, larrListOfDepositTypes)
        End If

        If pintCommodityDepositLevel > 0 Then
            GetUserDepositLevelDetails(CATEGORY_COMMODITIES, pintCommodityDepositLevel, larrListOfDepositTypes)
        End If

        ' Only the pair (0, 0) reaches this call. A negative level makes no request, so levels
        ' (-1, 0) produce an empty list and zero rows, and the trailing loop then hides every row
        ' built before.
        If pintSecurityDepositLevel = 0 AndAlso pintCommodityDepositLevel = 0 Then
            GetUserDepositLevelDetails(0, 0, larrListOfDepositTypes)
        End If

        ' This count is used for the rest of the build and is also the first index that the
        ' trailing loop hides.
        mintDepositCount = larrListOfDepositTypes.Count

        ' The arrays only ever grow. ReDim Preserve keeps the control references already held, so
        ' slots past the current count keep their controls from a larger earlier build and can be
        ' reused later.
        If mlblUserDepositType.Length < larrListOfDepositTypes.Count Then

            ReDim Preserve mlblUserDepositType(mintDepositCount - 1)
            ReDim Preserve mtxtDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtActualDepositAmount(mintDepositCount - 1)
            ReDim Preserve mtxtMultiplicationFactor(mintDepositCount - 1)
            ReDim Preserve mtxtAdhocDeposit(mintDepositCount - 1)
            ReDim Preserve mchkDelete(mintDepositCount - 1)
            ReDim Preserve mchkAddAdhoc(mintDepositCount - 1)
            ReDim Preserve mtxtMTMFactor(mintDepositCount - 1)
            ReDim Preserve mtxtMTMEffAmt(mintDepositCount - 1)
            ReDim Preserve mchkAddAdhocToMTM(mintDepositCount - 1)

        End If

        'Create New Textboxes

        For lintcount = 0 To mintDepositCount - 1

            ' The list stores Object, so each entry is cast back here, and an entry that is not an
            ' Integer array throws at this point.
            lintTypes = CType(larrListOfDepositTypes(lintcount), Integer())

            'User Controls
            If mlblUserDepositType(lintcount) Is Nothing Then

                ' Creation, styling and Controls.Add happen only once per slot. Position, name and
                ' visibility below are set again on every build, so a reused control is moved to
                ' its new row.
                mlblUserDepositType(lintcount) = New cmpLabel(components)
                Me.Controls.Add(mlblUserDepositType(lintcount))
                mlblUserDepositType(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mlblUserDepositType(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mlblUserDepositType(lintcount).Size = New System.Drawing.Size(180, 28)

            End If

            ' Rows sit 30 pixels apart starting at y = 100, so row 0 is at 100 and row 3 at 190.
            ' Every control in a row uses this same y, and each column keeps a fixed x: 10, 200,
            ' 300, 350, 450, 510, 640, 720, 790 and 920.
            mlblUserDepositType(lintcount).Location = New System.Drawing.Point(10, 100 + (lintcount * 30))
            ' Names end with the row index, for example lblUserDepositType0_2 for row 2, so a
            ' rebuilt row gets the same names it had before.
            mlblUserDepositType(lintcount).Name = "lblUserDepositType0_" & lintcount
            mlblUserDepositType(lintcount).TabIndex = 0
            ' Every row gets this same caption whatever its deposit types are. lstrFieldtxt is
            ' reused further down as the text that blocked deposit names are matched against.
            lstrFieldtxt = "User Deposit"
            mlblUserDepositType(lintcount).Text = lstrFieldtxt
            mlblUserDepositType(lintcount).Visible = True

            If mtxtUserActualDepositAmount(lintcount) Is Nothing Then

                ' Key handlers are attached only inside this creation branch, so a reused text box
                ' keeps exactly one subscription per event. Moving AddHandler outside the branch
                ' would run ComputeUserDepositAmount one extra time per rebuild.
                mtxtUserActualDepositAmount(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserActualDepositAmount(lintcount))
                mtxtUserActualDepositAmount(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserActualDepositAmount(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserActualDepositAmount(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserActualDepositAmount(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserActualDepositAmount(lintcount).Size = New System.Drawing.Size(80, 20)
                mtxtUserActualDepositAmount(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                mtxtUserActualDepositAmount(lintcount).MaxLength = 10
                ' The amount and ad hoc boxes use the key filter that allows a minus sign. The two
                ' factor boxes use the filter without it.
                AddHandler mtxtUserActualDepositAmount(lintcount).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserActualDepositAmount(lintcount).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            ' No Text is set on any text box in this method, so a reused box keeps whatever value
            ' it held before the rebuild.
            mtxtUserActualDepositAmount(lintcount).Location = New System.Drawing.Point(200, 100 + (lintcount * 30))
            mtxtUserActualDepositAmount(lintcount).Name = "txtUserAmount0_" & lintcount
            ' All controls in a row share TabIndex row + 10, while the label uses 0, so tab order
            ' follows row order. Within a row, WinForms settles the ties, not these values.
            mtxtUserActualDepositAmount(lintcount).TabIndex = lintcount + 10
            mtxtUserActualDepositAmount(lintcount).Visible = True

            If mchkUserAddAdhoc(lintcount) Is Nothing Then

                mchkUserAddAdhoc(lintcount) = New cmpCheckbox(components)

                Me.Controls.Add(mchkUserAddAdhoc(lintcount))
                mchkUserAddAdhoc(lintcount).BackColor = System.Drawing.Color.White
                mchkUserAddAdhoc(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mchkUserAddAdhoc(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mchkUserAddAdhoc(lintcount).Size = New System.Drawing.Size(40, 20)
                mchkUserAddAdhoc(lintcount).TextAlign = System.Drawing.ContentAlignment.TopLeft

            End If

            mchkUserAddAdhoc(lintcount).Location = New System.Drawing.Point(300, 100 + (lintcount * 30))
            mchkUserAddAdhoc(lintcount).Name = "chkAddAdhoc0_" & lintcount
            mchkUserAddAdhoc(lintcount).TabIndex = lintcount + 10
            mchkUserAddAdhoc(lintcount).Visible = True

            ' Check box handlers are attached outside the creation branch, so each one is removed
            ' first. RemoveHandler does nothing when the handler is not attached, so the pair
            ' leaves exactly one subscription after any number of rebuilds.
            RemoveHandler mchkUserAddAdhoc(lintcount).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddAdhoc(lintcount).CheckedChanged, AddressOf ComputeUserDepositAmount

            If mtxtUserAdhocDeposit(lintcount) Is Nothing Then

                mtxtUserAdhocDeposit(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserAdhocDeposit(lintcount))
                mtxtUserAdhocDeposit(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserAdhocDeposit(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserAdhocDeposit(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserAdhocDeposit(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserAdhocDeposit(lintcount).Size = New System.Drawing.Size(80, 20)
                mtxtUserAdhocDeposit(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                mtxtUserAdhocDeposit(lintcount).ReadOnly = False
                mtxtUserAdhocDeposit(lintcount).MaxLength = 10
                AddHandler mtxtUserAdhocDeposit(lintcount).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserAdhocDeposit(lintcount).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserAdhocDeposit(lintcount).Location = New System.Drawing.Point(350, 100 + (lintcount * 30))
            mtxtUserAdhocDeposit(lintcount).Name = "txtUserAdhocAmount0_" & lintcount
            mtxtUserAdhocDeposit(lintcount).TabIndex = lintcount + 10
            mtxtUserAdhocDeposit(lintcount).Visible = True
            ' The ad hoc amount box is disabled again on every build, including in reused rows,
            ' whatever state it was in before.
            mtxtUserAdhocDeposit(lintcount).Enabled = False

            If mtxtUserMultiplicationFactor(lintcount) Is Nothing Then

                mtxtUserMultiplicationFactor(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserMultiplicationFactor(lintcount))
                mtxtUserMultiplicationFactor(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserMultiplicationFactor(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserMultiplicationFactor(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserMultiplicationFactor(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserMultiplicationFactor(lintcount).Size = New System.Drawing.Size(40, 20)
                mtxtUserMultiplicationFactor(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                ' The factor boxes allow five characters, against ten for the amount boxes.
                mtxtUserMultiplicationFactor(lintcount).MaxLength = 5
                AddHandler mtxtUserMultiplicationFactor(lintcount).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                AddHandler mtxtUserMultiplicationFactor(lintcount).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserMultiplicationFactor(lintcount).Location = New System.Drawing.Point(450, 100 + (lintcount * 30))
            mtxtUserMultiplicationFactor(lintcount).Name = "txtFactor0_" & lintcount
            mtxtUserMultiplicationFactor(lintcount).TabIndex = lintcount + 10
            mtxtUserMultiplicationFactor(lintcount).Visible = True

            If mtxtUserDepositAmount(lintcount) Is Nothing Then

                mtxtUserDepositAmount(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserDepositAmount(lintcount))
                mtxtUserDepositAmount(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserDepositAmount(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserDepositAmount(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserDepositAmount(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserDepositAmount(lintcount).Size = New System.Drawing.Size(80, 20)
                mtxtUserDepositAmount(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                ' The computed deposit amount box is read-only and gets no key handlers. Its Tag,
                ' set below, carries the row's deposit type identifiers.
                mtxtUserDepositAmount(lintcount).ReadOnly = True
                mtxtUserDepositAmount(lintcount).MaxLength = 10

            End If

            mtxtUserDepositAmount(lintcount).Location = New System.Drawing.Point(510, 100 + (lintcount * 30))
            mtxtUserDepositAmount(lintcount).Name = "txtUserDepositAmount0_" & lintcount
            mtxtUserDepositAmount(lintcount).TabIndex = lintcount + 10
            mtxtUserDepositAmount(lintcount).Visible = True

            If mchkUserAddAdhocToMTM(lintcount) Is Nothing Then

                mchkUserAddAdhocToMTM(lintcount) = New cmpCheckbox(components)

                Me.Controls.Add(mchkUserAddAdhocToMTM(lintcount))
                mchkUserAddAdhocToMTM(lintcount).BackColor = System.Drawing.Color.White
                mchkUserAddAdhocToMTM(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mchkUserAddAdhocToMTM(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mchkUserAddAdhocToMTM(lintcount).Size = New System.Drawing.Size(40, 20)
                mchkUserAddAdhocToMTM(lintcount).TextAlign = System.Drawing.ContentAlignment.TopLeft

            End If

            mchkUserAddAdhocToMTM(lintcount).Location = New System.Drawing.Point(640, 100 + (lintcount * 30))
            mchkUserAddAdhocToMTM(lintcount).Name = "chkAddAdhocToMTM0_" & lintcount
            mchkUserAddAdhocToMTM(lintcount).TabIndex = lintcount + 10
            mchkUserAddAdhocToMTM(lintcount).Visible = True

            ' This check box uses the same remove-then-add pairing, so its CheckedChanged event
            ' also stays at one subscription.
            RemoveHandler mchkUserAddAdhocToMTM(lintcount).CheckedChanged, AddressOf ComputeUserDepositAmount
            AddHandler mchkUserAddAdhocToMTM(lintcount).CheckedChanged, AddressOf ComputeUserDepositAmount

            If mtxtUserMTMFactor(lintcount) Is Nothing Then

                mtxtUserMTMFactor(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserMTMFactor(lintcount))
                mtxtUserMTMFactor(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserMTMFactor(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserMTMFactor(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserMTMFactor(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserMTMFactor(lintcount).Size = New System.Drawing.Size(40, 20)
                mtxtUserMTMFactor(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                mtxtUserMTMFactor(lintcount).MaxLength = 5
                ' The MTM factor and effective amount boxes are never disabled by the blocking
                ' step below, so they stay editable even in a blocked row.
                mtxtUserMTMFactor(lintcount).ReadOnly = False
                AddHandler mtxtUserMTMFactor(lintcount).KeyPress, AddressOf TextBox_Decimal_KeyPress_withoutMinusSign
                AddHandler mtxtUserMTMFactor(lintcount).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserMTMFactor(lintcount).Location = New System.Drawing.Point(720, 100 + (lintcount * 30))
            mtxtUserMTMFactor(lintcount).Name = "txtMTMFactor0_" & lintcount
            mtxtUserMTMFactor(lintcount).TabIndex = lintcount + 10
            mtxtUserMTMFactor(lintcount).Visible = True

            If mtxtUserMTMEffAmt(lintcount) Is Nothing Then

                mtxtUserMTMEffAmt(lintcount) = New cmpTextbox(components)

                Me.Controls.Add(mtxtUserMTMEffAmt(lintcount))
                mtxtUserMTMEffAmt(lintcount).BackColor = System.Drawing.Color.White
                mtxtUserMTMEffAmt(lintcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                mtxtUserMTMEffAmt(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mtxtUserMTMEffAmt(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mtxtUserMTMEffAmt(lintcount).Size = New System.Drawing.Size(80, 20)
                mtxtUserMTMEffAmt(lintcount).TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                mtxtUserMTMEffAmt(lintcount).MaxLength = 10
                mtxtUserMTMEffAmt(lintcount).ReadOnly = False
                AddHandler mtxtUserMTMEffAmt(lintcount).KeyPress, AddressOf TextBox_Decimal_KeyPress_withMinusSign
                AddHandler mtxtUserMTMEffAmt(lintcount).KeyUp, AddressOf ComputeUserDepositAmount

            End If

            mtxtUserMTMEffAmt(lintcount).Location = New System.Drawing.Point(790, 100 + (lintcount * 30))
            mtxtUserMTMEffAmt(lintcount).Name = "txtMTMEffAmt0_" & lintcount
            mtxtUserMTMEffAmt(lintcount).TabIndex = lintcount + 10
            mtxtUserMTMEffAmt(lintcount).Visible = True

            If mchkUserDelete(lintcount) Is Nothing Then

                ' No CheckedChanged handler is attached to the delete check box, unlike the two ad
                ' hoc check boxes, so ticking it does not recompute.
                mchkUserDelete(lintcount) = New cmpCheckbox(components)

                Me.Controls.Add(mchkUserDelete(lintcount))
                mchkUserDelete(lintcount).BackColor = System.Drawing.Color.White
                mchkUserDelete(lintcount).Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                mchkUserDelete(lintcount).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                mchkUserDelete(lintcount).Size = New System.Drawing.Size(40, 20)
                mchkUserDelete(lintcount).TextAlign = System.Drawing.ContentAlignment.TopLeft

            End If

            mchkUserDelete(lintcount).Location = New System.Drawing.Point(920, 100 + (lintcount * 30))
            mchkUserDelete(lintcount).Name = "chkDelete0_" & lintcount
            mchkUserDelete(lintcount).TabIndex = lintcount + 10
            mchkUserDelete(lintcount).Visible = True
            ' The box is cleared on every build so that a reused row never starts out marked for
            ' deletion.
            mchkUserDelete(lintcount).Checked = False

            lstrFieldTag = ""

            ' Each identifier becomes a field ended by "|", and a zero or negative identifier
            ' leaves that field empty so positions are kept. For example, {4, 0, 9} gives "4||9|",
            ' and an empty array leaves the Tag as an empty string.
            For Each lField In lintTypes

                If lField > 0 Then

                    lstrFieldTag = lstrFieldTag & lField & "|"

                Else
                    lstrFieldTag = lstrFieldTag & "|"
                End If

            Next

            ' The Tag is stored on the read-only amount box so the row's deposit types stay
            ' attached to its controls.
            mtxtUserDepositAmount(lintcount).Tag = lstrFieldTag

            ' This gives "USER DEPOSIT". Because the caption is the same for every row, a blocking
            ' match here applies to all rows alike.
            lstrFieldtxt = UCase(lstrFieldtxt).Trim()

            ' Blocking is checked only when user deposits are not allowed and the block list has
            ' at least one element.
            If mblnAllowUserDeposits = False AndAlso mblockDeposits.Length > 0 Then

                For Each deposit As String In mblockDeposits

                    ' Entries that are empty or contain only spaces are skipped.
                    If deposit.Trim() <> "" Then

                        ' This is a substring match on upper-cased text, so an entry such as
                        ' "deposit" or "user" matches. The entry is upper-cased but not trimmed
                        ' here, so "Deposit " with a trailing space does not match, because the
                        ' caption ends in DEPOSIT.
                        If lstrFieldtxt.IndexOf(UCase(deposit)) <> -1 Then

                            ' ComputeUserDepositAmount runs for the amount and factor fields, with no
                            ' event args, before they are disabled. The MTM fields and the check
                            ' boxes in the row stay enabled.
                            ComputeUserDepositAmount(mtxtUserActualDepositAmount(lintcount), Nothing)
                            ComputeUserDepositAmount(mtxtUserMultiplicationFactor(lintcount), Nothing)

                            mtxtUserDepositAmount(lintcount).Enabled = False
                            mtxtUserMultiplicationFactor(lintcount).Enabled = False
                            mtxtUserActualDepositAmount(lintcount).Enabled = False
                            mtxtUserAdhocDeposit(lintcount).Enabled = False
                            ' The loop stops at the first matching entry, since any later match
                            ' would disable the same four boxes.
                            Exit For
                        End If

                    End If

                Next

            End If

            ' Outside add mode, when mblnAllowToChangeAmt is False, the amount entry at this row
            ' index is disabled. This runs whether or not the row was blocked above.
            If mblnAllowToChangeAmt = False AndAlso mlngId <> Constants.General.ADD_MODE Then

                mtxtActualDepositAmount(lintcount).Enabled = False

            End If

        Next

        ' Rows left over from a larger earlier build are hidden.
        For lintcount = mintDepositCount To mlblUserDepositType.Length - 1
            ' Null checks are needed because a slot past the current count may never have held a
            ' control. Hidden controls stay in Controls with their text and state, ready to be
            ' shown again by a later, larger build.
            If mlblUserDepositType(lintcount) IsNot Nothing Then mlblUserDepositType(lintcount).Visible = False
            If mtxtUserActualDepositAmount(lintcount) IsNot Nothing Then mtxtUserActualDepositAmount(lintcount).Visible = False
            If mchkUserAddAdhoc(lintcount) IsNot Nothing Then mchkUserAddAdhoc(lintcount).Visible = False
            If mtxtUserAdhocDeposit(lintcount) IsNot Nothing Then mtxtUserAdhocDeposit(lintcount).Visible = False
            If mtxtUserMultiplicationFactor(lintcount) IsNot Nothing Then mtxtUserMultiplicationFactor(lintcount).Visible = False
            If mtxtUserDepositAmount(lintcount) IsNot Nothing Then mtxtUserDepositAmount(lintcount).Visible = False
            If mchkUserAddAdhocToMTM(lintcount) IsNot Nothing Then mchkUserAddAdhocToMTM(lintcount).Visible = False
            If mtxtUserMTMFactor(lintcount) IsNot Nothing Then mtxtUserMTMFactor(lintcount).Visible = False
            If mtxtUserMTMEffAmt(lintcount) IsNot Nothing Then mtxtUserMTMEffAmt(lintcount).Visible = False
            If mchkUserDelete(lintcount) IsNot Nothing Then mchkUserDelete(lintcount).Visible = False
        Next

    End Sub

#End Region

#End Region ' Private Methods -------------------------------------------------------------------------------------------

End Class
