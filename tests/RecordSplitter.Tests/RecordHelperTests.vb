' RecordHelper splits an answer into records at "~" and into fields at "|", with record 0 as the
' header. These tests read fields by position and by a column name that is looked up in a chosen
' record. They check that anything out of range gives Nothing, and that writes out of range are
' ignored. GetActualData must rebuild the same string after edits.
Imports RecordSplitter
Imports Xunit

Public Class RecordHelperTests

    ' A list answer: header, names, types, lengths, positions, then two data records, the second
    ' with an empty field.
    Private Const LIST_ANSWER As String = "0||2|3~Id|Symbol|Qty~N|S|N~10|20|10~1|2|3~7|ABC|100~8||250"

    <Fact>
    Public Sub SplitsAListAnswerIntoHeaderNamesAndDataRecords()
        Dim lobjHelper As New RecordHelper(LIST_ANSWER)
        ' That is seven records: the header, names, types, lengths, positions and two data rows.
        Assert.Equal(7, lobjHelper.numberOfRecords())
        Assert.Equal("0", lobjHelper.getField(enumFieldPosition.HEADER, enumHeaderFields.STATUS_CODE))
        ' Field 2 of the header is the row count, 2.
        Assert.Equal("2", lobjHelper.getField(0, 2))
        Assert.Equal(3, lobjHelper.numberOfFields(1))
        ' The last argument is the record that holds the column names; Symbol's position there is
        ' read from the chosen record.
        Assert.Equal("ABC", lobjHelper.getFieldByName(RecordHelper.enmTokenMode.ORDER_BOOK, "Symbol", 1))
        ' An empty field gives "", which differs from the Nothing given for a missing column.
        Assert.Equal("", lobjHelper.getFieldByName(6, "Symbol", 1))
        Assert.Equal("250", lobjHelper.records(6)(2))
    End Sub

    <Fact>
    Public Sub AFailureAnswerCarriesItsMessageInTheHeader()
        Dim lobjHelper As New RecordHelper("1|Invalid login key|0")
        Assert.Equal(1, lobjHelper.numberOfRecords())
        Assert.Equal("1", lobjHelper.getField(0, 0))
        Assert.Equal("Invalid login key", lobjHelper.getField(enumFieldPosition.HEADER, enumHeaderFields.STATUS_DESCRIPTION))
    End Sub

    <Fact>
    Public Sub MissingRecordsFieldsAndNamesGiveNothing()
        Dim lobjHelper As New RecordHelper(LIST_ANSWER)
        ' Only records 0 to 6 exist, the header has four fields, and Price is not a column, so
        ' each of these reads gives Nothing.
        Assert.Null(lobjHelper.getField(7, 0))
        Assert.Null(lobjHelper.getField(0, 9))
        Assert.Null(lobjHelper.getField(-1, 0))
        Assert.Null(lobjHelper.getRecord(7))
        Assert.Null(lobjHelper.getFieldByName(5, "Price", 1))
        lobjHelper.setField(7, 0, "x")
        lobjHelper.setFieldByName(5, "Price", "x", 1)
        ' Both writes fell outside the data and are ignored, so the rebuilt string is unchanged.
        Assert.Equal(LIST_ANSWER, lobjHelper.GetActualData())
    End Sub

    <Fact>
    Public Sub EditedFieldsAreInTheDataBuiltBack()
        Dim lobjHelper As New RecordHelper(LIST_ANSWER)
        lobjHelper.setField(0, 1, "done")
        lobjHelper.setFieldByName(6, "Symbol", "XYZ", 1)
        ' The edited fields are joined back in place, with all other records and empty fields kept
        ' as they were.
        Assert.Equal("0|done|2|3~Id|Symbol|Qty~N|S|N~10|20|10~1|2|3~7|ABC|100~8|XYZ|250", lobjHelper.GetActualData())
        Assert.Equal(lobjHelper.GetActualData(), lobjHelper.ToString())
    End Sub

    <Fact>
    Public Sub ARecordAnswerIsReadByTheNamesOfItsColumnNameRecord()
        ' An add template as frmBroker builds it: names in record 2, the blank values in record 3.
        Dim lobjHelper As New RecordHelper("0||~1|~BRNAME|BREXID|~||")
        lobjHelper.setFieldByName(Constants.General.ROW_DATA_START, "BREXID", "2")
        Assert.Equal("2", lobjHelper.getFieldByName(Constants.General.ROW_DATA_START, "BREXID"))
        ' BREXID is the second name, so its value goes into the second field of the value record.
        Assert.Equal("0||~1|~BRNAME|BREXID|~|2|", lobjHelper.GetActualData())
    End Sub

    <Fact>
    Public Sub NamesCanBeReadFromAnotherRecordAndMatchExactly()
        ' A broadcast trade: the names stand in record 0, the values in record 1.
        Dim lobjHelper As New RecordHelper("B/F Qty|C/F Qty~10|20~")
        Assert.Equal("20", lobjHelper.getFieldByName(1, "C/F Qty", 0))
        ' Names are matched case-sensitively.
        Assert.Null(lobjHelper.getFieldByName(1, "c/f qty", 0))
        ' The trailing "~" adds a third record that holds one empty field.
        Assert.Equal(3, lobjHelper.getRecords().Length)
        Assert.Equal("", lobjHelper.getRecord(2)(0))
    End Sub

End Class
