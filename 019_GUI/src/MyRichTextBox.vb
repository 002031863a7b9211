' A RichTextBox that appends lines from any thread and can cap how much it holds.
' AddLineToRichTextBox re-queues itself on the control's thread when needed and then appends the
' text. With a positive MaxLineCount it also archives recent lines together with their font and
' colour. Once the counter passes the limit, AddArchiveMessages clears the box and writes a banner
' plus the archived lines; the archive is then emptied and counting resumes from 20.
Imports System.Runtime.InteropServices
Imports Infrastructure

Public Class MyRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    'Delegate of Type sub  Class level MyRichTextBox Variable

    Private Const WM_VSCROLL As Integer = 277
    Private Const SB_BOTTOM As Integer = 7
    Private mintMaxLineCount As Integer
    ''' <summary>
    ''' Counts calls, not the lines actually in the box, and is reset to 20 after each rebuild.
    ''' </summary>
    Private mintCurrentLineCount As Integer
    Private mobjMessageFont As New ArrayList
    Private mobjMessageColor As New ArrayList
    Private mobjMessageArchieve As New ArrayList

    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Delegate Sub del_AddLineToRichTextBox(ByVal pstrText As String)
    Public Property MaxLineCount() As Integer
        Get
            Return mintMaxLineCount
        End Get
        Set(ByVal value As Integer)
            mintMaxLineCount = value
        End Set
    End Property


    Public Sub AddLineToRichTextBox(ByVal pstrText As String)
        Dim objItem As Object

        If Me.InvokeRequired = True Then

            Me.BeginInvoke(New del_AddLineToRichTextBox(AddressOf AddLineToRichTextBox), New Object() {pstrText})

        Else

            Try
                With Me
                    If mintMaxLineCount > 0 Then
                        ' With MaxLineCount 100, calls made while the counter is 81 to 101 are
                        ' archived. The call at 101 triggers the rebuild, which leaves the banner
                        ' plus those 21 lines and a counter of 21.
                        If mintCurrentLineCount > (mintMaxLineCount - 20) Then
                            mobjMessageArchieve.Add(pstrText & vbNewLine)
                            ' Style is read from the current selection. A caller therefore sets
                            ' SelectionFont and SelectionColor before calling, so that the
                            ' archived copy is redrawn the same way.
                            mobjMessageFont.Add(Me.SelectionFont)
                            mobjMessageColor.Add(Me.SelectionColor)
                        End If
                        If mintCurrentLineCount > mintMaxLineCount Then
                            Call AddArchiveMessages()
                            Call mobjMessageArchieve.Clear()
                            Call mobjMessageColor.Clear()
                            Call mobjMessageFont.Clear()
                            mintCurrentLineCount = 20
                        Else
                            .AppendText(pstrText)
                        End If
                    Else
                        .AppendText(pstrText)
                    End If

                    mintCurrentLineCount = mintCurrentLineCount + 1
                    .ScrollToCaret()

                End With
            Catch ex As Exception
                Logger.WriteLog("Error in AddLineToRichTextBox ")
            End Try
        End If


    End Sub

    Private Sub AddArchiveMessages()
        Dim intIndex As Integer


        With Me
            .Clear()
            .SelectionColor = Color.Green
            ' Index 0 always exists here, since a rebuild happens only right after the current
            ' line has been archived.
            .SelectionFont = CType(mobjMessageFont(0), Font)

            .AppendText("ALL THE PREVIOUS MESSAGES CAN BE SEEN IN ADMIN MESSAGES WINDOW.  " & vbNewLine)
            .SelectionColor = Color.Green
            .SelectionFont = CType(mobjMessageFont(0), Font)
            .AppendText("---------------------------------------------------------------------------------------------------------------------------------------------------------------" & vbNewLine)
            For intIndex = 0 To mobjMessageArchieve.Count - 1

                .SelectionFont = CType(mobjMessageFont(intIndex), Font)
                .SelectionColor = CType(mobjMessageColor(intIndex), Color)

                .AppendText(CType(mobjMessageArchieve(intIndex), String))
            Next
        End With

    End Sub

End Class
