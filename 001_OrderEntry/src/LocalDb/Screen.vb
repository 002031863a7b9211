' Builds the header and data strings a list-view screen shows, from a screen catalogue and
' per-user column choices stored in SQLite and from rows read over a SQL Server connection.
' ProcessHeaderData loads the screen row and its fields, seeds default user columns when none
' exist, loads the user's columns and formats the header, then builds and runs the query and
' appends a totals row. The catalogue must load first, because each user column is rebuilt from
' the catalogue entry with its field id. The query, the header and the result table share one
' column order. GetPreEditUserScreenFields and SetPreEditUserScreenFields read and rewrite the
' column selection.
Imports System.Text
Imports System.Data.SqlClient
Imports Finisar.SQLite

Imports Utilities
Imports Utilities.ContractBase
Imports Utilities.ProcessBase
Imports Utilities.Utility
Imports Utilities.Data
Imports RecordSplitter
Imports Infrastructure

Namespace LocalDb
    ''' <summary>
    ''' One instance serves one user id and one screen id, and every query it builds filters on
    ''' those values. It caches the catalogue, user columns, header and result table between calls,
    ''' so ColumnSettingChanged must be called after the user's columns change for ProcessHeaderData
    ''' to reload them.
    ''' </summary>
    Public Class Screen

        ''' <summary>
        ''' Column ordinals of a user screen field record, from USFID at 0 to USFROWSTATE at 14.
        ''' SetPreEditUserScreenFields and GetUserScreenFieldsQuery index split record arrays with
        ''' them, so the order must match the column layout of the records produced by
        ''' GetPreEditUserScreenFields.
        ''' </summary>
        Private Enum UserScreenFields
            USFID
            USFUSID
            USFModeId
            USFSCRID
            USFSFID
            USFPosition
            USFCreatedBy
            USFCreatedAt
            USFLastUpdatedBy
            USFLastUpdatedAt
            USFFIELD1
            USFFIELD2
            USFFIELD3
            USFFIELD4
            USFROWSTATE
        End Enum

        ''' <summary>
        ''' Written as USFModeId on every user screen field row this class inserts.
        ''' </summary>
        Private THICK_CLIENT As Integer = 1
        ''' <summary>
        ''' SELECT text built by GetScreenQuery; GetDataString runs it and logs it when the read
        ''' fails.
        ''' </summary>
        Private mstrScreenQuery As String
        ''' <summary>
        ''' Number of lines in the data string, including the totals row; SetHeader writes it, and
        ''' one less than it, into the header.
        ''' </summary>
        Private mintDataRows As Integer
        Private mstrDataString As String
        ''' <summary>
        ''' Header plus data from the last ProcessHeaderData; it is read through FullData and keeps
        ''' its old value when a later call fails.
        ''' </summary>
        Private mstrReturnString As String


        ''' <summary>
        ''' Used in every user table filter and written as USFUSID and USFCreatedBy on inserted
        ''' rows.
        ''' </summary>
        Private mlngUsId As Long
        Private mintScreenId As Long
        ''' <summary>
        ''' Connection to the screen catalogue; GetScreenData and GetScreenFieldsData lock on it
        ''' while filling their data sets.
        ''' </summary>
        Private mobjScreensConn As Finisar.SQLite.SQLiteConnection
        ''' <summary>
        ''' Connection to the database opened for mlngUsId that holds the UserScreenFields table;
        ''' all reads and writes of user columns go through it.
        ''' </summary>
        Private mobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection

        ''' <summary>
        ''' SFIDs queued by RemoveUserScreenFields for DontShow_UserScreenField. The list is created
        ''' on first use, so it stays Nothing until a display name matches.
        ''' </summary>
        Private mobjRemoveSFIDs As ArrayList
        ''' <summary>
        ''' True when the screens table has an SCRSUMMARYTYPE column; only then is mblnsummaryType
        ''' refreshed from the screen row.
        ''' </summary>
        Private mblnSummaryTypeIsPresent As Boolean
        Private mblnsummaryType As Boolean
        ''' <summary>
        ''' True when the screen fields table has an SFAggregateFunction column; GetScreenFieldsData
        ''' reads it together with mblnsummaryType to decide whether a field gets an aggregate
        ''' function.
        ''' </summary>
        Private mblnAggregateFunctionIsPresent As Boolean

        ''' <summary>
        ''' FROM text of the screen, already passed through ConvertFunctionsToSqliteFormat. Empty
        ''' means not loaded yet, which makes GetScreenData query even when
        ''' gbln_ForceFullDatabase_Search is off.
        ''' </summary>
        Private mstrSCRTable As String = ""
        ''' <summary>
        ''' Filter stored with the screen row; GetScreenQuery joins it to the caller's filter with
        ''' AND.
        ''' </summary>
        Private mstrSCRWhereClause As String
        ''' <summary>
        ''' Header text after the counts prefix. GetHeaderInfo builds it and SetHeader combines it
        ''' with the counts into mstrHeaderFull.
        ''' </summary>
        Private mstrHeaderPartial As String
        Private mstrHeaderFull As String

        ''' <summary>
        ''' Catalogue fields keyed by the raw SFID value read from the screen fields table. They are
        ''' used to rebuild user columns and to fetch the catalogue Field4 expressions.
        ''' </summary>
        Private mobjScreenFieldsHashColl As New Hashtable
        ''' <summary>
        ''' Catalogue fields in catalogue position order; GetPreEditUserScreenFields and
        ''' FillDataInUserScreenFieldsTable walk it.
        ''' </summary>
        Private mobjScreenFieldsColl As New ScreenFieldsArraylist
        ''' <summary>
        ''' The user's selected columns, in the user's position order. The header, the SELECT list,
        ''' the result table and the data string all follow this order.
        ''' </summary>
        Private mobjUserScreenFieldsColl As New ArrayList


        ''' <summary>
        ''' Reused across calls: GetHeaderInfo rebuilds its columns and GetDataString refills its
        ''' rows, copying reader values by ordinal.
        ''' </summary>
        Private mobjDtResult As New DataTable
        ''' <summary>
        ''' Subtracted from the column count to get the last column index GetDataString formats.
        ''' With the default 1 and six columns, the loop runs from 0 to 5. The net position view
        ''' sets 5, so ten user columns plus four extra columns give 14 - 5 = 9, which stops before
        ''' the extras.
        ''' </summary>
        Private mintDtTblLastColIndx As Int16 = 1

        ''' <summary>
        ''' Raised by ProcessHeaderData to get the SQL Server connection for the screen. A handler
        ''' that leaves the ByRef argument Nothing yields an empty data string.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)

        ''' <summary>
        ''' Shared by all instances. While it is True, GetScreenData and GetScreenFieldsData query
        ''' again on every call instead of reusing the cached table text and field list.
        ''' </summary>
        Public Shared gbln_ForceFullDatabase_Search As Boolean = True

        ''' <summary>
        ''' Shared helper that maps exchange, market and segment codes to text and exchange names to
        ''' ids. GetValueForSpecialFields and GetValue call it without a null check, so it must be
        ''' assigned through UtilityEMS first.
        ''' </summary>
        Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        ''' <summary>
        ''' Starts True so the first ProcessHeaderData loads the fields and builds the header. That
        ''' call resets it to False, and ColumnSettingChanged sets it again.
        ''' </summary>
        Public mblnColumnsSettings_Changed As Boolean = True

        ''' <summary>
        ''' One column definition. Most values are fixed at construction; Field3, FunctionType,
        ''' Value and MarketWatchType stay writable because GetDataString and GetScreenFieldsData
        ''' adjust them afterwards. The constructor derives FormatInfo, Visible and Alignment from
        ''' the packed type number.
        ''' </summary>
        Public Class ScreenField

            Private mintScreenId As Integer
            Private mintId As Integer
            Private mstrDisplayName As String
            Private mintPosition As Integer
            Private mintWidth As Integer
            Private mintPrecision As Integer
            Private mstrName As String
            Private mintDataType As Integer
            ''' <summary>
            ''' Packed flag digits, read by GetSFType, ExchangeId, IsDefault and IsRemovable after
            ''' left-padding with zeros.
            ''' </summary>
            Private mintType As Integer
            Private mstrField3 As String
            Private mstrField4 As String
            Private mstrMarketWatchType As String


            ''' <summary>
            ''' Aggregate function name such as SUM or AVG, possibly with a leading "$"; empty
            ''' unless the screen is a summary screen with that column.
            ''' </summary>
            Private mstrFunctionType As String
            Private mstrFormatInfo As String

            ''' <summary>
            ''' Numeric input the column last contributed to its aggregate, set per row by
            ''' GetDataString.
            ''' </summary>
            Private mdblValue As Double

            ''' <summary>
            ''' Either 0 or the HorizontalAlignment value for Right or Center, chosen by the
            ''' alignment digit in GetSFType.
            ''' </summary>
            Private mintAlignment As Integer
            Private mblnVisible As Boolean = True

            ''' <summary>
            ''' For a user column this is the screen id from the user row, not from the catalogue
            ''' row.
            ''' </summary>
            Public ReadOnly Property SCRID() As Integer
                Get
                    Return mintScreenId
                End Get
            End Property

            Public ReadOnly Property SFId() As Integer
                Get
                    Return mintId
                End Get
            End Property

            Public ReadOnly Property Name() As String
                Get
                    Return mstrName
                End Get
            End Property

            Public ReadOnly Property DataType() As Integer
                Get
                    Return mintDataType
                End Get
            End Property

            Public ReadOnly Property SFType() As Integer
                Get
                    Return mintType
                End Get
            End Property

            Public ReadOnly Property Precision() As Integer
                Get
                    Return mintPrecision
                End Get
            End Property

            Public ReadOnly Property DisplayName() As String
                Get
                    Return mstrDisplayName
                End Get
            End Property

            ''' <summary>
            ''' For a user column this comes from USFFIELD3 of the user row, so each user keeps
            ''' their own width.
            ''' </summary>
            Public ReadOnly Property Width() As Integer
                Get
                    Return mintWidth
                End Get
            End Property

            Public ReadOnly Property Position() As Integer
                Get
                    Return mintPosition
                End Get
            End Property
            ''' <summary>
            ''' Writable because GetDataString switches benchmark columns from "4" to "2" for
            ''' non-futures rows and sets them back after each row.
            ''' </summary>
            Public Property Field3() As String
                Get
                    Return mstrField3
                End Get
                Set(ByVal value As String)
                    mstrField3 = value
                End Set
            End Property
            Public ReadOnly Property Field4() As String
                Get
                    Return mstrField4
                End Get
            End Property

            ''' <summary>
            ''' Visibility marker, alignment marker, data type letter and exchange digit in that
            ''' order; GetHeaderInfo puts it in the header's format list.
            ''' </summary>
            Public ReadOnly Property FormatInfo() As String
                Get
                    Return mstrFormatInfo
                End Get
            End Property

            Public Property FunctionType() As String
                Get
                    Return mstrFunctionType
                End Get
                Set(ByVal pstrFunctionType As String)
                    mstrFunctionType = pstrFunctionType
                End Set
            End Property

            Public Property Value() As Double
                Get
                    Return mdblValue
                End Get
                Set(ByVal pdblvalue As Double)
                    mdblValue = pdblvalue
                End Set
            End Property

            Public ReadOnly Property Alignment() As Integer
                Get
                    Return mintAlignment
                End Get
            End Property

            Public ReadOnly Property Visible() As Boolean
                Get
                    Return mblnVisible
                End Get
            End Property

            ''' <summary>
            ''' All arguments are stored before ProcessData runs, because GetSFType reads the type
            ''' and data type fields.
            ''' </summary>
            Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)
                mintScreenId = pintScreenId
                mintId = pintId
                mstrDisplayName = pstrDisplayName
                mintPosition = pintPosition
                mintWidth = pintWidth
                mintPrecision = pintPrecision
                mstrName = pstrName
                mintDataType = pintDataType
                mintType = pintType
                mstrField3 = pstrField3
                mstrField4 = pstrField4
                mstrFunctionType = pstrFunctionType

                ProcessData()
            End Sub

            ''' <summary>
            ''' Rewrites SQL Server syntax in a FROM clause for SQLite. The whole text is trimmed
            ''' and upper-cased first, so string literals are upper-cased too and the later matches
            ''' ignore the input's case. For example, "orders (nolock) o" becomes "ORDERS  O", and
            ''' "SUBSTRING(" becomes "SUBSTR(". CONVERT calls are unwrapped by
            ''' ReplaceConvertForSqlite until none remain.
            ''' </summary>
            Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
                pstrName = pstrName.Trim.ToUpper
                If pstrName.IndexOf("SUBSTRING(") > -1 Then
                    pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
                End If
                If pstrName.IndexOf("LEN(") > -1 Then
                    pstrName = pstrName.Replace("LEN(", "LEN(")
                End If
                If pstrName.IndexOf("(NOLOCK)") > -1 Then
                    pstrName = pstrName.Replace("(NOLOCK)", "")
                End If
                If pstrName.IndexOf("CONVERT(") > -1 Then
                    pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)
                End If
                Return pstrName
            End Function

            Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
                Return ReplaceConvertForSqlite(pstrString)
            End Function

            ''' <summary>
            ''' Unwraps the first CONVERT( call. The 8 characters of "CONVERT(" are removed, then
            ''' everything from there through the first ")," (the type argument). ChangeSQlFunctions
            ''' then blanks the parenthesis that closed CONVERT. For example, "X,
            ''' CONVERT(VARCHAR(10), B), YYYYYY" becomes "X,  B), YYYYYY" and then "X,  B , YYYYYY".
            ''' The method calls itself while any CONVERT( is left.
            ''' </summary>
            Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
                Dim lsbLocal As New StringBuilder
                Dim lintStartIndex As Integer
                pstrString = pstrString.Trim

                lintStartIndex = (pstrString.IndexOf("CONVERT(")) + 8
                pstrString = pstrString.Remove(lintStartIndex - 8, 8)
                pstrString = pstrString.Remove(lintStartIndex - 8, (pstrString.IndexOf("),") + 2) - (lintStartIndex - 8))
                pstrString = ChangeSQlFunctions(pstrString, lintStartIndex)
                If pstrString.IndexOf("CONVERT(") > -1 Then
                    pstrString = ReplaceConvertForSqlite(pstrString)
                End If
                Return pstrString
            End Function

            ''' <summary>
            ''' Replaces with a space the first ")" whose running close count exceeds the running
            ''' open count, then stops. The open count starts at minus the number of "(" in the
            ''' first lintStartIndex characters, so openings in that prefix cancel out when the full
            ''' scan counts them again. In the CONVERT example, with a start index of 11 and no "("
            ''' before it, the ")" right after B is the first unmatched one.
            ''' </summary>
            Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
                Dim largChMain As Char() = pstrFunctionString.ToCharArray()
                Dim lintCloseCount As Integer
                Dim lintOpenCount As Integer
                Dim llngrchTemp As String
                Dim largCharStart() As Char
                Dim lintOpenCountStart As Integer
                llngrchTemp = pstrFunctionString.Substring(0, lintStartIndex)
                largCharStart = llngrchTemp.ToCharArray()
                For lintLoop As Integer = 0 To largCharStart.Length - 1
                    If CStr(largCharStart(lintLoop)) = "(" Then
                        lintOpenCountStart += 1
                    End If
                Next

                lintOpenCount = lintOpenCount - lintOpenCountStart
                For lintLoop As Integer = 0 To largChMain.Length - 1
                    If CStr(largChMain(lintLoop)) = "(" Then
                        lintOpenCount += 1
                    End If
                    If CStr(largChMain(lintLoop)) = ")" Then
                        lintCloseCount += 1
                        If (lintCloseCount > lintOpenCount) Then
                            largChMain(lintLoop) = Char.Parse(" ")
                            lintCloseCount -= 1
                            Exit For
                        End If
                    End If
                Next
                Dim lsb As New StringBuilder
                For lintLoop As Integer = 0 To largChMain.Length - 1
                    lsb.Append(CStr(largChMain(lintLoop)))
                Next
                Return lsb.ToString
            End Function

            ''' <summary>
            ''' Turns a "+" into the "||" concatenation operator. A "+" is kept only when non-space
            ''' text lies between it and the next quote and the nearest non-space character before
            ''' it is not a quote. Every other "+" is replaced, including one with no quote after
            ''' it. For example, "A + B + 'C'" becomes "A + B || 'C'", and "'A' + B" becomes "'A' ||
            ''' B".
            ''' </summary>
            Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
                Dim largChMain() As Char
                Dim lblnSpace As Boolean
                Dim lblnElse As Boolean
                largChMain = pstrString.ToCharArray()

                For lintIndex As Integer = 0 To largChMain.Length - 1
                    If CStr(largChMain(lintIndex)) = "+" Then
                        lblnSpace = True
                        lblnElse = False
                        ' Rebuilt from the array before each search, because an earlier
                        ' replacement made the array one character longer, and IndexOf must see
                        ' the same positions as largChMain.
                        pstrString = FormString(largChMain)
                        For lintLoop As Integer = lintIndex + 1 To pstrString.IndexOf("'", lintIndex) - 1
                            If largChMain(lintLoop) <> " " Then
                                lblnSpace = False
                                Exit For
                            End If
                        Next

                        If Not lblnSpace Then
                            lblnElse = True
                        End If
                        If lblnElse OrElse (pstrString.IndexOf("'", lintIndex) < lintIndex) Then
                            For lintLoop As Integer = lintIndex - 1 To 0 Step -1
                                If largChMain(lintLoop) <> " " Then
                                    If CStr(largChMain(lintLoop)) = "'" Then
                                        lblnSpace = True
                                    Else
                                        lblnSpace = False
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        If lblnSpace OrElse Not lblnElse Then
                            largChMain(lintIndex) = "|"c
                            HandleConcatinationOperator(largChMain, lintIndex)
                        End If
                    End If
                Next
                Return FormString(largChMain)
            End Function

            Private Shared Function FormString(ByVal pobjArray() As Char) As String
                Dim lsb As New StringBuilder
                For intLoop As Integer = 0 To pobjArray.Length - 1
                    lsb.Append(CStr(pobjArray(intLoop)))
                Next
                Return lsb.ToString
            End Function

            ''' <summary>
            ''' Grows the array by one slot (ReDim to the old length raises the upper bound by one).
            ''' It then shifts the characters after pintIndex one place right and writes the second
            ''' "|". For example, "A|B" with index 1 becomes "A||B".
            ''' </summary>
            Private Shared Sub HandleConcatinationOperator(ByRef lobjArray() As Char, ByVal pintIndex As Integer)
                ReDim Preserve lobjArray(lobjArray.Length)
                For lintLopp As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1
                    lobjArray(lintLopp) = lobjArray(lintLopp - 1)
                Next
                lobjArray(pintIndex + 1) = "|"c
            End Sub


            Private Sub ProcessData()
                mstrFormatInfo = GetSFType()
            End Sub


            ''' <summary>
            ''' Letter for the column's data type in FormatInfo: "A" for string, "N" for integer or
            ''' double, "D" for any date or time kind. Any other type gives "", which leaves the
            ''' letter out of the format text.
            ''' </summary>
            Private Function GetDataType() As String
                If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                    Return "A"
                ElseIf (mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
                    Return "N"
                ElseIf (mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME) Or (mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE) Then
                    Return "D"
                End If
                Return ""
            End Function

            ''' <summary>
            ''' Builds FormatInfo from mintType written as decimal digits and left-padded with zeros
            ''' to TYPE_STRING_LENGTH, so each constant position holds one flag digit. A number with
            ''' more digits than that length is not cut, which moves every position. The result
            ''' joins the hidden or shown marker, the alignment marker, the data type letter and the
            ''' exchange digit. Visible and Alignment are set along the way.
            ''' </summary>
            Private Function GetSFType() As String
                Dim szType As String

                Dim szTypeString As String = mintType
                szTypeString = szTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                If szTypeString.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                    szType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    szType = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                ' Only "1" gives the right-alignment marker. A "2" gives the left marker here but
                ' Center in mintAlignment below, and any other digit leaves mintAlignment at its
                ' previous value.
                If szTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    szType += ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    szType += ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If

                If szTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                    mintAlignment = 0
                ElseIf szTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    mintAlignment = System.Windows.HorizontalAlignment.Right
                ElseIf szTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                    mintAlignment = System.Windows.HorizontalAlignment.Center
                End If

                szType += GetDataType()

                szType += szTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

                Return szType
            End Function

            ''' <summary>
            ''' Recomputed on every read from a single digit, so the result lies between 0 and 9.
            ''' </summary>
            Public ReadOnly Property ExchangeId() As Integer
                Get
                    Dim szTypeString As String
                    szTypeString = mintType
                    szTypeString = szTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                    Return CInt(szTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1))
                End Get
            End Property

            ''' <summary>
            ''' True when the default digit is 1. FillDataInUserScreenFieldsTable seeds a new user
            ''' with such fields, and the column editor reports the flag as Y or N.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim szTypeString As String
                szTypeString = mintType
                szTypeString = szTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                If szTypeString.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                    Return True
                End If
                Return False
            End Function

            ''' <summary>
            ''' Read by GetPreEditUserScreenFields to report each field as removable Y or N.
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim szTypeString As String
                szTypeString = mintType
                szTypeString = szTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                If szTypeString.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                    Return True
                End If

                Return False
            End Function

            ''' <summary>
            ''' A blank value or Nothing is stored as "0", so readers never get an empty market
            ''' watch type.
            ''' </summary>
            Public Property MarketWatchType() As String
                Get
                    Return mstrMarketWatchType
                End Get
                Set(ByVal pstrMarketWatchType As String)
                    If pstrMarketWatchType Is Nothing OrElse pstrMarketWatchType.Trim.Length = 0 Then
                        mstrMarketWatchType = "0"
                    Else
                        mstrMarketWatchType = pstrMarketWatchType
                    End If
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Both connections are opened here, before any query method runs; every later query in
        ''' this class goes through these two references.
        ''' </summary>
        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As Finisar.SQLite.SQLiteConnection, ByRef pobjUserScreenFieldConn As Finisar.SQLite.SQLiteConnection)
            mlngUsId = plngUsId
            mintScreenId = pintScreenId
            mobjScreensConn = pobjScreensConn
            mobjUserScreenFieldsConn = pobjUserScreenFieldConn

            LocalDbUtility.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)
            LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End Sub

        ''' <summary>
        ''' Maps an upper-cased field name to that field's position in a broadcast record; only
        ''' positive integer positions are used. It must be assigned before ProcessHeaderData is
        ''' called with a RecordHelper.
        ''' </summary>
        Private mobjNameLocationMap As Hashtable

        Public WriteOnly Property NameLocationMap() As Hashtable
            Set(ByVal pobjHash As Hashtable)
                mobjNameLocationMap = pobjHash
            End Set
        End Property

        Public Sub ColumnSettingChanged()
            mblnColumnsSettings_Changed = True
        End Sub

        ''' <summary>
        ''' GetScreenData overwrites this from SCRSUMMARYTYPE when that column exists, so a value
        ''' set before loading can be replaced. GetScreenFieldsData reads it to decide whether
        ''' fields receive an aggregate function.
        ''' </summary>
        Public Property SummaryType() As Boolean
            Get
                Return mblnsummaryType
            End Get
            Set(ByVal pblnsummaryType As Boolean)
                mblnsummaryType = pblnsummaryType
            End Set
        End Property
        ''' <summary>
        ''' Loads lazily, only when the list is empty. GetScreenData runs first because
        ''' GetScreenFieldsData reads the summary flag it sets.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsArray() As ArrayList
            Get
                If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                    GetScreenData()
                    GetScreenFieldsData()
                End If
                Return mobjScreenFieldsColl
            End Get
        End Property

        ''' <summary>
        ''' Same lazy load as ScreenFieldsArray; the table is keyed by the raw SFID value.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsHash() As Hashtable
            Get
                If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                    GetScreenData()
                    GetScreenFieldsData()
                End If
                Return mobjScreenFieldsHashColl
            End Get
        End Property


        Public Shared Property UtilityEMS() As UtilitiesHelper.UtilityEMS
            Get
                Return mobjUtilityEMS
            End Get
            Set(ByVal value As UtilitiesHelper.UtilityEMS)
                mobjUtilityEMS = value
            End Set
        End Property

        ''' <summary>
        ''' Finds the catalogue field whose display name matches the given text, ignoring case and
        ''' surrounding spaces, and queues its SFID once. A name with no match leaves lintSFID at 0
        ''' and queues nothing. Hashtable order is not defined, so when two fields share a display
        ''' name either one may be picked. Errors are only logged.
        ''' </summary>
        Public WriteOnly Property RemoveUserScreenFields() As String
            Set(ByVal pstrUserScreenFields As String)
                Try
                    Dim lintSFID As Integer

                    For Each parrstr As DictionaryEntry In ScreenFieldsHash
                        If pstrUserScreenFields.Trim.ToUpper = CType(parrstr.Value, ScreenField).DisplayName.Trim.ToUpper Then
                            lintSFID = CType(parrstr.Value, ScreenField).SFId
                            Exit For
                        End If
                    Next
                    If lintSFID > 0 Then
                        If mobjRemoveSFIDs Is Nothing Then
                            mobjRemoveSFIDs = New ArrayList
                        End If
                        If Not (mobjRemoveSFIDs.Contains(lintSFID)) Then
                            mobjRemoveSFIDs.Add(lintSFID)
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error while Collecting SFID to Remove" + ex.Message)
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Nothing until the first ProcessHeaderData succeeds; after that, the header, "~" and the
        ''' data lines.
        ''' </summary>
        Public ReadOnly Property FullData() As String
            Get
                Return mstrReturnString
            End Get
        End Property

        'header will have a form of
        '0|(StockName|News|  : this will be ScreenField.DisplayName
        'N|A|A|  :this is the data type field. possible values are (N) for numeric, (A) for character, (D) for dateTime)
        ' 1|1|0|1| : this will have specifications for the column (width and justification etc.
        'Some of them are 1 for right justification , 1 for containing Std. Deviation, Volatility, %dip and %peak
        '500|70|60|200|100 : this specifies width of the column

        Private Function SetHeader() As Boolean
            ' Prefixes the header with "0||", the row count, the user column count, and the row
            ' count minus one, then "~" and the partial header. For example, two data rows plus
            ' the totals row with five columns give "0||3|5|2~" followed by mstrHeaderPartial.
            Dim lstrbfHeader As New StringBuilder

            lstrbfHeader.Append(0)
            lstrbfHeader.Append("||")
            lstrbfHeader.Append(mintDataRows)
            lstrbfHeader.Append("|")
            lstrbfHeader.Append(mobjUserScreenFieldsColl.Count)
            lstrbfHeader.Append("|")
            lstrbfHeader.Append(mintDataRows - 1)

            lstrbfHeader.Append("~")
            lstrbfHeader.Append(mstrHeaderPartial)
            mstrHeaderFull = lstrbfHeader.ToString

            Return True
        End Function



        ''' <summary>
        ''' Produces FullData. Field definitions and the header are rebuilt only while
        ''' mblnColumnsSettings_Changed is set. The data part is rebuilt on every call, either by
        ''' querying or, when pobjRecordHelper is given, by laying out that single broadcast record.
        ''' </summary>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
            Dim lobjDatabaseConn As SqlConnection = Nothing

            Try
                If mblnColumnsSettings_Changed Then
                    ' GetScreenData returns False when it skipped its query because the table text
                    ' is cached and the force flag is off; the field catalogue is then not
                    ' reloaded either.
                    If GetScreenData() Then
                        GetScreenFieldsData()
                    End If

                    ' A user with no active rows for this screen gets the default columns inserted
                    ' first, so GetUserScreenFieldsData has rows to read.
                    If Not IsDataInUserScreenFields() Then
                        FillDataInUserScreenFieldsTable()
                    End If
                    GetUserScreenFieldsData()

                    GetHeaderInfo()
                    mblnColumnsSettings_Changed = False
                End If

                If pobjRecordHelper Is Nothing Then
                    mstrScreenQuery = ""
                    mstrScreenQuery = GetScreenQuery(pstrWhereClause)
                    ' The handler fills lobjDatabaseConn. When it does not, the data string is
                    ' empty and mintDataRows keeps its earlier value.
                    RaiseEvent GetDatabaseConnection(lobjDatabaseConn, CInt(mintScreenId))

                    mstrDataString = ""
                    If Not lobjDatabaseConn Is Nothing Then
                        mstrDataString = GetDataString(lobjDatabaseConn)
                    Else
                        mstrDataString = ""
                    End If
                Else
                    mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                    mintDataRows = 1 ' Set datarows to 1 , as single record will be coming for iterative data and we are calling single record at a time
                End If

                ' Runs after the data string is built, because the header carries mintDataRows.
                SetHeader()
                mstrReturnString = mstrHeaderFull & "~" & mstrDataString

            Catch ex As Exception
                ' On any failure, mstrReturnString keeps the previous result.
                Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
            End Try
        End Sub

        ' This function is used to to display a record in Listview live in Market watch based on UserScreen field data
        ' Since the time to display a Record is significant , we need to create the data sring to min time
        ' Earlier We used to call ProcessHeaderData to Create the data string. this was a costly affair as it was again Quering the databse to frame the screendataString.
        ' to avoid this we have Created a new  datastructure to hold the Namewise Map of fields broadcasted with their postion in the message 
        'To get the desired value for the field required .
        Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordHelper) As String
            Dim lstrMessage As New System.Text.StringBuilder
            Dim lstrFieldName As String
            Dim lstrValue As String
            Dim lintLoop As Integer
            Dim lintFields As Int16
            ' Last index, not a count; the loop appends a separator after every field except this
            ' one.
            lintFields = mobjUserScreenFieldsColl.Count - 1
            '***********Creating Data String 
            For lintLoop = 0 To lintFields
                Try

                    ' The display name is tried first and Name is used when it is blank. The
                    ' result is upper-cased to match the keys of mobjNameLocationMap.
                    lstrFieldName = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField).DisplayName.ToUpper
                    If lstrFieldName Is Nothing OrElse lstrFieldName.Trim.Length = 0 Then
                        lstrFieldName = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField).Name.ToUpper
                    End If
                    ' A missing key, a blank value or a position of 0 or less leaves the cell
                    ' empty. The cell is still separated, so positions stay aligned with the
                    ' header.
                    lstrValue = CStr(mobjNameLocationMap.Item(lstrFieldName.ToUpper))
                    If lstrValue IsNot Nothing AndAlso lstrValue.Trim.Length > 0 AndAlso CInt(lstrValue) > 0 Then
                        ' Takes the field at that position from the first record of the helper.
                        lstrMessage.Append(pobjRecordHelper.getField(0, CInt(lstrValue)))
                    Else
                        lstrMessage.Append("")
                    End If

                    'If We are not appending last "|"  of the record .If We append extra | , It will create extra Column for field value
                    If lintLoop <> lintFields Then
                        lstrMessage.Append("|")
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
                End Try
            Next
            Return lstrMessage.ToString
        End Function

        ''' <summary>
        ''' Removes from the user columns each column whose SFID was queued by
        ''' RemoveUserScreenFields. The inner loop stops at the first match, so each queued SFID
        ''' removes at most one column.
        ''' </summary>
        Private Sub DontShow_UserScreenField()
            If Not mobjUserScreenFieldsColl Is Nothing AndAlso Not mobjRemoveSFIDs Is Nothing Then
                For lintLoop1 As Integer = 0 To mobjRemoveSFIDs.Count - 1
                    For lintLoop2 As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                        If CType(mobjUserScreenFieldsColl.Item(lintLoop2), ScreenField).SFId = mobjRemoveSFIDs.Item(lintLoop1) Then
                            mobjUserScreenFieldsColl.RemoveAt(lintLoop2)
                            Exit For
                        End If
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Builds four lists over the user columns in order: display names, FormatInfo, widths and
        ''' positions, each joined by recordDelimiter. The lists are joined with "~". It also
        ''' rebuilds the result table as string columns named by display name. DataTable rejects a
        ''' repeated column name, so display names must be unique within a screen; a rejected column
        ''' is logged.
        ''' </summary>
        Private Sub GetHeaderInfo()
            Dim lstrbfHeader As New StringBuilder
            Dim lstrbfFormatting As New StringBuilder
            Dim lstrbfWidth As New StringBuilder
            Dim lstrbfPosition As New StringBuilder

            Dim lintUserScreenFields As Integer

            Dim lobjScreenField As ScreenField


            lintUserScreenFields = mobjUserScreenFieldsColl.Count

            ' Columns are cleared first, so the count check below adds each user column once per
            ' rebuild.
            If Not mobjDtResult Is Nothing Then
                mobjDtResult.Columns.Clear()
            End If

            For lintLoop As Integer = 0 To lintUserScreenFields - 1
                Try
                    lobjScreenField = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField)
                    lstrbfHeader.Append(lobjScreenField.DisplayName)
                    lstrbfFormatting.Append(lobjScreenField.FormatInfo)
                    lstrbfWidth.Append(lobjScreenField.Width)
                    lstrbfPosition.Append(lobjScreenField.Position)

                    If lintUserScreenFields - 1 <> lintLoop Then
                        lstrbfHeader.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrbfFormatting.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrbfWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lstrbfPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    End If
                    If mobjDtResult.Columns.Count <> lintUserScreenFields Then
                        mobjDtResult.Columns.Add(lobjScreenField.DisplayName, GetType(String))
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
                End Try
            Next

            ' The net position view selects four extra start-of-day columns after the user
            ' columns. They are added last so their ordinals match the query, and
            ' mintDtTblLastColIndx becomes 5 so GetDataString stops formatting before them.
            If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                mobjDtResult.Columns.Add("SDBuyQuantity", GetType(String))
                mobjDtResult.Columns.Add("SDBuyAmount", GetType(String))
                mobjDtResult.Columns.Add("SDSellAmount", GetType(String))
                mobjDtResult.Columns.Add("SDSellQuantity", GetType(String))
                mintDtTblLastColIndx = 5
            End If

            lstrbfHeader.Append("~")
            lstrbfHeader.Append(lstrbfFormatting.ToString) ' appending formatting
            lstrbfHeader.Append("~")
            lstrbfHeader.Append(lstrbfWidth.ToString) ' appending width
            lstrbfHeader.Append("~")

            lstrbfHeader.Append(lstrbfPosition.ToString)
            mstrHeaderPartial = lstrbfHeader.ToString
        End Sub

        'structure for output string for data will be
        'row1 = "1000|RIL|5.15^1.24" (16column|34column|75column) , row2= "1001|TCS|1.05^1.25" (16column|34column|75column)
        'full output will be row1~row2
        Private Function GetDataString(ByRef pobjDatabaseConn As SqlConnection) As String

            ' Running aggregate per column, stored as text despite the name. Index i belongs to
            ' user column i, and ReDim sizes the arrays one past the last column.
            Dim larrMin() As String
            ' A 1 here marks a column that is averaged at the end; larrAvgInstanceCount counts
            ' that column's non-zero inputs.
            Dim larrAvg() As Integer
            Dim larrAvgInstanceCount() As Integer
            Dim lintSegmenIndex As Integer
            Dim lintIdentifierIndex As Integer

            Dim lintUserScreenFieldConnt As Integer
            Dim lobjCommand As SqlCommand
            Dim lobjDBReader As SqlDataReader = Nothing
            Dim lobjRows As DataRowCollection
            Dim lsbFullData As New StringBuilder
            Dim lDRow As DataRow
            Dim lstrDataString As String
            Dim lobjScreenField As ScreenField = Nothing
            Dim llngNewMin As Double
            Dim llngHolder As Double
            Dim llngLTPString As String
            Dim lintLoop As Integer

            ReDim larrMin(mobjUserScreenFieldsColl.Count)
            ReDim larrAvg(mobjUserScreenFieldsColl.Count)
            ReDim larrAvgInstanceCount(mobjUserScreenFieldsColl.Count)
            ' Maps display names to values for the net position columns that storeSDBSQtyNAmnt
            ' needs; it is cleared after each row.
            Dim lhash As New Hashtable

            Try
                ' The SQL connection may be shared between screens, so the read is serialised on
                ' it and the reader is closed inside the lock. A read failure is logged and keeps
                ' whatever rows were already added.
                SyncLock pobjDatabaseConn
                    Try
                        lobjCommand = pobjDatabaseConn.CreateCommand()

                        lobjCommand.CommandText = mstrScreenQuery
                        lobjDBReader = lobjCommand.ExecuteReader

                        ' Cleared before reading, so the table holds only this query's rows.
                        mobjDtResult.Rows.Clear()

                        If Not lobjDBReader Is Nothing Then
                            While lobjDBReader.Read
                                lDRow = mobjDtResult.NewRow

                                ' Copies by ordinal. This works because GetScreenQuery and
                                ' GetHeaderInfo both follow mobjUserScreenFieldsColl, plus the
                                ' same four extras for the net position view.
                                For lintLoop = 0 To lobjDBReader.FieldCount - 1
                                    lDRow(lintLoop) = lobjDBReader.GetValue(lintLoop)
                                Next

                                mobjDtResult.Rows.Add(lDRow)
                            End While
                        End If
                    Catch exRead As Exception
                        Logger.WriteLog("Error in GetDataString() while reading screen data : " & exRead.Message)
                    Finally
                        If Not lobjDBReader Is Nothing Then
                            lobjDBReader.Close()
                        End If
                    End Try
                End SyncLock

                lobjRows = mobjDtResult.Rows
                ' Last column index to format, not a count; see mintDtTblLastColIndx.
                lintUserScreenFieldConnt = mobjDtResult.Columns.Count - mintDtTblLastColIndx
                mintDataRows = 0

                Dim larrBenchMarkColumns As New ArrayList

                If Not lobjRows Is Nothing Then
                    ' Each data row becomes one "~"-separated line of "|"-separated formatted
                    ' values.
                    For Each lDRow In lobjRows

                        If lsbFullData.Length > 0 Then
                            lsbFullData.Append("~")
                        End If

                        ' Locates the benchmark columns (Field3 "4" on the order, trade and net
                        ' position screens), the "$SEGMENT$" column, and a column whose Name
                        ' contains "Instrument" (case-sensitive). An index that is not found stays
                        ' 0, so column 0 is then read as the segment or the instrument.
                        For lintLoop = 0 To lintUserScreenFieldConnt
                            lobjScreenField = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField)
                            If lobjScreenField IsNot Nothing Then
                                If lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                                    If lobjScreenField.Field3 = "4" AndAlso Not larrBenchMarkColumns.Contains(lintLoop) Then
                                        larrBenchMarkColumns.Add(lintLoop)
                                    End If
                                End If
                                If lobjScreenField.Name.Trim.ToUpper = "$SEGMENT$" Then
                                    lintSegmenIndex = lintLoop
                                End If
                                If lobjScreenField.Name.IndexOf("Instrument") > -1 Then
                                    lintIdentifierIndex = lintLoop
                                End If
                            End If
                        Next
                        ' A row whose segment is not futures switches the benchmark columns to
                        ' Field3 "2" for the formatting of this row. It is set back to "4" once
                        ' the row is done.
                        If Convert.ToString(lDRow.Item(lintSegmenIndex)) <> Constants.General.SGT_FUTURES_VALUE Then
                            For lintLoop = 0 To lintUserScreenFieldConnt
                                If Not larrBenchMarkColumns Is Nothing Then
                                    If larrBenchMarkColumns.Contains(lintLoop) Then
                                        lobjScreenField = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField)
                                        lobjScreenField.Field3 = CStr(2)
                                    End If
                                End If
                            Next
                        ElseIf (CStr(lDRow.Item(lintIdentifierIndex)).Trim.ToUpper <> "FUTCUR") AndAlso (CStr(lDRow.Item(lintIdentifierIndex)).Trim.ToUpper <> "FUTIRD") Then
                            For lintLoop = 0 To lintUserScreenFieldConnt
                                If Not larrBenchMarkColumns Is Nothing Then
                                    If larrBenchMarkColumns.Contains(lintLoop) Then
                                        lobjScreenField = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField)
                                        If CDbl(lobjScreenField.Field3) <> 4 Then
                                            lobjScreenField.Field3 = CStr(2)
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        ' Plain columns are formatted by LocalDbUtility.GetFormattedValue with the
                        ' column's data type, precision and Field3. Names starting with "$" go
                        ' through GetValueForSpecialFields instead.
                        For lintLoop = 0 To lintUserScreenFieldConnt
                            lobjScreenField = CType(mobjUserScreenFieldsColl.Item(lintLoop), ScreenField)
                            If lobjScreenField IsNot Nothing Then
                                If Not lobjScreenField.Name.StartsWith("$") Then
                                    'Not Summary Fields 
                                    lsbFullData.Append(LocalDbUtility.GetFormattedValue(lDRow.Item(lintLoop), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                                Else
                                    lsbFullData.Append(GetValueForSpecialFields(lobjScreenField, lDRow.Item(lintLoop)))
                                End If

                                ' A failure in aggregation only loses this column's contribution
                                ' for this row. The cell text is already appended, and the
                                ' separator below still follows.
                                Try
                                    lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToUpper
                                    Dim lstrFunctionType As String
                                    lstrFunctionType = lobjScreenField.FunctionType.ToUpper
                                    If lstrFunctionType IsNot Nothing Then
                                        Dim lblnNeedAggregate As Boolean = False
                                        ' A leading "$" is dropped, so "$SUM" aggregates like
                                        ' "SUM".
                                        If lstrFunctionType.StartsWith("$") Then
                                            lstrFunctionType = lstrFunctionType.Replace("$", "")
                                        End If
                                        If lstrFunctionType.Trim.ToUpper = "SUM" OrElse lstrFunctionType.Trim.ToUpper = "AVG" OrElse lstrFunctionType.Trim.ToUpper = "COUNT" OrElse lstrFunctionType.Trim.ToUpper = "MIN" OrElse lstrFunctionType.Trim.ToUpper = "MAX" Then
                                            lblnNeedAggregate = True
                                        End If
                                        If lblnNeedAggregate Then
                                            Dim lstrValueFromDataBase As String
                                            ' Numeric text is formatted first and then parsed, so
                                            ' the running value uses the displayed precision.
                                            ' Other non-blank text is resolved as a special field,
                                            ' and blank or unresolvable values count as 0.
                                            lstrValueFromDataBase = CStr(lDRow.Item(lintLoop))
                                            If IsNumeric(lstrValueFromDataBase) Then
                                                llngHolder = CDbl(LocalDbUtility.GetFormattedValue(lstrValueFromDataBase, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                                            ElseIf lstrValueFromDataBase.Trim.Length > 0 Then
                                                llngLTPString = GetValueForSpecialFields(lobjScreenField, lstrValueFromDataBase)
                                                If llngLTPString.Trim.Length > 0 AndAlso IsNumeric(llngLTPString) Then
                                                    llngHolder = CDbl(llngLTPString)
                                                Else
                                                    llngHolder = 0.0R
                                                End If
                                            Else
                                                llngHolder = 0.0R
                                            End If

                                            lobjScreenField.Value = llngHolder

                                            ' counter for avg
                                            If lstrFunctionType = "AVG" OrElse lobjScreenField.Name.Trim.ToUpper = "$AVGPRICE$" Then
                                                ' Averages are kept as sums and divided at the end
                                                ' by the number of non-zero inputs, so zero rows do
                                                ' not pull the average down. For example, inputs 10,
                                                ' 0 and 20 give a sum of 30, a count of 2, and an
                                                ' average of 15.
                                                larrAvg(lintLoop) = 1

                                                If llngHolder <> 0 Then
                                                    larrAvgInstanceCount(lintLoop) += 1
                                                End If
                                            End If

                                            ' For MIN, the first positive value seeds the running
                                            ' value, because an unseeded slot reads as 0 and
                                            ' Math.Min would keep 0. For example, inputs 5, 3 and
                                            ' 8 give 5, then 3, then 3.
                                            If lstrFunctionType = "MIN" Then
                                                If larrMin(lintLoop) Is Nothing AndAlso llngHolder > 0 Then
                                                    larrMin(lintLoop) = CStr(llngHolder)
                                                    llngNewMin = CDbl(larrMin(lintLoop))
                                                Else
                                                    llngNewMin = CDbl(larrMin(lintLoop))
                                                End If
                                            Else
                                                ' For every other function the previous running
                                                ' value is used. An unseeded slot reads as 0, so
                                                ' SUM, COUNT and MAX start from 0.
                                                llngNewMin = CDbl(larrMin(lintLoop))
                                            End If
                                            llngHolder = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, llngHolder, llngNewMin)

                                            ' Stored back as text, both for the next row and for
                                            ' the totals row.
                                            larrMin(lintLoop) = CStr(llngHolder)
                                        End If
                                    End If

                                    ' Adds data to the local db
                                    If lobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                                        ' Only these display names are collected. Hashtable.Add
                                        ' throws on a repeated key within one row, which is why
                                        ' the table is cleared after each row.
                                        If UCase(lobjScreenField.DisplayName) = "EXCH" OrElse UCase(lobjScreenField.DisplayName) = "USERID" OrElse UCase(lobjScreenField.DisplayName) = "SELECT" OrElse UCase(lobjScreenField.DisplayName) = "SELRANEX" OrElse UCase(lobjScreenField.DisplayName) = "DEALER ID" Then
                                            lhash.Add(UCase(lobjScreenField.DisplayName), lDRow.Item(lintLoop))
                                        End If
                                    End If

                                Catch el As Exception
                                    Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & el.Message)
                                    Logger.WriteLog("Skipping the error , the total row may show wrong results")
                                End Try
                                ' Every data cell, including the last, is followed by "|", so each
                                ' data row ends with a separator; the totals row below does not.
                                lsbFullData.Append("|")

                            End If
                        Next

                        mintDataRows += 1

                        ' Restores the benchmark columns to "4", so the next row starts from the
                        ' catalogue value.
                        For Each lintBenchMark As Integer In larrBenchMarkColumns
                            CType(mobjUserScreenFieldsColl.Item(lintBenchMark), ScreenField).Field3 = "4"
                        Next

                        ' Tested on the last column processed. The last four items of the row are
                        ' the extra start-of-day columns in the order they were selected: buy
                        ' quantity, buy amount, sell amount, sell quantity.
                        If lobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                            'Adds data to the local db
                            Dim lintrecordLength As Integer
                            lintrecordLength = lDRow.ItemArray.Length
                            LDB.StartOfDayPositions.storeSDBSQtyNAmnt(CStr(lhash.Item("USERID")), CStr(lhash.Item("EXCH")), CStr(lhash.Item("SELRANEX")), CStr(lhash.Item("SELECT")), (CLng(lDRow.ItemArray(lintrecordLength - 4))), (CLng(lDRow.ItemArray(lintrecordLength - 3))), (CLng(lDRow.ItemArray(lintrecordLength - 2))), (CLng(lDRow.ItemArray(lintrecordLength - 1))), CStr(lhash.Item("DEALER ID")))
                            lhash.Clear()

                        End If
                    Next


                    ' larrMin is allocated above, so the totals row is appended on every
                    ' successful pass. With no data rows, the string then starts with "~".
                    If Not larrMin Is Nothing Then
                        lsbFullData.Append("~")

                        lstrDataString = Nothing
                        ' One cell per user column. A column with no aggregate is empty. An
                        ' averaged column shows its sum divided by its non-zero count, rounded to
                        ' four decimals. A zero result shows "0"; any other column shows its
                        ' running value.
                        For lintLoop = 0 To mobjUserScreenFieldsColl.Count - 1
                            If Not lstrDataString Is Nothing Then
                                lstrDataString &= "|"
                            Else
                                lstrDataString &= ""
                            End If
                            If larrMin(lintLoop) Is Nothing Then
                                lstrDataString &= ""
                            ElseIf larrAvg(lintLoop) <> 0 Then
                                lstrDataString &= CStr(Convert.ToDouble(FormatNumber(CDbl(larrMin(lintLoop)) / larrAvgInstanceCount(lintLoop), 4)))
                            ElseIf (larrMin(lintLoop).ToString = "" OrElse larrMin(lintLoop).ToString = "0") Then
                                lstrDataString &= "0"
                            Else
                                lstrDataString &= larrMin(lintLoop)
                            End If
                        Next

                        ' The totals row counts as a data row in the header.
                        mintDataRows += 1
                        lsbFullData.Append(lstrDataString)
                    End If

                End If

                GetDataString = lsbFullData.ToString()
                Return GetDataString
            Catch ex As Exception
                ' On failure the query text is logged too, and the method returns an empty string.
                Logger.WriteLog("Error in GetDataString() : " & ex.Message)
                If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim().Length > 0 Then
                    Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
                End If
            Finally
                lobjCommand = Nothing
                lhash.Clear()
                lhash = Nothing
            End Try

            Return ""
        End Function

        ''' <summary>
        ''' Combines one input with the running value. SUM and AVG add (GetDataString does the
        ''' division), MAX and MIN compare, and COUNT adds 1 whatever the input. An unknown name
        ''' returns 0. For example, SUM with input 5 and previous 10 gives 15, and COUNT with
        ''' previous 2 gives 3.
        ''' </summary>
        Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double

            Dim llngNewValue As Double
            Select Case pstrFunctionType.Trim.ToUpper
                Case "SUM"
                    llngNewValue = pdblValue + pdblPreviousValue
                Case "MAX"
                    llngNewValue = Math.Max(pdblPreviousValue, pdblValue)
                Case "MIN"
                    llngNewValue = Math.Min(pdblPreviousValue, pdblValue)
                Case "COUNT"
                    llngNewValue = pdblPreviousValue + 1
                Case "AVG"
                    llngNewValue = pdblValue + pdblPreviousValue
            End Select

            Return llngNewValue
        End Function

        ''' <summary>
        ''' Resolves the display text of a "$" field from its upper-cased Name. User name and
        ''' back-office id return the raw value. IDENTIFIER, $Price$, $AVGPRICE$ and $MTM$ split
        ''' "|"-joined values when Field4 is set, and $LTP$ splits "^"-joined values. Anything these
        ''' branches leave unresolved is treated as a numeric code and mapped through UtilityEMS for
        ''' exchange, market and segment names; other names give "". Any exception returns "".
        ''' </summary>
        Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String
            Dim lintValueFromdb As Integer
            Dim lstrValue As String
            Dim lstrDisplayValue As String = ""

            Try
                lstrValue = pobjScreenField.Name.Trim.ToUpper
                If lstrValue = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lstrValue = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    Else
                        Return CStr(pobjValue)
                    End If
                End If
                If lstrValue = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                    If pobjValue Is Nothing Then
                        Return ""
                    ElseIf pobjValue Is DBNull.Value Then
                        Return ""
                    End If
                    If pobjScreenField.Field4 IsNot Nothing Then
                        ' Four or more parts are needed for GetValue. When the first part equals
                        ' the currency market value, the result is multiplied by 10000 and shown
                        ' with four decimals. With fewer parts the raw value is returned.
                        Dim larrValueFromdb() As String = pobjValue.Split("|")
                        If larrValueFromdb.Length > 3 Then
                            If larrValueFromdb(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(larrValueFromdb)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(GetValue(larrValueFromdb), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CStr(pobjValue)
                        End If

                    End If
                End If

                If lstrValue = "$Price$".ToUpper Then
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    Else
                        ' With two or more parts, the second part is the price. When Field4 is
                        ' Nothing or there is only one part, control falls through to the
                        ' numeric-code lookup at the end.
                        If pobjScreenField.Field4 IsNot Nothing Then
                            Dim larrValueFromdb() As String = pobjValue.Split("|")
                            If larrValueFromdb.Length > 1 Then
                                If larrValueFromdb(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    lstrDisplayValue = LocalDbUtility.GetFormattedValue(larrValueFromdb(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrDisplayValue = LocalDbUtility.GetFormattedValue(larrValueFromdb(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If
                                Return lstrDisplayValue
                            End If
                        End If
                    End If
                ElseIf lstrValue = "$AVGPRICE$" Then
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If pobjScreenField.Field4 IsNot Nothing Then
                        ' Same four-part rule as IDENTIFIER, but without the 10000 factor;
                        ' currency only changes the precision to 4.
                        Dim larrValueFromdb() As String = pobjValue.Split("|")
                        If larrValueFromdb.Length > 3 Then
                            If larrValueFromdb(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(GetValue(larrValueFromdb), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(GetValue(larrValueFromdb), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return lstrDisplayValue
                        Else
                            Return CStr(pobjValue)
                        End If
                    End If

                ElseIf lstrValue = "$MTM$" Then
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    ' Needs five or more parts, which makes GetValue take its mark-to-market path.
                    ' Non-currency results are multiplied by 100 before formatting.
                    If pobjScreenField.Field4 IsNot Nothing Then
                        Dim larrValueFromdb() As String = pobjValue.Split("|")
                        If larrValueFromdb.Length > 4 Then
                            If larrValueFromdb(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(larrValueFromdb)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(larrValueFromdb)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If

                            Return lstrDisplayValue
                        Else
                            Return CStr(pobjValue)
                        End If
                    End If

                ElseIf lstrValue = "$LTP$" Then
                    If pobjValue Is Nothing Then
                        Return "0.00"
                    ElseIf pobjValue Is DBNull.Value Then
                        Return "0.00"
                    End If
                    If Not pobjValue Is Nothing Then
                        ' ltp values from dataabase are concatenated with their units by ^ character
                        Dim larrValueFromdb() As String = pobjValue.Split("^")
                        ' The third part is compared with the currency market value. Both branches
                        ' multiply GetValue's price by 10000 and differ only in precision.
                        If larrValueFromdb.Length >= 2 Then
                            If larrValueFromdb(2) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(larrValueFromdb, True)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                lstrDisplayValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(larrValueFromdb, True)) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                        End If
                        Return lstrDisplayValue
                    End If
                End If
                ' The remaining names expect an integer code; non-numeric text gives "".
                If pobjValue Is Nothing Then
                    lstrDisplayValue = ""
                    Return ""
                ElseIf pobjValue Is DBNull.Value Then
                    Return ""
                Else
                    If IsNumeric(pobjValue) Then
                        lintValueFromdb = Integer.Parse(CStr(pobjValue))
                    Else
                        Return ""
                    End If
                End If

                Select Case lstrValue
                    Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                        lstrDisplayValue = mobjUtilityEMS.GetExchangeString(lintValueFromdb.ToString)
                    Case Constants.ScreenFieldBean.MARKET.ToUpper
                        lstrDisplayValue = mobjUtilityEMS.GetMarketString(CStr(lintValueFromdb))
                    Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                        lstrDisplayValue = mobjUtilityEMS.GetSegmentString(lintValueFromdb.ToString)
                End Select

                Return lstrDisplayValue
            Catch
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Computes a numeric display value from the split parts of a database value. Without
        ''' Is_LTP, the parts are market, contract and exchange, then either an adjusted lot and
        ''' total quantity (five or more parts, the mark-to-market path) or a quantity (four parts).
        ''' With Is_LTP they are contract, exchange and market, and the last traded price is read.
        ''' Fewer than three parts give "0".
        ''' </summary>
        Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False) As String
            Dim lintExchangeId As Integer
            Dim lintMarket As Integer
            Dim lstrResultValue As String
            Dim llngQuantity As Long

            ' Held for the whole computation, because contract scripts are looked up in the shared
            ' gobjUtilityScript.
            SyncLock modMDI.gobjUtilityScript
                Try

                    lstrResultValue = "0"
                    If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then

                        Dim llngLotSize As Long

                        Dim lintCurrencyBoxValue As Integer = 10000
                        Dim lintBoxValue As Integer = 100
                        Dim ldblBoxValue As Double = 10000000
                        Dim llngNumerator As Long
                        Dim llngDenominator As Long
                        Dim lintAdjustedLot As Integer
                        Dim lintContractID As Integer
                        Dim lblnIsMTM As Boolean = False
                        Dim lblnIsLTP As Boolean = False
                        Dim llngTotalQty As Long

                        If Is_LTP = False Then
                            If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                                lintMarket = CInt(pobjArr(0).Trim)
                            End If

                            If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                                lintContractID = CInt(pobjArr(1).Trim)
                            End If

                            If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                                lintExchangeId = CInt(pobjArr(2).Trim)
                            End If

                            If pobjArr.Length > 4 Then
                                lblnIsMTM = True
                                If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                    lintAdjustedLot = CInt(pobjArr(3).Trim)
                                End If

                                If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                    llngTotalQty = CLng(pobjArr(4).Trim)
                                    'check this critical condition
                                    If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                        llngTotalQty = llngTotalQty * 100

                                    End If

                                End If

                                ' A zero total quantity or a zero adjusted lot returns "0" before
                                ' any price lookup.
                                If llngTotalQty = 0 OrElse lintAdjustedLot = 0 Then
                                    Return "0"
                                End If


                                ' Provisional value, replaced by the mark-to-market block below
                                ' when one of its branches applies.
                                lstrResultValue = CStr(llngTotalQty / 100)
                            Else

                                lblnIsLTP = True
                                If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                    llngQuantity = CLng(pobjArr(3).Trim)

                                    If lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                        ' Provisional quantity, multiplied by 100 for the currency
                                        ' market. The screen-specific block below may replace it,
                                        ' and its order and trade branches start again from the
                                        ' unscaled quantity.
                                        lstrResultValue = CStr(llngQuantity * 100)
                                    Else
                                        lstrResultValue = CStr(llngQuantity)
                                    End If
                                End If

                            End If
                        Else
                            If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                                lintContractID = CInt(pobjArr(0).Trim)
                            End If

                            If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                                lintExchangeId = CInt(pobjArr(1).Trim)
                            End If

                            If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                                lintMarket = CInt(pobjArr(2).Trim)
                            End If
                        End If


                        Dim lobjScript As IScript
                        ' Quantity scaling depends on the screen. For EX_USE currency on the trade
                        ' screen, a quantity of 250 with a board lot of 1000 gives 250 * 1000 /
                        ' 10000 = 25. When no script is found, the provisional value stays.
                        If lblnIsLTP Then

                            If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES Then
                                If lintExchangeId = Constants.General.EX_NSE_VALUE AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    lstrResultValue = CStr(llngQuantity)
                                ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then

                                    lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)
                                    If Not lobjScript Is Nothing Then

                                        lstrResultValue = CStr(((llngQuantity * CType(lobjScript, ContractBase).BoardLotQuantity) / lintCurrencyBoxValue))

                                    End If

                                ElseIf lintMarket = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarket = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                    lstrResultValue = CStr(llngQuantity)
                                End If

                            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER Then
                                If lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then 'Only for currency market
                                    If lintExchangeId = Constants.General.EX_NSE_VALUE Then
                                        lstrResultValue = CStr(llngQuantity)
                                    ElseIf lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then

                                        lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)

                                        If Not lobjScript Is Nothing Then
                                            lstrResultValue = CStr(((llngQuantity * CType(lobjScript, ContractBase).BoardLotQuantity) / lintCurrencyBoxValue))
                                        End If
                                    End If
                                End If
                            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                                'For equity quantity will be divided by 1 , so no change except for currency.
                                ' Need to divide 1000 for ZALVITRO/NSE currency
                                If lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then 'Only for currency market
                                    ' Currency net positions multiply the quantity by the board
                                    ' lot (or by 1000 for EX_NSE_VALUE), divide by 10000, then by
                                    ' 100. For example, a quantity of 5000 with 1000 gives 500,
                                    ' then 5.
                                    If lintExchangeId <> Constants.General.EX_NSE_VALUE Then
                                        lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)
                                        If Not lobjScript Is Nothing Then

                                            lstrResultValue = CStr(((llngQuantity * CType(lobjScript, ContractBase).BoardLotQuantity) / lintCurrencyBoxValue))
                                            lstrResultValue = CStr(CDbl(lstrResultValue) / 100.0R)

                                        End If

                                    ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE Then
                                        lstrResultValue = CStr(((llngQuantity * 1000) / lintCurrencyBoxValue))
                                        lstrResultValue = CStr(CDbl(lstrResultValue) / 100.0R)
                                    End If
                                ElseIf lintMarket = Constants.General.SELRANEX_EQUITY_VALUE AndAlso lintMarket = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                    lstrResultValue = CStr(llngQuantity / lintCurrencyBoxValue)
                                End If
                            Else
                                ' On other screens, EX_MCX_VALUE commodity quantities use lot *
                                ' numerator * quantity / (denominator * 100), and EX_NCDEX_VALUE
                                ' leaves out the lot. For example, lot 10, ratio 1/1 and quantity
                                ' 500 give 50 and 5 respectively.
                                If lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarket = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                    lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)
                                    If Not lobjScript Is Nothing Then
                                        llngLotSize = CType(lobjScript, ContractBase).BoardLotQuantity
                                        llngNumerator = CType(lobjScript, ContractBase).Numerator
                                        llngDenominator = CType(lobjScript, ContractBase).Denominator
                                        lstrResultValue = CStr((llngLotSize * llngNumerator * llngQuantity) / (llngDenominator * lintBoxValue))
                                    End If
                                ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                                    lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)
                                    If Not lobjScript Is Nothing Then
                                        llngLotSize = CType(lobjScript, ContractBase).BoardLotQuantity
                                        llngNumerator = CType(lobjScript, ContractBase).Numerator
                                        llngDenominator = CType(lobjScript, ContractBase).Denominator
                                        lstrResultValue = CStr((llngQuantity * llngNumerator) / (llngDenominator * lintBoxValue))
                                    End If
                                End If
                            End If
                        End If
                        ' Mark-to-market compares the total quantity with adjusted lot * last
                        ' traded price * lot; equity has no lot factor. A price of zero or less
                        ' takes the first formula of each branch, which scales only the total. For
                        ' example, an equity net position with total 150000, adjusted lot 10 and
                        ' price 12000 gives (150000 - 120000) / 100 = 300.
                        If lblnIsMTM Then
                            Dim lstrLTPValName As New LDB.CurrentMarketByPrice.structLTPValues
                            Dim lLTP As Long
                            lstrLTPValName = LDB.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchangeId, lintMarket, lintContractID, False)
                            lLTP = Convert.ToInt64(lstrLTPValName.LTP)

                            ' Equity contracts skip the script lookup, so lot, numerator and
                            ' denominator stay 0 for them. For EX_NSE_VALUE the lot is set to
                            ' 1000.
                            If lintMarket <> Constants.General.SELRANEX_EQUITY_VALUE Then
                                lobjScript = modMDI.gobjUtilityScript.GetScript(lintExchangeId, lintContractID, lintMarket)
                                If Not lobjScript Is Nothing Then
                                    If lintExchangeId <> Constants.General.EX_NSE_VALUE Then
                                        llngLotSize = CType(lobjScript, ContractBase).BoardLotQuantity
                                    ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE Then
                                        llngLotSize = 1000
                                    End If
                                    llngNumerator = CType(lobjScript, ContractBase).Numerator
                                    llngDenominator = CType(lobjScript, ContractBase).Denominator
                                End If
                            End If

                            If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If lLTP <= 0 Then ''Buy order
                                    lstrResultValue = CStr(llngTotalQty / ldblBoxValue * 100)
                                Else
                                    lstrResultValue = CStr(((llngTotalQty - lintAdjustedLot * lLTP * llngLotSize) / ldblBoxValue) * 10)
                                End If
                            ElseIf lintExchangeId = Constants.General.EX_MCX_VALUE AndAlso lintMarket = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                                If lLTP <= 0 Then ''Buy order
                                    lstrResultValue = CStr((llngLotSize * llngNumerator * llngTotalQty) / (llngDenominator * lintBoxValue))
                                Else
                                    ' The product is stored in a Long, so a fractional lot ratio
                                    ' is rounded to a whole number before use. The branch for
                                    ' EX_NCDEX_VALUE below does the same with numerator /
                                    ' denominator.
                                    llngLotSize = llngLotSize * llngNumerator / llngDenominator
                                    lstrResultValue = CStr(((llngTotalQty - lintAdjustedLot * lLTP * llngLotSize) / lintCurrencyBoxValue))
                                End If
                            ElseIf lintExchangeId = Constants.General.EX_NCDEX_VALUE Then
                                If lLTP <= 0 Then 'net buy
                                    lstrResultValue = CStr((llngTotalQty * llngNumerator) / (llngDenominator * lintBoxValue))
                                Else
                                    llngLotSize = llngNumerator / llngDenominator
                                    lstrResultValue = CStr(((llngTotalQty - lintAdjustedLot * lLTP * llngLotSize) / lintCurrencyBoxValue))
                                End If
                            Else
                                ' Equity and derivative net positions return here, dividing by 100
                                ' in both formulas.
                                If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                                    If lintMarket = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarket = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                        If lLTP <= 0 Then ''Buy order
                                            lstrResultValue = CStr(llngTotalQty / lintBoxValue)
                                        Else
                                            lstrResultValue = CStr(((llngTotalQty - lintAdjustedLot * lLTP) / lintBoxValue))
                                        End If
                                        Return lstrResultValue
                                    End If
                                End If
                                ' On the trade screen, or for equity and derivative markets
                                ' elsewhere, a positive price divides the difference by 10000
                                ' rather than by 100.
                                If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lintMarket = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintMarket = Constants.General.SELRANEX_DERIVATIVE_VALUE Then
                                    If lLTP <= 0 Then ''Buy order
                                        lstrResultValue = CStr(llngTotalQty / lintBoxValue)
                                    Else
                                        lstrResultValue = CStr(((llngTotalQty - lintAdjustedLot * lLTP) / lintCurrencyBoxValue))
                                    End If
                                End If
                            End If
                        End If

                        ' Scales the last traded price. Currency on EX_USE or EX_NSE_VALUE gives
                        ' price * 10 / 10000000; anything else gives price / 10000. For example,
                        ' 745000 gives 0.745 for currency and 74.5 otherwise. The $LTP$ caller
                        ' multiplies the result by 10000 again.
                        If Is_LTP Then
                            Dim lstrLTPValName As New LDB.CurrentMarketByPrice.structLTPValues
                            Dim lLTP As Long
                            lstrLTPValName = LDB.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchangeId, lintMarket, lintContractID, False)
                            lLTP = Convert.ToInt64(lstrLTPValName.LTP)
                            If lintExchangeId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrResultValue = CStr((lLTP * 10) / ldblBoxValue)
                            ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE AndAlso lintMarket = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrResultValue = CStr((lLTP * 10) / ldblBoxValue)
                            Else
                                lstrResultValue = CStr(lLTP / 10000)
                            End If
                        End If
                    End If
                    Return lstrResultValue
                Catch ex As Exception
                End Try
            End SyncLock
            ' Reached only after an exception, because the empty Catch drops out of the lock.
            Return ""

        End Function

        '        sample output
        '0||34|4||#stockname|first column of header#newsitem|second#update|third#lastupdate@@N|N|A@@1|0|1@@1000|300|200||1|2|3
        'so it will be actually like
        '0|<table>
        'first part of header
        '#name|<displayname
        ' ordered in user screen fields>
        '@@<type information (N for number/ A for string/ DT for datetime)

        ' order in which user screen fields appear>
        '@@ <justification information> "-1" for left and "+1" for right justification>

        '@@ <width of column>
        '</table>

        Public Function GetPreEditUserScreenFields() As String
            ' Returns the column editor data: "0||" and the record count, then records joined by
            ' RECORDSEPARATOR. The user's active rows come first, each with all table columns,
            ' then the display name, removable Y or N, and "Y". Each catalogue field not selected
            ' follows with only screen id, SFID, position and width filled, then display name,
            ' removable and default Y or N. For example, three selected and two unselected fields
            ' give a count of 5.
            Dim lstrQuery As String
            Dim lintLoop As Integer
            Dim lintLoop1 As Integer
            Dim lintFields As Integer
            Dim lintRecordCount As Integer
            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lobjDBReader As SQLiteDataReader = Nothing
            Dim lobjScreenField As ScreenField
            Dim lobjNewScreenField As ScreenField
            Dim lstrbfOutputString As New StringBuilder
            Dim lhashUserScreenFields As New Hashtable

            Try
                ' Reloaded unconditionally, so the editor sees the current catalogue and selection
                ' whatever the cached state.
                GetScreenData()
                GetScreenFieldsData()

                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If

                GetUserScreenFieldsData()
                'Now we have all the data retireve into respective datatypes

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery

                lobjDBReader = lobjCommand.ExecuteReader

                If Not lobjDBReader Is Nothing Then
                    While lobjDBReader.Read()
                        lintFields = lobjDBReader.FieldCount
                        If lstrbfOutputString.Length > 0 Then
                            lstrbfOutputString.Append(Constants.StockConstants.RECORDSEPARATOR)
                        End If

                        For lintLoop1 = 0 To lintFields - 1
                            lstrbfOutputString.Append(LocalDbUtility.GetStringValue(lobjDBReader.Item(lintLoop1)))
                            lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        Next

                        ' Each selected row needs a catalogue entry. A missing SFID raises here,
                        ' and the method returns "False".
                        lobjNewScreenField = mobjScreenFieldsHashColl(lobjDBReader.Item(Constants.UserScreenFieldBean.f_SfId))
                        lstrbfOutputString.Append(lobjNewScreenField.DisplayName)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjNewScreenField.IsRemovable Then
                            lstrbfOutputString.Append("Y")
                        Else
                            lstrbfOutputString.Append("N")
                        End If
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append("Y")
                        'First appending all USF Records (Selected column)
                        lintRecordCount = lintRecordCount + 1
                    End While
                End If

                ' SFIDs already selected; catalogue fields in this set are not repeated in the
                ' unselected part.
                For lintLoop = 0 To mobjUserScreenFieldsColl.Count - 1

                    'Creating USF Hash Table 
                    lobjScreenField = mobjUserScreenFieldsColl.Item(lintLoop)
                    lhashUserScreenFields.Add(lobjScreenField.SFId, lobjScreenField)
                Next

                lobjScreenField = Nothing

                For lintLoop = 0 To mobjScreenFieldsColl.Count - 1

                    'Screen Fields Loop through 

                    lobjNewScreenField = mobjScreenFieldsColl.Item(lintLoop)
                    If Not lhashUserScreenFields.Contains(lobjNewScreenField.SFId) Then
                        lintRecordCount = lintRecordCount + 1
                        lstrbfOutputString.Append(Constants.StockConstants.RECORDSEPARATOR)

                        'left USFID blank
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        'left USFUSID blank
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        'left USFModeId blank
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)

                        'screen id
                        lstrbfOutputString.Append(mintScreenId)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        'Screen field id 
                        lstrbfOutputString.Append(lobjNewScreenField.SFId)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)

                        lstrbfOutputString.Append(lobjNewScreenField.Position)
                        ''Appending blank values
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)

                        ' Fills the empty slots so the width lands at index 12, the USFFIELD3
                        ' position that SetPreEditUserScreenFields reads. Two more empty slots
                        ' follow, so the display name comes after the last table column as in the
                        ' selected records.
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(lobjNewScreenField.Width)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)

                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        lstrbfOutputString.Append(lobjNewScreenField.DisplayName)
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjNewScreenField.IsRemovable Then
                            lstrbfOutputString.Append("Y")
                        Else
                            lstrbfOutputString.Append("N")
                        End If
                        lstrbfOutputString.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If lobjNewScreenField.IsDefault Then
                            lstrbfOutputString.Append("Y")
                        Else
                            lstrbfOutputString.Append("N")
                        End If

                    End If
                Next

                GetPreEditUserScreenFields = "0" & "||" & CStr(lintRecordCount) & Constants.StockConstants.RECORDSEPARATOR & lstrbfOutputString.ToString

            Catch ex As Exception
                Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
                Return CStr(False)
            Finally
                ' The reader is drained before closing.
                If Not lobjDBReader Is Nothing Then
                    If Not lobjDBReader.IsClosed Then
                        While lobjDBReader.Read()
                        End While
                        lobjDBReader.Close()
                    End If
                    lobjDBReader = Nothing
                End If

                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Replaces this screen's rows in the user database with the edited records. getField(0, 2)
        ''' of the header record is the count written by GetPreEditUserScreenFields; a blank count
        ''' inserts nothing after the delete. GetUserScreenFieldsQuery takes only USFID, USFSCRID,
        ''' USFSFID, USFPosition and USFFIELD3 from each record and writes user id, mode, time and
        ''' row state itself. A failure rolls back and is rethrown.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
            Dim lintCount As Integer
            Dim lintTotalLines As Integer
            Dim lobjCommand As SQLiteCommand = Nothing
            Try


                Dim lrecUSFs As New RecordHelper(pstrUSFRecords)
                Dim lstrRecord() As String
                Dim lobjMaxId As Object
                Dim lstrQuery As String

                If lrecUSFs.getField(0, 2).Trim.Length = 0 Then
                    lintTotalLines = 0
                Else
                    lintTotalLines = CInt(lrecUSFs.getField(0, 2))
                End If
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()

                mobjUserScreenFieldsConn.BeginTransaction()

                ' The delete and the inserts below share one transaction, so a failing insert
                ' rolls back the delete as well and the previous rows stay.
                lobjCommand.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId
                ' Deletes by screen id only, in the user database opened in the constructor.
                lobjCommand.ExecuteNonQuery()

                lobjMaxId = Nothing
                Try
                    ' USFID values continue from the current maximum, and an empty table reads as
                    ' DBNull and starts from 0. For example, a maximum of 40 with three records
                    ' gives 41, 42 and 43.
                    lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                    lobjCommand.CommandText = lstrQuery

                    lobjMaxId = lobjCommand.ExecuteScalar()

                    If lobjMaxId Is DBNull.Value Then
                        lobjMaxId = CInt(0)
                    End If

                Catch ex As Exception
                End Try

                ' Records are numbered from 1, after the header. A blank USFID marks a field that
                ' was not selected before; it gets the user id, row state 1 and a creation time.
                ' Every record gets a new id.
                For lintCount = 1 To lintTotalLines
                    lstrRecord = lrecUSFs.getRecord(lintCount)
                    If lstrRecord(0).Trim.Length = 0 Then
                        lobjMaxId = lobjMaxId + 1
                        lstrRecord(0) = CStr(lobjMaxId)
                        lstrRecord(1) = CStr(mlngUsId)
                        lstrRecord(Screen.UserScreenFields.USFROWSTATE) = CStr(1)
                        lstrRecord(Screen.UserScreenFields.USFCreatedAt) = LocalDbUtility.GetSQLDateValue(CStr(Now())).Replace("'", "")
                    Else
                        lobjMaxId = lobjMaxId + 1
                        lstrRecord(0) = CStr(lobjMaxId)
                    End If

                    lobjCommand.CommandText = GetUserScreenFieldsQuery(lstrRecord)
                    lobjCommand.ExecuteNonQuery()
                Next

                If ((Not lobjCommand Is Nothing) AndAlso (Not lobjCommand.Transaction Is Nothing)) Then
                    lobjCommand.Transaction.Commit()
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
                If ((Not lobjCommand Is Nothing) AndAlso (Not lobjCommand.Transaction Is Nothing)) Then
                    lobjCommand.Transaction.Rollback()
                End If
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Accepts only text that parses as an invariant-culture floating-point number, and returns
        ''' it unchanged. "12" passes, while "", "abc" or Nothing throw ArgumentException, which
        ''' makes SetPreEditUserScreenFields roll back.
        ''' </summary>
        Private Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
            Dim ldblValue As Double
            If pstrValue Is Nothing OrElse Not Double.TryParse(pstrValue.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ldblValue) Then
                Throw New ArgumentException("Invalid numeric value in user screen field record")
            End If
            Return pstrValue
        End Function

        ''' <summary>
        ''' Builds one INSERT from an edited record. Numeric record values pass through
        ''' GetSQLNumericValue before they go into the text. User id, THICK_CLIENT, the current time
        ''' and row state 1 come from this class, and the other columns are Null.
        ''' </summary>
        Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
            Dim lstrQuery As New StringBuilder

            'Insert into Query
            lstrQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , " & _
                                "USFUSID , USFModeId , USFSCRID , " & _
                                "USFSFID , USFPosition , USFCreatedBy , " & _
                                "USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , " & _
                                "USFFIELD1 , USFFIELD2 , USFFIELD3 , " & _
                                "USFFIELD4 , USFROWSTATE ) VALUES ( ")

            'Appending Column values to query. 

            'Column#1: USFID: Getting MAX Id from DB and then Inserting Max ID +1.
            lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFID)))
            lstrQuery.Append(" , ")

            'Column#2: UserID 
            lstrQuery.Append(mlngUsId)
            lstrQuery.Append(" , ")

            'COLUMN#3 :Mode ID
            lstrQuery.Append(THICK_CLIENT)
            lstrQuery.Append(" , ")

            'Column#4: Screen ID 
            lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFSCRID)))
            lstrQuery.Append(" , ")

            'Column#5: Screen Field ID .
            lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFSFID)))
            lstrQuery.Append(" , ")

            'Column#6 USFPosition
            lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFPosition)))
            lstrQuery.Append(" , ")

            'Column#7: USFCreatedBy
            lstrQuery.Append(mlngUsId)
            lstrQuery.Append(" , ")

            'Column#8: USFCreatedAt
            lstrQuery.Append(LocalDbUtility.GetSQLDateValue(CStr(Now)))
            lstrQuery.Append(" , ")

            'COLUMN#9 USFLastUpdatedBy
            lstrQuery.Append(" Null ")
            lstrQuery.Append(" , ")

            'COLUMN#10 USFLastUpdatedAt
            lstrQuery.Append(" Null ")
            lstrQuery.Append(" , ")

            'COLUMN#11 USFFIELD1 --> Market Watch Type
            lstrQuery.Append(" Null ")
            lstrQuery.Append(" , ")

            'COLUMN#12 USFFIELD2 
            lstrQuery.Append(" Null ")
            lstrQuery.Append(" , ")

            'COLUMN#13 : USFFIELD3 (Width)
            lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFFIELD3)))
            lstrQuery.Append(" , ")

            'COLUMN#14 : USFFIELD4
            lstrQuery.Append(" Null ")
            lstrQuery.Append(" , ")

            'COLUMN#15 : USFROWSTATE
            lstrQuery.Append(" 1 ")
            lstrQuery.Append(" ) ")

            Return lstrQuery.ToString
        End Function

        ''' <summary>
        ''' Reads the screen row on every call while the force flag is set, or while the table text
        ''' is still empty; otherwise it returns False without querying. A missing screen row leaves
        ''' the table and filter empty and still returns True. An exception is logged and returns
        ''' False.
        ''' </summary>
        Private Function GetScreenData() As Boolean
            Dim lstrQuery As String
            Dim lobjCommand As SQLiteCommand
            Dim lobjSubscribersAdap As SQLiteDataAdapter = Nothing
            Dim lobjSubscribers As New DataSet
            Dim lobjRows As DataRowCollection
            Dim lobjColumns As DataColumnCollection
            Dim lobjRow As DataRow


            If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then
                Try


                    lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & Constants.ScreenBean.f_Id & " = " & mintScreenId & " AND " & Constants.ScreenBean.f_RowState & " > 0 "

                    lobjCommand = mobjScreensConn.CreateCommand()
                    lobjCommand.CommandText = lstrQuery


                    SyncLock mobjScreensConn
                        lobjSubscribersAdap = New SQLiteDataAdapter(lobjCommand)

                        lobjSubscribersAdap.Fill(lobjSubscribers)
                    End SyncLock

                    lobjRows = lobjSubscribers.Tables(0).Rows
                    lobjColumns = lobjSubscribers.Tables(0).Columns
                    ' Reset before reading, so a screen without an active row does not keep an
                    ' earlier table.
                    mstrSCRTable = ""
                    mstrSCRWhereClause = ""

                    If Not lobjRows Is Nothing AndAlso lobjRows.Count > 0 Then
                        lobjRow = lobjRows(0)
                        mstrSCRTable = CStr(lobjRow(Constants.ScreenBean.f_Tables))

                        If mstrSCRTable.Trim.Length > 0 Then
                            mstrSCRTable = ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)
                        End If
                        mstrSCRWhereClause = CStr(lobjRow(Constants.ScreenBean.f_WhereClause))
                        mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjColumns, "SCRSUMMARYTYPE")
                        If mblnSummaryTypeIsPresent Then
                            If Not IsDBNull(lobjRow("SCRSUMMARYTYPE")) Then
                                mblnsummaryType = Convert.ToBoolean(lobjRow("SCRSUMMARYTYPE"))
                            Else
                                mblnsummaryType = False
                            End If
                        End If
                    End If
                    Return True
                Catch ex As Exception
                    Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
                    Return False
                Finally

                    If Not lobjSubscribers Is Nothing Then
                        lobjSubscribers.Clear()
                        lobjSubscribers.Dispose()
                        lobjSubscribers = Nothing
                    End If
                    If Not lobjSubscribersAdap Is Nothing Then
                        lobjSubscribersAdap.Dispose()
                        lobjSubscribersAdap = Nothing
                    End If
                End Try
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns the current list object. A later reload assigns a new list, so a reference taken
        ''' earlier keeps the old columns.
        ''' </summary>
        Public ReadOnly Property GetUserScreenFields() As ArrayList  'to get user screenfields
            Get
                Return mobjUserScreenFieldsColl
            End Get
        End Property
        ''' <summary>
        ''' Number of user columns, or 0 when the count cannot be read.
        ''' </summary>
        Private Function GetScreenFieldsCount() As Integer
            Try
                Return mobjUserScreenFieldsColl.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function


        ''' <summary>
        ''' Compares column names with the trimmed target name, ignoring case.
        ''' </summary>
        Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
            For lintLoop As Integer = 0 To pobjDataColCollection.Count - 1
                If pobjDataColCollection.Item(lintLoop).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' Rebuilds the catalogue list and hash from the screen's active fields in position order.
        ''' The aggregate function is read only for summary screens whose table has
        ''' SFAggregateFunction; otherwise it is "". A row that fails to convert is logged and
        ''' skipped. MarketWatchType is taken from f_Field1.
        ''' </summary>
        Private Function GetScreenFieldsData() As Boolean
            Dim lstrQuery As String
            Dim lobjCommand As SQLiteCommand
            Dim lobjScreenFieldsAdap As SQLiteDataAdapter = Nothing
            Dim lobjScreenFields As New DataSet()
            Dim lobjRows As DataRowCollection
            Dim lobjColumns As DataColumnCollection
            Dim lobjScreenField As ScreenField
            Dim lobjRow As DataRow
            Dim lstrAggFunc As String
            If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

                Try
                    lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

                    lobjCommand = mobjScreensConn.CreateCommand()
                    lobjCommand.CommandText = lstrQuery

                    SyncLock mobjScreensConn
                        lobjScreenFieldsAdap = New SQLiteDataAdapter(lobjCommand)
                        lobjScreenFieldsAdap.Fill(lobjScreenFields)
                    End SyncLock

                    lobjRows = lobjScreenFields.Tables(0).Rows
                    lobjColumns = lobjScreenFields.Tables(0).Columns
                    If Not lobjRows Is Nothing AndAlso Not lobjColumns Is Nothing Then
                        mobjScreenFieldsColl = New ScreenFieldsArraylist
                        mobjScreenFieldsHashColl = New Hashtable
                        mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjColumns, "SFAggregateFunction")
                        For Each lobjRow In lobjRows
                            Try
                                'GetSummary Field 
                                If mblnsummaryType Then
                                    If Not mblnAggregateFunctionIsPresent Then
                                        lstrAggFunc = ""
                                    ElseIf Not IsDBNull(lobjRow("SFAggregateFunction")) Then
                                        lstrAggFunc = CStr(lobjRow("SFAggregateFunction"))
                                    Else
                                        lstrAggFunc = ""
                                    End If
                                Else
                                    lstrAggFunc = ""
                                End If

                                lobjScreenField = New ScreenField(CInt(lobjRow(Constants.ScreenFieldBean.f_ScrId)), CInt(lobjRow(Constants.ScreenFieldBean.f_Id)), CStr(lobjRow(Constants.ScreenFieldBean.f_Name)), CStr(lobjRow(Constants.ScreenFieldBean.f_DisplayName)), CInt(lobjRow(Constants.ScreenFieldBean.f_DataType)), CInt(lobjRow(Constants.ScreenFieldBean.f_Type)), CInt(lobjRow(Constants.ScreenFieldBean.f_Width)), CInt(lobjRow(Constants.ScreenFieldBean.f_Precision)), CInt(lobjRow(Constants.ScreenFieldBean.f_Position)), LocalDbUtility.GetStringValue(lobjRow("SFFIELD3")), LocalDbUtility.GetStringValue(lobjRow("SFFIELD4")), LocalDbUtility.GetStringValue(lstrAggFunc))

                                lobjScreenField.MarketWatchType = LocalDbUtility.GetStringValue(lobjRow(Constants.ScreenFieldBean.f_Field1))

                                mobjScreenFieldsColl.Add(lobjScreenField)

                                ' Keyed by the raw id value, so GetUserScreenFieldsData and
                                ' GetPreEditUserScreenFields can look fields up by the SFID read
                                ' from the user table.
                                mobjScreenFieldsHashColl.Add(lobjRow(Constants.ScreenFieldBean.f_Id), lobjScreenField)

                            Catch ex As Exception
                                Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message)
                            End Try
                        Next

                    End If
                    Return True
                Catch ex As Exception
                    Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message)
                    Return False
                Finally


                    If Not lobjScreenFields Is Nothing Then
                        lobjScreenFields.Clear()
                        lobjScreenFields.Dispose()
                        lobjScreenFields = Nothing
                    End If

                    If Not lobjScreenFieldsAdap Is Nothing Then
                        lobjScreenFieldsAdap.Dispose()
                        lobjScreenFieldsAdap = Nothing
                    End If

                    lobjCommand = Nothing
                End Try
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Loads the user's active columns for this screen in the user's position order. Each row
        ''' is rebuilt from the catalogue field with the same SFID, keeping its name, type and
        ''' expressions but taking screen id, position and width (USFFIELD3) from the user row. Rows
        ''' whose SFID is not in the catalogue are skipped. An empty result keeps the previous list,
        ''' so GetScreenFieldsData must run first.
        ''' </summary>
        Private Function GetUserScreenFieldsData() As Boolean
            Dim lstrQuery As String
            Dim lobjCommand As SQLiteCommand
            Dim lobjUserScreenFieldsAdap As SQLiteDataAdapter = Nothing
            Dim lobjUserScreenFields As New DataSet()
            Dim lobjScreenField As ScreenField
            Dim lobjNewScreenField As ScreenField
            Dim lobjRows As DataRowCollection
            Dim lobjColumns As DataColumnCollection
            Dim lobjRow As DataRow

            Try
                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery

                SyncLock mobjUserScreenFieldsConn
                    lobjUserScreenFieldsAdap = New SQLiteDataAdapter(lobjCommand)

                    lobjUserScreenFieldsAdap.Fill(lobjUserScreenFields)
                End SyncLock

                lobjRows = lobjUserScreenFields.Tables(0).Rows
                lobjColumns = lobjUserScreenFields.Tables(0).Columns
                If Not lobjRows Is Nothing AndAlso Not lobjColumns Is Nothing AndAlso lobjRows.Count > 0 AndAlso lobjColumns.Count > 0 Then
                    mobjUserScreenFieldsColl = New ArrayList
                    For Each lobjRow In lobjRows
                        lobjScreenField = mobjScreenFieldsHashColl(lobjRow(Constants.UserScreenFieldBean.f_SfId))

                        Try
                            If Not lobjScreenField Is Nothing Then
                                lobjNewScreenField = New ScreenField(CInt(lobjRow(Constants.UserScreenFieldBean.f_ScrId)), lobjScreenField.SFId, lobjScreenField.Name, lobjScreenField.DisplayName, lobjScreenField.DataType, lobjScreenField.SFType, CInt(LocalDbUtility.GetStringValue(lobjRow(Constants.UserScreenFieldBean.f_Field3))), lobjScreenField.Precision, CInt(lobjRow(Constants.UserScreenFieldBean.f_Position)), lobjScreenField.Field3, lobjScreenField.Field4, LocalDbUtility.GetStringValue(lobjScreenField.FunctionType))

                                mobjUserScreenFieldsColl.Add(lobjNewScreenField)
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
                        End Try
                    Next
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
                Return False
            Finally


                If Not lobjUserScreenFields Is Nothing Then
                    lobjUserScreenFields.Clear()
                    lobjUserScreenFields.Dispose()
                    lobjUserScreenFields = Nothing
                End If

                If Not lobjUserScreenFieldsAdap Is Nothing Then
                    lobjUserScreenFieldsAdap.Dispose()
                    lobjUserScreenFieldsAdap = Nothing
                End If

                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Seeds the user table with the catalogue's default fields, or with every field when the
        ''' screen id is 86, using each field's catalogue position and width. Each insert reads the
        ''' maximum id again, so consecutive inserts get consecutive ids. A failing insert is logged
        ''' and the rest continue. An empty catalogue returns False.
        ''' </summary>
        Private Function FillDataInUserScreenFieldsTable() As Boolean
            Dim lobjScreenField As ScreenField
            Dim lstrQuery As String
            Dim llngCount As Integer
            Dim lintLoop As Integer
            Dim lobjCommand As SQLiteCommand = Nothing

            Try
                llngCount = mobjScreenFieldsColl.Count
                If llngCount > 0 Then
                    lobjCommand = mobjUserScreenFieldsConn.CreateCommand()

                    SyncLock mobjUserScreenFieldsConn
                        For lintLoop = 0 To llngCount - 1
                            lobjScreenField = mobjScreenFieldsColl.Item(lintLoop)

                            If lobjScreenField.IsDefault OrElse mintScreenId = 86 Then
                                lstrQuery = GetUserScreenFieldsInsertCommand(lobjScreenField)
                                Try
                                    lobjCommand.CommandText = lstrQuery
                                    lobjCommand.ExecuteNonQuery()
                                Catch ex As Exception
                                    Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrQuery)
                                End Try
                            End If
                        Next
                    End SyncLock
                    lobjCommand = Nothing

                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)

                If Not lobjCommand Is Nothing Then
                    If Not lobjCommand.Transaction Is Nothing Then
                        lobjCommand.Transaction.Rollback()
                    End If
                End If

                Return False
            Finally
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the INSERT for one catalogue field, using the current maximum id plus one. Two
        ''' calls made before either insert runs would therefore get the same id, which is why
        ''' FillDataInUserScreenFieldsTable executes each insert before building the next. The width
        ''' is written through GetSQLStringValue. Returns "" when the maximum cannot be read.
        ''' </summary>
        Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String
            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lobjMaxId As Object
            Dim lstrQuery As String
            Dim lstrbfInsertCommand As New StringBuilder


            Try
                lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery

                lobjMaxId = lobjCommand.ExecuteScalar()

                If lobjMaxId Is DBNull.Value Then
                    lobjMaxId = CInt(0)
                End If

                lobjMaxId = lobjMaxId + 1

                lstrbfInsertCommand.Append("INSERT INTO UserScreenFields( USFID , " & _
                                "USFUSID , USFModeId , USFSCRID , " & _
                                "USFSFID , USFPosition , USFCreatedBy , " & _
                                "USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , " & _
                                "USFFIELD1 , USFFIELD2 , USFFIELD3 , " & _
                                "USFFIELD4 , USFROWSTATE ) VALUES ( ")

                'Appending Column values to query. 

                'Column#1: USFID: Getting MAX Id from DB and then Inserting Max ID +1.
                lstrbfInsertCommand.Append(lobjMaxId)
                lstrbfInsertCommand.Append(" , ")

                'Column#2: UserID 
                lstrbfInsertCommand.Append(mlngUsId)
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#3 :Mode ID
                lstrbfInsertCommand.Append(THICK_CLIENT)
                lstrbfInsertCommand.Append(" , ")

                'Column#4: Screen ID 
                lstrbfInsertCommand.Append(mintScreenId)
                lstrbfInsertCommand.Append(" , ")

                'Column#5: Screen Field ID .
                lstrbfInsertCommand.Append(pobjScreenField.SFId)
                lstrbfInsertCommand.Append(" , ")

                'Column#6 USFPosition
                lstrbfInsertCommand.Append(pobjScreenField.Position)
                lstrbfInsertCommand.Append(" , ")

                'Column#7: USFCreatedBy
                lstrbfInsertCommand.Append(mlngUsId)
                lstrbfInsertCommand.Append(" , ")

                'Column#8: USFCreatedAt
                lstrbfInsertCommand.Append(LocalDbUtility.GetSQLDateValue(CStr(Now)))
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#9 USFLastUpdatedBy
                lstrbfInsertCommand.Append(" Null ")
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#10 USFLastUpdatedAt
                lstrbfInsertCommand.Append(" Null ")
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#11 USFFIELD1 (MarketWatch Type)
                lstrbfInsertCommand.Append(" Null ")
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#12 USFFIELD2 
                lstrbfInsertCommand.Append(" Null ")
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#13 : USFFIELD3 (Width)
                lstrbfInsertCommand.Append(LocalDbUtility.GetSQLStringValue(CStr(pobjScreenField.Width)))
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#14 : USFFIELD4
                lstrbfInsertCommand.Append(" Null ")
                lstrbfInsertCommand.Append(" , ")

                'COLUMN#15 : USFROWSTATE
                lstrbfInsertCommand.Append(" 1 ")
                lstrbfInsertCommand.Append(" ) ")

                Return lstrbfInsertCommand.ToString
            Catch ex As Exception
                Return ""
            Finally
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                End If
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the SELECT columns in user column order, then FROM mstrSCRTable and the combined
        ''' filter. Plain names are used as written, and "$" names become expressions chosen by
        ''' kind. For example, a caller filter "A = 1" with a stored filter "B = 2" gives "... WHERE
        ''' A = 1 AND B = 2". On error it logs and returns "".
        ''' </summary>
        Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
            Dim lintFields As Integer
            Dim lobjScreenField As ScreenField

            Dim lstrbfScreenQuery As New StringBuilder
            Dim lintLoop As Integer
            Dim lobjReplaceScreenField As ScreenField
            Dim lstrSourceSuffix As String
            Dim lobjNewScreenField As ScreenField

            Try
                lintFields = mobjUserScreenFieldsColl.Count

                lstrbfScreenQuery.Append(" SELECT ")

                For lintLoop = 0 To lintFields - 1
                    lobjScreenField = mobjUserScreenFieldsColl.Item(lintLoop)
                    If lobjScreenField.Name.Trim.StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
                        'Summary Fields
                        If lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                            ' IDENTIFIER uses the catalogue Field4 expression when the user
                            ' column's Field4 has four or more "|"-separated parts; otherwise it
                            ' uses the name without its "$" signs.
                            lobjReplaceScreenField = mobjScreenFieldsHashColl.Item(CLng(lobjScreenField.SFId))
                            If Not lobjReplaceScreenField Is Nothing Then
                                If lobjScreenField.Field4.Trim.Split("|"c).Length > 3 Then
                                    lstrbfScreenQuery.Append(lobjReplaceScreenField.Field4)
                                Else
                                    lstrbfScreenQuery.Append(lobjScreenField.Name.Replace("$", ""))
                                End If
                            End If

                        ElseIf lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                            ' The column name is derived from the upper-cased Field3. A trailing
                            ' "ID" is replaced by "BackOfficeId", so "XID" becomes
                            ' "XBackOfficeId". A trailing "BY" gets "LoginId" appended, so "XBY"
                            ' becomes "XBYLoginId". Otherwise Field3 is used unchanged.
                            lstrSourceSuffix = lobjScreenField.Field3.Trim.ToUpper
                            If lstrSourceSuffix.EndsWith("ID") Then
                                lstrSourceSuffix = lstrSourceSuffix.Substring(0, lstrSourceSuffix.Length - 2) & "BackOfficeId"
                                lstrbfScreenQuery.Append(lstrSourceSuffix)

                            ElseIf lstrSourceSuffix.EndsWith("BY") Then
                                lstrSourceSuffix = lstrSourceSuffix & "LoginId"
                                lstrbfScreenQuery.Append(lstrSourceSuffix)
                            Else
                                lstrbfScreenQuery.Append(lobjScreenField.Field3)
                            End If

                        Else
                            ' Price-like fields select the catalogue Field4 expression, whose
                            ' "|"-joined result GetValueForSpecialFields later splits. An empty
                            ' literal keeps the column count when the catalogue entry is missing.
                            If lobjScreenField.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$AvgPrice$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$MTM$" OrElse lobjScreenField.Name.ToUpper = "$LTP$" Then
                                lobjNewScreenField = mobjScreenFieldsHashColl.Item(CLng(lobjScreenField.SFId))
                                If Not lobjNewScreenField Is Nothing Then
                                    lstrbfScreenQuery.Append(lobjNewScreenField.Field4)
                                Else
                                    lstrbfScreenQuery.Append("''")
                                End If

                            ElseIf Not lobjScreenField.Field3 = Nothing And Not lobjScreenField.Field3.Trim = "" Then
                                ' Other "$" fields select Field3, or an empty literal, so the
                                ' column count still matches the header.
                                lstrbfScreenQuery.Append(lobjScreenField.Field3)
                            Else
                                lstrbfScreenQuery.Append("''")
                            End If
                        End If
                    Else
                        lstrbfScreenQuery.Append(lobjScreenField.Name)
                    End If

                    If lintFields - 1 <> lintLoop Then
                        lstrbfScreenQuery.Append(" , ")
                    End If
                Next
                ' The four extra columns go last, so GetDataString finds them at the end of each
                ' row.
                If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                    lstrbfScreenQuery.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
                End If
                lstrbfScreenQuery.Append(" FROM ")

                lstrbfScreenQuery.Append(Me.mstrSCRTable & "  ")
                If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                    lstrbfScreenQuery.Append(" WHERE ")
                    lstrbfScreenQuery.Append(pstrWhereClause)
                End If

                If Not Me.mstrSCRWhereClause Is Nothing AndAlso Not mstrSCRWhereClause = "" Then
                    If pstrWhereClause.Trim = "" Then
                        lstrbfScreenQuery.Append(" WHERE ")
                    Else
                        lstrbfScreenQuery.Append(" AND ")
                    End If
                    lstrbfScreenQuery.Append(Me.mstrSCRWhereClause)
                End If

                Return lstrbfScreenQuery.ToString
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' Replaces every occurrence of pstrExistingOpt with pstrOperator.
        ''' </summary>
        Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String
            Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)
        End Function

        ''' <summary>
        ''' True when this user has at least one active row for this screen. Any error counts as
        ''' False, which makes ProcessHeaderData and GetPreEditUserScreenFields insert the default
        ''' columns.
        ''' </summary>
        Private Function IsDataInUserScreenFields() As Boolean
            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lstrQuery As String
            Dim lintRecordCount As Integer

            Try
                lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0 "
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lintRecordCount = CInt(lobjCommand.ExecuteScalar())

                If lintRecordCount <= 0 Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                End If

                lobjCommand = Nothing
            End Try
        End Function

    End Class
End Namespace
