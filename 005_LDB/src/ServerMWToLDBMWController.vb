' Copies a market watch from the server into the local database, and keeps shared in-memory
' collections and Id-keyed hashtables of server and local market watches. AddServerMWToLDBMW sends
' the request, splits the reply into a master record, field records and token records, and parses
' each through a Fill helper into an instance field. It then writes the master, fields and tokens
' to the local database and adds the master to the shared local collection and hash.
' ConstructLDBMWHash must have built mobjLDBMWHash before AddServerMWToLDBMW, CompareMarketWatchID
' or DeleteEntryFromLDBMW run, since all three use it.
Imports DataForStocks
Imports RecordSplitter
Imports LDB.LocalMarketWatch
Imports Constants
Imports CommonDialog
Imports Infrastructure
Public Class ServerMWToLDBMWController

#Region "Variables"

    ''' <summary>
    ''' Column names of the DataTable built by GetMarketWatches.
    ''' </summary>
    Public Const MarketWatchID As String = "ID"
    Public Const MarketWatchName As String = "Name"
    ''' <summary>
    ''' Fill helpers write their result into these fields rather than returning it, and the caller
    ''' reads them right after each call.
    ''' </summary>
    Dim mobjMarketWatchColl As MarketWatchCollection

    ''' <summary>
    ''' Shared Id-to-MarketWatch lookups for the server and local lists, rebuilt from scratch by the
    ''' Construct methods below.
    ''' </summary>
    Public Shared mobjServerMWHash As Hashtable
    Public Shared mobjLDBMWHash As Hashtable


    Public Shared mobjLDBMWCollection As MarketWatchCollection
    Public Shared mobjServerMWCollection As MarketWatchCollection

    Dim mobjMWField As LDB.LocalMarketWatch.MarketWatchField
    Dim mobjMWToken As LDB.LocalMarketWatch.MarketWatchToken
    Dim mobjMarketWatch As LDB.LocalMarketWatch.MarketWatch
    Dim mobjMWFields As New LDB.LocalMarketWatch.MarketWatchFieldsCollection
    Dim mobjMWTokens As New LDB.LocalMarketWatch.MarketWatchTokensCollection
    ''' <summary>
    ''' Id given to AddServerMWToLDBMW; every parsed field and token gets this as its MarketWatchId,
    ''' whatever Id the master record holds.
    ''' </summary>
    Dim mintCurrentMarketWatchId As Integer

    ''' <summary>
    ''' Raised by DeleteEntryFromLDBMW after the database rows and in-memory entries are gone.
    ''' </summary>
    Public Event MWDeleted(ByVal pintMarketWatchId As Integer)
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Builds one row per market watch, with Name first and then ID. The columns are added with no
    ''' type, so they default to String and the integer Id is stored as text. An empty collection
    ''' gives a table with columns and no rows; a Nothing collection returns Nothing.
    ''' </summary>
    Public Function GetMarketWatches(ByVal pobjCollection As LocalMarketWatch.MarketWatchCollection) As DataTable
        If Not (pobjCollection Is Nothing) Then
            Dim dtMWTable As New DataTable
            Dim dr As DataRow
            dtMWTable.Columns.Add(MarketWatchName)
            dtMWTable.Columns.Add(MarketWatchID)


            Dim myEnum As IEnumerator
            myEnum = pobjCollection.GetEnumerator

            While myEnum.MoveNext
                dr = dtMWTable.NewRow()
                Dim objMarketWatch As LocalMarketWatch.MarketWatch
                objMarketWatch = myEnum.Current
                dr(MarketWatchName) = objMarketWatch.Name
                dr(MarketWatchID) = objMarketWatch.Id
                dtMWTable.Rows.Add(dr)
            End While
            Return dtMWTable
        End If
        Return Nothing
    End Function

    ' It only add the record by the Server Markwt Watch id
    Public Function AddServerMWToLDBMW(ByVal pintMarketWatchID As Integer, ByVal pobjGetDataFromStock As GetDataForStocks) As Boolean

        ' Never assigned after this point; the function returns True or False directly.
        Dim pblnResult As Boolean = False
        Dim intMapLength As Integer = 0
        Dim rhelperMarketWatch As RecordSplitter.RecordHelper
        Dim lstrMarketwatchParamStr As New ArrayList()
        Dim lstrMarketwatchValueStr As New ArrayList()

        Dim lstrServerReply As String


        'Intialize the values.
        mobjMWFields = New LDB.LocalMarketWatch.MarketWatchFieldsCollection
        mobjMWTokens = New LDB.LocalMarketWatch.MarketWatchTokensCollection
        ' Set before any parsing, because FillMarketWatchField and FillMarketWatchToken read it.
        mintCurrentMarketWatchId = pintMarketWatchID
        'Add a userid parameter in the parameter string and its value in value string from GlobalVariables.
        lstrMarketwatchParamStr.Add("marketwatchusid")
        lstrMarketwatchValueStr.Add(gobjLDBUtilityLoginDetails.UserLoginId)

        'Add a MWID parameter in the parameter string and its value in value string from GlobalVariables.
        lstrMarketwatchParamStr.Add("MWID")
        lstrMarketwatchValueStr.Add(pintMarketWatchID.ToString)

        'Add the login authetication parameters.
        lstrMarketwatchParamStr.Add(gobjLDBUtilityConnParameters.LoginKeyName)
        lstrMarketwatchValueStr.Add(gobjLDBUtilityConnParameters.LoginKeyValue)
        lstrMarketwatchParamStr.Add(gobjLDBUtilityConnParameters.ThickClientParameter)
        lstrMarketwatchValueStr.Add(gobjLDBUtilityConnParameters.ThickClientValue)

        'Pass the parameter string array and get the response from sever.
        Dim mrecArrayMastSegments() As String
        Dim mrecMastMarketWatch() As String
        Dim mrecMastFields() As String
        Dim mrecMastTokens() As String

        Try
            'Request the server for the market watch.
            lstrServerReply = pobjGetDataFromStock.GetDataFromServer("/MigrateMarketWatchToLocal", CType(lstrMarketwatchParamStr.ToArray(GetType(String)), String()), CType(lstrMarketwatchValueStr.ToArray(GetType(String)), String()), False, Nothing)
            rhelperMarketWatch = New RecordHelper(lstrServerReply)

            'If the Market Watch vetting is successful then do the migration.
            If rhelperMarketWatch.getField(0, 0) = General.SUCCESS_FLAG Then
                ' Drops the two leading characters. The rest must split on "$" into at least three
                ' segments, master, fields and tokens, because indexes 1 and 2 are read without a
                ' length check. A shorter reply throws into the Catch and returns False.
                lstrServerReply = lstrServerReply.Remove(0, 2)
                mrecArrayMastSegments = lstrServerReply.Split("$"c)
                'Get the huge string inside an array. 
                'Get the string of markwt watch master store in an array.
                'Fill the oject collection from this array.
                If Not IsNothing(mrecArrayMastSegments(0)) AndAlso mrecArrayMastSegments(0).Trim.Length > 0 Then
                    ' Right with length minus one drops the first character of the segment. For
                    ' example "X5|7|Gainers" becomes "5|7|Gainers", and the split below gives
                    ' {"5","7","Gainers"}, read by FIELDS position.
                    mrecArrayMastSegments(0) = Right(mrecArrayMastSegments(0), mrecArrayMastSegments(0).ToString.Length - 1)
                    mrecMastMarketWatch = mrecArrayMastSegments(0).Split("|"c)
                    FillMarketWatch(mrecMastMarketWatch)
                End If
                'Get the string of market watch field store in the array
                'Fill the object from this array and also add the object in the object collection.
                If Not IsNothing(mrecArrayMastSegments(1)) AndAlso mrecArrayMastSegments(1).Trim.Length > 0 Then

                    mrecArrayMastSegments(1) = Right(mrecArrayMastSegments(1), mrecArrayMastSegments(1).ToString.Length - 1)
                    ' Records are separated by "~" and columns by "|". Each record is parsed into
                    ' mobjMWField and then added, so the Add must follow its Fill call.
                    mrecMastFields = mrecArrayMastSegments(1).Split("~"c)

                    'Convert each array element which is a record to an array of fields
                    For index As Integer = 0 To mrecMastFields.Length - 1
                        FillMarketWatchField(mrecMastFields(index).Split("|"c))
                        ' An empty record still yields one element, so it reaches
                        ' FillMarketWatchField and fails on its index reads.
                        mobjMWFields.Add(mobjMWField)
                    Next

                End If


                '' Get the string of tokens store in the array.


                'Fill the  oject from this array and also add the object in the object collection.

                If Not IsNothing(mrecArrayMastSegments(2)) AndAlso mrecArrayMastSegments(2).Trim.Length > 0 Then
                    mrecArrayMastSegments(2) = Right(mrecArrayMastSegments(2), mrecArrayMastSegments(2).ToString.Length - 1)
                    ' Uses the same "~" record and "|" column layout as the field segment, with
                    ' columns read by MWToken position.
                    mrecMastTokens = mrecArrayMastSegments(2).Split("~"c)

                    For index As Integer = 0 To mrecMastTokens.Length - 1
                        FillMarketWatchToken(mrecMastTokens(index).Split("|"c))
                        mobjMWTokens.Add(mobjMWToken)
                    Next

                End If


                'Add the object collection into local db object by invoking 
                'new methods from the object.

                If Not IsNothing(mobjMarketWatch) Then
                    MarketWatch.AddMarketWatch(gobjSQLLiteUserScreenFieldsCon, mobjMarketWatch)
                End If


                ' Both collections are recreated at the top of the method, so these checks always
                ' pass and AddFields or AddTokens runs even when no records were parsed.
                If Not IsNothing(mobjMWFields) Then
                    MarketWatchField.AddFields(gobjSQLLiteUserScreenFieldsCon, mobjMWFields, True)
                End If

                If Not IsNothing(mobjMWTokens) Then
                    MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokens)
                End If


                'Add the objects in UI Collections
                If Not IsNothing(mobjMarketWatch) Then
                    ' The collection is updated before the hash. A duplicate Id makes
                    ' Hashtable.Add throw, and the Catch then returns False after the database
                    ' writes and the collection add have already happened.
                    mobjLDBMWCollection.Add(mobjMarketWatch)
                End If

                If Not IsNothing(mobjMarketWatch) Then
                    mobjLDBMWHash.Add(mobjMarketWatch.Id, mobjMarketWatch)
                End If

                Return True
            Else
                ' Shows the server's message from field 1 of the reply's first record and returns
                ' False without touching the database.
                MyMessage.Show(rhelperMarketWatch.getField(0, 1), "", "ServerMW Convertion. ", CustomDialogIcons.SUCCESS)
                Return False
            End If
        Catch ex As Exception
            ' Any exception, including those rethrown by the Fill helpers, is logged and reported
            ' as False.
            Logger.WriteLog("There was some error in AddServerMWToLDBMW " & ex.Message)
            Return False
        End Try

    End Function

#End Region

    'Parse the Market watch object and fill
    Private Function FillMarketWatch(ByVal pStrMWArray() As String) As Boolean
        Try
            'Create the instance of Market Watch Object
            mobjMarketWatch = New MarketWatch()

            'Fill the Market Watch Object
            If pStrMWArray(FIELDS.ID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Id = CType(pStrMWArray(FIELDS.ID), Integer)
            If pStrMWArray(FIELDS.USID).Trim.ToUpper <> "NULL" Then mobjMarketWatch.UserId = CType(pStrMWArray(FIELDS.USID), Integer)
            If pStrMWArray(FIELDS.Name).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Name = pStrMWArray(FIELDS.Name)
            If pStrMWArray(FIELDS.SegmentId).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SegmentId = CType(pStrMWArray(FIELDS.SegmentId), Integer)
            If pStrMWArray(FIELDS.Format).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Format = CType(pStrMWArray(FIELDS.Format), Integer)
            If pStrMWArray(FIELDS.NoOfLegs).Trim.ToUpper <> "NULL" Then mobjMarketWatch.NoOfLegs = CType(pStrMWArray(FIELDS.NoOfLegs), Integer)
            If pStrMWArray(FIELDS.SortType).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortType = CType(pStrMWArray(FIELDS.SortType), Integer)
            If pStrMWArray(FIELDS.SortFrequency).Trim.ToUpper <> "NULL" Then mobjMarketWatch.SortFrequency = CType(pStrMWArray(FIELDS.SortFrequency), Integer)
            If pStrMWArray(FIELDS.Field4).Trim.ToUpper <> "NULL" Then mobjMarketWatch.Field4 = pStrMWArray(FIELDS.Field4)
            Return True

        Catch Excep As Exception
            ' Rethrows with the original exception as inner exception, so AddServerMWToLDBMW's
            ' Catch logs it.
            Throw New Exception(Excep.Message & vbCrLf & "Error in FillColumns: Error is ", Excep)
        End Try

    End Function

    'Parse the Market watch field object and fill
    Private Function FillMarketWatchField(ByVal pStrMWArray() As String) As Boolean

        Try

            mobjMWField = New LDB.LocalMarketWatch.MarketWatchField()
            mobjMWField.MarketWatchId = mintCurrentMarketWatchId

            If pStrMWArray(MWFIELDS.MWFId).Trim.ToUpper <> "NULL" Then mobjMWField.Id = CType(pStrMWArray(MWFIELDS.MWFId), Integer)
            If pStrMWArray(MWFIELDS.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWField.LegId = CType(pStrMWArray(MWFIELDS.MWFLegId), Integer)
            If pStrMWArray(MWFIELDS.MWFFieldId).Trim.ToUpper <> "NULL" Then mobjMWField.FieldId = CType(pStrMWArray(MWFIELDS.MWFFieldId), Integer)
            If pStrMWArray(MWFIELDS.MWFFormulaId).Trim.ToUpper <> "NULL" Then mobjMWField.FormulaID = CType(pStrMWArray(MWFIELDS.MWFFormulaId), Integer)
            If pStrMWArray(MWFIELDS.MWFSortSequence).Trim.ToUpper <> "NULL" Then mobjMWField.SortSequence = CType(pStrMWArray(MWFIELDS.MWFSortSequence), Integer)
            If pStrMWArray(MWFIELDS.MWFSortOrder).Trim.ToUpper <> "NULL" Then mobjMWField.SortOrder = CType(pStrMWArray(MWFIELDS.MWFSortOrder), Integer)
            If pStrMWArray(MWFIELDS.MWFPosition).Trim.ToUpper <> "NULL" Then mobjMWField.Position = CType(pStrMWArray(MWFIELDS.MWFPosition), Integer)
            If pStrMWArray(MWFIELDS.MWFField3).Trim.ToUpper <> "NULL" Then mobjMWField.Field3 = pStrMWArray(MWFIELDS.MWFField3)

            Return True

        Catch Excep As Exception
            Throw New Exception(Excep.Message & vbCrLf & "Error in FillColumns: Error is ", Excep)
        End Try

    End Function

    'Parse the Market watch token object and fill
    Private Function FillMarketWatchToken(ByVal pStrMWArray() As String) As Boolean
        Try
            mobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken()
            mobjMWToken.MarketWatchId = mintCurrentMarketWatchId
            If pStrMWArray(MWToken.MWTId).Trim.ToUpper <> "NULL" Then mobjMWToken.Id = CType(pStrMWArray(MWToken.MWTId), Integer)
            If pStrMWArray(MWToken.MWTRowNo).Trim.ToUpper <> "NULL" Then mobjMWToken.RowNumber = CType(pStrMWArray(MWToken.MWTRowNo), Integer)
            If pStrMWArray(MWToken.MWFLegId).Trim.ToUpper <> "NULL" Then mobjMWToken.LegId = CType(pStrMWArray(MWToken.MWFLegId), Integer)
            If pStrMWArray(MWToken.MWTExId).Trim.ToUpper <> "NULL" Then mobjMWToken.ExchangeId = CType(pStrMWArray(MWToken.MWTExId), Integer)
            If pStrMWArray(MWToken.MWTSegmentId).Trim.ToUpper <> "NULL" Then mobjMWToken.SegmentId = CType(pStrMWArray(MWToken.MWTSegmentId), Integer)
            If pStrMWArray(MWToken.MWTToken).Trim.ToUpper <> "NULL" Then mobjMWToken.Token = CType(pStrMWArray(MWToken.MWTToken), Integer)
            If pStrMWArray(MWToken.MWTMwNseToken).Trim.ToUpper <> "NULL" Then mobjMWToken.NSETOKEN = CType(pStrMWArray(MWToken.MWTMwNseToken), Integer)
            If pStrMWArray(MWToken.MWTMwZalvitroToken).Trim.ToUpper <> "NULL" Then mobjMWToken.BSETOKEN = CType(pStrMWArray(MWToken.MWTMwZalvitroToken), Integer)
            Return True

        Catch Excep As Exception
            Throw New Exception(Excep.Message & vbCrLf & "Error in FillColumns: Error is ", Excep)
        End Try

    End Function

    'Purpose     :  Function to Create the Hash for Server MarketWatch ID
    'Inputs		:  [Optional]  None
    'Returns		:  None
    Public Sub ConstructServerMWHash()
        Dim lenumServerMarketWatch As IEnumerator
        lenumServerMarketWatch = mobjServerMWCollection.GetEnumerator
        'Create real time symbol hash for faster conversion
        mobjServerMWHash = New Hashtable

        While lenumServerMarketWatch.MoveNext
            Dim objMarketWatch As LocalMarketWatch.MarketWatch
            objMarketWatch = lenumServerMarketWatch.Current
            mobjServerMWHash.Add(objMarketWatch.Id, objMarketWatch)
        End While

    End Sub

    'Purpose     :  Function to Create the Hash for Local MarketWatch ID
    'Inputs		:  [Optional]  None
    'Returns		:  None
    Public Sub ConstructLDBMWHash()
        Dim lenumServerMarketWatch As IEnumerator
        lenumServerMarketWatch = mobjLDBMWCollection.GetEnumerator
        'Create real time symbol hash for faster conversion
        mobjLDBMWHash = New Hashtable

        While lenumServerMarketWatch.MoveNext
            Dim objMarketWatch As LocalMarketWatch.MarketWatch
            objMarketWatch = lenumServerMarketWatch.Current
            mobjLDBMWHash.Add(objMarketWatch.Id, objMarketWatch)
        End While

    End Sub

    ''' <summary>
    ''' Deletes tokens, then fields, then the master row for the Id, then removes it from the shared
    ''' collection and hash. Hashtable.Remove does nothing for an absent key. The event fires last,
    ''' so handlers see the updated state.
    ''' </summary>
    Public Sub DeleteEntryFromLDBMW(ByVal pobjMarketWatchID As Integer)
        LocalMarketWatch.MarketWatchToken.DeleteTokens(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)
        MarketWatchField.DeleteFields(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)
        MarketWatch.DeleteMarketWatch(gobjSQLLiteUserScreenFieldsCon, pobjMarketWatchID)
        mobjLDBMWCollection.Remove(pobjMarketWatchID)
        mobjLDBMWHash.Remove(pobjMarketWatchID)
        RaiseEvent MWDeleted(pobjMarketWatchID)
    End Sub

    ''' <summary>
    ''' True when a server market watch Id already exists locally, judged only by the local hash.
    ''' That hash must be built first, or the call throws.
    ''' </summary>
    Public Function CompareMarketWatchID(ByVal pintServerMarketID As Integer) As Boolean
        If Not mobjLDBMWHash.ContainsKey(pintServerMarketID) Then
            Return False
        Else
            Return True
        End If
    End Function

