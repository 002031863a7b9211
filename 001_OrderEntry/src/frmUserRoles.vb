' Partial form class that sets up its designer controls through a two-stage constructor and
' releases its component container on disposal. It declares the buttons, list views, text boxes
' and tab page as WithEvents fields, so handlers can bind to their events with Handles clauses.
' Private fields hold a search form, several collections, a record helper, a role and three
' strings as state shared across the form's members.
Imports GUI
Imports GUI.Utilities

Imports Microsoft.VisualBasic.Interaction

Partial Public Class frmUserRoles
	Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Designer setup runs first, so the custom initialisation that follows can work with controls
    ''' that already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponentCustom()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on an explicit Dispose; in a finalizer call
        ' (disposing False) other managed objects must not be touched.
        If disposing Then
            ' The container stays Nothing when the designer created no container-owned components,
            ' so this check avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnRemAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowActions As GUI.cmpButton
    Friend WithEvents btnGetRoleDetails As GUI.cmpButton
    Friend WithEvents btnRemAllAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddRole As GUI.cmpButton
    Friend WithEvents btnEditRole As GUI.cmpButton
    Friend WithEvents btnDeleteRole As GUI.cmpButton
    Friend WithEvents lstRoles As System.Windows.Forms.ListView
    Friend WithEvents lstDisAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstActions As System.Windows.Forms.ListView
    Friend WithEvents btnCancelUserRoles As GUI.cmpButton
    Friend WithEvents lstUserRoles As System.Windows.Forms.ListView
    Friend WithEvents btnAddAssignRoles As GUI.cmpButton
    Friend WithEvents btnAddAssignRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRoles As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents btnGetUserRoleDetails As GUI.cmpButton
    Friend WithEvents lstAssignedUserRoles As System.Windows.Forms.ListView
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnSaveUserRoles As GUI.cmpButton
    Friend WithEvents btnSaveRoleActions As GUI.cmpButton
    Friend WithEvents btnCancelRole As GUI.cmpButton
    Friend WithEvents tapUserActions As GUI.cmpTabPage
    Friend WithEvents txtUserBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lstUserActions As System.Windows.Forms.ListView
    Friend WithEvents btnAddAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddAllowUserAction As GUI.cmpButton
#End Region
    ''' <summary>
    ''' Field initialisers run after MyBase.New and before InitializeComponent, so each form
    ''' instance builds its own search form during construction.
    ''' </summary>
    Private mobjFrmUserSearch As New Search.frmUserSearch
    ''' <summary>
    ''' These collections and the record helper are declared without New, so they stay Nothing until
    ''' assigned.
    ''' </summary>
    Private mobjActionCollection As Collection 'to store the list of Actions
    Private mobjUserActionCollection As Collection
    Private mobjRoleActionCollection As Collection
    Private mobjRoleIdCollection As Collection
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' This starts as Nothing, so any code that reads it must allow for no role having been
    ''' selected yet.
    ''' </summary>
    Private mobjEditRole As Role 'Holds the Role which has been selected to be edited
    Private mstrButtonName As String
    Private mstrUAUserId As String
    Private mstrURUserId As String

End Class
