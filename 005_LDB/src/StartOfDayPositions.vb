Imports System.Data

''' <summary>
''' Start-of-day (brought forward) positions. The server's download goes into the
''' StartOfDayPositions table of the transaction database, which the net-position views join.
''' The net-position screens also keep, per user, exchange, market, token and dealer, the
''' start-of-day quantities and amounts their replies carry, for later recalculation.
''' </summary>
Public Class StartOfDayPositions
    ''' <summary>Start-of-day buy and sell quantities and amounts of one position.</summary>
    Public Structure SDvalues
        Public SDBuyQuantity As Long
        Public SDBuyAmount As Long
        Public SDSellQuantity As Long
        Public SDSellAmount As Long
    End Structure

    ''' <summary>Field order of a downloaded start-of-day record.</summary>
    Public Enum SDFields
        SDId
        SDUSID
        SDEXID
        SDSCID
        SDSegmentId
        SDBuyQuantity
        SDBuyAmount
        SDSellQuantity
        SDSellAmount
    End Enum

    Private Shared ReadOnly mobjValues As New Dictionary(Of String, SDvalues)
    Private mlngSDId As Long

    ''' <summary>Id of the last record stored by SetStartOfDayPositions; the next download starts after it.</summary>
    Public ReadOnly Property SDId() As Long
        Get
            Return mlngSDId
        End Get
    End Property

    Private Shared Function GetKey(ByVal pobjUserId As Object, ByVal pobjExchange As Object, ByVal pobjMarket As Object, ByVal pobjToken As Object, ByVal pobjDealer As Object) As String
        Return String.Join("^", New String() {CStr(pobjUserId).Trim, CStr(pobjExchange).Trim, CStr(pobjMarket).Trim, CStr(pobjToken).Trim, If(pobjDealer Is Nothing, "", CStr(pobjDealer).Trim)})
    End Function

    Private Shared Function ToLong(ByVal pobjValue As Object) As Long
        If pobjValue Is Nothing OrElse IsDBNull(pobjValue) Then Return 0
        Return CLng(Val(CStr(pobjValue)))
    End Function

    ''' <summary>Keeps one position's start-of-day figures, replacing any kept before.</summary>
    Public Shared Sub storeSDBSQtyNAmnt(ByVal pobjUserId As Object, ByVal pobjExchange As Object, ByVal pobjMarket As Object, ByVal pobjToken As Object,
                                        ByVal pobjBuyQuantity As Object, ByVal pobjBuyAmount As Object, ByVal pobjSellAmount As Object, ByVal pobjSellQuantity As Object,
                                        ByVal pobjDealer As Object)
        Dim lobjValues As New SDvalues
        lobjValues.SDBuyQuantity = ToLong(pobjBuyQuantity)
        lobjValues.SDBuyAmount = ToLong(pobjBuyAmount)
        lobjValues.SDSellAmount = ToLong(pobjSellAmount)
        lobjValues.SDSellQuantity = ToLong(pobjSellQuantity)
        SyncLock mobjValues
            mobjValues(GetKey(pobjUserId, pobjExchange, pobjMarket, pobjToken, pobjDealer)) = lobjValues
        End SyncLock
    End Sub

    ''' <summary>The figures kept for the position; all zero when none were kept.</summary>
    Public Shared Function getSDBSQtyNAmnt(ByVal pobjUserId As Object, ByVal pobjExchange As Object, ByVal pobjMarket As Object, ByVal pobjToken As Object, ByVal pobjDealer As Object) As SDvalues
        Dim lobjValues As SDvalues = Nothing
        SyncLock mobjValues
            mobjValues.TryGetValue(GetKey(pobjUserId, pobjExchange, pobjMarket, pobjToken, pobjDealer), lobjValues)
        End SyncLock
        Return lobjValues
    End Function

    ''' <summary>
    ''' Stores a download reply (status record, then one record per position in SDFields order)
    ''' into the StartOfDayPositions table, creating it when missing; a position already stored
    ''' under its SDId is replaced. The net quantity is buy minus sell and the net amount sell minus
    ''' buy. Returns False when the reply is an error or a record cannot be stored.
    ''' </summary>
    Public Function SetStartOfDayPositions(ByVal pobjConnection As IDbConnection, ByVal plngUserId As Long, ByVal pstrServerData As String) As Boolean
        Dim lobjRecords As New RecordSplitter.RecordHelper(pstrServerData)
        If lobjRecords.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then Return False
        Try
            If pobjConnection.State <> ConnectionState.Open Then pobjConnection.Open()
            CreateTable(pobjConnection)
            For lintRecord As Integer = 1 To lobjRecords.numberOfRecords - 1
                Dim larrFields() As String = lobjRecords.getRecord(lintRecord)
                If larrFields.Length <= SDFields.SDSellAmount Then Continue For
                Dim lobjValues(SDFields.SDSellAmount) As Long
                For lintField As Integer = 0 To SDFields.SDSellAmount
                    lobjValues(lintField) = ToLong(larrFields(lintField))
                Next
                Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                    lobjCommand.CommandText = "DELETE FROM " & Constants.General.TABLE_START_OF_DAY_POSITIONS & " WHERE SDId = @SDId"
                    AddParameter(lobjCommand, "@SDId", lobjValues(SDFields.SDId))
                    lobjCommand.ExecuteNonQuery()
                End Using
                Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                    lobjCommand.CommandText = "INSERT INTO " & Constants.General.TABLE_START_OF_DAY_POSITIONS &
                        " (SDId, SDUSID, SDEXID, SDSCID, SDSegmentId, SDBuyQuantity, SDBuyAmount, SDSellQuantity, SDSellAmount, SDNetQuantity, SDNetAmount)" &
                        " VALUES (@SDId, @SDUSID, @SDEXID, @SDSCID, @SDSegmentId, @SDBuyQuantity, @SDBuyAmount, @SDSellQuantity, @SDSellAmount, @SDNetQuantity, @SDNetAmount)"
                    For lintField As Integer = 0 To SDFields.SDSellAmount
                        AddParameter(lobjCommand, "@" & CType(lintField, SDFields).ToString, lobjValues(lintField))
                    Next
                    AddParameter(lobjCommand, "@SDNetQuantity", lobjValues(SDFields.SDBuyQuantity) - lobjValues(SDFields.SDSellQuantity))
                    AddParameter(lobjCommand, "@SDNetAmount", lobjValues(SDFields.SDSellAmount) - lobjValues(SDFields.SDBuyAmount))
                    lobjCommand.ExecuteNonQuery()
                End Using
                If lobjValues(SDFields.SDId) > mlngSDId Then mlngSDId = lobjValues(SDFields.SDId)
            Next
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetStartOfDayPositions : " & ex.Message)
            Return False
        End Try
    End Function

    Private Shared Sub CreateTable(ByVal pobjConnection As IDbConnection)
        Try
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "SELECT COUNT(*) FROM " & Constants.General.TABLE_START_OF_DAY_POSITIONS & " WHERE 1 = 0"
                lobjCommand.ExecuteScalar()
            End Using
        Catch ex As Exception
            Using lobjCommand As IDbCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "CREATE TABLE " & Constants.General.TABLE_START_OF_DAY_POSITIONS &
                    " (SDId bigint NOT NULL PRIMARY KEY, SDUSID bigint, SDEXID bigint, SDSCID bigint, SDSegmentId bigint, SDBuyQuantity bigint, SDBuyAmount bigint," &
                    " SDSellQuantity bigint, SDSellAmount bigint, SDNetQuantity bigint, SDNetAmount bigint)"
                lobjCommand.ExecuteNonQuery()
            End Using
        End Try
    End Sub

    Private Shared Sub AddParameter(ByVal pobjCommand As IDbCommand, ByVal pstrName As String, ByVal pobjValue As Object)
        Dim lobjParameter As IDbDataParameter = pobjCommand.CreateParameter
        lobjParameter.ParameterName = pstrName
        lobjParameter.Value = pobjValue
        pobjCommand.Parameters.Add(lobjParameter)
    End Sub
End Class
