' Wraps server requests for arbitrage portfolios and their detail rows. Portfolio holds a shared
' data fetcher and a pair of parallel name/value lists. Subclasses clear and refill those lists,
' post them to a named request through getRecordHelper, and read fields from the RecordHelper it
' returns. Each reply's row 0 is checked for an error code before use, and single-record replies
' are read from row 3. GetDataForStocks must be set before any request, because every instance and
' shared function uses that one fetcher.
Imports GUI
Imports RecordSplitter
Public Class Portfolio

    ''' <summary>
    ''' Parallel lists: the name at index n pairs with the value at index n, so names and values are
    ''' added and cleared together.
    ''' </summary>
    Protected mstrParamNames As New ArrayList
    Protected mstrParamValues As New ArrayList
    ''' <summary>
    ''' One fetcher shared by every Portfolio subclass and shared function. It stays Nothing until
    ''' the GetDataForStocks property is set, so a request made before that fails with a
    ''' NullReferenceException.
    ''' </summary>
    Protected Shared mobjGetDataForStocks As DataForStocks.GetDataForStocks

    Public Shared WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property
    'To Add Parameter To ParameterList Used for Postinng Data To Server
    Protected Sub AddParamerer(ByVal pstrName As String, ByVal pstrValues As String)
        mstrParamNames.Add(pstrName)
        mstrParamValues.Add(pstrValues)
    End Sub

    'To Clear The Ppostingg Parameters From ParameterList
    Protected Sub ClearParamerer()
        mstrParamNames.Clear()
        mstrParamValues.Clear()
    End Sub

    ''' <summary>
    ''' Posts this object's current parameter lists to the request named by pstrURL and wraps the
    ''' reply. Row 0 carries a status: if field 0 is greater than zero, field 1 becomes the
    ''' exception message. For example, a reply whose status is 3 throws, while a status of 0
    ''' returns the helper. A non-numeric status makes Convert.ToInt16 throw instead.
    ''' </summary>
    Protected Function getRecordHelper(ByVal pstrURL As String) As RecordHelper
        Try
            'Gets the Data from sERVER
            Dim lstrResponse As String = mobjGetDataForStocks.GetDataFromServer(pstrURL, mstrParamNames, mstrParamValues, False, Nothing)
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrResponse)
            'Checks for error Returned from Server
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordHelper.getField(0, 1))
            End If
            Return lobjRecordHelper
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as getRecordHelper, for callers without an instance, taking the
    ''' parameter lists as arguments. When both lists are omitted, Nothing is passed for each;
    ''' otherwise both are passed as given.
    ''' </summary>
    Protected Shared Function getRecordHelperShared(ByVal pstrURL As String, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As RecordHelper
        Try
            'Gets the Data from sERVER
            Dim lstrResponse As String
            If pParamNamesList Is Nothing And pParamValuesList Is Nothing Then
                lstrResponse = mobjGetDataForStocks.GetDataFromServer(pstrURL, Nothing, Nothing, False, Nothing)
            Else
                lstrResponse = mobjGetDataForStocks.GetDataFromServer(pstrURL, pParamNamesList, pParamValuesList, False, Nothing)
            End If
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrResponse)
            'Checks for error Returned from Server
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordHelper.getField(0, 1))
            End If
            Return lobjRecordHelper
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class

