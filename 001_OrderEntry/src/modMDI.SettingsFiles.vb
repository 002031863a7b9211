' Runs login-time setup and reads and writes the small settings files. InitializeAdminJunior
' copies configured limits into LoginBackOfficeIdControl and MultiLegMW.MarketWatchHelper. It then
' fills gobjUtilityLoginDetails from an LDB.User lookup and hands that same object to
' LoginBackOfficeIdControl.User and LDB.User. GetGlobalSettings and GetGlobalSettingsSQL load
' three back-colour flags from the SQLite or SQL store. The current-settings file holds a single
' name that defaults to "LAN". The last-logged-user file holds two lines: login id, then 2FA file
' name, written by saveLastLoggedUser and read back by getLastLoggedConfiguration.
Imports Utilities
Imports Infrastructure
Imports System.IO
Imports System.Data.SqlClient
Imports ExportData
Imports CommonDialog
Imports BOLTPlus.Window_Application_1.Constants
Imports ElreLio
Imports BOLTPlus.Window_Application_1.KeyMaps
Imports System.Windows.Forms
Imports GUI.GUI
Imports Finisar.SQLite

Partial Module modMDI

#Region "Declarations"

#End Region

#Region "    'Procedure will initialize admin user....."
    Sub InitializeAdminJunior()
        Dim blnHasSubUserWithOwnerId As Boolean = False
        Dim objUser = New LDB.User()
        Try
            LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers = glngMaxUserCollCount
            MultiLegMW.MarketWatchHelper.mintIntrestRate = gintIntrestRate
            MultiLegMW.MarketWatchHelper.mintDividentRate = gintDividentRate
            ' The user total comes from the user file, so the collection below is built only when
            ' the configured cap covers it. With a cap of 500 and 600 stored users,
            ' InitializeUserCollection is skipped.
            LoginBackOfficeIdControl.BackOffice.TotalUserCount = LDB.User.GetMAXUserCountInUserFile()
            LoginBackOfficeIdControl.User.MaxUsersInDropDown = glngMaxUserInDropDown

            If LoginBackOfficeIdControl.BackOffice.AllowedMaxUsers >= LoginBackOfficeIdControl.BackOffice.TotalUserCount Then
                LoginBackOfficeIdControl.User.InitializeUserCollection()
            End If

            blnHasSubUserWithOwnerId = objUser.CheckForUsersWithOwnerId()
            Dim lstSubUsersLoginIds As ArrayList = objUser.SubUsersLoginIds
            ' Back-office ids and login ids are both read from the SubUsersLoginIds property, so
            ' the two arrays built below come from the same source.
            Dim lstLoginIds As ArrayList = objUser.SubUsersLoginIds
            Dim lstSubUserDetailsForSmartSearch As ArrayList = objUser.SubUserDetailsForSmartSearch
            Dim lstSubUserIds As ArrayList = objUser.SubUsersIds
            Dim lstInstitutionalClients As ArrayList = objUser.InstitutionalClients

            If Not lstSubUserIds Is Nothing AndAlso lstSubUserIds.Count > 0 Then

                ' A single sub-user whose login id equals the current user's own login means the
                ' user has only itself. One such id gives False and 0, while three ids give True
                ' and 3.
                If lstSubUserIds.Count = 1 AndAlso gobjUtilityLoginDetails.UserLoginId = lstLoginIds(0) Then
                    gobjUtilityLoginDetails.HasSubUsers = False
                    gobjUtilityLoginDetails.NumberOfSubUsers = 0
                Else
                    gobjUtilityLoginDetails.HasSubUsers = True
                    gobjUtilityLoginDetails.NumberOfSubUsers = lstSubUserIds.Count
                End If

            Else

                gobjUtilityLoginDetails.HasSubUsers = False
                gobjUtilityLoginDetails.NumberOfSubUsers = 0
            End If

            ' Any failure here, such as a non-String element or a Nothing list, jumps to the
            ' Catch. The remaining fields and the sharing of the login details are then skipped,
            ' and the error is only logged.
            gobjUtilityLoginDetails.SubUserBackOfficeIds = DirectCast(lstSubUsersLoginIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserLoginIds = DirectCast(lstLoginIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserIds = DirectCast(lstSubUserIds.ToArray(GetType(String)), String())
            gobjUtilityLoginDetails.SubUserDetailsForSmartSearch = DirectCast(lstSubUserDetailsForSmartSearch.ToArray(GetType(UserDetails)), UserDetails())
            gobjUtilityLoginDetails.InstitutionalClients = DirectCast(lstInstitutionalClients.ToArray(GetType(UserDetails)), UserDetails())
            ' Broker codes are looked up by the trimmed, upper-case login id.
            gobjUtilityLoginDetails.DMA_Brokers = LoginBackOfficeIdControl.User.GetDistinctBrokerCodesForDMAUser(gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper)
            ' Both consumers receive the same login-details instance, so a later change to
            ' gobjUtilityLoginDetails is visible through either.
            LoginBackOfficeIdControl.User.LoginDetails = gobjUtilityLoginDetails
            LDB.User.LoginDetails = gobjUtilityLoginDetails

        Catch ex As Exception
            Logger.WriteLog("Error in InitializeAdminJunior : " + ex.Message)
        End Try

    End Sub
#End Region

#Region "Functions for User screen settings"
    ''' <summary>
    ''' Gets global settings for Show Form/Tab/Button BackColor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetGlobalSettings()
        Try
            ' The global table must be opened before any key is read. Each flag falls back to the
            ' string "True" when absent, and CBool turns the stored text into a Boolean. A
            ' non-Boolean value throws, leaving the flags already read set and the rest unchanged.
            UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
            gblnShowButtonBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowButtonBackColor, CStr(True)))
            gblnShowTabBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowTabBackColor, CStr(True)))
            gblnShowFormBackColor = CBool(UserSettings.GetValueFromKey(gobjGlobalUserScreeFieldsConnection, UserSettings.ShowFormBackColor, CStr(True)))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettings." + ex.Message)
        End Try
    End Sub

    Public Sub GetGlobalSettingsSQL()
        Try
            ' Mirrors GetGlobalSettings against the SQL connection while reusing the key names
            ' defined on UserSettings.
            UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
            gblnShowButtonBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowButtonBackColor, CStr(True)))
            gblnShowTabBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowTabBackColor, CStr(True)))
            gblnShowFormBackColor = CBool(UserSettingsSQL.GetValueFromKey(gobjSQLGlobalUserScreensConn, UserSettings.ShowFormBackColor, CStr(True)))
        Catch ex As Exception
            Logger.WriteLog("Error in GetGlobalSettingsSQL." + ex.Message)
        End Try
    End Sub
