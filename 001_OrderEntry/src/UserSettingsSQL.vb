Imports System.Data.SqlClient
Imports Infrastructure
Imports Utilities

''' <summary>
''' The user's settings as key/value rows in the UserSettings table of the user-specific
''' "UserScreenFields_Express" SQL Server database, or of the shared one for the settings that hold
''' for every user (OpenGlobalTable). The SQL Server twin of UserSettings: the same stored keys,
''' values stored as text and read back with the caller's default for a key never saved.
''' </summary>
Public Class UserSettingsSQL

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
    Public Const ListViewFont As String = "ListViewFont"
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
    Public Const ShowCancelAllInOrderBook As String = "ShowCancelAllInOrderBook"
    Public Const ShowDownloadScriptsWarningOnLogin As String = "ShowDownloadScriptsWarningOnLogin"
    Public Const ShowExchangeMesages As String = "ShowExchangeMesages"
    Public Const ShowHeader As String = "ShowHeader"
    Public Const ShowOnlineMTMPL As String = "ShowOnlineMTMPL"
    Public Const ShowOrderDetails As String = "ShowOrderDetails"
    Public Const ShowSingleLineBroadCast As String = "ShowSingleLineBroadCast"
    Public Const ShowSquareOffInNetPosition As String = "ShowSquareOffInNetPosition"
    Public Const ShowSymbolColor As String = "ShowSymbolColor"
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
    Private Const DATABASE_NAME As String = "UserScreenFields_Express"

    Private Enum enumColumns
        ''' <summary>Numbering starts at 1 so each member indexes the name and column arrays.</summary>
        KeyName = 1
        KeyValue = 2
    End Enum
#End Region

    Private Shared Function GetNames() As String()
        Dim strNames(NUMBER_OF_COLUMNS) As String
        strNames(enumColumns.KeyName) = "KeyName"
        strNames(enumColumns.KeyValue) = "KeyValue"
        Return strNames
    End Function

#Region "Table Create/Open"
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim strCreateQuery As String
        Dim strCreateString(NUMBER_OF_COLUMNS) As String

        Try
            Dim strNames As String() = GetNames()

            strCreateString(enumColumns.KeyName) = strNames(enumColumns.KeyName) & " varchar(100)"
            strCreateString(enumColumns.KeyValue) = strNames(enumColumns.KeyValue) & " varchar(500)"

            strCreateQuery = LocalDbUtilitySQL.GetCreateQuery(TABLE_NAME, strCreateString, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, DATABASE_NAME, TABLE_NAME)
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database and creates the table on first use. Returns False when no
    ''' connection was obtained or on any error.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_NAME, Application.StartupPath, "")
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Opens the shared database and creates the table on first use.</summary>
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As SqlConnection) As Boolean
        Try
            LocalDbUtilitySQL.OpenDatabase(pobjConnection, DATABASE_NAME, "")
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, 0)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.OpenGlobalTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Read/Write"
    ''' <summary>
    ''' The stored text of the key, or pstrDefault when the key was never saved, the connection is
    ''' not open or the read fails.
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String, ByVal pstrDefault As String) As String
        Dim objCommand As SqlCommand = Nothing
        Dim objValue As Object

        Try
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then Return pstrDefault
            Dim strNames As String() = GetNames()

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT " & strNames(enumColumns.KeyValue) & " FROM " & TABLE_NAME & _
                                     " WHERE " & strNames(enumColumns.KeyName) & " = @KeyName"
            objCommand.Parameters.AddWithValue("@KeyName", pstrKey)
            objValue = objCommand.ExecuteScalar
            If objValue Is Nothing OrElse IsDBNull(objValue) Then
                Return pstrDefault
            End If
            Return CStr(objValue)
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.GetValueFromKey (" & pstrKey & ") : " & ex.Message)
            Return pstrDefault
        Finally
            If objCommand IsNot Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Stores the value as text under the key, replacing the earlier value. A connection that is
    ''' not open is opened first: the shared database for user 0, else the user's. Returns False
    ''' on any error, which is logged.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        Dim objCommand As SqlCommand = Nothing

        Try
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then
                If plngUserIdForConnection = 0 Then
                    If Not OpenGlobalTable(pobjConnection) Then Return False
                ElseIf Not OpenTable(pobjConnection, plngUserIdForConnection) Then
                    Return False
                End If
            End If
            Dim strNames As String() = GetNames()

            ' One row per key: the update finds it, else the key is inserted.
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "UPDATE " & TABLE_NAME & " SET " & strNames(enumColumns.KeyValue) & " = @KeyValue" & _
                                     " WHERE " & strNames(enumColumns.KeyName) & " = @KeyName"
            objCommand.Parameters.AddWithValue("@KeyValue", If(pstrValue, ""))
            objCommand.Parameters.AddWithValue("@KeyName", pstrKey)
            If objCommand.ExecuteNonQuery() = 0 Then
                objCommand.CommandText = "INSERT INTO " & TABLE_NAME & " (" & strNames(enumColumns.KeyName) & ", " & strNames(enumColumns.KeyValue) & ")" & _
                                         " VALUES (@KeyName, @KeyValue)"
                objCommand.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.SetValueForKey (" & pstrKey & ") : " & ex.Message)
            Return False
        Finally
            If objCommand IsNot Nothing Then objCommand.Dispose()
        End Try
    End Function
#End Region

End Class