''' <summary>
''' One arbitrage portfolio: a name and a future-leg number, plus the ID the server assigns on Add.
''' </summary>
Public Class ArbitragePortfolio
    Inherits Portfolio

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Public mintID As Integer
    Private mstrName As String
    Private mintFutureLeg As Integer
    Private mintRowstate As Integer

    Private Const f_Id As String = "APID"
    Private Const f_Name As String = "APNAME"
    Private Const f_FutureLeg As String = "APFUTURELEG"

    Public Const CHECK_WEIGHTAGE As String = "checkWeightage"
    Public Const DISPLAY_MEMBER As String = "Name"

    Private Const URL_Add_ArbitragePortfolio As String = "AddArbitragePortfolio"
    Private Const URL_Delete_ArbitragePortfolio As String = "DeleteArbitragePortfolio"
    Private Const URL_List_ArbitragePortfolio As String = "ListArbitragePortfolio"

    ''' <summary>
    ''' Used for a portfolio not yet saved. A blank or whitespace-only name or a negative future leg
    ''' is rejected, zero is accepted, and the ID stays 0 until Add fills it.
    ''' </summary>
    Sub New(ByVal pstrName As String, ByVal pintFutureLeg As Integer)
        If pstrName.Trim = "" Then
            Throw New Exception("Portfolio Name is not specified")
        ElseIf pintFutureLeg < 0 Then
            Throw New Exception("portfolio Future Leg is not specified")
        End If
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
    End Sub


    ''' <summary>
    ''' Used for a portfolio already on the server, as ListShared builds them. The ID check rejects
    ''' only negatives, so 0 passes, and the row state defaults to 0.
    ''' </summary>
    Sub New(ByVal pintId As Integer, ByVal pstrName As String, ByVal pintFutureLeg As Integer, Optional ByVal pintRowState As Integer = 0)
        If pintId < 0 Then
            Throw New Exception("portfolio ID is not specified")
        ElseIf pstrName.Trim = "" Then
            Throw New Exception("portfolio Name is not specified")
        ElseIf pintFutureLeg < 0 Then
            Throw New Exception("portfolio Future Leg is not specified")
        End If
        mintID = pintId
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
        mintRowstate = pintRowState
    End Sub


    ''' <summary>
    ''' Returns the stored leg minus one, so a stored 2 reads as 1 and a stored 0 as -1. The
    ''' constructors and Add keep the stored value unshifted.
    ''' </summary>
    Public ReadOnly Property FutureLeg() As Integer
        Get
            Return mintFutureLeg - 1
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return mstrName
        End Get
    End Property

    Public ReadOnly Property ID() As Integer
        Get
            Return mintID
        End Get
    End Property

    ''' <summary>
    ''' Posts the name and future leg, then replaces all four local values with the server's copy
    ''' from row 3 (fields 0, 1, 2 and 11). That is how the new ID reaches this object. Returns True
    ''' or throws.
    ''' </summary>
    Public Function Add() As Boolean

        'this function is used to add the data into the database
        Try
            If mstrName.Trim <> "" Then
                ClearParamerer()
                mstrParamNames.Add(f_Name)
                mstrParamValues.Add(mstrName)

                mstrParamNames.Add(f_FutureLeg)
                mstrParamValues.Add(mintFutureLeg.ToString)

                mobjRecordHelper = getRecordHelper(URL_Add_ArbitragePortfolio)
                mintID = mobjRecordHelper.getField(3, 0)
                mstrName = mobjRecordHelper.getField(3, 1)
                mintFutureLeg = mobjRecordHelper.getField(3, 2)
                mintRowstate = mobjRecordHelper.getField(3, 11)
                Return True
            Else
                Throw New Exception("Please Add Name For Portfolio.")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Posts the current ID under APID and passes field (0,2) of the reply back through
    ''' pstrResponse. Failures surface as exceptions, so the result is True whenever the function
    ''' returns.
    ''' </summary>
    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            ClearParamerer()
            mstrParamNames.Add(f_Id)
            mstrParamValues.Add(mintID)
            mobjRecordHelper = getRecordHelper(URL_Delete_ArbitragePortfolio)
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch lexp As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a Hashtable of portfolios keyed by ID from the list reply. It can also refill
    ''' pobjCombobox with the same objects, which display their Name property.
    ''' </summary>
    Shared Function ListShared(Optional ByRef pobjCombobox As cmpCombobox = Nothing, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As Hashtable
        Try
            Dim lhstResult As New Hashtable
            Dim lobjArbitragePortfolio As ArbitragePortfolio
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            lobjRecordHelper = getRecordHelperShared(URL_List_ArbitragePortfolio, pParamNamesList, pParamValuesList)
            ' Field (0,2) holds how many portfolio rows the reply carries, and those rows are the
            ' last ones. With 7 records and a count of 4, the loop reads rows 3 to 6.
            Dim fieldName As Short = lobjRecordHelper.getField(0, 2)
            If Not pobjCombobox Is Nothing Then
                pobjCombobox.DisplayMember = DISPLAY_MEMBER
                pobjCombobox.Items.Clear()
            End If
            For i As Short = lobjRecordHelper.numberOfRecords - fieldName To lobjRecordHelper.numberOfRecords - 1
                lobjArbitragePortfolio = New ArbitragePortfolio(lobjRecordHelper.getField(i, 0), lobjRecordHelper.getField(i, 1), lobjRecordHelper.getField(i, 2))
                ' Hashtable.Add throws on a repeated key, so two rows with the same ID end the
                ' listing with an exception.
                lhstResult.Add(lobjArbitragePortfolio.mintID, lobjArbitragePortfolio)
                If Not pobjCombobox Is Nothing Then
                    pobjCombobox.Items.Add(lobjArbitragePortfolio)
                End If
            Next
            Return lhstResult
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class


''' <summary>
''' One leg of a portfolio, tied to its parent by mintAPID. Its public fields are set directly or by
''' PreEdit before Add, Edit or Delete is called.
''' </summary>
Public Class ArbitragePortfolioDetails
    Inherits Portfolio

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Public mintID As Integer
    Public mintAPID As Integer
    Public mintIndexStockFlag As Integer
    Public mintIDExchange As Integer
    Public mintIDmarket As Integer
    Public mintIDSegment As Integer
    Public mintToken As Integer
    Public mstrSysmbolIndex As String
    Public mstrSeries As String
    Public mintStrikeprice As Integer
    Public mstrOptiontype As String
    Public mdblWeightage As Double
    ''' <summary>
    ''' Holds the value the full constructor receives as pintFutureLeg and is posted as APDFILED1.
    ''' </summary>
    Public mFiled1 As Integer
    Public mintRowstate As Integer

    Private Const URL_Add_ArbitragePortfolioDetail As String = "AddArbitragePortfolioDetail"
    Private Const URL_Delete_ArbitragePortfolioDetail As String = "DeleteArbitragePortfolioDetail"
    Private Const URL_Edit_ArbitragePortfolioDetail As String = "EditArbitragePortfolioDetail"
    Private Const URL_List_ArbitragePortfolioDetail As String = "ListArbitragePortfolioDetail"
    Private Const URL_preEdit_ArbitragePortfolioDetail As String = "PreEditArbitragePortfolioDetail"

    Private Const f_Id As String = "APDID"
    Public Const f_ApId As String = "APDAPID"
    Private Const f_IndexStockFlag As String = "APDINDEXSTOCKFLAG"
    Private Const f_Exchange As String = "APDEXCHANGE"
    Private Const f_Market As String = "APDMARKET"
    Private Const f_Segment As String = "APDSEGMENT"
    Private Const f_SysmbolIndex As String = "APDSYSMBOLINDEX"
    Private Const f_Series As String = "APDSERIES"
    Private Const f_Weightage As String = "APDWEIGHTAGE"
    Private Const f_Filed1 As String = "APDFILED1"
    Private Const f_RowState As String = "APDROWSTATE"

    Sub New()
    End Sub


    Sub New(ByVal pintID As Integer)
        mintID = pintID
    End Sub


    Sub New(ByVal pintAPID As Integer, ByVal pintIndexStockFlag As Integer, ByVal pintIDExchange As Integer, ByVal pintIDMARKET As Integer, ByVal pintID As Integer, ByVal pintIDSegment As Integer, ByVal pintToken As Integer, ByVal pstrSysmbolIndex As String, ByVal pstrSeries As String, ByVal pdblWeightage As Double, ByVal pintRowstate As Integer, ByVal pintFutureLeg As Integer)
        mintAPID = pintAPID
        mintIndexStockFlag = pintIndexStockFlag
        mintIDExchange = pintIDExchange
        mintIDmarket = pintIDMARKET
        mintID = pintID
        mintIDSegment = pintIDSegment
        mintToken = pintToken
        mstrSysmbolIndex = pstrSysmbolIndex
        mstrSeries = pstrSeries
        mdblWeightage = pdblWeightage
        mintRowstate = pintRowstate
        mFiled1 = pintFutureLeg
    End Sub


    ''' <summary>
    ''' Posts a new detail without its ID, exchange, market or segment, and returns the raw reply
    ''' for the caller to read.
    ''' </summary>
    Public Function Add() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            AddParamerer(f_ApId, mintAPID)
            AddParamerer(f_IndexStockFlag, mintIndexStockFlag)
            AddParamerer(f_SysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_Filed1, mFiled1)
            ' Weightage is sent scaled by 100, so 0.25 goes out as 25; PreEdit divides by 100 on
            ' the way back.
            AddParamerer(f_Weightage, mdblWeightage * 100)
            Return getRecordHelper(URL_Add_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads detail pintID from row 3 of the reply into this object so it can be changed and sent
    ''' back by Edit.
    ''' </summary>
    Public Sub PreEdit(ByVal pintID As Integer)
        Try
            ClearParamerer()
            AddParamerer(f_Id, pintID)
            Dim lobjRecordHelper As RecordSplitter.RecordHelper
            lobjRecordHelper = getRecordHelper(URL_preEdit_ArbitragePortfolioDetail)
            mintID = lobjRecordHelper.getField(3, 0)
            mintAPID = lobjRecordHelper.getField(3, 1)
            mintIndexStockFlag = lobjRecordHelper.getField(3, 2)
            mintIDExchange = lobjRecordHelper.getField(3, 3)
            mintIDmarket = lobjRecordHelper.getField(3, 4)
            mintIDSegment = lobjRecordHelper.getField(3, 5)
            mintToken = lobjRecordHelper.getField(3, 6)
            mstrSysmbolIndex = lobjRecordHelper.getField(3, 7)
            mstrSeries = lobjRecordHelper.getField(3, 8)
            ' IIf evaluates both branches but keeps 0 unless field 9 is numeric, so a blank strike
            ' price becomes 0.
            mintStrikeprice = IIf(Not IsNumeric(lobjRecordHelper.getField(3, 9)), 0, lobjRecordHelper.getField(3, 9))
            mstrOptiontype = lobjRecordHelper.getField(3, 10)
            mdblWeightage = lobjRecordHelper.getField(3, 11) / 100
            mFiled1 = lobjRecordHelper.getField(3, 16)
            mintRowstate = lobjRecordHelper.getField(3, 20)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Sends every editable field keyed by mintID, including exchange, market, segment and row
    ''' state. PreEdit or direct assignment must fill them first, or zeros and Nothing are posted.
    ''' </summary>
    Public Function Edit() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            AddParamerer(f_Id, mintID)
            AddParamerer(f_ApId, mintAPID)
            AddParamerer(f_IndexStockFlag, mintIndexStockFlag)
            AddParamerer(f_SysmbolIndex, mstrSysmbolIndex)
            AddParamerer(f_Series, mstrSeries)
            AddParamerer(f_Weightage, mdblWeightage * 100)
            AddParamerer(f_Exchange, mintIDExchange)
            AddParamerer(f_Market, mintIDmarket)
            AddParamerer(f_Segment, mintIDSegment)
            AddParamerer(f_Filed1, mFiled1)
            AddParamerer(f_RowState, mintRowstate)
            Return getRecordHelper(URL_Edit_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same contract as ArbitragePortfolio.Delete but keyed by APDID: the reply's field (0,2) goes
    ''' to pstrResponse, and failures arrive as exceptions.
    ''' </summary>
    Public Function Delete(ByRef pstrResponse As String) As Boolean
        Try
            ClearParamerer()
            AddParamerer(f_Id, mintID)
            mobjRecordHelper = getRecordHelper(URL_Delete_ArbitragePortfolioDetail)
            pstrResponse = mobjRecordHelper.getField(0, 2)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Here mintID stands for the parent portfolio. When it is above 0, it is sent as APDAPID to
    ''' narrow the list; otherwise no parameters go out and the full list is requested.
    ''' </summary>
    Public Function List() As RecordSplitter.RecordHelper
        Try
            ClearParamerer()
            If mintID > 0 Then
                AddParamerer(f_ApId, mintID)
            End If
            Return getRecordHelper(URL_List_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Shared Function ListShared() As RecordSplitter.RecordHelper
        Try
            Return getRecordHelperShared(URL_List_ArbitragePortfolioDetail)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A non-empty string is converted into mintID of a temporary object. So "12" lists portfolio
    ''' 12's details, "0" falls through to the unfiltered request, and a non-numeric string throws
    ''' on conversion. An empty string goes to ListShared.
    ''' </summary>
    Shared Function ListPortfolioDetails(Optional ByVal lstrAPID As String = "") As RecordSplitter.RecordHelper
        Try
            If lstrAPID.Length > 0 Then
                Dim lobjApd As New ArbitragePortfolioDetails
                lobjApd.mintID = lstrAPID.ToString
                Return lobjApd.List()
            Else
                Return ListShared()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
