Imports Utilities
Imports Constants

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

End Class
