' The ribbon classes under the namespace the code names (Microsoft.Windows.Controls.Ribbon, the old
' ribbon library); each is the framework's own class of System.Windows.Controls.Ribbon.
Namespace Global.Microsoft.Windows.Controls.Ribbon

    ''' <summary>
    ''' Global places this namespace at the root instead of under the project's root namespace, so
    ''' code importing Microsoft.Windows.Controls.Ribbon resolves to these classes.
    ''' </summary>
    Public Class Ribbon
        Inherits System.Windows.Controls.Ribbon.Ribbon
    End Class

    Public Class RibbonTab
        Inherits System.Windows.Controls.Ribbon.RibbonTab
    End Class

    Public Class RibbonGroup
        Inherits System.Windows.Controls.Ribbon.RibbonGroup
    End Class

    Public Class RibbonButton
        Inherits System.Windows.Controls.Ribbon.RibbonButton
    End Class

    Public Class RibbonQuickAccessToolBar
        Inherits System.Windows.Controls.Ribbon.RibbonQuickAccessToolBar
    End Class

    Public Class RibbonApplicationMenu
        Inherits System.Windows.Controls.Ribbon.RibbonApplicationMenu
    End Class

    ''' <summary>
    ''' These subclasses add no members, so they behave like their bases; but a plain framework item
    ''' is not one of them, so OfType or TypeOf tests against these names skip it.
    ''' </summary>
    Public Class RibbonApplicationMenuItem
        Inherits System.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    End Class

    Public Class RibbonApplicationSplitMenuItem
        Inherits System.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    End Class

    Public Class RibbonSeparator
        Inherits System.Windows.Controls.Ribbon.RibbonSeparator
    End Class

    Public Class RibbonMenuItem
        Inherits System.Windows.Controls.Ribbon.RibbonMenuItem
    End Class

    Public Class RibbonContextMenu
        Inherits System.Windows.Controls.Ribbon.RibbonContextMenu
    End Class

End Namespace
