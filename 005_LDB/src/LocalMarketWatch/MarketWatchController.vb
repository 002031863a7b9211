' Loads, edits and deletes a user's market watch lists in a local SQLite database: the list
' record, its display fields for each leg, and its tokens, which are also laid out as a row-by-leg
' grid. The constructor opens the user's database when no connection is given and loads every
' list. For a positive list id it also loads that list, its stored fields, the user's formulas and
' its tokens. It then rebuilds the full field list from the screen definition, using the stored
' fields to mark which ones are selected. Add and Edit merge selected formulas into that list,
' stamp the list id on every field, and write the list, fields and tokens in that order. The list
' id given at construction decides which of the two can succeed, while SaveArbitrageTokens is
' shared and opens its own connection.
Imports System
Imports Finisar.SQLite
Imports System.Collections
Imports LDB.LocalDb


Namespace LocalMarketWatch


    Public Class MarketWatchController

#Region "Global Variables"
        ''' <summary>
        ''' User whose database is opened; with zero or less the constructor neither opens a
        ''' database nor loads a specific list.
        ''' </summary>
        Private mlngUsId As Long
        ''' <summary>
        ''' Set only by the constructor: 0 lets AddMarketWatch run, while a positive id enables
        ''' EditMarketWatch, the token reload and DeleteMarketWatchToken.
        ''' </summary>
        Private mintMarketWatchId As Integer
        Private mobjConnection As SQLiteConnection
        Private mobjMarketWatch As MarketWatch
        Private mobjMarketWatchColl As MarketWatchCollection
        ''' <summary>
        ''' Fields stored for the loaded list; GenerateMWFieldList looks them up by leg and screen
        ''' field id to decide what is selected.
        ''' </summary>
        Private mobjMWActualFields As MarketWatchFieldsCollection
        Private mobjMWSelectedFormulas As MarketWatchFieldsCollection
        Private mobjUserFormulas As ArrayList
        ''' <summary>
        ''' Every possible field for every leg, rebuilt by GenerateMWFieldList; selected formulas
        ''' are appended to it before saving.
        ''' </summary>
        Private mobjMWFields As MarketWatchFieldsCollection
        ''' <summary>
        ''' Flat token collection as read from or written to the database; FillRowWiseTokens derives
        ''' the grid from it.
        ''' </summary>
        Private mobjMWTokens As MarketWatchTokensCollection
        ''' <summary>
        ''' Starts as one row whose leg array is Nothing. FillRowWiseTokens goes back to that state
        ''' when no row exists, and DeleteMarketWatch can set it to Nothing.
        ''' </summary>
        Private mobjMWTokensRowWise(0)() As MarketWatchToken
        ''' <summary>
        ''' Screen definition whose field array drives GenerateMWFieldList and whose hash is used to
        ''' read stored fields.
        ''' </summary>
        Private mobjScreens As Screen
        Private mobjFormulas As Screen
        Private mobjScreensConn As SQLiteConnection
        Private mobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails

        Private APPLICATION_STARTUP_PATH As String
        Dim lstrTemp() As String

#End Region

