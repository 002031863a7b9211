' Gives the settings stores one shared path to the UserSettings table through any DbConnection, so
' neither needs provider-specific SQL for reading or writing a key. Each key-name constant is the
' exact text stored in the KeyName column. GetNames maps the enumColumns members to column names,
' and both ReadValue and WriteValue build their statements from it, passing only the key and value
' as parameters through AddParameter. ReadValue returns the caller's default instead of throwing.
' WriteValue expects the caller to have opened the connection already; SetValueForKey in
' UserSettingsSQL does this before calling it.
Imports System.Data.Common
Imports Infrastructure

''' <summary>
''' What the two settings stores share: the stored key names and the reading and writing of a
''' key's row in the UserSettings table, over SQLite (UserSettings) or SQL Server (UserSettingsSQL).
''' Values are stored as text and read back with the caller's default for a key never saved.
''' </summary>
Public MustInherit Class UserSettingsBase

#Region " Key names "
    ''' <summary>
    ''' Each value is the text matched against KeyName. Changing a value means rows saved under the
    ''' old text are no longer found, so ReadValue returns the caller's default for them.
    ''' </summary>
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
    ''' <summary>
    ''' These are shared with subclasses. UserSettingsSQL.CreateTable uses them to size and name the
    ''' table it creates, and the SQL built here uses them to address that table.
    ''' </summary>
    Protected Shared TABLE_NAME As String = "UserSettings"
    ''' <summary>
    ''' This is used as an upper bound when declaring arrays, so Dim a(NUMBER_OF_COLUMNS) gives
    ''' indices 0 to 2. Index 0 is never filled.
    ''' </summary>
    Protected Shared NUMBER_OF_COLUMNS As Integer = 2

    ''' <summary>
    ''' Both GetNames and the create-column array in UserSettingsSQL.CreateTable are indexed by
    ''' these values, so they must match the array layout.
    ''' </summary>
    Protected Enum enumColumns
        ''' <summary>Numbering starts at 1 so each member indexes the name and column arrays.</summary>
        KeyName = 1
        KeyValue = 2
    End Enum
#End Region

    ''' <summary>
    ''' Each call returns a new three-slot array with slot 0 left Nothing. The names must match the
    ''' columns the table was created with, or every statement below fails and is logged.
    ''' </summary>
    Protected Shared Function GetNames() As String()
        Dim arrstrNames(NUMBER_OF_COLUMNS) As String

        arrstrNames(enumColumns.KeyName) = "KeyName"
        arrstrNames(enumColumns.KeyValue) = "KeyValue"

        Return arrstrNames
    End Function

