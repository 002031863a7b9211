Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent_Custom is called after InitializeComponent, so the designer-built
    ''' controls already exist when it runs. Swapping the two calls would leave it facing controls
    ''' that are not yet created.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Set before both initialisation calls, so either of them can already read the logged-in
        ' user's id from mlngUserId.
        mlngUserId = gobjUtilityLoginDetails.UserId
        mstrKeydata = ""

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitializeComponent_Custom()

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no components that need disposal, hence
        ' the check. Managed members are released only on an explicit Dispose, never on the
        ' finalizer path where disposing is False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base form always gets to clean up whether or not this class
        ' released anything.
        MyBase.Dispose(disposing)
    End Sub

End Class
