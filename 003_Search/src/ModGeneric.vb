' Moves values between record fields and Windows Forms controls, and docks a message panel in a
' docking manager. FillConrolsWithValues visits each control in a collection and identifies it by
' its runtime type name. It reads the field named by the control's name minus its first three
' characters, and hands date and check-box text to SetDateControlValue and SetCheckControlValue.
' ResetControls and EnableDisableControls walk collections the same way to clear or toggle inputs.
' ShowDockableMsgPnl wraps a panel in a docking Content and stores the resulting window content in
' the module field. ContractItem is a list-view row that holds contract fields both as properties
' and as displayed sub-items.
Option Explicit On

Imports System.Windows.Forms
Imports Crownwood.Magic.Docking
Imports constants.General
Imports Utilities
Imports RecordSplitter
Imports ExpiryDateControl
Imports Infrastructure.Logger
Module modGeneric

#Region "Member variables"

    ''' <summary>
    ''' Holds the WindowContent from the most recent ShowDockableMsgPnl call; each call overwrites
    ''' it.
    ''' </summary>
    Private wc As Crownwood.Magic.Docking.WindowContent

#End Region

#Region "Methods"

    ''' <summary>
    ''' fills the corresponding individual control with its corresponding values.
    ''' </summary>
    ''' <param name="pobjControls">A control collection.</param>
    ''' <param name="pintRecordNumber">Record Number.</param>
    ''' <param name="pintNameRow">Name Row.</param>
    ''' <param name="pobjRecordHelper">Record Helper Collectio.</param>
    ''' <param name="pobjForm">an Instance of form.</param>
    Public Sub FillConrolsWithValues(ByRef pobjControls As Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, ByVal pobjRecordHelper As RecordHelper, ByVal pobjForm As Form)
        ' An exception at any control ends the loop, so later controls keep their old values; the
        ' error is only logged.
        Try
            Dim lobjControl As Control
            Dim lobjExpiryControl As ExpiryDateControl.ExpiryDateControl
            ' Only direct children are visited; group boxes are not entered here, so controls
            ' inside them are not filled.
            For Each lobjControl In pobjControls
                If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                    ' The field name is the control name without its three-character prefix: a
                    ' text box named "txtSymbol" reads field "Symbol". A name shorter than three
                    ' characters makes Substring throw, which lands in the Catch.
                    lobjControl.Text = pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                End If
                If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                    SetDateControlValue(lobjControl, pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
                End If
                If lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then
                    SetCheckControlValue(lobjControl, pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow))
                End If
                ' Matching is by exact full type name, so a type derived from ExpiryDateControl
                ' does not match.
                If lobjControl.GetType().ToString() = "ExpiryDateControl.ExpiryDateControl" Then
                    ' The Control-to-ExpiryDateControl assignment relies on implicit narrowing,
                    ' which Option Strict On would reject.
                    lobjExpiryControl = lobjControl
                    lobjExpiryControl.ExpiryDate = pobjRecordHelper.getFieldByName(pintRecordNumber, lobjControl.Name.Substring(3), pintNameRow)
                End If
            Next
        Catch ex As Exception
            WriteLog("Error in FillControlsWithValues" + ex.Message)
        Finally
            ' Runs whether or not filling succeeded, so a wait cursor set by the caller is always
            ' cleared.
            pobjForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' resets controls.
    ''' </summary>
    ''' <param name="pobjControls">A control collection.</param>
    Public Sub ResetControls(ByRef pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                lobjControl.Text = ""
            End If
            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                ' A picker with a check box can show "no date", so it is unchecked; one without a
                ' check box always holds a date, so it is set to the current time.
                If CType(lobjControl, DateTimePicker).ShowCheckBox Then
                    CType(lobjControl, DateTimePicker).Checked = False
                Else
                    CType(lobjControl, DateTimePicker).Value = Now()
                End If
            End If
            If lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then
                CType(lobjControl, System.Windows.Forms.CheckBox).Checked = False
            End If
            If lobjControl.GetType().ToString() = TYPE_GROUP_BOX Then
                ' Only group boxes are entered recursively; controls inside other containers, such
                ' as panels, are left as they are.
                ResetControls(lobjControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' enables disables the controls.
    ''' </summary>
    ''' <param name="pobjControls">A control collection.</param>
    ''' <param name="pblnEnable">Boolean true or false.</param>
    Public Sub EnableDisableControls(ByRef pobjControls As Control.ControlCollection, ByVal pblnEnable As Boolean)
        ' No recursion here; toggling a group box also greys out its children, because a disabled
        ' container disables its contents.
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType().ToString() = TYPE_TEXT_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
            If lobjControl.GetType().ToString() = TYPE_DATE_TIME_PICKER Then
                lobjControl.Enabled = pblnEnable
            End If
            If lobjControl.GetType().ToString() = TYPE_COMBO_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
            If lobjControl.GetType().ToString() = TYPE_GROUP_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
            If lobjControl.GetType().ToString() = "ExpiryDateControl.ExpiryDateControl" Then
                lobjControl.Enabled = pblnEnable
            End If
            If lobjControl.GetType().ToString() = TYPE_CHECK_BOX Then
                lobjControl.Enabled = pblnEnable
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the date control values.
    ''' </summary>
    ''' <param name="pdtpControl">Date time picker control.</param>
    ''' <param name="pstrData">String data.</param>
    Public Sub SetDateControlValue(ByRef pdtpControl As DateTimePicker, ByVal pstrData As String)
        ' Nothing, blank or unparseable text only unchecks the picker and leaves Value unchanged.
        ' The unchecked state is visible only when ShowCheckBox is on.
        If pstrData Is Nothing OrElse pstrData.Trim() = "" OrElse Not IsDate(pstrData.Trim()) Then
            pdtpControl.Checked = False
        Else
            ' The IsDate check above ensures CDate will not throw. Both parse using the current
            ' culture's date rules.
            pdtpControl.Value = CDate(pstrData)
        End If
    End Sub

    ''' <summary>
    ''' Sets the check control values.
    ''' </summary>
    ''' <param name="pchkControl">Check box control.</param>
    ''' <param name="pstrData">String data.</param>
    Public Sub SetCheckControlValue(ByRef pchkControl As CheckBox, ByVal pstrData As String)
        ' Only "1" after trimming checks the box: " 1 " checks it, while "0", "true", empty text
        ' or Nothing all clear it.
        If Not pstrData Is Nothing AndAlso pstrData.Trim() = "1" Then
            pchkControl.Checked = True
        Else
            pchkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the the message panel as dockable.
    ''' </summary>
    ''' <param name="pobjContainerControl"> Container control.</param>
    ''' <param name="pobjControlOfInterest">Control of interest.</param>
    ''' <param name="pstrTitle">String title.</param>
    ''' <param name="dockstyle">Dock style.</param>
    ''' <param name="pobjInnerControl">Inner control.</param>
    ''' <param name="pobjdockmanger">Docking manager.</param>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As System.Windows.Forms.ContainerControl, _
                    ByRef pobjControlOfInterest As GUI.cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As GUI.cmpPanel, _
                    ByRef pobjdockmanger As DockingManager)
        Try
            ' Without a docking manager the call does nothing.
            If Not pobjdockmanger Is Nothing Then
                'Set the inner control.
                If Not pobjInnerControl Is Nothing Then
                    ' The existing inner control is replaced only when one is supplied.
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If
                Dim lconTemp As Content

                'Create a new content for the control of interest.
                lconTemp = New Content(pobjdockmanger)
                lconTemp.Control = pobjControlOfInterest
                lconTemp.Title = pstrTitle
                lconTemp.FullTitle = pstrTitle
                ' With no close button, the user cannot remove the panel from the docking layout.
                lconTemp.CloseButton = False
                ' The panel takes the container's background colour so it blends with the host
                ' form.
                lconTemp.Control.BackColor = pobjContainerControl.BackColor

                'Set coordinates default state.
                lconTemp.AutoHideSize = New System.Drawing.Size(245, 100)
                lconTemp.DisplaySize = New System.Drawing.Size(245, 100)
                lconTemp.FloatingSize = New System.Drawing.Size(245, 450)
                lconTemp.Docked = True
                'Add the contels to the content manager.
                pobjdockmanger.Contents.Add(lconTemp)
                ' The integer dockstyle is passed as the state for AddContentWithState. The window
                ' content it returns is kept in wc, and the same content is then added to it.
                wc = pobjdockmanger.AddContentWithState(lconTemp, dockstyle)
                pobjdockmanger.AddContentToWindowContent(lconTemp, wc)
                ' Marks the first content in the collection as docked. This is the content just
                ' added only when the manager held no contents beforehand.
                pobjdockmanger.Contents(0).Docked = True
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the caller cannot tell whether the panel was
            ' shown.
            WriteLog("Error in ShowDockableMsgPnl : " + ex.Message)
        End Try
    End Sub

#End Region

#Region "ContractItem Class"

    ''' <summary>
    ''' Text holds the Id. The sub-items follow in the order Symbol, Instrument, ExpiryDate,
    ''' StrikePrice, OptionType, Token, which the list view's columns must match.
    ''' </summary>
    Public Class ContractItem
        Inherits System.Windows.Forms.ListViewItem

#Region "Member variables"

        Private mstrId As String
        Private mstrSymbol As String
        Private mstrInstrument As String
        Private mstrExpiryDate As String
        Private mstrStrikePrice As String
        Private mstrOptionType As String
        Private mstrToken As String

#End Region

#Region "Construtor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <param name="pstrId">A string Id.</param>
        ''' <param name="pstrSymbol">A string Symbol.</param>
        Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrToken As String)
            mstrId = pstrId
            mstrSymbol = pstrSymbol
            mstrInstrument = pstrInstrument
            mstrExpiryDate = pstrExpiryDate
            mstrStrikePrice = pstrStrikePrice
            mstrOptionType = pstrOptionType
            mstrToken = pstrToken

            'Set the mstrId as Text, so that listview item will have the mstrId to be stored
            Me.Text = pstrId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrInstrument)
            Me.SubItems.Add(pstrExpiryDate)
            Me.SubItems.Add(pstrStrikePrice)
            Me.SubItems.Add(pstrOptionType)
            Me.SubItems.Add(pstrToken)

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns and sets the value of script Id
        ''' </summary>
        Public Property Id() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                ' Changing Id later changes only the field; the row still shows the constructor's
                ' Id as its Text.
                mstrId = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns and sets the value of script Symbol
        ''' </summary>
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal Value As String)
                mstrSymbol = Value
            End Set
        End Property

        Public Property Instrument() As String
            Get
                Return mstrInstrument
            End Get
            Set(ByVal Value As String)
                mstrInstrument = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as plain text; no date parsing or validation is done here.
        ''' </summary>
        Public Property ExpiryDate() As String
            Get
                Return mstrExpiryDate
            End Get
            Set(ByVal Value As String)
                mstrExpiryDate = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so sorting or comparing by this value is string-based unless the caller
        ''' converts it.
        ''' </summary>
        Public Property StrikePrice() As String
            Get
                Return mstrStrikePrice
            End Get
            Set(ByVal Value As String)
                mstrStrikePrice = Value
            End Set
        End Property

        Public Property OptionType() As String
            Get
                Return mstrOptionType
            End Get
            Set(ByVal Value As String)
                mstrOptionType = Value
            End Set
        End Property

        Public Property Token() As String
            Get
                Return mstrToken
            End Get
            Set(ByVal Value As String)
                ' As with the other setters, the Token sub-item shown in the list keeps its
                ' original value.
                mstrToken = Value
            End Set
        End Property

#End Region

    End Class

#End Region

End Module
