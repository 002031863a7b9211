' Stores per-instrument default order values (DQ, QTY, price and PROTPER strings) in a table of a
' user-specific local SQL Server database and mirrors them in the shared Hashtable
' mobjScripWiseOrdSett. Rows and cache entries share one key: the instrument's Token for the
' equity market, or its Id otherwise, joined with its ExchangeId and MarketId by "^".
' readScripWiseOrdSetttings makes sure the table exists through OpenTable and loads every row into
' the cache. saveOrderSettings relies on the cache alone to choose between an update and an
' insert, so loading should come first. Deletion removes the row and then the cache entry, and
' each method catches its own database errors.
Imports Infrastructure

Public Class DefaultOrderSettings

#Region " Declarations "
    ''' <summary>
    ''' Table inside the user's "UserScreenFields_Express" database; every statement here is built
    ''' around this name.
    ''' </summary>
    Private Shared TABLE_NAME As String = "ScripWiseOrderValues"
    ''' <summary>
    ''' Assigned only by OpenTable, and only when it had to create the table; if the table already
    ''' exists it keeps its current value.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Cache of structOrdValues keyed by the composite key; for example, Token 1234, ExchangeId 1
    ''' and MarketId 2 give "1234^1^2". It is filled by readScripWiseOrdSetttings and
    ''' saveOrderSettings, edited by checkForExists and pruned by deleteOrdsetttingForScrip.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

#End Region


#Region "Structure"

    ''' <summary>
    ''' One cached row. token holds the full composite key, not the bare token. Equities fill series
    ''' and scripname, other instruments fill instName and dispexpdt, and the unused pair stays
    ''' empty. All members are strings to match the varchar columns.
    ''' </summary>
    Public Structure structOrdValues
        Public token As String
        Public symbol As String
        Public series As String
        Public scripname As String
        Public instName As String
        Public dispexpdt As String
        Public DQ As String
        Public QTY As String
        Public PRICE As String
        Public PROTPER As String
    End Structure


#End Region

