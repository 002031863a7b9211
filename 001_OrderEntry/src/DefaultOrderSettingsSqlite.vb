' Keeps per-scrip default order values (disclosed quantity, quantity, price and protection
' percent) in a user-specific SQLite table and mirrors them in the shared Hashtable
' mobjScripWiseOrdSett. Each row and cache entry is keyed by a token built as
' Id^ExchangeId^MarketId, from either an equity security or a contract. OpenTable must run first
' to make sure the table exists, and readScripWiseOrdSetttings loads existing rows into the cache.
' saveOrderSettings asks checkForExists whether the token is already cached and then either
' updates the row or inserts a new one. deleteOrdsetttingForScrip removes the row and its cache
' entry together.
Imports Finisar.SQLite
Imports Utilities
Imports Infrastructure

Public Class DefaultOrderSettingsSqlite
    Shared TABLE_NAME As String = "ScripWiseOrderValues"
    ''' <summary>
    ''' Set only when OpenTable has to create the table, to the result of that creation; it stays
    ''' False when the table was already there.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Cache of structOrdValues keyed by token key; it is the only thing checkForExists consults,
    ''' so its contents decide between UPDATE and INSERT.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

    ''' <summary>
    ''' Every column is text, and tokenkey carries no unique constraint, so one row per token is
    ''' kept only by the cache check in saveOrderSettings. Any exception yields False.
    ''' </summary>
    Private Shared Function createTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            'Creating Table SQL
            Dim strCreateTable As New Text.StringBuilder
            strCreateTable.Append("create table ").Append(TABLE_NAME).Append(" ( ")
            strCreateTable.Append("tokenkey varchar(10), ")
            strCreateTable.Append("symbol varchar(50), ")
            strCreateTable.Append("series varchar(10) null, ")
            strCreateTable.Append("scripname varchar(100) null, ")
            strCreateTable.Append("instName varchar(50) null, ")
            strCreateTable.Append("expirydate varchar(50) null, ")
            strCreateTable.Append("defaultDQ varchar(10), ")
            strCreateTable.Append("defaultQTY varchar(10), ")
            strCreateTable.Append("defaultPrice varchar(20), ")
            strCreateTable.Append("defaultProtPer varchar(10) ) ")

            ' Creation is delegated with the table name and screen-fields database name, and that
            ' call's result is returned as is.
            Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateTable.ToString, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens the user's database through the ByRef connection, then creates the table if it is
    ''' missing. Returns True when the table exists or was just created, and False when the
    ''' connection is still Nothing or anything throws.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection IsNot Nothing Then
                If LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) = False Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return (mblnIsTblExists)
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Upsert of one scrip's defaults. An existing cache entry means UPDATE, otherwise INSERT plus
    ''' a new cache entry; exceptions on the insert path are swallowed without logging.
    ''' </summary>
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim cmdOrderSettings As SQLiteCommand = Nothing
        ' The choice rests on the cache alone, so readScripWiseOrdSetttings should have loaded the
        ' table first or a stored token gets a second row. On a hit, checkForExists has already
        ' written the new values into the cache before the UPDATE runs.
        If checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) = True Then
            updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
        Else
            Try

                Dim structSetVal As DefaultOrderSettings.structOrdValues
                Dim sbSql As New System.Text.StringBuilder
                Dim strTokenKey As String

                ' Equity scrips are read as SecurityBase (series and name kept); every other
                ' market is read as ContractBase (instrument name and display expiry kept). An
                ' object of the wrong type throws on conversion and is caught below.
                If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                    Dim objscrip As Utilities.SecurityBase
                    objscrip = pobjScript
                    ' For Id 22, ExchangeId 1 and MarketId 2 the key is "22^1^2"; the same format
                    ' is rebuilt in updateOrderSettings and checkForExists and expected by
                    ' deleteOrdsetttingForScrip.
                    strTokenKey = objscrip.Id & "^" & objscrip.ExchangeId & "^" & objscrip.MarketId
                    structSetVal.token = strTokenKey
                    structSetVal.symbol = objscrip.Symbol
                    structSetVal.series = objscrip.Series
                    structSetVal.scripname = objscrip.Name
                    structSetVal.instName = ""
                    structSetVal.dispexpdt = ""
                    ' The equity insert leaves instName and expirydate NULL; the contract insert
                    ' below leaves series and scripname NULL, matching the blank strings put in
                    ' the cached struct.
                    sbSql.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                    sbSql.Append(" Values ( ")
                    sbSql.Append("'").Append(objscrip.Id).Append("^").Append(objscrip.ExchangeId).Append("^").Append(objscrip.MarketId).Append("'").Append(" , ")
                    sbSql.Append("'").Append(SqlText(objscrip.Symbol)).Append("' , '").Append(SqlText(objscrip.Series)).Append("'").Append(" , '").Append(SqlText(objscrip.Name)).Append("' , ")
                    sbSql.Append("'").Append(SqlText(pstrDQ)).Append("' , '").Append(SqlText(pstrQTY)).Append("',")
                    sbSql.Append("'").Append(SqlText(pstrPrice)).Append("' , '").Append(SqlText(pstrProtPer)).Append("' )")
                Else
                    Dim objcontract As Utilities.ContractBase
                    objcontract = pobjScript
                    strTokenKey = objcontract.Id & "^" & objcontract.ExchangeId & "^" & objcontract.MarketId
                    structSetVal.token = strTokenKey
                    structSetVal.symbol = objcontract.Symbol
                    structSetVal.series = ""
                    structSetVal.scripname = ""
                    structSetVal.instName = objcontract.InstrumentName
                    structSetVal.dispexpdt = objcontract.DisplayExpiryDate
                    sbSql.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                    sbSql.Append(" Values ( ")
                    sbSql.Append("'").Append(objcontract.Id).Append("^").Append(objcontract.ExchangeId).Append("^").Append(objcontract.MarketId).Append("'").Append(" , ")
                    sbSql.Append("'").Append(SqlText(objcontract.Symbol)).Append("'").Append(" , '").Append(SqlText(objcontract.InstrumentName)).Append("' , '").Append(SqlText(objcontract.DisplayExpiryDate)).Append("', ")
                    sbSql.Append("'").Append(SqlText(pstrDQ)).Append("','").Append(SqlText(pstrQTY)).Append("',")
                    sbSql.Append("'").Append(SqlText(pstrPrice)).Append("','").Append(SqlText(pstrProtPer)).Append("' )")
                End If
                ' The database is reopened for the logged-in user before each command, so the
                ' connection passed in may be closed or Nothing on entry.
                LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
                cmdOrderSettings = pobjConnection.CreateCommand
                cmdOrderSettings.CommandText = sbSql.ToString
                cmdOrderSettings.ExecuteNonQuery()

                ' The cache gains the entry only after ExecuteNonQuery succeeds; a key already
                ' cached is left untouched.
                If Not IsNothing(mobjScripWiseOrdSett) Then
                    structSetVal.DQ = pstrDQ
                    structSetVal.QTY = pstrQTY
                    structSetVal.PRICE = pstrPrice
                    structSetVal.PROTPER = pstrProtPer
                    If Not mobjScripWiseOrdSett.ContainsKey(strTokenKey) Then
                        mobjScripWiseOrdSett.Add(strTokenKey, structSetVal)
                    End If
                End If

            Catch ex As Exception
            Finally
                If Not cmdOrderSettings Is Nothing Then cmdOrderSettings.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes the four default values onto the row with this token key. Only reached after
    ''' checkForExists changed the cache, so a failure here leaves the cache ahead of the table;
    ''' errors are logged and not raised.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim cmdOrderSettings As SQLiteCommand = Nothing
        Try
            Dim sbSql As New System.Text.StringBuilder
            Dim strTokenKey As String
            If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim objscrip As Utilities.SecurityBase
                objscrip = pobjScript
                strTokenKey = objscrip.Id & "^" & objscrip.ExchangeId & "^" & objscrip.MarketId
            Else
                Dim objcontract As Utilities.ContractBase
                objcontract = pobjScript
                strTokenKey = objcontract.Id & "^" & objcontract.ExchangeId & "^" & objcontract.MarketId
            End If
            sbSql.Append("UPDATE ").Append(TABLE_NAME).Append(" SET  ")
            sbSql.Append("defaultDQ =").Append("'").Append(SqlText(pstrDQ)).Append("',")
            sbSql.Append("defaultQTY =").Append("'").Append(SqlText(pstrQTY)).Append("',")
            sbSql.Append("defaultPrice =").Append("'").Append(SqlText(pstrPrice)).Append("',")
            sbSql.Append("defaultProtPer =").Append("'").Append(SqlText(pstrProtPer)).Append("'")
            ' Every row carrying this token key gets the new values.
            sbSql.Append(" WHERE tokenkey =").Append("'").Append(SqlText(strTokenKey)).Append("'")
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            cmdOrderSettings = pobjConnection.CreateCommand
            cmdOrderSettings.CommandText = sbSql.ToString
            cmdOrderSettings.ExecuteNonQuery()
        Catch ex As Exception
            Logger.WriteLog("Error while setting scrip wise default values." & ex.Message)
        Finally
            If Not cmdOrderSettings Is Nothing Then cmdOrderSettings.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' pstrKey must be in Id^ExchangeId^MarketId form to match a row. The cache entry is removed
    ''' only after the DELETE succeeds, and any error is swallowed.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SQLiteConnection, ByVal pstrKey As String)
        Dim cmdOrdSett As SQLiteCommand = Nothing
        Try
            Dim sbSql As New System.Text.StringBuilder
            sbSql.Append("DELETE  FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("'").Append(SqlText(pstrKey)).Append("'")
            LocalDbUtility.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            cmdOrdSett = pobjcoon.CreateCommand
            cmdOrdSett.CommandText = sbSql.ToString
            cmdOrdSett.ExecuteNonQuery()

            If Not IsNothing(mobjScripWiseOrdSett) Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) = True Then
                    mobjScripWiseOrdSett.Remove(pstrKey)
                End If
            End If

        Catch ex As Exception

        Finally
            If Not cmdOrdSett Is Nothing Then cmdOrdSett.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Not a pure check: on a cache hit it overwrites the cached values with the ones passed in and
    ''' returns True. A miss, a Nothing cache or an exception gives False.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Try
            Dim strTokenKey As String
            Dim structSetVal As DefaultOrderSettings.structOrdValues
            If pobjScript.MarketId = Constants.General.SELRANEX_EQUITY_VALUE Then
                Dim objscrip As Utilities.SecurityBase
                objscrip = pobjScript
                strTokenKey = objscrip.Id & "^" & objscrip.ExchangeId & "^" & objscrip.MarketId
            Else
                Dim objcontract As Utilities.ContractBase
                objcontract = pobjScript
                strTokenKey = objcontract.Id & "^" & objcontract.ExchangeId & "^" & objcontract.MarketId
            End If
            If Not IsNothing(mobjScripWiseOrdSett) Then
                If mobjScripWiseOrdSett.ContainsKey(strTokenKey) = True Then
                    ' structOrdValues is a value type, so the edited copy must be stored back into
                    ' the Hashtable, as done below, or the change is lost.
                    structSetVal = CType(mobjScripWiseOrdSett(strTokenKey), DefaultOrderSettings.structOrdValues)
                    structSetVal.DQ = pstrDQ
                    structSetVal.QTY = pstrQTY
                    structSetVal.PRICE = pstrPrice
                    structSetVal.PROTPER = pstrProtPer

                    mobjScripWiseOrdSett(strTokenKey) = structSetVal
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Fills the cache from every table row. It opens the table for the logged-in user, creating an
    ''' empty one on first use, and ignores OpenTable's result.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long)
        Dim cmdScripWiseOrdSetting As SQLiteCommand
        Dim drdScripWiseOrdSetting As SQLiteDataReader = Nothing

        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)
            cmdScripWiseOrdSetting = pobjConnection.CreateCommand
            cmdScripWiseOrdSetting.CommandText = "SELECT tokenkey,symbol,series,scripname,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " & TABLE_NAME
            drdScripWiseOrdSetting = cmdScripWiseOrdSetting.ExecuteReader

            While drdScripWiseOrdSetting.Read
                Dim structOrdSett As DefaultOrderSettings.structOrdValues
                structOrdSett.token = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("tokenkey"))
                structOrdSett.symbol = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("symbol"))
                structOrdSett.series = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("series"))
                structOrdSett.scripname = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("scripname"))
                structOrdSett.instName = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("instName"))
                structOrdSett.dispexpdt = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("expirydate"))
                structOrdSett.DQ = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("defaultDQ"))
                structOrdSett.QTY = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("defaultQTY"))
                structOrdSett.PRICE = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("defaultPrice"))
                structOrdSett.PROTPER = LocalDbUtility.GetStringValue(drdScripWiseOrdSetting("defaultProtPer"))
                ' When several rows share a token, the first one read stays cached; entries
                ' already in the cache are not replaced by table values.
                If mobjScripWiseOrdSett.ContainsKey(structOrdSett.token) = False Then
                    mobjScripWiseOrdSett.Add(structOrdSett.token, structOrdSett)
                End If

            End While

        Catch ex As Exception
        Finally
            ' Closing the reader runs even when a read fails, and any error is swallowed, leaving
            ' the cache with whatever rows were added before it.
            If Not drdScripWiseOrdSetting Is Nothing Then drdScripWiseOrdSetting.Close()
        End Try

    End Sub

    'Doubles single quotes so a value can stand inside an SQL string literal
    Private Shared Function SqlText(ByVal pstrValue As String) As String
        Return Replace(pstrValue, "'", "''")
    End Function

End Class
