Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

End Class
