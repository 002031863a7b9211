' Extends the form with one publicly settable boolean flag.
Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Partial Settings"

    ''' <summary>
    ''' Auto-implemented; it stays False until a caller sets it.
    ''' </summary>
    Public Property IS_OpenedForMWColorSettings As Boolean

#End Region

End Class
