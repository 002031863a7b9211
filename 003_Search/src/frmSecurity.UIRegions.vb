Option Strict Off
Option Explicit On

Imports GUI.TextBox
Imports System.Windows.Forms
Imports System.Drawing
Imports GUI
Imports Utilities

Partial Public Class frmSecurity
    Inherits cmpForm

#Region "UI - NSC Security tab"

#End Region

#Region "UI - ZALVITRO Security tab"
#End Region

#Region "UI"
#End Region

End Class
