' Hides menu items named in a MenuItems.txt file kept in the application's startup folder.
' AfterLogin calls ReadMenuItems to load the file into the shared MenuItemsHashTable. It then
' passes each top-level item of the main form's menu to CheckMenuItems, which hides that item and
' any descendant whose uppercased text is a key in the table. OnLoading and BeforeLogin are empty
' hooks, and the table is rebuilt on every ReadMenuItems call.
Imports System.IO
Imports Infrastructure

Public Class MyCustomSetting

    'Setting for different clients, can be changed later if required
    Public Enum CLIENTS
        DRARINEX = 0
        ALNOVEX
        LSE
        RENMERIO
        VELNEDEX
        CALDEVO
        PRISAVO
        TORTALOR
    End Enum

    ''' <summary>
    ''' Nothing when the file is missing. Otherwise each key is a trimmed, uppercased line and each
    ''' value is the same line trimmed but in its original case.
    ''' </summary>
    Public Shared MenuItemsHashTable As Hashtable
    Public Const FILENAME_MENUITEMS As String = "MenuItems.txt"
    ''' <summary>
    ''' Fixed at RENMERIO (3), so the DRARINEX branch below never runs in this build.
    ''' </summary>
    Public Shared ReadOnly CURRENT_CLIENT As Integer = CLIENTS.RENMERIO


    Public Sub New()

    End Sub

    Public Sub OnLoading(ByRef pobjMainForm As Form)

        'code written here is to be executed before showing the main Form
        '******************type your code below this line ********************************

        '******************No Code ***********************************************
    End Sub

    Public Shared Sub ReadMenuItems()

        Dim objReader As StreamReader = Nothing
        Dim strTextMessage As String

        Try

            ' Cleared first so that, when the file is missing, nothing stays hidden because of an
            ' earlier load.
            MenuItemsHashTable = Nothing
            If File.Exists(Application.StartupPath() & "\" & FILENAME_MENUITEMS) Then

                MenuItemsHashTable = New Hashtable()
                objReader = New StreamReader(Application.StartupPath() & "\" & FILENAME_MENUITEMS)
                strTextMessage = objReader.ReadLine()
                Do While strTextMessage IsNot Nothing

                    If strTextMessage.Trim.Length > 0 Then
                        ' A line that repeats an earlier one apart from case or outer spaces is
                        ' skipped, because Hashtable.Add throws on a duplicate key.
                        If MenuItemsHashTable.Contains(strTextMessage.Trim.ToUpper) = False Then
                            MenuItemsHashTable.Add(strTextMessage.Trim.ToUpper, strTextMessage.Trim)
                        End If
                    End If

                    strTextMessage = objReader.ReadLine()

                Loop

            End If

        Catch ex As Exception

        Finally
            If objReader IsNot Nothing Then
                objReader.Close()
            End If
        End Try

    End Sub

    Private Sub CheckMenuItems(ByRef pobjMenuItem As MenuItem)

        Dim objMenuItem As MenuItem

        If pobjMenuItem Is Nothing = False Then

            ' Menu text is uppercased but not trimmed and keeps its ampersand. So a file line "
            ' &Help " (key "&HELP") hides a menu captioned "&Help" but not one captioned "Help".
            If MenuItemsHashTable IsNot Nothing AndAlso MenuItemsHashTable.Contains(pobjMenuItem.Text.ToUpper) = True Then
                pobjMenuItem.Visible = False
            End If

            For Each objMenuItem In pobjMenuItem.MenuItems

                ' Help is forced visible before the table check, so in this branch a file entry
                ' for "&Help" would still hide it.
                If CURRENT_CLIENT = CLIENTS.DRARINEX Then
                    If objMenuItem.Text.ToUpper = "&Help".ToUpper Then
                        objMenuItem.Visible = True
                    End If
                End If

                If MenuItemsHashTable Is Nothing = False AndAlso MenuItemsHashTable.Count > 0 Then

                    If MenuItemsHashTable.Contains(objMenuItem.Text.ToUpper) = True Then
                        objMenuItem.Visible = False
                    End If

                End If

                If objMenuItem.MenuItems Is Nothing = False AndAlso objMenuItem.MenuItems.Count > 0 Then
                    CheckMenuItems(objMenuItem)
                End If

            Next

        End If

    End Sub

    Public Sub BeforeLogin(ByRef pobjMainForm As Form)

    End Sub

    Public Sub AfterLogin(ByRef pobjMainForm As Form)

        'All Task To Do after login 

        Try

            ReadMenuItems()


            Dim objMenuItem As MenuItem

            ' If the form has no menu, Menu is Nothing and the loop throws. The exception is then
            ' logged below, and no item is hidden.
            For Each objMenuItem In pobjMainForm.Menu.MenuItems

                CheckMenuItems(objMenuItem)

            Next

        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try

    End Sub

End Class