#Region "Read/Write"
    ''' <summary>
    ''' The stored text of the key, or pstrDefault when the key was never saved, the connection is
    ''' not open or the read fails (logged under pstrStore).
    ''' </summary>
    Protected Shared Function ReadValue(ByVal pobjConnection As DbConnection, ByVal pstrKey As String, ByVal pstrDefault As String, ByVal pstrStore As String) As String
        Dim objCommand As DbCommand = Nothing
        Dim objValue As Object

        Try
            ' A missing or closed connection returns the default without logging anything and
            ' without trying to open the connection.
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then Return pstrDefault
            Dim arrstrNames() As String = GetNames()

            objCommand = pobjConnection.CreateCommand
            ' Only fixed table and column names are concatenated into the statement. The caller's
            ' key is always bound as a parameter, never placed in the SQL text.
            objCommand.CommandText = "SELECT " & arrstrNames(enumColumns.KeyValue) & " FROM " & TABLE_NAME & _
                                     " WHERE " & arrstrNames(enumColumns.KeyName) & " = @KeyName"
            ' A Nothing key is bound as empty text, so it looks up the row stored under "".
            AddParameter(objCommand, "@KeyName", pstrKey)
            ' ExecuteScalar returns the first column of the first row. This is Nothing when no row
            ' has this key and DBNull when KeyValue is NULL, and both cases fall back to the
            ' default.
            objValue = objCommand.ExecuteScalar
            If objValue Is Nothing OrElse IsDBNull(objValue) Then
                Return pstrDefault
            End If
            ' A value saved as empty text comes back as "" rather than as the default, because
            ' only a missing row or a NULL counts as never saved.
            Return CStr(objValue)
        Catch exp As Exception
            ' The message uses the public wrapper's name after the store name, for example "Error
            ' in UserSettingsSQL.GetValueFromKey (AccountCode) : ..." when pstrStore is
            ' "UserSettingsSQL".
            Logger.WriteLog("Error in " & pstrStore & ".GetValueFromKey (" & pstrKey & ") : " & exp.Message)
            Return pstrDefault
        Finally
            ' This runs on the early default returns as well as on errors, so the command is
            ' always disposed once it has been created.
            If objCommand IsNot Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Stores the value as text under the key of an open connection, replacing the earlier value.
    ''' Returns False on any error, which is logged under pstrStore.
    ''' </summary>
    Protected Shared Function WriteValue(ByVal pobjConnection As DbConnection, ByVal pstrKey As String, ByVal pstrValue As String, ByVal pstrStore As String) As Boolean
        Dim objCommand As DbCommand = Nothing

        ' Unlike ReadValue, the connection state is not checked here. Any exception from a closed
        ' connection or a failed statement goes to the Catch and returns False.
        Try
            Dim arrstrNames() As String = GetNames()

            ' One row per key: the update finds it, else the key is inserted.
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "UPDATE " & TABLE_NAME & " SET " & arrstrNames(enumColumns.KeyValue) & " = @KeyValue" & _
                                     " WHERE " & arrstrNames(enumColumns.KeyName) & " = @KeyName"
            ' Parameters are added in the order they appear in the UPDATE text: @KeyValue, then
            ' @KeyName.
            AddParameter(objCommand, "@KeyValue", pstrValue)
            AddParameter(objCommand, "@KeyName", pstrKey)
            ' ExecuteNonQuery returns the number of rows updated, and 0 means the key has no row
            ' yet. If the table somehow holds two rows for one key, both are updated and nothing
            ' is inserted.
            If objCommand.ExecuteNonQuery() = 0 Then
                ' The UPDATE command is disposed before the variable is reused, because the
                ' Finally block only disposes the command the variable holds at that point.
                objCommand.Dispose()
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "INSERT INTO " & TABLE_NAME & " (" & arrstrNames(enumColumns.KeyName) & ", " & arrstrNames(enumColumns.KeyValue) & ")" & _
                                         " VALUES (@KeyName, @KeyValue)"
                ' For the INSERT the order is reversed to match its column list: @KeyName, then
                ' @KeyValue.
                AddParameter(objCommand, "@KeyName", pstrKey)
                AddParameter(objCommand, "@KeyValue", pstrValue)
                objCommand.ExecuteNonQuery()
            End If
            ' True means neither statement threw. The row count of the INSERT is not examined.
            Return True
        Catch exp As Exception
            ' Failures are logged under the public wrapper's name, in the same format as
            ' ReadValue's messages.
            Logger.WriteLog("Error in " & pstrStore & ".SetValueForKey (" & pstrKey & ") : " & exp.Message)
            Return False
        Finally
            If objCommand IsNot Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The parameter is created through the command itself, so it is the provider's own parameter
    ''' type and this code stays provider-neutral.
    ''' </summary>
    Private Shared Sub AddParameter(ByVal pobjCommand As DbCommand, ByVal pstrName As String, ByVal pstrValue As String)
        Dim objParameter As DbParameter = pobjCommand.CreateParameter
        objParameter.ParameterName = pstrName
        ' A Nothing value is stored as empty text. A later ReadValue then returns "" for that key
        ' instead of the caller's default.
        objParameter.Value = If(pstrValue, "")
        pobjCommand.Parameters.Add(objParameter)
    End Sub
#End Region

End Class
