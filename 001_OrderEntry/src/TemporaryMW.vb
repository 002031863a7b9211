' Creates a new market watch by copying a template from the user's local SQLite screen-fields
' database. The constructor picks a template row by type, and CreateNSaveMarketWatch copies that
' row into a new MarketWatch record. InsertMWFields then selects the template's field rows, and
' CopyNSaveMWFields saves them under the new id. All steps share mobjCommand and mobjReader and
' run inside one transaction begun in the constructor. It is committed once the rows are written,
' and for a multi-leg window only after the window has loaded them. Otherwise the catch blocks or
' Finally roll it back.
Imports System.Data
Imports Infrastructure

Public Class TemporaryMW

#Region " BLL related objects "
    Private mobjCommand As Finisar.SQLite.SQLiteCommand
    Private mobjReader As Finisar.SQLite.SQLiteDataReader
#End Region

#Region " Variables "
    Private mobjMWFieldsParameterNames() As String
    Private mobjMWFieldsParameterValues() As String

    Private mobjMWParameterNames() As String
    Private mobjMWParameterValues() As String

    ''' <summary>
    ''' Id of the template row, read from the reader in CreateNSaveMarketWatch and used to select
    ''' the fields to copy.
    ''' </summary>
    Private mintTemplateMWId As Integer
    ''' <summary>
    ''' Id given to the new record by AddMarketWatch; it stays 0 when the database cannot be opened
    ''' or the copy fails.
    ''' </summary>
    Dim mintNewMWId As Integer
    ''' <summary>
    ''' Window opened for the new market watch when a multi-leg window is wanted; it is closed again
    ''' if its setup throws.
    ''' </summary>
    Private mobjMarketWatch As frmMultiLegMW
    ''' <summary>
    ''' Picks which single field id is left out when fields are copied for a market watch named
    ''' "OPTIONCHAIN".
    ''' </summary>
    Private _IsBasedOnStrikePrice As Boolean = False
#End Region

