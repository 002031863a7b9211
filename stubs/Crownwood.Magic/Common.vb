' Stand-in for Crownwood.Magic.Common and Crownwood.Magic.Menus: the visual style a docking manager
' is created with, and the popup menu its ContextMenu event hands to handlers (a Windows Forms
' ContextMenuStrip).
Namespace Crownwood.Magic.Common

    Public Enum VisualStyle
        IDE = 0
    End Enum

End Namespace

Namespace Crownwood.Magic.Menus

    Public Class PopupMenu
        Inherits ContextMenuStrip
    End Class

End Namespace
