''' <summary>
''' The tooltip tables MyToolTipController builds from the tooltip database: projects keyed by
''' project name hold forms keyed "Project|Form", which hold ToolTipData keyed "Project|Form|Control".
''' </summary>
Public Class MyProjects
    Inherits Hashtable
End Class

Public Class MyForms
    Inherits Hashtable
End Class

Public Class MyControls
    Inherits Hashtable
End Class

''' <summary>ToolTipData of the on-demand tooltips, keyed by the control's window handle.</summary>
Public Class MyControlHandles
    Inherits Hashtable
End Class