#Region "Create User specific Db"


    ''' <summary>
    ''' Builds the CREATE TABLE text and has the shared utility run it in the user's database,
    ''' returning False after logging if that throws. Only the four descriptive columns are declared
    ''' null, matching the inserts, each of which fills just one pair of them.
    ''' </summary>
    Public Shared Function createTable(ByRef pobjConnection As SqlClient.SqlConnection, ByRef plngUserIdForConnection As Long) As Boolean
        Try
            Dim lstrQuery As New System.Text.StringBuilder
            lstrQuery.Append("create table ").Append(TABLE_NAME).Append(" ( ")
            lstrQuery.Append("tokenkey varchar(50), ")
            lstrQuery.Append("symbol varchar(50), ")
            lstrQuery.Append("series varchar(10) null, ")
            lstrQuery.Append("scripname varchar(100) null, ")
            lstrQuery.Append("instName varchar(50) null, ")
            lstrQuery.Append("expirydate varchar(50) null, ")
            lstrQuery.Append("defaultDQ varchar(10), ")
            lstrQuery.Append("defaultQTY varchar(10), ")
            lstrQuery.Append("defaultPrice varchar(20), ")
            lstrQuery.Append("defaultProtPer varchar(10) ) ")
            Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrQuery.ToString(), "UserScreenFields_Express", TABLE_NAME)

            Return True
        Catch ex As Exception
            Logger.WriteLog("Error while creating ScripWiseOrderValues table " & ex.Message.ToString())
            Return False
        End Try
    End Function
#End Region

#Region "Save Order Settings to DB"
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim lobjDbCmd As SqlClient.SqlCommand = Nothing
        ' checkForExists also writes the new values into the cached entry, so an instrument
        ' already cached gets an UPDATE rather than a second row.
        If checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) Then
            updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Exit Sub
        End If
        Try
            Dim lstrstrKey As String
            Dim lstrQuery As System.Text.StringBuilder
            Dim lobjSecurity As Utilities.SecurityBase
            Dim lobjContract As Utilities.ContractBase
            Dim lstucOrdVal As DefaultOrderSettings.structOrdValues
            lstrQuery = New System.Text.StringBuilder
            ' Equity scrips are cast to SecurityBase and keyed by Token; every other market is
            ' cast to ContractBase and keyed by Id. CType throws, and the error is logged, if the
            ' object's runtime type does not match its MarketId.
            If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                lobjSecurity = CType(pobjScript, Utilities.SecurityBase)
                lstrstrKey = lobjSecurity.Token & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
                lstucOrdVal.token = lstrstrKey
                lstucOrdVal.symbol = lobjSecurity.Symbol
                lstucOrdVal.series = lobjSecurity.Series
                lstucOrdVal.scripname = lobjSecurity.Name
                lstucOrdVal.instName = ""
                lstucOrdVal.dispexpdt = ""
                lstrQuery.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                lstrQuery.Append(" Values ( ")
                lstrQuery.Append("@tokenkey , @symbol , @series , @scripname , ")
                lstrQuery.Append("@defaultDQ , @defaultQTY , @defaultPrice , @defaultProtPer )")
            Else
                lobjContract = CType(pobjScript, Utilities.ContractBase)
                lstrstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
                lstucOrdVal.token = lstrstrKey
                lstucOrdVal.symbol = lobjContract.Symbol
                lstucOrdVal.series = ""
                lstucOrdVal.scripname = ""
                lstucOrdVal.instName = lobjContract.InstrumentName
                lstucOrdVal.dispexpdt = lobjContract.DisplayExpiryDate
                lstrQuery.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                lstrQuery.Append(" Values ( ")
                lstrQuery.Append("@tokenkey , @symbol , @instName , @expirydate , ")
                lstrQuery.Append("@defaultDQ , @defaultQTY , @defaultPrice , @defaultProtPer )")
            End If
            ' Opens the user's database on the passed connection before the command is created
            ' from it.
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            lobjDbCmd = pobjConnection.CreateCommand()
            lobjDbCmd.CommandText = lstrQuery.ToString
            ' If(x, "") turns Nothing into an empty string so every parameter carries a value.
            ' Both pairs of descriptive parameters are added whichever INSERT text was chosen.
            lobjDbCmd.Parameters.AddWithValue("@tokenkey", If(lstucOrdVal.token, ""))
            lobjDbCmd.Parameters.AddWithValue("@symbol", If(lstucOrdVal.symbol, ""))
            lobjDbCmd.Parameters.AddWithValue("@series", If(lstucOrdVal.series, ""))
            lobjDbCmd.Parameters.AddWithValue("@scripname", If(lstucOrdVal.scripname, ""))
            lobjDbCmd.Parameters.AddWithValue("@instName", If(lstucOrdVal.instName, ""))
            lobjDbCmd.Parameters.AddWithValue("@expirydate", If(lstucOrdVal.dispexpdt, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultDQ", If(pstrDQ, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultQTY", If(pstrQTY, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultPrice", If(pstrPrice, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultProtPer", If(pstrProtPer, ""))
            lobjDbCmd.ExecuteNonQuery()
            ' The cache is updated only after the INSERT runs without throwing; an exception skips
            ' it and is only logged. ContainsKey guards Add, which throws on a duplicate key.
            If mobjScripWiseOrdSett IsNot Nothing Then
                lstucOrdVal.DQ = pstrDQ
                lstucOrdVal.QTY = pstrQTY
                lstucOrdVal.PRICE = pstrPrice
                lstucOrdVal.PROTPER = pstrProtPer
                If mobjScripWiseOrdSett.ContainsKey(lstrstrKey) = False Then
                    mobjScripWiseOrdSett.Add(lstrstrKey, lstucOrdVal)
                End If
            End If
            Exit Sub
        Catch ex As Exception
            Logger.WriteLog("Error In saveOrderSettings : " & ex.Message)
            Exit Sub
        Finally
            ' Runs on every path, including the early Exit Sub statements, so the command is
            ' always disposed.
            If lobjDbCmd IsNot Nothing Then lobjDbCmd.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Recomputes the same composite key as saveOrderSettings and overwrites only the four default
    ''' columns of the matching row, leaving the descriptive columns as first inserted. A key with
    ''' no row updates nothing, and any exception is swallowed without logging.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim lobjDbCmd As SqlClient.SqlCommand = Nothing
        Try
            Dim lstrstrKey As String
            Dim lstrQuery As System.Text.StringBuilder
            Dim lobjSecurity As Utilities.SecurityBase
            Dim lobjContract As Utilities.ContractBase
            lstrQuery = New System.Text.StringBuilder
            If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                lobjSecurity = CType(pobjScript, Utilities.SecurityBase)
                lstrstrKey = lobjSecurity.Token & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
            Else
                lobjContract = CType(pobjScript, Utilities.ContractBase)
                lstrstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            End If
            lstrQuery.Append("UPDATE ").Append(TABLE_NAME).Append(" SET ")
            lstrQuery.Append("defaultDQ =").Append("@defaultDQ,")
            lstrQuery.Append("defaultQTY =").Append("@defaultQTY,")
            lstrQuery.Append("defaultPrice =").Append("@defaultPrice,")
            lstrQuery.Append("defaultProtPer =").Append("@defaultProtPer")
            lstrQuery.Append(" WHERE tokenkey =").Append("@tokenkey")
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            lobjDbCmd = pobjConnection.CreateCommand()
            lobjDbCmd.CommandText = lstrQuery.ToString
            lobjDbCmd.Parameters.AddWithValue("@defaultDQ", If(pstrDQ, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultQTY", If(pstrQTY, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultPrice", If(pstrPrice, ""))
            lobjDbCmd.Parameters.AddWithValue("@defaultProtPer", If(pstrProtPer, ""))
            lobjDbCmd.Parameters.AddWithValue("@tokenkey", If(lstrstrKey, ""))
            lobjDbCmd.ExecuteNonQuery()
            Exit Sub
        Catch ex As Exception
            Exit Sub
        Finally
            If lobjDbCmd IsNot Nothing Then lobjDbCmd.Dispose()
        End Try
    End Sub


#End Region

#Region "Delete saved ordersettings for scrip"
    ''' <summary>
    ''' pstrKey must already be in composite form, as stored in tokenkey and used as the cache key.
    ''' The cache entry is removed only after the DELETE runs without throwing, and errors are
    ''' swallowed silently.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SqlClient.SqlConnection, ByVal pstrKey As String)
        Dim lobjDbCmd As SqlClient.SqlCommand = Nothing
        Try
            Dim lstrQuery As System.Text.StringBuilder = New System.Text.StringBuilder
            lstrQuery.Append("DELETE  FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("@tokenkey")
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            lobjDbCmd = pobjcoon.CreateCommand()
            lobjDbCmd.CommandText = lstrQuery.ToString
            lobjDbCmd.Parameters.AddWithValue("@tokenkey", If(pstrKey, ""))
            lobjDbCmd.ExecuteNonQuery()
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then
                    mobjScripWiseOrdSett.Remove(pstrKey)
                End If
            End If
            Exit Sub

        Catch ex As Exception : Exit Sub
        Finally
            If lobjDbCmd IsNot Nothing Then lobjDbCmd.Dispose()
        End Try
    End Sub
#End Region

#Region "Check if exists in hashtable table"
    ''' <summary>
    ''' Besides reporting whether the key is cached, this stores the new values in the cached entry.
    ''' It returns False when the cache is Nothing, the key is absent or anything throws.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Try
            Dim lstrstrKey As String
            Dim lobjSecurity As Utilities.SecurityBase
            Dim lobjContract As Utilities.ContractBase
            Dim lstucOrdVal As New DefaultOrderSettings.structOrdValues
            If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                lobjSecurity = CType(pobjScript, Utilities.SecurityBase)
                lstrstrKey = lobjSecurity.Token & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
            Else
                lobjContract = CType(pobjScript, Utilities.ContractBase)
                lstrstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            End If
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(lstrstrKey) Then
                    ' structOrdValues is a value type, so the Hashtable hands back a copy; the
                    ' edited copy must be written back through Item(key), or the change is lost.
                    lstucOrdVal = CType(mobjScripWiseOrdSett.Item(lstrstrKey), DefaultOrderSettings.structOrdValues)
                    lstucOrdVal.DQ = pstrDQ
                    lstucOrdVal.QTY = pstrQTY
                    lstucOrdVal.PRICE = pstrPrice
                    lstucOrdVal.PROTPER = pstrProtPer
                    mobjScripWiseOrdSett.Item(lstrstrKey) = lstucOrdVal
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception : Return False
        End Try
    End Function
