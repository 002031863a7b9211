Imports GUI
Imports KeyMaps
Imports System.Data.OleDb
Imports Infrastructure
Imports System.Data.SqlClient
Imports ContractSelector
Imports CommonDialog.CommonDialogs
Imports CommonDialog

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

#Region "Arbitrage"
#End Region
End Class
