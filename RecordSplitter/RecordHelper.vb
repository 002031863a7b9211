''' <summary>
''' Splits a server reply into records on StockConstants.RECORDSEPARATOR and each record into fields
''' on StockConstants.COLUMNSEPARATOR. Record 0 is the status record (code, message, row count);
''' a field is found by name through the column names in a header record.
''' </summary>
Public Class RecordHelper

    ''' <summary>The fields of the status record 0.</summary>
    Public Enum RecordIndex
        ResponseCode = 0
        ResponseMessage = 1
        ResponseRowCount = 2
    End Enum

    Private mstrRecords()() As String

    Public Sub New(ByVal pstrData As String)
        If pstrData Is Nothing Then pstrData = ""
        Dim lstrRecords() As String = pstrData.Split(CChar(Constants.StockConstants.RECORDSEPARATOR))
        ReDim mstrRecords(lstrRecords.Length - 1)
        For lintRecord As Integer = 0 To lstrRecords.Length - 1
            mstrRecords(lintRecord) = lstrRecords(lintRecord).Split(CChar(Constants.StockConstants.COLUMNSEPARATOR))
        Next
    End Sub

    ''' <summary>Every record as its array of fields; a record can be replaced in place.</summary>
    Public ReadOnly Property records() As String()()
        Get
            Return mstrRecords
        End Get
    End Property

    Public Function getRecords() As String()()
        Return mstrRecords
    End Function

    Public Function getRecord(ByVal pintRecord As Integer) As String()
        Return mstrRecords(pintRecord)
    End Function

    Public Function numberOfRecords() As Integer
        Return mstrRecords.Length
    End Function

    ''' <summary>The number of fields of a record; 0 for an empty record or one past the end.</summary>
    Public Function numberOfFields(ByVal pintRecord As Integer) As Integer
        If pintRecord < 0 OrElse pintRecord >= mstrRecords.Length Then Return 0
        If mstrRecords(pintRecord).Length = 1 AndAlso mstrRecords(pintRecord)(0).Length = 0 Then Return 0
        Return mstrRecords(pintRecord).Length
    End Function

    ''' <summary>A field of a record; Nothing when the reply has no such record or field.</summary>
    Public Function getField(ByVal pintRecord As Integer, ByVal pintField As Integer) As String
        If pintRecord < 0 OrElse pintRecord >= mstrRecords.Length Then Return Nothing
        If pintField < 0 OrElse pintField >= mstrRecords(pintRecord).Length Then Return Nothing
        Return mstrRecords(pintRecord)(pintField)
    End Function

    Public Sub setField(ByVal pintRecord As Integer, ByVal pintField As Integer, ByVal pstrValue As String)
        mstrRecords(pintRecord)(pintField) = pstrValue
    End Sub

    ''' <summary>The index of a column name in the header record, or -1.</summary>
    Private Function GetFieldIndex(ByVal pstrName As String, ByVal pintHeaderRow As Integer) As Integer
        If pstrName Is Nothing OrElse pintHeaderRow < 0 OrElse pintHeaderRow >= mstrRecords.Length Then Return -1
        Dim lstrHeader() As String = mstrRecords(pintHeaderRow)
        For lintField As Integer = 0 To lstrHeader.Length - 1
            If String.Equals(lstrHeader(lintField).Trim(), pstrName.Trim(), StringComparison.OrdinalIgnoreCase) Then Return lintField
        Next
        Return -1
    End Function

    ''' <summary>The field under the column of that name in the header row; Nothing when the
    ''' header has no such column or the record no such field.</summary>
    Public Function getFieldByName(ByVal pintRecord As Integer, ByVal pstrName As String, Optional ByVal pintHeaderRow As Integer = Constants.General.ROW_COLUMN_NAME) As String
        Dim lintField As Integer = GetFieldIndex(pstrName, pintHeaderRow)
        If lintField < 0 Then Return Nothing
        Return getField(pintRecord, lintField)
    End Function

    ''' <summary>Sets the field under the column of that name; does nothing when there is no
    ''' such column.</summary>
    Public Sub setFieldByName(ByVal pintRecord As Integer, ByVal pstrName As String, ByVal pstrValue As String, Optional ByVal pintHeaderRow As Integer = Constants.General.ROW_COLUMN_NAME)
        Dim lintField As Integer = GetFieldIndex(pstrName, pintHeaderRow)
        If lintField < 0 OrElse lintField >= mstrRecords(pintRecord).Length Then Return
        mstrRecords(pintRecord)(lintField) = pstrValue
    End Sub

    ''' <summary>The reply as text again, with any fields set since.</summary>
    Public Function GetActualData() As String
        Dim lstrRecords(mstrRecords.Length - 1) As String
        For lintRecord As Integer = 0 To mstrRecords.Length - 1
            lstrRecords(lintRecord) = String.Join(Constants.StockConstants.COLUMNSEPARATOR, mstrRecords(lintRecord))
        Next
        Return String.Join(Constants.StockConstants.RECORDSEPARATOR, lstrRecords)
    End Function

End Class