#Region "Constructor"

        ''' <summary>A controller over the signed-in user's own database, with no list loaded.</summary>
        Public Sub New()
            ' Passes no connection, so the main constructor opens the signed-in user's database
            ' itself when the user id is positive.
            Me.New(Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.UserId, Nothing)
        End Sub

        ''' <summary>
        ''' Loading order matters: FillRowWiseTokens reads NoOfLegs from the loaded list, and
        ''' GenerateMWFieldList needs the stored fields to mark selections.
        ''' </summary>
        Public Sub New(ByVal plngUserId As Long, ByVal pobjConnection As SQLiteConnection, Optional ByVal pintMarketWatchId As Integer = 0)

            mlngUsId = plngUserId
            mobjConnection = pobjConnection
            mintMarketWatchId = pintMarketWatchId
            mobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            mobjScreens = New Screen(mlngUsId, Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH, mobjScreensConn, mobjConnection)
            mobjFormulas = New Screen(mlngUsId, Constants.ScreenConstants.SCREEN_LIST_FORMULA, mobjScreensConn, mobjConnection)

            ' Opens a database only when the caller gave none; the checks below test
            ' mobjConnection again, so any connection left here enables the per-list loading.
            If mobjConnection Is Nothing AndAlso mlngUsId > 0 Then
                Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            End If

            mobjMarketWatchColl = MarketWatch.GetMarketWatches(mobjConnection, -1L)

            ' Without a connection, a positive user and a positive list id, the stored fields,
            ' formulas and tokens all stay Nothing.
            If Not mobjConnection Is Nothing AndAlso mlngUsId > 0 AndAlso mintMarketWatchId > 0 Then

                mobjMarketWatch = MarketWatch.GetMarketWatch(mobjConnection, mintMarketWatchId)
                mobjMWActualFields = MarketWatchField.GetFields(mobjConnection, mintMarketWatchId, mobjScreens.ScreenFieldsHash)
                Dim objInstance As FormulaLocal = New FormulaLocal(mobjConnection, mobjUtilityLoginDetails.UserId)
                mobjUserFormulas = FormulaLocal.GetFormulas(mobjConnection, mobjUtilityLoginDetails.UserBackOfficeId)
                mobjMWTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
                ' Runs after GetMarketWatch and GetTokens because the grid width comes from the
                ' list's NoOfLegs and its contents from the tokens.
                FillRowWiseTokens()

            End If

            ' init to 1 object
            If mintMarketWatchId = 0 Then mobjMarketWatch = New MarketWatch
            ' fill fields collection with all the possible fields
            GenerateMWFieldList()

        End Sub

#End Region

#Region "Public Properties"

        Public Property MarketWatchCollection() As MarketWatchCollection
            Get
                Return mobjMarketWatchColl
            End Get
            Set(ByVal value As MarketWatchCollection)
                mobjMarketWatchColl = value
            End Set
        End Property

        ''' <summary>
        ''' Becomes Nothing after DeleteMarketWatch removes this controller's own list.
        ''' </summary>
        ReadOnly Property MarketWatch() As MarketWatch
            Get
                Return mobjMarketWatch
            End Get
        End Property

        ' fields collection with all the possible fields
        ReadOnly Property MarketWatchFields() As MarketWatchFieldsCollection
            Get
                Return mobjMWFields
            End Get
        End Property

        ' selected fields collection from database
        ReadOnly Property MarketWatchSelectedFields() As MarketWatchFieldsCollection
            Get
                Return mobjMWActualFields
            End Get
        End Property

        ''' <summary>
        ''' Filled by the caller; AddMarketWatch and EditMarketWatch append these formulas to the
        ''' full field list before saving.
        ''' </summary>
        Public Property MarketWatchSelectedFormulas() As MarketWatchFieldsCollection
            Get
                Return mobjMWSelectedFormulas
            End Get
            Set(ByVal value As MarketWatchFieldsCollection)
                mobjMWSelectedFormulas = value
            End Set
        End Property

        Public Property MarketWatchUserFormulas() As ArrayList
            Get
                Return mobjUserFormulas
            End Get
            Set(ByVal value As ArrayList)
                mobjUserFormulas = value
            End Set
        End Property

        Public Property MarketWatchTokens() As MarketWatchTokensCollection
            Get
                Return mobjMWTokens
            End Get
            Set(ByVal value As MarketWatchTokensCollection)
                mobjMWTokens = value
            End Set
        End Property

        Public ReadOnly Property ScreenFieldsHash() As Hashtable
            Get
                Return mobjScreens.ScreenFieldsHash
            End Get
        End Property

        Public ReadOnly Property FormulaScreenFieldsHash() As Hashtable
            Get
                Return mobjFormulas.ScreenFieldsHash
            End Get
        End Property
        Public ReadOnly Property ScreenFieldsArray() As ArrayList
            Get
                Return mobjScreens.ScreenFieldsArray
            End Get
        End Property
        ''' <summary>
        ''' Indexed as row, then leg; slots with no stored token hold Nothing, and the whole grid is
        ''' Nothing after this controller's list is deleted.
        ''' </summary>
        Public ReadOnly Property MWTokensRowWise() As MarketWatchToken()()
            Get
                Return mobjMWTokensRowWise
            End Get
        End Property
