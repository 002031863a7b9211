' Handles ribbon commands for the user control by toggling child screens in the NavScreen panel,
' opening a help file, or minimizing and restoring the ribbon, with each handler logging its entry
' and exit. Both screen handlers use the same gate: the EnableMenu setting must equal "YES", and
' CheckFlag must be True after CheckMenuEnabled is called for the screen's key. They then add the
' screen and record it with AddToNotePad, or remove it when it is already present. Whether a
' screen added to a non-empty panel needs the user's confirmation depends on whether its key is in
' MyMappingImages.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports xceed.wpf
Imports xceed.wpf.Toolkit
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Windows.Controls.Primitives
Imports Microsoft.Windows.Controls
Imports Microsoft.Windows.Controls.Primitives
Imports System.Security.AccessControl
Imports System.Windows.Shell.SystemCommands
Imports System.Windows.Shell
Imports Microsoft.Windows.Controls.Ribbon
Imports Utilities
Imports Infrastructure.Interfaces
Imports System.Windows.Interop
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "ZALVITRO Star MF"
  
    ''' <summary>
    ''' Toggles the ZALVITRO STAR MF screen: opens it if it is absent from NavScreen, otherwise removes
    ''' it. Exceptions are only logged, so the user sees nothing on failure.
    ''' </summary>
    Private Sub ZALVITROStarMF_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        ' Any exception in this block, including one from OpenChildScreen or the panel calls, is
        ' logged at high priority and swallowed, so the panel stays as it was at the point of
        ' failure.
        Try
            Logger.LogWriter(" ", Category.Info, Priority.Low)
            Logger.LogWriter("Entered into ZALVITROStarMF_MenuItem_Click() method", Category.Info, Priority.Low)

            ' Under binary string comparison this test is exact and case-sensitive, so "Yes" or
            ' "yes" takes the disabled-message branch.
            If EnableMenu = "YES" Then
                SharedMethods.CheckMenuEnabled("ZALVITRO STAR MF")
                ' CheckFlag is read right after CheckMenuEnabled for this key, and when it is
                ' False the handler ends silently without any message.
                If CheckFlag = True Then
                    Dim strScreenName As String = "SuccessZALVITROStarMF"
                    If NavScreen IsNot Nothing Then
                        If NavScreen.Children().Count <> 0 Then
                            ' UIElement membership is decided by reference, so this finds the
                            ' screen only if OpenChildScreen returns the same instance that was
                            ' added earlier. The one-argument call is used for lookup and removal,
                            ' and the two-argument call for adding.
                            If NavScreen.Children().Contains(CType(OpenChildScreen("ZALVITRO STAR MF"), System.Windows.UIElement)) = False Then
                                ' The loop index is never used, and every branch exits on the
                                ' first pass, so the body runs at most once. When MyMappingImages
                                ' is empty, nothing is added and no prompt is shown.
                                For i = 0 To MyMappingImages.Count - 1
                                    If MyMappingImages.Contains("ZALVITRO STAR MF") Then
                                        NavScreen.Children.Add(CType(OpenChildScreen("ZALVITRO STAR MF", strScreenName), System.Windows.UIElement))
                                        AddToNotePad("ZALVITRO STAR MF")
                                        Exit For
                                    Else
                                        ' Keys not found in MyMappingImages need the user's
                                        ' confirmation, and declining leaves the panel unchanged.
                                        Dim Res As Boolean = confirmationMessage("RPMS")
                                        If Res = False Then
                                            Exit For
                                        Else
                                            NavScreen.Children.Add(CType(OpenChildScreen("ZALVITRO STAR MF", strScreenName), System.Windows.UIElement))
                                            AddToNotePad("ZALVITRO STAR MF")
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                ' Only the add paths call AddToNotePad, and removing the screen
                                ' makes no notepad call.
                                NavScreen.Children().Remove(CType(OpenChildScreen("ZALVITRO STAR MF"), System.Windows.UIElement))
                            End If
                        Else
                            ' An empty panel skips both the lookup and the MyMappingImages check,
                            ' so opening the first screen never triggers the confirmation prompt.
                            NavScreen.Children.Add(CType(OpenChildScreen("ZALVITRO STAR MF", strScreenName), System.Windows.UIElement))
                            AddToNotePad("ZALVITRO STAR MF")
                        End If
                    End If
                End If
            Else
                ShowDisabledMenuMessage()
            End If
            ' The leaving message is written only when no exception occurred, because the Catch
            ' path logs the exception text instead.
            Logger.LogWriter("Leaving ZALVITROStarMF_MenuItem_Click() method", Category.Info, Priority.Low)
        Catch ex As Exception
            Logger.LogWriter(ex.Message, Category.Exception, Priority.High)
        End Try
    End Sub

#End Region

#Region "ClickOnceButtons"
   

#End Region

