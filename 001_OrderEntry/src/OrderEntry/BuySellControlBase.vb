' User control whose menu items raise events asking the hosting code to add a cash (type 1) or
' derivative (type 2) order control or to remove this one; on load it drops its context menu when
' the OrderEntryContextMenu setting reads False.
Imports System.Windows.Forms
Imports Infrastructure

Namespace OrderEntry
Public Class BuySellControlBase
    Inherits GUI.cmpUserControl

    Public Event AddBuySellControl(ByVal pintControlType As Integer)
    Public Event RemoveBuySellControl(ByRef pobjControl As Control)

    Private Sub mntAddCashOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddCashOrder.Click
        RaiseEvent AddBuySellControl(1)
    End Sub

    Private Sub mntAddDerivativeOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddDerivativeOrder.Click
        RaiseEvent AddBuySellControl(2)
    End Sub

    Private Sub mntRemoveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRemoveOrder.Click
        ' Passes this control itself so the listener can tell which instance to remove.
        RaiseEvent RemoveBuySellControl(Me)
    End Sub

    Private Sub BuySellControlBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim blnValue As Boolean
            Dim config As New Configuration.AppSettingsReader()
            blnValue = True
            ' A missing or non-Boolean setting makes GetValue throw, and the empty Catch then
            ' leaves the context menu in place.
            blnValue = CBool(config.GetValue("OrderEntryContextMenu", GetType(Boolean)))
            If blnValue = False Then
                ' With no context menu, the add and remove items can't be reached from this
                ' control.
                Me.ContextMenu = Nothing
            Else
                Logger.WriteLog("OrderEntryContextMenu is set to true in config file, this may cause issues of double order entry, hence plese shut the application and set it to False ")
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
End Namespace
