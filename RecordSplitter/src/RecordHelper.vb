Imports Constants

''' <summary>
''' Position of the header record in a server answer.
''' </summary>
Public Enum enumFieldPosition
    HEADER = 0
End Enum

''' <summary>
''' Fields of the header record: the status code (0 is success) and its description.
''' </summary>
Public Enum enumHeaderFields
    STATUS_CODE = 0
    STATUS_DESCRIPTION = 1
End Enum

''' <summary>
''' Splits a server answer into records of fields and builds it back. Records are separated by
''' StockConstants.RECORDSEPARATOR ("~") and fields by StockConstants.COLUMNSEPARATOR ("|"), so
''' "0||1|2~Id|Name~...~7|ABC" gives record 0 = {"0", "", "1", "2"}. An answer of the list servlets
''' is: record 0 the header (status code, message, number of data records, number of fields and an
''' optional totals row), record 1 the field names, 2 the types, 3 the lengths, 4 the positions,
''' and the data records from 5 on. A record answer ("0||~1|~names~values") holds its field names
''' in record General.ROW_COLUMN_NAME (2) and its data from General.ROW_DATA_START (3). Every
''' piece is kept, empty ones too.
''' </summary>
Public Class RecordHelper

    ''' <summary>
    ''' Record numbers of a broadcast message (the header record) and of the first data record of a
    ''' book.
    ''' </summary>
    Public Enum enmTokenMode
        NEW_ORDER = 0
        ORDER_BOOK = 5
    End Enum

    ''' <summary>
    ''' The fields of each record; callers read and replace records in place.
    ''' </summary>
    Public records As String()()

    Public Sub New(ByVal pstrData As String)
        Dim lstrRecords() As String = pstrData.Split(StockConstants.RECORDSEPARATOR.ToCharArray())
        ReDim records(lstrRecords.Length - 1)
        For lintRecord As Integer = 0 To lstrRecords.Length - 1
            records(lintRecord) = lstrRecords(lintRecord).Split(StockConstants.COLUMNSEPARATOR.ToCharArray())
        Next
    End Sub

    Public Function numberOfRecords() As Integer
        Return records.Length
    End Function

    ''' <summary>
    ''' Number of fields of a record, 0 for a record that is not there.
    ''' </summary>
    Public Function numberOfFields(ByVal pintRecord As Integer) As Integer
        If Not HasRecord(pintRecord) Then Return 0
        Return records(pintRecord).Length
    End Function

    Public Function getRecords() As String()()
        Return records
    End Function

    ''' <summary>
    ''' The fields of a record, or Nothing when the record is not there.
    ''' </summary>
    Public Function getRecord(ByVal pintRecord As Integer) As String()
        If Not HasRecord(pintRecord) Then Return Nothing
        Return records(pintRecord)
    End Function

    ''' <summary>
    ''' The field's text, or Nothing when the record or the field is not there.
    ''' </summary>
    Public Function getField(ByVal pintRecord As Integer, ByVal pintField As Integer) As String
        If Not HasField(pintRecord, pintField) Then Return Nothing
        Return records(pintRecord)(pintField)
    End Function

    ''' <summary>
    ''' Replaces a field's text; a record or field that is not there is left alone.
    ''' </summary>
    Public Sub setField(ByVal pintRecord As Integer, ByVal pintField As Integer, ByVal pstrValue As String)
        If HasField(pintRecord, pintField) Then records(pintRecord)(pintField) = pstrValue
    End Sub

    ''' <summary>
    ''' The field whose name stands at the same place in the names record (that of a record
    ''' answer, General.ROW_COLUMN_NAME, unless given), or Nothing when no field has that name.
    ''' Names match exactly.
    ''' </summary>
    Public Function getFieldByName(ByVal pintRecord As Integer, ByVal pstrFieldName As String, Optional ByVal pintNameRecord As Integer = General.ROW_COLUMN_NAME) As String
        Return getField(pintRecord, FieldIndex(pstrFieldName, pintNameRecord))
    End Function

    Public Sub setFieldByName(ByVal pintRecord As Integer, ByVal pstrFieldName As String, ByVal pstrValue As String, Optional ByVal pintNameRecord As Integer = General.ROW_COLUMN_NAME)
        setField(pintRecord, FieldIndex(pstrFieldName, pintNameRecord), pstrValue)
    End Sub

    ''' <summary>
    ''' The records as they stand now, joined back with the same separators.
    ''' </summary>
    Public Function GetActualData() As String
        Dim lstrRecords(records.Length - 1) As String
        For lintRecord As Integer = 0 To records.Length - 1
            lstrRecords(lintRecord) = String.Join(StockConstants.COLUMNSEPARATOR, records(lintRecord))
        Next
        Return String.Join(StockConstants.RECORDSEPARATOR, lstrRecords)
    End Function

    ''' <summary>
    ''' Each record as it stands now, joined back into its text; a list answer's first five are
    ''' the header, the field names, types, lengths and positions.
    ''' </summary>
    Public Function getColumnHeader() As String()
        Return GetActualData().Split(StockConstants.RECORDSEPARATOR.ToCharArray())
    End Function

    Public Overrides Function ToString() As String
        Return GetActualData()
    End Function

    Private Function FieldIndex(ByVal pstrFieldName As String, ByVal pintNameRecord As Integer) As Integer
        If Not HasRecord(pintNameRecord) Then Return -1
        Return Array.IndexOf(records(pintNameRecord), pstrFieldName)
    End Function

    Private Function HasRecord(ByVal pintRecord As Integer) As Boolean
        Return pintRecord >= 0 AndAlso pintRecord < records.Length AndAlso records(pintRecord) IsNot Nothing
    End Function

    Private Function HasField(ByVal pintRecord As Integer, ByVal pintField As Integer) As Boolean
        Return HasRecord(pintRecord) AndAlso pintField >= 0 AndAlso pintField < records(pintRecord).Length
    End Function

End Class