#End Region

#Region "Copy User Screen Fields from SQLite to Express DB"
    Public Sub CopyUserScreenFieldsToExpress()
        ' Opens the user's SQLite table first. The copy to the Express database runs only under
        ' either LDB flag, and because there is no Try here, errors reach the caller.
        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        If gblnLDBAll OrElse gblnLDBSelf Then
            gfrmMDIMain.CopyDataBases("UserScreenFields_Express", Constants.General.DATABASE_USER_SCREEN_FIELDS, gobjUserScreenFieldsConn,
                                      False, gobjUtilityLoginDetails.UserId, False)
        End If
    End Sub
#End Region

#Region "Function will get current setting file name."
    Public Sub getCurrSettingsFile()
        Dim objRW As StreamReader
        Dim strTemp As String

        Try
            If File.Exists(CURRENT_SETTINGS_FILE) Then
                objRW = New StreamReader(CURRENT_SETTINGS_FILE)
                strTemp = objRW.ReadLine()
                ' An empty file or a blank first line falls back to "LAN", the same default used
                ' when the file is missing.
                If strTemp Is Nothing OrElse strTemp.Trim.Length = 0 Then
                    gstrCurrSettingsFile = "LAN"
                Else
                    gstrCurrSettingsFile = strTemp.Trim
                End If
                If objRW IsNot Nothing Then
                    objRW.Close()
                End If
            Else
                gstrCurrSettingsFile = "LAN"
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error while Reading the current setting file name." + ex.Message)
        End Try
    End Sub
