' An MDI child form that hosts a TradingRights control. The list is taken through a write-only
' property and handed to the control only at Load, so it must be set before the form is shown.
Imports GUI
Imports UserConfiguration

Public Class frmTradingRights
    Inherits GUI.cmpForm
    Dim mobjListTradingRights As ListTradingRights

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmTradingRights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlTradingRights.GetParentForm = Me
        Me.ctlTradingRights.IsMdiChild = True
        ' Passes whatever list was stored beforehand, or Nothing if none was set.
        Me.ctlTradingRights.ListTradingRights = mobjListTradingRights
        Me.ctlTradingRights.ProfileVisible = gblnProfiles
    End Sub
    Public ReadOnly Property TradingRightsControl() As TradingRights
        Get
            Return ctlTradingRights
        End Get
    End Property
    Public WriteOnly Property ListTradingRights() As ListTradingRights
        Set(ByVal Value As ListTradingRights)
            mobjListTradingRights = Value
        End Set
    End Property
    ''' <summary>
    ''' Lets an owning form close this window when it closes.
    ''' </summary>
    Public Sub ParentFormClosing()
        Me.Close()
    End Sub
End Class
