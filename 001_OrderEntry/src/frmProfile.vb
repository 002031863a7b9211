' Declares part of a form class: its state fields, the controls it holds as WithEvents fields, its
' constructor and its disposal. The constructor builds the controls, and Dispose later releases
' the component container and then defers to the base form. The fields shared across the class
' start at their defaults until other members assign them.
#Region "Imports"

Imports GUI
Imports SignalStrength
Imports RecordSplitter
Imports System.Data.SqlClient

Imports ProfileDetailsMasterConstants
Imports commonConstants
Imports commonHelper
Imports commonUIHelper

Imports UserConfiguration
Imports InheritedList
Imports UserConfiguration.MarkToMarket
Imports UserConfiguration.RightLimits
Imports UserConfiguration.ContractMargin
Imports UserConfiguration.TradingRights

#End Region

Partial Public Class frmProfile
    Inherits cmpForm

#Region "Class Level Declarations"

    ''' <summary>
    ''' Both flags are False when the form is constructed, because nothing here sets them.
    ''' </summary>
    Dim flgAdd As Boolean
    Dim flgEdit As Boolean
    ''' <summary>
    ''' Nothing until assigned elsewhere in the class.
    ''' </summary>
    Dim mstrProfileId As String
    ''' <summary>
    ''' Starts as Nothing, since the constructor here does not create it.
    ''' </summary>
    Private mobjRecordHelper As RecordHelper
    Dim mstrProfileName As String

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lstProfiles As System.Windows.Forms.ListView
    Friend WithEvents pnlProfileSearch As GUI.cmpPanel
    Friend WithEvents pnlProfileActions As GUI.cmpPanel
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnGetProfileDetails As GUI.cmpButton
    Friend WithEvents btnFindProfiles As GUI.cmpButton
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter

    Friend WithEvents pnlUserConfiguration As GUI.cmpPanel
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails

    ''' <summary>
    ''' These generic names are the members' real names, so any code or Handles clause that refers
    ''' to them must use them exactly.
    ''' </summary>
    Friend WithEvents CmpCheckbox1 As GUI.cmpCheckbox
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpTextbox3 As GUI.cmpTextbox
    Friend WithEvents CmpCheckbox2 As GUI.cmpCheckbox
    Friend WithEvents useraction As GUI.cmpGroupBox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpTextbox4 As GUI.cmpTextbox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpTextbox5 As GUI.cmpTextbox
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpTextbox6 As GUI.cmpTextbox
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpTextbox7 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox8 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox9 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox10 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox11 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox12 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox13 As GUI.cmpTextbox
    Friend WithEvents CmpTextbox14 As GUI.cmpTextbox
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox

    ''' <summary>
    ''' InitializeComponent runs first, so InitializeComponent_Custom sees the controls it has
    ''' already created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponent_Custom()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, and components can be Nothing if no
        ' container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both the disposing and the finalizer paths, so the base form always releases its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