#End Region

#Region "Function will write current setting file name."
    Public Sub setCurrSettingsFile()
        Dim objSW As StreamWriter

        Try
            ' Resets attributes such as read-only so the StreamWriter below can overwrite the
            ' file.
            If File.Exists(Application.StartupPath & "\" & CURRENT_SETTINGS_FILE) Then
                File.SetAttributes(Application.StartupPath & "\" & CURRENT_SETTINGS_FILE, IO.FileAttributes.Normal)
            End If
            ' The StreamWriter replaces the whole file with one line holding the current settings
            ' name.
            objSW = New StreamWriter(CURRENT_SETTINGS_FILE)
            objSW.WriteLine(gstrCurrSettingsFile)
            objSW.Flush()
            objSW.Close()
        Catch ex As Exception
            Logger.WriteLog("Error in setCurrSettingsFile " + ex.Message)
        End Try
    End Sub
#End Region

#Region "Functions connected to the last logged in User file"
    Public Function getLastLoggedConfiguration(pintLoggedInUser As LastLoggedInConfig) As String
        Dim objRW As StreamReader = Nothing
        Dim strTemp As String = ""
        Try
            ' A missing file returns an empty string for either option.
            If File.Exists(LAST_LOGGED_USER_FILE) Then
                objRW = New StreamReader(LAST_LOGGED_USER_FILE)
                ' LoginId returns the first line. FilePath skips the first line and returns the
                ' second only when retaining login info, otherwise StartupPath.
                If (pintLoggedInUser = LastLoggedInConfig.LoginId) Then
                    strTemp = objRW.ReadLine().Trim
                ElseIf (pintLoggedInUser = LastLoggedInConfig.FilePath) Then
                    objRW.ReadLine()
                    If gblnRetainLastLoginInfo Then
                        Try
                            strTemp = objRW.ReadLine().Trim
                        Catch ex As Exception
                            strTemp = Application.StartupPath
                        End Try
                    Else
                        strTemp = Application.StartupPath
                    End If

                End If
            End If
        Catch
            ' Any other failure, for example an empty file when asking for LoginId, returns an
            ' empty string.
            strTemp = ""
        Finally
            If objRW IsNot Nothing Then
                objRW.Close()
            End If
        End Try
        Return strTemp
    End Function
#End Region

#Region "function will save file  index and name of last logged  in user and 2FA file name."

    Public Sub saveLastLoggedUser()
        Dim objSW As StreamWriter = Nothing

        Try
            ' When login details exist but carry no login id, the previous file is left untouched.
            If Not gobjUtilityLoginDetails Is Nothing AndAlso String.IsNullOrEmpty(gobjUtilityLoginDetails.UserLoginId) Then
                Return
            End If
            ' Without login details the id on the next write cannot be read, so the file is left
            ' as is while retaining info. With retention off, two blank lines are still written.
            If gobjUtilityLoginDetails Is Nothing AndAlso gblnRetainLastLoginInfo Then
                Return
            End If

            objSW = New StreamWriter(LAST_LOGGED_USER_FILE)

            If gblnRetainLastLoginInfo Then

                objSW.WriteLine(gobjUtilityLoginDetails.UserLoginId)
                objSW.WriteLine(gstr2FAFileName)
            Else
                'If option is not enabled then save blank values in the file
                objSW.WriteLine("")
                ' Writing two blank lines keeps the two-line layout that
                ' getLastLoggedConfiguration expects.
                objSW.WriteLine("")
            End If

            objSW.Flush()

        Catch
        Finally
            ' The writer is closed in Finally because the empty Catch swallows every write error.
            If objSW IsNot Nothing Then
                objSW.Close()
            End If
        End Try
    End Sub
#End Region


End Module