#Region "Enumertaions used in code"

#Region "Fields"


    ''' <summary>
    ''' Column positions within the master record: ID is 0 and Field4 is 8. Reordering members
    ''' changes which column fills which property.
    ''' </summary>
    Public Enum FIELDS
        ID
        USID
        Name
        SegmentId
        Format
        NoOfLegs
        SortType
        SortFrequency
        Field4


    End Enum
#End Region

#Region "Enumertaions"

    ''' <summary>
    ''' Members take the values 0, 1 and 2 in declaration order.
    ''' </summary>
    Public Enum MWTables
        MWTable ' = "MarketWatch_Master" 
        MWFieldTable ' = "ds_MW_UI_Field"
        MWTokenTable ' = "ds_MW_UI_Token" 
    End Enum

    ''' <summary>
    ''' Column positions within a token record, from 0 for MWTId to 7 for MWTMwZalvitroToken.
    ''' </summary>
    Public Enum MWToken
        MWTId
        MWTRowNo
        MWFLegId
        MWTExId
        MWTSegmentId
        MWTToken
        MWTMwNseToken
        MWTMwZalvitroToken
    End Enum

    ''' <summary>
    ''' Column positions within a field record. MWFFieldId is 1 and MWFLegId is 2, so the record
    ''' order differs from the order in which FillMarketWatchField assigns them.
    ''' </summary>
    Public Enum MWFIELDS
        MWFId
        MWFFieldId
        MWFLegId
        MWFFormulaId
        MWFSortSequence
        MWFSortOrder
        MWFPosition
        MWFField3
    End Enum
#End Region

#End Region

End Class
