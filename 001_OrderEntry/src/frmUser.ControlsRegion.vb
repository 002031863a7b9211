Imports GUI
Imports Constants.Constants
Imports CommonFunctions
Imports Infrastructure
Imports Utilities
Imports UserConfiguration
Imports UserConfiguration.Configuration


Partial Public Class frmUser
    Inherits cmpForm

#Region "Controls"

#End Region
End Class
