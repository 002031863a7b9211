Imports Finisar.SQLite
Imports Infrastructure
Imports Utilities

''' <summary>
''' The user's settings as key/value rows in the UserSettings table of the user-specific
''' UserScreenFields database, or of the shared one in the program's folder for the settings that
''' hold for every user (OpenGlobalTable). The key names below are the stored keys. Values are
''' stored as text and read back with the caller's default for a key that was never saved.
''' </summary>
Public Class UserSettings

#Region " Key names "
    Public Const AccountCode As String = "AccountCode"
    Public Const AccountPrefix As String = "AccountPrefix"
    Public Const AlwaysUseDefaultExchange As String = "AlwaysUseDefaultExchange"
    Public Const ArbitrageOrderPriceType As String = "ArbitrageOrderPriceType"
    Public Const ArbitrageOrderVolumeType As String = "ArbitrageOrderVolumeType"
    Public Const ArbitrageOrderVolumeValue As String = "ArbitrageOrderVolumeValue"
    Public Const AutoShowExchangeTime As String = "AutoShowExchangeTime"
    Public Const BeepOnOrder As String = "BeepOnOrder"
    Public Const BeepOnTrade As String = "BeepOnTrade"
    Public Const BeepOnTrigger As String = "BeepOnTrigger"
    Public Const BSECOMMDecimal As String = "BSECOMMDecimal"
    Public Const BUYConfirmMsgColor As String = "BUYConfirmMsgColor"
    Public Const BUYTradeMsgColor As String = "BUYTradeMsgColor"
    Public Const ControlOnOrderEntry As String = "ControlOnOrderEntry"
    Public Const CustomOrderEntryKeys As String = "CustomOrderEntryKeys"
    Public Const CustomOrderKey1 As String = "CustomOrderKey1"
    Public Const CustomOrderKey2 As String = "CustomOrderKey2"
    Public Const DefaulmineLixtryDQ As String = "DefaulmineLixtryDQ"
    Public Const DefaulmineLixtryPrice As String = "DefaulmineLixtryPrice"
    Public Const DefaulmineLixtryProtectionPercentage As String = "DefaulmineLixtryProtectionPercentage"
    Public Const DefaulmineLixtryQuantity As String = "DefaulmineLixtryQuantity"
    Public Const DefaultDeliverySelection As String = "DefaultDeliverySelection"
    Public Const DefaultDQPercentage As String = "DefaultDQPercentage"
    Public Const DefaultIndices As String = "DefaultIndices"
    Public Const DefaultKeymap As String = "DefaultKeymap"
    Public Const DefaultMarket As String = "DefaultMarket"
    Public Const DefaultMarketWatch As String = "DefaultMarketWatch"
    Public Const DefaultOpenSearchPanelInBooks As String = "DefaultOpenSearchPanelInBooks"
    Public Const DefaultProClientSelection As String = "DefaultProClientSelection"
    Public Const DelayInScripSearchInMW As String = "DelayInScripSearchInMW"
    Public Const DelayInUserSearch As String = "DelayInUserSearch"
    Public Const DisableConfirmationPopUp As String = "DisableConfirmationPopUp"
    Public Const DisplaySelectedContractInAdd As String = "DisplaySelectedContractInAdd"
    Public Const DoNotCloseMWonLock As String = "DoNotCloseMWonLock"
    Public Const DownloadClientMasterOnLogin As String = "DownloadClientMasterOnLogin"
    Public Const DownloadTradesOnQuery As String = "DownloadTradesOnQuery"
    Public Const FasmineLixtry As String = "FasmineLixtry"
    Public Const FloatingIndices As String = "FloatingIndices"
    Public Const FocusOnOrderControl As String = "FocusOnOrderControl"
    Public Const FreezeKeyBooks As String = "FreezeKeyBooks"
    Public Const HighlightedDecimal As String = "HighlightedDecimal"
    Public Const ImpVolDividentRate As String = "ImpVolDividentRate"
    Public Const ImpVolIntrestRate As String = "ImpVolIntrestRate"
    Public Const ListViewColor As String = "ListViewColor"
    Public Const MaxCacheUserCollectionCount As String = "MaxCacheUserCollectionCount"
    Public Const MaxOrderQuantity As String = "MaxOrderQuantity"
    Public Const MaxOrderValue As String = "MaxOrderValue"
    Public Const MBPBuyBackGroundColor As String = "MBPBuyBackGroundColor"
    Public Const MBPBuyFOREColor As String = "MBPBuyFOREColor"
    Public Const MBPConcise As String = "MBPConcise"
    Public Const MBPHideGridLines As String = "MBPHideGridLines"
    Public Const MBPSellBackGroundColor As String = "MBPSellBackGroundColor"
    Public Const MBPSellFOREColor As String = "MBPSellFOREColor"
    Public Const MinOrderQuantity As String = "MinOrderQuantity"
    Public Const OrdRetentionStatus As String = "OrdRetentionStatus"
    Public Const PromptUserInTGroup As String = "PromptUserInTGroup"
    Public Const RefreshBooksOnBroadcast As String = "RefreshBooksOnBroadcast"
    Public Const RefreshMTMInNetPostion As String = "RefreshMTMInNetPostion"
    Public Const ReportAccountPrefix As String = "ReportAccountPrefix"
    Public Const ResizeMainWindow As String = "ResizeMainWindow"
    Public Const RetainClient As String = "RetainClient"
    Public Const RowSelectionChangeOnAR As String = "RowSelectionChangeOnAR"
    Public Const SaveWindowLocationAndState As String = "SaveWindowLocationAndState"
    Public Const SearchByFirstName As String = "SearchByFirstName"
    Public Const SearchByLastName As String = "SearchByLastName"
    Public Const SearchByLoginID As String = "SearchByLoginID"
    Public Const SelectedIndicesFont As String = "SelectedIndicesFont"
    Public Const SelectedInteractiveMessageFont As String = "SelectedInteractiveMessageFont"
    Public Const SELLConfirmMsgColor As String = "SELLConfirmMsgColor"
    Public Const SELLTradeMsgColor As String = "SELLTradeMsgColor"
    Public Const SetBlankBackOfficeId As String = "SetBlankBackOfficeId"
    Public Const SetSingleLineFontColourOnly As String = "SetSingleLineFontColourOnly"
    Public Const ShowAdminOrderTradeMessage As String = "ShowAdminOrderTradeMessage"
    Public Const ShowAdminPopUp As String = "ShowAdminPopUp"
    Public Const ShowButtonBackColor As String = "ShowButtonBackColor"
    Public Const ShowCancelAllInOrderBook As String = "ShowCancelAllInOrderBook"
    Public Const ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin"
    Public Const ShowExchangeMesages As String = "ShowExchangeMesages"
    Public Const ShowFormBackColor As String = "ShowFormBackColor"
    Public Const ShowHeader As String = "ShowHeader"
    Public Const ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Const ShowOrderDetails As String = "ShowOrderDetails"
    Public Const ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast"
    Public Const ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"
    Public Const ShowSymbolColor As String = "ShowSymbolColor"
    Public Const ShowTabBackColor As String = "ShowTabBackColor"
    Public Const ShowTitleBar As String = "ShowTitleBar"
    Public Const ShowTradeTicker As String = "ShowTradeTicker"
    Public Const TimeInStatusStripBackGroundColor As String = "TimeInStatusStripBackGroundColor"
    Public Const TimeInStatusStripDefault As String = "TimeInStatusStripDefault"
    Public Const TimeInStatusStripForeGroundColor As String = "TimeInStatusStripForeGroundColor"
    Public Const TradeTickerBuyColor As String = "TradeTickerBuyColor"
    Public Const TradeTickerNoOfPanels As String = "TradeTickerNoOfPanels"
    Public Const TradeTickerSellColor As String = "TradeTickerSellColor"
    Public Const UseColoredReports As String = "UseColoredReports"
    Public Const UseDefaultOrderDQ As String = "UseDefaultOrderDQ"
    Public Const UseDefaultOrderDQPercentage As String = "UseDefaultOrderDQPercentage"
    Public Const UseDefaultOrderPice As String = "UseDefaultOrderPice"
    Public Const UseDefaultOrderProtectionPercentage As String = "UseDefaultOrderProtectionPercentage"
    Public Const UseDefaultOrderQuantity As String = "UseDefaultOrderQuantity"
