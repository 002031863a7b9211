Imports System.Data.SQLite
Imports Utilities
Imports DataForStocks


Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to one unhooks its
    ''' Handles methods from the old control and hooks them to the new one. Replacing a control at
    ''' run time therefore keeps its handlers, while setting the field to Nothing silently stops
    ''' them.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton

#Region " Objects and Variables "
    ''' <summary>
    ''' None of these helpers is created in the constructor, so each one stays Nothing until it is
    ''' assigned. Any code that uses them before that point will fail.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' This starts at 0 because it has no initializer.
    ''' </summary>
    Private mlngNCDEXContractId As Long
    Private mintSelectedCol As Integer
    ''' <summary>
    ''' At class level, Dim means Private, so this field is no more visible than the ones around it.
    ''' </summary>
    Dim mstrFormNameUse As String = "NCDEX Contract"
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScript
#End Region


#Region " Constructors, Destructors and Clean up Code "

    ''' <summary>
    ''' The order matters here. InitializeComponent creates every Friend WithEvents control, and
    ''' until it returns those fields are Nothing. Any custom setup that touches them has to come
    ''' after it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustom()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only on an explicit Dispose call, not during finalization.
        ' Managed components are released only in that case, because in a finalizer they may
        ' already have been collected.
        If disposing Then
            ' The components container can be Nothing when the form holds no designer components
            ' that need disposal. Without this check, disposing the form would throw.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is True, so the base form always releases its window
        ' handle and child controls. Keep it last, so the components above are disposed while the
        ' form still exists.
        MyBase.Dispose(disposing)
    End Sub

#End Region


End Class
