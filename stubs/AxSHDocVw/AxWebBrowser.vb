' Stand-in for AxSHDocVw.AxWebBrowser, the ActiveX Internet Explorer control. On .NET the page is shown by
' the Windows Forms WebBrowser. Mono's WebBrowser has no engine here (it takes the address and shows
' nothing), so under Mono the control shows the address it was sent to.
Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits UserControl

        Private ReadOnly mobjBrowser As WebBrowser
        Private ReadOnly mtxtAddress As TextBox
        Private mobjOcxState As AxHost.State

        Public Sub New()
            If Type.GetType("Mono.Runtime") Is Nothing Then
                mobjBrowser = New WebBrowser()
                mobjBrowser.Dock = DockStyle.Fill
                Controls.Add(mobjBrowser)
            Else
                mtxtAddress = New TextBox()
                mtxtAddress.Multiline = True
                mtxtAddress.ReadOnly = True
                mtxtAddress.BorderStyle = BorderStyle.None
                mtxtAddress.BackColor = SystemColors.Window
                mtxtAddress.Dock = DockStyle.Fill
                Controls.Add(mtxtAddress)
            End If
        End Sub

        ''' <summary>The ActiveX control's saved state from the form's resources; a web page needs none.</summary>
        Public Property OcxState As AxHost.State
            Get
                Return mobjOcxState
            End Get
            Set(ByVal value As AxHost.State)
                mobjOcxState = value
            End Set
        End Property

        ''' <summary>Opens the address; the optional arguments of the ActiveX call are taken and not needed.</summary>
        Public Sub Navigate(ByVal URL As String, Optional ByRef Flags As Object = Nothing, _
                            Optional ByRef TargetFrameName As Object = Nothing, Optional ByRef PostData As Object = Nothing, _
                            Optional ByRef Headers As Object = Nothing)
            If mobjBrowser IsNot Nothing Then
                mobjBrowser.Navigate(URL)
            Else
                mtxtAddress.Text = URL
            End If
        End Sub

    End Class

End Namespace