#Region "Product Help"
   
    ''' <summary>
    ''' Opens ADP.chm from the application's directory with the shell's default handler for .chm
    ''' files. When the file is absent nothing happens and no message is shown. This handler has no
    ''' Try block, so an exception from Process.Start reaches the command's caller.
    ''' </summary>
    Private Sub ProductHelp_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Logger.LogWriter(" ", Category.Info, Priority.Low)
        Logger.LogWriter("Entered into ProductHelp_onClicked() method", Category.Info, Priority.Low)
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\ADP.chm") = True Then
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\ADP.chm")
        End If
        Logger.LogWriter("Leaving ProductHelp_onClicked() method", Category.Info, Priority.Low)
    End Sub

#End Region

#Region "SIP"
  
    ''' <summary>
    ''' Mirrors the ZALVITRO STAR MF handler with "SIP" as the key. Keep the two in step.
    ''' </summary>
    Private Sub SIP_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Logger.LogWriter(" ", Category.Info, Priority.Low)
            Logger.LogWriter("Entered into SIP_onClicked() method", Category.Info, Priority.Low)

            If EnableMenu = "YES" Then
                SharedMethods.CheckMenuEnabled("SIP")
                If CheckFlag = True Then
                    Dim strScreenName As String = "SuccessSIP"
                    If NavScreen IsNot Nothing Then
                        If NavScreen.Children().Count <> 0 Then
                            ' The same reference-based presence check is used here, and this
                            ' handler differs from the ZALVITRO one only in its key, screen name
                            ' and log text.
                            If NavScreen.Children().Contains(CType(OpenChildScreen("SIP"), System.Windows.UIElement)) = False Then
                                For i = 0 To MyMappingImages.Count - 1
                                    If MyMappingImages.Contains("SIP") Then
                                        NavScreen.Children.Add(CType(OpenChildScreen("SIP", strScreenName), System.Windows.UIElement))
                                        AddToNotePad("SIP")
                                        Exit For
                                    Else
                                        ' confirmationMessage is passed "RPMS", as in the other
                                        ' handler, rather than the screen key.
                                        Dim Res As Boolean = confirmationMessage("RPMS")
                                        If Res = False Then
                                            Exit For
                                        Else
                                            NavScreen.Children.Add(CType(OpenChildScreen("SIP", strScreenName), System.Windows.UIElement))
                                            AddToNotePad("SIP")
                                            Exit For
                                        End If
                                    End If
                                Next
                            Else
                                NavScreen.Children().Remove(CType(OpenChildScreen("SIP"), System.Windows.UIElement))
                            End If
                        Else
                            ' As in the other handler, adding to an empty panel bypasses both the
                            ' MyMappingImages check and the confirmation prompt.
                            NavScreen.Children.Add(CType(OpenChildScreen("SIP", strScreenName), System.Windows.UIElement))
                            AddToNotePad("SIP")
                        End If
                    End If
                End If
            Else
                ShowDisabledMenuMessage()
            End If
            Logger.LogWriter("Leaving SIP_onClicked() method", Category.Info, Priority.Low)
        Catch ex As Exception
            Logger.LogWriter(ex.Message, Category.Exception, Priority.High)
        End Try
    End Sub

#End Region

#Region "HideMenu"
  
    Private Sub HideMenu_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        Try
            Logger.LogWriter(" ", Category.Info, Priority.Low)
            Logger.LogWriter("Entered into HideMenu_MenuItem_Click() method", Category.Info, Priority.Low)
            ' The button label doubles as the state flag: "Bookmark Menu" means the ribbon is
            ' currently expanded. Any other label text takes the restore branch.
            If btnHideMenu.Label = "Bookmark Menu" Then
                MyRibbon.IsMinimized = True
                btnHideMenu.Label = "Expand Menu"
                hidemenubutton.ToolTip = "Hide Menu"
                ' Relative pack URIs resolve to images compiled into the WPFMyMenuUserControl
                ' assembly, and a new BitmapImage is created on every click.
                hidemenubutton.LargeImageSource = New BitmapImage(New Uri("/WPFMyMenuUserControl;component/img/menu.png", System.UriKind.Relative))

            Else
                MyRibbon.IsMinimized = False
                btnHideMenu.Label = "Bookmark Menu"
                hidemenubutton.ToolTip = "Show Menu"
                hidemenubutton.LargeImageSource = New BitmapImage(New Uri("/WPFMyMenuUserControl;component/img/Bookmark.png", System.UriKind.Relative))

            End If

            Logger.LogWriter("Leaving HideMenu_MenuItem_Click() method", Category.Info, Priority.Low)
        Catch ex As Exception
            ' Any failure here is logged, but the ribbon, label and image may already be partly
            ' switched by then.
            Logger.LogWriter(ex.Message, Category.Exception, Priority.High)
        End Try
    End Sub

#End Region


End Class