#End Region

#Region " MemberVariables "
    Private Shared TABLE_NAME As String = "UserSettings"
    Private Shared NUMBER_OF_COLUMNS As Integer = 2

    Private Enum enumColumns
        ''' <summary>Numbering starts at 1 so each member indexes the name and column arrays.</summary>
        KeyName = 1
        KeyValue = 2
    End Enum
#End Region

    Private Shared Function GetNames() As String()
        Dim arrstrNames(NUMBER_OF_COLUMNS) As String

        arrstrNames(enumColumns.KeyName) = "KeyName"
        arrstrNames(enumColumns.KeyValue) = "KeyValue"

        Return arrstrNames
    End Function

#Region "Table Create/Open"
    Private Shared Function CreateTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim arrstrColumns(NUMBER_OF_COLUMNS) As String
        Dim strCreateQuery As String

        Try
            Dim arrstrNames() As String = GetNames()

            arrstrColumns(enumColumns.KeyName) = arrstrNames(enumColumns.KeyName) & " varchar(100)"
            arrstrColumns(enumColumns.KeyValue) = arrstrNames(enumColumns.KeyValue) & " varchar(500)"

            strCreateQuery = LocalDbUtility.GetCreateQuery(TABLE_NAME, arrstrColumns, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.CreateTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database and creates the table on first use. Returns False when no
    ''' connection was obtained or on any error.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.OpenTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the shared database in the program's folder, whose settings hold for every user, and
    ''' creates the table on first use.
    ''' </summary>
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Try
            LocalDbUtility.OpenDatabase(pobjConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS)
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    ' The connection is open, so no user database is opened for the create.
                    Return CreateTable(pobjConnection, 0)
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.OpenGlobalTable : " & exp.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Read/Write"
    ''' <summary>
    ''' The stored text of the key, or pstrDefault when the key was never saved, the connection is
    ''' not open or the read fails.
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String, ByVal pstrDefault As String) As String
        Dim objSqliteCommand As SQLiteCommand = Nothing
        Dim objValue As Object

        Try
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then Return pstrDefault
            Dim arrstrNames() As String = GetNames()

            objSqliteCommand = pobjConnection.CreateCommand
            objSqliteCommand.CommandText = "SELECT " & arrstrNames(enumColumns.KeyValue) & " FROM " & TABLE_NAME & _
                                           " WHERE " & arrstrNames(enumColumns.KeyName) & " = @KeyName"
            AddParameter(objSqliteCommand, "@KeyName", pstrKey)
            objValue = objSqliteCommand.ExecuteScalar
            If objValue Is Nothing OrElse IsDBNull(objValue) Then
                Return pstrDefault
            End If
            Return CStr(objValue)
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.GetValueFromKey (" & pstrKey & ") : " & exp.Message)
            Return pstrDefault
        Finally
            If objSqliteCommand IsNot Nothing Then objSqliteCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Stores the value as text under the key, replacing the earlier value. A connection that is
    ''' not open is opened first: the shared database for user 0, else the user's. Returns False
    ''' on any error, which is logged.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim objSqliteCommand As SQLiteCommand = Nothing

        Try
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then
                If plngUserIdForConnection = 0 Then
                    If Not OpenGlobalTable(pobjConnection) Then Return False
                ElseIf Not OpenTable(pobjConnection, plngUserIdForConnection) Then
                    Return False
                End If
            End If
            Dim arrstrNames() As String = GetNames()

            ' One row per key: the update finds it, else the key is inserted.
            objSqliteCommand = pobjConnection.CreateCommand
            objSqliteCommand.CommandText = "UPDATE " & TABLE_NAME & " SET " & arrstrNames(enumColumns.KeyValue) & " = @KeyValue" & _
                                           " WHERE " & arrstrNames(enumColumns.KeyName) & " = @KeyName"
            AddParameter(objSqliteCommand, "@KeyValue", pstrValue)
            AddParameter(objSqliteCommand, "@KeyName", pstrKey)
            If objSqliteCommand.ExecuteNonQuery() = 0 Then
                objSqliteCommand.Dispose()
                objSqliteCommand = pobjConnection.CreateCommand
                objSqliteCommand.CommandText = "INSERT INTO " & TABLE_NAME & " (" & arrstrNames(enumColumns.KeyName) & ", " & arrstrNames(enumColumns.KeyValue) & ")" & _
                                               " VALUES (@KeyName, @KeyValue)"
                AddParameter(objSqliteCommand, "@KeyName", pstrKey)
                AddParameter(objSqliteCommand, "@KeyValue", pstrValue)
                objSqliteCommand.ExecuteNonQuery()
            End If
            Return True
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.SetValueForKey (" & pstrKey & ") : " & exp.Message)
            Return False
        Finally
            If objSqliteCommand IsNot Nothing Then objSqliteCommand.Dispose()
        End Try
    End Function

    Private Shared Sub AddParameter(ByVal pobjCommand As SQLiteCommand, ByVal pstrName As String, ByVal pstrValue As String)
        Dim objParameter As Data.Common.DbParameter = pobjCommand.CreateParameter
        objParameter.ParameterName = pstrName
        objParameter.Value = If(pstrValue, "")
        pobjCommand.Parameters.Add(objParameter)
    End Sub
#End Region

End Class