#Region " Properties "
    ''' <summary>
    ''' Read this after construction: a non-zero value means the header record was saved.
    ''' </summary>
    Public ReadOnly Property MarketWatchId() As Integer
        Get
            Return mintNewMWId
        End Get
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' Unknown pstrMarketWatchType values fall back to the 'Default' template. The window is opened
    ''' only when pblnMultiLegMW is True and pblnOnlyCreateNSaveMW is False; otherwise the copy is
    ''' just committed. Errors are logged and shown rather than thrown, so callers must check
    ''' MarketWatchId.
    ''' </summary>
    Public Sub New(ByVal pstrMarketWatchName As String, ByVal e As Search.ISearchEventArgs, Optional ByVal pstrMarketWatchType As String = "Default", Optional ByVal IsBasedOnStrikePrice As Boolean = False, Optional ByVal pblnOnlyCreateNSaveMW As Boolean = False, Optional ByVal pblnMultiLegMW As Boolean = True)
        _IsBasedOnStrikePrice = IsBasedOnStrikePrice
        Dim blnTransactionDone As Boolean = False
        Try
            ' If the database cannot be opened, the constructor returns before any transaction
            ' exists, leaving MarketWatchId at 0.
            If Not LocalDbUtility.OpenUserSpecificDatabase(modMDI.gobjSQLLiteUserScreenFieldsCon, modMDI.gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False) Then
                Logger.WriteLog("Could not open the user specific database.")
                Exit Sub
            End If

            Dim strQuery As String
            ' LIKE with no wildcard matches the whole template name, and in SQLite it ignores
            ' ASCII case.
            If pstrMarketWatchType = "OPTIONCHAIN" Then
                strQuery = "Select * from MarketWatch where MWName like 'OptionChain'"
            ElseIf pstrMarketWatchType = "OFFERFORSALE" Then
                strQuery = "Select * from MarketWatch where MWName like 'Offer For Sale'"
            ElseIf pstrMarketWatchType = "OFFERFORSALE(ZALVITRO)" Then
                strQuery = "Select * from MarketWatch where MWName like 'OFFER FOR SALE(ZALVITRO)'"
            Else
                strQuery = "Select * from MarketWatch where MWName like 'Default'"
            End If

            mobjCommand = modMDI.gobjSQLLiteUserScreenFieldsCon.CreateCommand
            mobjCommand.CommandType = CommandType.Text
            mobjCommand.CommandText = strQuery

            ' A connection that is not open is first closed and then reopened, so it starts from a
            ' known state before the transaction begins.
            If mobjCommand.Connection.State <> ConnectionState.Open Then
                mobjCommand.Connection.Close()
                mobjCommand.Connection.Open()
            End If
            ' Commit and rollback further down both go through mobjCommand.Transaction.
            mobjCommand.Connection.BeginTransaction()

            mobjReader = mobjCommand.ExecuteReader()

            ' Only the first matching template row is used. If none matches, the user is told and
            ' Finally rolls back the empty transaction.
            If Not mobjReader Is Nothing AndAlso mobjReader.Read() Then

                ' CreateNSaveMarketWatch reads this same reader, which is already on the template
                ' row, and closes it before its inserts.
                If Me.CreateNSaveMarketWatch(mobjReader, pstrMarketWatchName) Then

                    If (pblnMultiLegMW AndAlso Not pblnOnlyCreateNSaveMW) Then
                        ' A failure here rolls back the copied rows if not yet committed, closes
                        ' the window, logs and tells the user.
                        Try
                            mobjMarketWatch = New frmMultiLegMW

                            mobjMarketWatch.MyText = pstrMarketWatchName
                            mobjMarketWatch.MarketWatchId = mintNewMWId
                            mobjMarketWatch.IsTemporaryMarketWatch = True
                            mobjMarketWatch.MdiParent = modMDI.gfrmMDIMain
                            mobjMarketWatch.WindowState = FormWindowState.Normal

                            modMDI.gfrmMarketWatch.Add(mobjMarketWatch)
                            mobjMarketWatch.Show()
                            ' Commit comes after LoadMultiLegMW but before scrips are added. The
                            ' flag is set first, so the catch below will not roll back a
                            ' transaction that commit has already ended.
                            mobjMarketWatch.LoadMultiLegMW(mintNewMWId)
                            blnTransactionDone = True
                            mobjCommand.Transaction.Commit()
                            ' Option-chain windows fill their rows from the search arguments
                            ' through AddScriptsToOptionChain; every other type uses
                            ' AddSearchedScrips.
                            If pstrMarketWatchType = "OPTIONCHAIN" Then
                                mobjMarketWatch.AddScriptsToOptionChain(e, Nothing, False)
                            Else
                                mobjMarketWatch.AddSearchedScrips(e, Nothing, False)
                            End If
                            mobjMarketWatch.SendOpenBroadcastMsg()

                            mobjMarketWatch.ForceRefresh()

                            mobjMarketWatch.Activate()
                        Catch ex As Exception
                            Logger.WriteLog("Error in TemporaryMW window setup ." & ex.Message)
                            If Not blnTransactionDone Then
                                blnTransactionDone = True
                                mobjCommand.Transaction.Rollback()
                            End If
                            If mobjMarketWatch IsNot Nothing Then mobjMarketWatch.Close()
                            CommonDialog.MyMessage.Show("There was an error while creating the MarketWatch", gstrMyTitle, "Temporary MarketWatch", CommonDialog.CustomDialogIcons.cdiError)
                        End Try
                    Else
                        ' With no window to load, the copied rows are committed straight away.
                        blnTransactionDone = True
                        mobjCommand.Transaction.Commit()
                    End If


                Else
                    ' The header or field copy failed. Returning here leaves blnTransactionDone
                    ' False, so Finally rolls back whatever was written.
                    Logger.WriteLog("There was an error while Saving a Temp MarketWatch")
                    CommonDialog.MyMessage.Show("There was an error while creating the MarketWatch", gstrMyTitle, "Temporary MarketWatch", CommonDialog.CustomDialogIcons.cdiError)
                    Exit Sub
                End If

            Else
                CommonDialog.MyMessage.Show("There is no Prebuild Templet to Create MarketWatch", gstrMyTitle, "Temporary MarketWatch", CommonDialog.CustomDialogIcons.cdiError)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in TemporaryMW ." & ex.Message)
        Finally
            ' Rollback happens only when a transaction exists and no commit or rollback has run
            ' yet. Any open reader is closed before rolling back.
            If mobjCommand IsNot Nothing AndAlso mobjCommand.Transaction IsNot Nothing AndAlso Not blnTransactionDone Then
                If mobjCommand.Connection.State = ConnectionState.Open OrElse mobjCommand.Connection.State = ConnectionState.Executing Then
                    If mobjReader IsNot Nothing Then mobjReader.Close()
                    If mobjCommand.Transaction IsNot Nothing Then mobjCommand.Transaction.Rollback()
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Takes the reader positioned on the template row. The new record gets the given name and has
    ''' the current user as owner, creator and updater; every other column is copied.
    ''' GetFormattedValue supplies a default for odd values, but the direct CInt/CStr casts on Type,
    ''' SortType and SortFrequency throw on a null. Such a throw is caught below and returns False.
    ''' </summary>
    Private Function CreateNSaveMarketWatch(ByVal pobjReader As Finisar.SQLite.SQLiteDataReader, ByVal pstrMarketWatchName As String) As Boolean
        mintTemplateMWId = CInt(pobjReader(Constants.MarketWatchBean.f_Id))

        Dim ldbMarketWatch As LDB.LocalMarketWatch.MarketWatch
        ldbMarketWatch = New LDB.LocalMarketWatch.MarketWatch

        Try
            ldbMarketWatch.UserId = modMDI.gobjUtilityLoginDetails.UserId
            ldbMarketWatch.Name = pstrMarketWatchName
            ldbMarketWatch.SegmentId = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_SegmentId), _
                    ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, "")
            ldbMarketWatch.Format = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_Format), _
                    ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, "")
            ldbMarketWatch.NoOfLegs = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_NoOfLegs), _
                    ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, "")
            ldbMarketWatch.CreatedBy = modMDI.gobjUtilityLoginDetails.UserId
            ldbMarketWatch.LastUpdatedBy = modMDI.gobjUtilityLoginDetails.UserId
            ldbMarketWatch.Field1 = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_Field1), _
                    ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, "")
            ldbMarketWatch.Field3 = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_Field3), _
                    ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            ldbMarketWatch.Field4 = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_Field4), _
                    ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            ldbMarketWatch.Type = CStr(pobjReader(Constants.MarketWatchBean.f_Type))
            ldbMarketWatch.Admin = LocalDbUtility.GetFormattedValue( _
                    pobjReader(Constants.MarketWatchBean.f_Admin), _
                    ScreensConstants.DataType.DATA_TYPE_STRING, 0, "")
            ldbMarketWatch.SortType = CInt(pobjReader(Constants.MarketWatchBean.f_SortType))
            ldbMarketWatch.SortFrequency = CInt(pobjReader(Constants.MarketWatchBean.f_SortFrequency))

            ' The template reader is closed before the insert so the same connection can run the
            ' insert and the field query.
            pobjReader.Close()

            ' AddMarketWatch leaves the new row's id in ldbMarketWatch.Id, which becomes the owner
            ' of the copied fields.
            If LDB.LocalMarketWatch.MarketWatch.AddMarketWatch(modMDI.gobjSQLLiteUserScreenFieldsCon, ldbMarketWatch) Then
                Me.mintNewMWId = ldbMarketWatch.Id
                Return InsertMWFields(mintTemplateMWId, ldbMarketWatch.Id, pstrMarketWatchName)
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateNSaveMarketWatch" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For template id 7 the query is "...where MWFMWID = 7". When the market watch name is
    ''' "OPTIONCHAIN", one field id is also excluded, and which one depends on
    ''' _IsBasedOnStrikePrice.
    ''' </summary>
    Private Function InsertMWFields(ByVal pintMarketWatchIdToBCopied As Integer, ByVal pintNewMWId As Integer, ByRef pstrMarketWatchName As String) As Boolean
        Dim strQuery As String
        If pstrMarketWatchName = "OPTIONCHAIN" Then
            If _IsBasedOnStrikePrice = False Then
                strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied & " AND MWFFieldID <> 2292"
            Else
                strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied & " AND  MWFFieldID <> 2697"
            End If
        Else
            strQuery = "Select * from MarketWatchFields where MWFMWID = " & pintMarketWatchIdToBCopied
        End If
        ' This reuses mobjCommand, so the query runs on the same connection as the header insert.
        mobjCommand.CommandText = strQuery
        mobjReader = mobjCommand.ExecuteReader()

        ' If the reader is Nothing, the function ends with the Boolean default, False.
        If Not mobjReader Is Nothing Then
            Return (CopyNSaveMWFields(mobjReader, pintNewMWId))
        End If
    End Function

    ''' <summary>
    ''' Builds one field per template row under the new market watch id, copying leg, formula, sort
    ''' and position values. A null column makes a cast throw, which CreateNSaveMarketWatch catches
    ''' and turns into False. A template with no fields passes an empty collection to AddFields.
    ''' </summary>
    Private Function CopyNSaveMWFields(ByRef pobjMWFReader As Finisar.SQLite.SQLiteDataReader, _
                                       ByVal pintMarketWatchId As Integer) As Boolean
        Dim mobjMWfields As LDB.LocalMarketWatch.MarketWatchFieldsCollection
        mobjMWfields = New LDB.LocalMarketWatch.MarketWatchFieldsCollection
        Dim ldbMarketWatchField As LDB.LocalMarketWatch.MarketWatchField

        While pobjMWFReader.Read
            ldbMarketWatchField = New LDB.LocalMarketWatch.MarketWatchField
            ldbMarketWatchField.MarketWatchId = pintMarketWatchId
            ldbMarketWatchField.FieldId = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_FieldId))
            ldbMarketWatchField.LegId = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_LegId))
            ldbMarketWatchField.FormulaID = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_fmId))
            ldbMarketWatchField.SortSequence = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_SortSequence))
            ldbMarketWatchField.SortOrder = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_SortOrder))
            ldbMarketWatchField.Position = CInt(pobjMWFReader(Constants.MarketWatchFieldBean.f_Position))
            ldbMarketWatchField.Field3 = CStr(pobjMWFReader(Constants.MarketWatchFieldBean.f_Field3))

            mobjMWfields.Add(ldbMarketWatchField)

        End While

        ' The reader is closed before AddFields writes through the same connection.
        pobjMWFReader.Close()
        Return (LDB.LocalMarketWatch.MarketWatchField.AddFields( _
                modMDI.gobjSQLLiteUserScreenFieldsCon, mobjMWfields, False))
    End Function

#End Region

End Class