#End Region

#Region "Open ScripWiseOrderSettingsTable table "
    ''' <summary>
    ''' Opens the user's database and creates the table when it is missing. It returns True if the
    ''' table already existed or was just created, and False if the connection is Nothing afterwards
    ''' or anything throws.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", Application.StartupPath, "")

            If Not pobjConnection Is Nothing Then
                If Not Utilities.LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "read scrip wise order settings"
    ''' <summary>
    ''' Loads every stored row into the cache after OpenTable has made sure the table exists;
    ''' OpenTable's result is not checked. Keys already cached are skipped, so an entry cached
    ''' earlier keeps its cached values.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long)
        Dim lobjSqlCmd As SqlClient.SqlCommand = Nothing
        Dim lobjDbReader As SqlClient.SqlDataReader = Nothing
        Dim lstucOrdVal As DefaultOrderSettings.structOrdValues
        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)
            lobjSqlCmd = pobjConnection.CreateCommand()
            ' isnull turns nulls in the four nullable columns into empty strings, so CStr never
            ' meets DBNull for them.
            lobjSqlCmd.CommandText = "SELECT tokenkey,symbol,isnull(series,'') series,isnull(scripname,'') scripname,isnull(instName,'') instName,isnull(expirydate,'') expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " & TABLE_NAME
            lobjDbReader = lobjSqlCmd.ExecuteReader
            If lobjDbReader.HasRows Then
                While lobjDbReader.Read
                    ' The same structure variable is reused for every row. Add stores a boxed
                    ' copy, so later rows do not change entries already added.
                    lstucOrdVal.token = CStr(lobjDbReader.Item("tokenkey"))
                    lstucOrdVal.symbol = CStr(lobjDbReader.Item("symbol"))
                    lstucOrdVal.series = CStr(lobjDbReader.Item("series"))
                    lstucOrdVal.scripname = CStr(lobjDbReader.Item("scripname"))
                    lstucOrdVal.instName = CStr(lobjDbReader.Item("instName"))
                    lstucOrdVal.dispexpdt = CStr(lobjDbReader.Item("expirydate"))
                    lstucOrdVal.DQ = CStr(lobjDbReader.Item("defaultDQ"))
                    lstucOrdVal.QTY = CStr(lobjDbReader.Item("defaultQTY"))
                    lstucOrdVal.PRICE = CStr(lobjDbReader.Item("defaultPrice"))
                    lstucOrdVal.PROTPER = CStr(lobjDbReader.Item("defaultProtPer"))
                    If mobjScripWiseOrdSett.ContainsKey(lstucOrdVal.token) = False Then
                        mobjScripWiseOrdSett.Add(lstucOrdVal.token, lstucOrdVal)
                    End If
                End While
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In readScripWiseOrdSetttings : " & ex.Message)
        Finally
            ' Closes the reader before disposing its command, including when reading failed part
            ' way.
            If lobjDbReader IsNot Nothing Then
                lobjDbReader.Close()
            End If
            If lobjSqlCmd IsNot Nothing Then lobjSqlCmd.Dispose()
        End Try
    End Sub
#End Region

End Class