#End Region

#Region "Public Functions"

        ''' <summary>
        ''' Works only for a new list (id 0). Each write runs only if the previous one succeeded,
        ''' and earlier writes are not undone here when a later one fails.
        ''' </summary>
        Public Function AddMarketWatch() As Boolean

            If mintMarketWatchId = 0 Then
                ' add new market watch
                If MarketWatch.AddMarketWatch(mobjConnection, mobjMarketWatch) Then

                    ADDFormulaANDFields()
                    ' Stamps mobjMarketWatch.Id, read after the list record has been added, onto
                    ' every field including the merged formulas.
                    SetMWIdToFields()

                    ' Only fields marked Selected are written for a new list.
                    If MarketWatchField.AddFields(mobjConnection, GetSelectedMWFields, True) Then
                        ' A list saved without any token collection still counts as added.
                        If mobjMWTokens Is Nothing Then
                            Return True
                        ElseIf MarketWatchToken.AddTokens(mobjConnection, mobjMWTokens) Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Appends each selected formula not already in the full list, so repeated saves do not add
        ''' the same formula twice; formulas end up after the per-leg fields.
        ''' </summary>
        Private Sub ADDFormulaANDFields()
            If Not mobjMWSelectedFormulas Is Nothing AndAlso mobjMWSelectedFormulas.Count > 0 Then
                For i As Integer = 0 To mobjMWSelectedFormulas.Count - 1
                    If Not mobjMWFields.Contains(mobjMWSelectedFormulas.Item(i)) Then
                        mobjMWFields.Add(mobjMWSelectedFormulas.Item(i))
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Unlike AddMarketWatch, this writes the whole field list, selected and unselected, so
        ''' stored selection flags follow the in-memory list.
        ''' </summary>
        Public Function EditMarketWatch() As Boolean
            If mintMarketWatchId > 0 Then

                If MarketWatch.EditMarketWatch(mobjConnection, mobjMarketWatch) Then

                    ADDFormulaANDFields()
                    SetMWIdToFields()

                    If MarketWatchField.EditFields(mobjConnection, mobjMWFields) Then
                        If MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens) Then
                            Return True
                        End If
                    End If

                End If

            End If
            Return False
        End Function

        ''' <summary>
        ''' Moves a stored row for the given list id; the in-memory tokens and grid are left as they
        ''' were.
        ''' </summary>
        Public Function ShuffleRows(ByVal pintMarketWatchID As Integer, ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer) As Boolean

            If pintMarketWatchID > 0 Then
                If MarketWatchToken.UpdateRow(mobjConnection, pintMarketWatchID, pintOldPosition, pintNewPosition) Then Return True
            End If
            Return False
        End Function

        Public Function SaveMarketWatchSelectedFields() As Boolean
            ' Writes the stored-field collection as it stands, not the list generated by
            ' GenerateMWFieldList.
            If MarketWatchField.EditFields(mobjConnection, mobjMWActualFields) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' After writing, reloads tokens from the database and rebuilds the field list and grid, so
        ''' memory reflects what was actually stored even if the edit failed.
        ''' </summary>
        Public Function SaveMarketWatchTokens() As Boolean

            Dim lblnSuccess As Boolean = False

            Try
                lblnSuccess = MarketWatchToken.EditTokens(mobjConnection, mobjMWTokens)
                mobjMWTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
                ' regenerate the marketwatch fields list
                GenerateMWFieldList()
                FillRowWiseTokens()

                Return lblnSuccess
            Catch ex As Exception
                ' Any exception, including one thrown during the reload, is reported as False.
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Passing 0 or nothing deletes the controller's own list. Tokens, fields and the list
        ''' record are deleted in that order, and only an exception gives False.
        ''' </summary>
        Public Function DeleteMarketWatch(Optional ByVal pintMarketWatchId As Integer = 0) As Boolean
            Dim pintMW_ID As Integer = 0
            If pintMarketWatchId > 0 Then
                pintMW_ID = pintMarketWatchId
            Else
                pintMW_ID = mintMarketWatchId
            End If

            If pintMW_ID > 0 Then
                Try
                    MarketWatchToken.DeleteTokens(mobjConnection, pintMW_ID)
                    MarketWatchField.DeleteFields(mobjConnection, pintMW_ID)
                    MarketWatch.DeleteMarketWatch(mobjConnection, pintMW_ID)
                    ' reset everything
                    If mintMarketWatchId > 0 AndAlso pintMW_ID = mintMarketWatchId Then
                        ' In-memory state is cleared only when the deleted list is this
                        ' controller's own; deleting list 7 from a controller on list 5 leaves
                        ' list 5 loaded.
                        mobjMWTokens = Nothing
                        mobjMWTokensRowWise = Nothing
                        mobjMWActualFields = Nothing
                        mobjMWFields = Nothing
                        mobjMarketWatch = Nothing

                    End If
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                Return False
            End If
        End Function

        ' this function deletes all tokens with the given token
        Public Function DeleteMarketWatchToken(ByVal pintToken As Integer) As Boolean
            If mintMarketWatchId > 0 Then
                ' Deletes from the database only; mobjMWTokens and the grid keep the removed token
                ' until the next reload.
                Return MarketWatchToken.DeleteToken(mobjConnection, mintMarketWatchId, pintToken)
            Else
                Return False
            End If
        End Function

        ' this function deletes all tokens with the given row number
        Public Function DeleteMarketWatchRow(ByVal pintMarketWatchID As Integer, ByVal pintRowNo As Integer) As Boolean
            If pintMarketWatchID > 0 Then
                Return MarketWatchToken.DeleteRow(mobjConnection, pintMarketWatchID, pintRowNo)
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deletes every stored token of the list and returns how many there were (0 when none or
        ''' when the delete fails).
        ''' </summary>
        Public Function DeleteMarketWatchTokens(ByVal pintMarketWatchID As Integer) As Long
            ' Reads the tokens first so the count can be reported; for 3 rows of 2 legs it returns
            ' 6 once the delete succeeds.
            If pintMarketWatchID <= 0 OrElse mobjConnection Is Nothing Then Return 0
            ' The count comes from this read taken before the delete, not from the rows the delete
            ' removed.
            Dim lobjTokens As MarketWatchTokensCollection = MarketWatchToken.GetTokens(mobjConnection, pintMarketWatchID)
            If Not MarketWatchToken.DeleteTokens(mobjConnection, pintMarketWatchID) Then Return 0
            If lobjTokens Is Nothing Then Return 0
            Return lobjTokens.Count
        End Function

        ''' <summary>
        ''' Stores the grid rows of a multi-leg list in the signed-in user's database, one token per
        ''' row and leg (row number = position in the array), and returns how many were stored.
        ''' </summary>
        Public Shared Function SaveArbitrageTokens(ByVal pintMarketWatchID As Integer, ByVal pobjRows() As MultiLegMW.MWRow) As Integer
            ' Example: 2 rows of 3 legs each store tokens with RowNumber 0 to 1 and LegId 0 to 2,
            ' returning 6 if every add succeeds.
            If pintMarketWatchID <= 0 OrElse pobjRows Is Nothing Then Return 0
            Dim lobjConnection As SQLiteConnection = Nothing
            Dim lintSaved As Integer = 0
            Try
                ' Uses its own connection for the signed-in user, closed in Finally whether or not
                ' the loop completes.
                Utilities.LocalDbUtility.OpenUserSpecificDatabase(lobjConnection, Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
                If lobjConnection Is Nothing Then Return 0
                For lintRow As Integer = 0 To pobjRows.Length - 1
                    For lintLeg As Integer = 0 To pobjRows(lintRow).Tokens.Length - 1
                        Dim lobjToken As New MarketWatchToken
                        lobjToken.MarketWatchId = pintMarketWatchID
                        lobjToken.RowNumber = lintRow
                        lobjToken.LegId = lintLeg
                        lobjToken.ExchangeId = pobjRows(lintRow).GetExchangeId(lintLeg)
                        lobjToken.SegmentId = pobjRows(lintRow).GetMarketId(lintLeg)
                        ' Val reads the leading number of the token text and CInt rounds it, so
                        ' text "1234" is stored as 1234.
                        lobjToken.Token = CInt(Val(pobjRows(lintRow).Tokens(lintLeg)))
                        lobjToken.RowState = pobjRows(lintRow).RowStates(lintLeg)
                        ' Only successful adds are counted. An exception ends both loops, and the
                        ' count reached so far is returned.
                        If MarketWatchToken.AddToken(lobjConnection, lobjToken) Then lintSaved += 1
                    Next
                Next
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in SaveArbitrageTokens : " & ex.Message)
            Finally
                If lobjConnection IsNot Nothing Then lobjConnection.Close()
            End Try
            Return lintSaved
        End Function

#End Region

#Region "Private Functions"



        ''' <summary>
        ''' Filters the full field list down to Selected entries; an exception during the scan
        ''' returns Nothing rather than a partial collection.
        ''' </summary>
        Private Function GetSelectedMWFields() As MarketWatchFieldsCollection
            Dim objMWFieldsColl As New MarketWatchFieldsCollection

            Try
                For Each objMWField As MarketWatchField In mobjMWFields
                    If objMWField.Selected Then
                        objMWFieldsColl.Add(objMWField)
                    End If
                Next
                Return objMWFieldsColl
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds one entry per leg per screen field whose ExchangeId is 0, leg by leg. With 2 legs
        ''' and 3 such fields it yields 6 entries: leg 0's three fields, then leg 1's. When the
        ''' screen array or list is Nothing, the previous list is kept.
        ''' </summary>
        Public Sub GenerateMWFieldList()
            If Not mobjScreens.ScreenFieldsArray Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
                mobjMWFields = New MarketWatchFieldsCollection
                For j As Integer = 0 To mobjMarketWatch.NoOfLegs - 1
                    For Each objScreenField As Screen.ScreenField In mobjScreens.ScreenFieldsArray
                        ' Add only fields that have no exchange association
                        If Not objScreenField Is Nothing AndAlso objScreenField.ExchangeId = 0 Then

                            Dim lobjMWField As MarketWatchField = Nothing
                            ' check if field is selected by user
                            If Not mobjMWActualFields Is Nothing Then
                                ' A stored field for this leg and screen field id means the user
                                ' chose it, so it is kept and refreshed from the current screen
                                ' definition.
                                lobjMWField = mobjMWActualFields(j, objScreenField.SFId)
                                If Not lobjMWField Is Nothing Then
                                    lobjMWField.Selected = True
                                    lobjMWField.Removeable = objScreenField.IsRemovable
                                    lobjMWField.Name = objScreenField.Name
                                    lobjMWField.DisplayName = objScreenField.DisplayName
                                    lobjMWField.FormatInfo = objScreenField.FormatInfo
                                    lobjMWField.DefaultField = objScreenField.IsDefault
                                    lobjMWField.ExchangeId = objScreenField.ExchangeId
                                    lobjMWField.MarketWatchType = objScreenField.MarketWatchType
                                End If
                            End If
                            ' get the default field that was generated at market watch creation time
                            If lobjMWField Is Nothing Then
                                ' With no stored field, a default is built from the screen field;
                                ' for a new list it keeps whatever selection that default carries.
                                lobjMWField = MarketWatchField.GetMWFieldObject(objScreenField, j)
                                If Not lobjMWField Is Nothing Then
                                    If mintMarketWatchId > 0 Then
                                        ' For an existing list, fields absent from storage were
                                        ' not chosen, so they are shown unselected.
                                        lobjMWField.Selected = False
                                    End If
                                End If
                            End If
                            ' add created/existing fields to fields collection
                            mobjMWFields.Add(lobjMWField)
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Turns each formula screen field into a selected leg-0 field, copying its width both as a
        ''' number and as text in Field3; any item that is not a ScreenField throws on the cast.
        ''' </summary>
        Private Shared Function GenerateMWFormulaList(ByVal pobjMWFormulaFieldColl As ArrayList) As MarketWatchFieldsCollection
            Dim objMWField As MarketWatchField
            Dim objMWFieldColl As New MarketWatchFieldsCollection

            For i As Integer = 0 To pobjMWFormulaFieldColl.Count - 1
                objMWField = New MarketWatchField
                objMWField.LegId = 0
                objMWField.Id = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).SFId
                objMWField.Width = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).Width
                objMWField.Field3 = CStr(CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).Width)
                objMWField.Position = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).Position
                objMWField.Name = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).Name
                objMWField.MarketWatchType = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).MarketWatchType
                objMWField.DisplayName = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).DisplayName
                objMWField.FormatInfo = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).FormatInfo
                objMWField.Removeable = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).IsRemovable
                objMWField.DefaultField = CType(pobjMWFormulaFieldColl.Item(i), Screen.ScreenField).IsDefault
                objMWField.Selected = True

                objMWFieldColl.Add(objMWField)
            Next

            Return objMWFieldColl
        End Function

        ''' <summary>
        ''' Exceptions are swallowed, so a failure partway leaves the fields already visited
        ''' stamped.
        ''' </summary>
        Private Sub SetMWIdToFields()
            Try

                If Not mobjMWFields Is Nothing AndAlso mobjMWFields.Count > 0 Then
                    For Each field As MarketWatchField In mobjMWFields
                        field.MarketWatchId = mobjMarketWatch.Id
                    Next
                End If

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Example: tokens in rows 0 and 2 of a 2-leg list give 3 rows of 2 slots, with row 1 left
        ''' as two Nothing slots.
        ''' </summary>
        Private Sub FillRowWiseTokens()

            If Not mobjMWTokens Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then

                ' The row count is the highest row number plus one, so short or missing rows
                ' still leave room for every token.
                Dim lintNoOfRows As Integer = 0
                For Each token As MarketWatchToken In mobjMWTokens
                    ' The row count is taken from the highest row number, so gaps in row numbering
                    ' still leave a slot for each token.
                    If token.RowNumber + 1 > lintNoOfRows Then lintNoOfRows = token.RowNumber + 1
                Next

                Try

                    ' With no rows, the grid goes back to one row whose leg array is Nothing.
                    If lintNoOfRows > 0 Then
                        ' ReDim without Preserve discards the previous grid before it is refilled.
                        ReDim mobjMWTokensRowWise(lintNoOfRows - 1)
                    Else
                        ReDim mobjMWTokensRowWise(0)
                    End If

                    For i As Integer = 0 To lintNoOfRows - 1
                        ' Each row gets a fresh array sized by the list's current NoOfLegs.
                        Dim objMWTokensA(mobjMarketWatch.NoOfLegs - 1) As MarketWatchToken
                        mobjMWTokensRowWise(i) = objMWTokensA
                    Next

                    For Each token As MarketWatchToken In mobjMWTokens
                        ' A token whose LegId is not below NoOfLegs throws here; the exception is
                        ' ignored, leaving the grid filled only up to that token.
                        mobjMWTokensRowWise(token.RowNumber)(token.LegId) = token
                    Next

                Catch ex As Exception

                End Try

            End If

        End Sub

#End Region

    End Class

End Namespace
