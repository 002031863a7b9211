Imports RecordSplitter

Public Class RecordHelperTests

    ' A list reply: status record (code, message, row count, field count, rows), four header rows
    ' with the column names in row 1, then two data rows from record 5 on.
    Private Const LIST_REPLY As String = "0||2|3|2~Order No|Qty|Price~N|N|N~80|60|60~0|1|2~101|50|12.5~102|75"

    <Fact>
    Public Sub ListReplyIsReadByIndexAndByColumnName()
        Dim lobjReply As New RecordHelper(LIST_REPLY)

        Assert.Equal(Constants.General.SUCCESS_FLAG, lobjReply.getField(0, RecordHelper.RecordIndex.ResponseCode))
        Assert.Equal("2", lobjReply.getField(0, RecordHelper.RecordIndex.ResponseRowCount))
        Assert.Equal(7, lobjReply.numberOfRecords())
        Assert.Equal("12.5", lobjReply.getField(5, 2))
        Assert.Equal(New String() {"102", "75"}, lobjReply.getRecord(6))
        Assert.Equal("75", lobjReply.getFieldByName(6, "Qty", 1))
        Assert.Equal("101", lobjReply.getFieldByName(5, "order no", 1))
        ' The book screens give a missing field an empty cell; the roles reply stops at a record
        ' with no fields.
        Assert.Null(lobjReply.getField(6, 2))
        Assert.Null(lobjReply.getFieldByName(6, "Price", 1))
        Assert.Null(lobjReply.getFieldByName(5, "Status", 1))
        Assert.Equal(0, lobjReply.numberOfFields(7))

        ' An edit reply (as the modify trade screen reads it): names in ROW_COLUMN_NAME, the
        ' default header row, values in ROW_DATA_START.
        Dim lobjEdit As New RecordHelper("0||~1|~TRID|TRSymbol~7|ABC")
        Assert.Equal("ABC", lobjEdit.getFieldByName(Constants.General.ROW_DATA_START, "TRSymbol"))
    End Sub

    <Fact>
    Public Sub ErrorReplyCarriesTheMessageAndNoRows()
        Dim lobjReply As New RecordHelper("1|Connection with Server broken|0")

        Assert.NotEqual(Constants.General.SUCCESS_FLAG, lobjReply.getField(0, 0))
        Assert.Equal("Connection with Server broken", lobjReply.getField(0, RecordHelper.RecordIndex.ResponseMessage))
        Assert.False(lobjReply.numberOfRecords() > Constants.General.ROW_DATA_START)
    End Sub

    <Fact>
    Public Sub FieldsSetAreInTheReplyTextAgain()
        ' The net position screen rewrites fields of a message and stores the text it gets back.
        Dim lobjReply As New RecordHelper(LIST_REPLY)
        lobjReply.setField(5, 1, "60")
        lobjReply.setFieldByName(6, "Order No", "103", 1)

        Assert.Equal("0||2|3|2~Order No|Qty|Price~N|N|N~80|60|60~0|1|2~101|60|12.5~103|75", lobjReply.GetActualData())
    End Sub

End Class
