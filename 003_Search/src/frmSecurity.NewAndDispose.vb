Imports GUI
Imports Utilities
Partial Public Class frmSecurity
    Inherits cmpForm

    ''' <summary>
    ''' This is created as a field initializer, so it exists before the constructor body runs and
    ''' lives as long as this form does.
    ''' </summary>
    Dim mobjFrmSecuritySearch As New frmSearchContracts

    ''' <summary>
    ''' Designer controls are built first, then the security setup, then key mapping.
    ''' InitializeSecurity can therefore rely on every designer control already existing.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeSecurity()
        ' This must follow InitializeComponent, because before that call Me.Controls does not yet
        ' hold the controls the designer creates.
        UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when reached from the finalizer, where other managed objects must not
        ' be touched. components stays Nothing if the designer created no components that need
        ' disposal.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths, so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
