' Holds one line of an arbitrage portfolio in public fields and moves it to and from the server
' through Request. Field names in FIELDS pair by position with the strings Values builds. Add and
' Edit send all twelve fields and return the server's answer unread. Delete sends only the ID.
' PreEdit overwrites the fields from the first data row of its answer. The ID-only constructor
' leaves every other field at its default, which Delete never reads and PreEdit replaces.
Imports RecordSplitter

''' <summary>
''' One line of an arbitrage portfolio: an index or a stock (mintIndexStockFlag 2 or 1) with its
''' weightage. The server's answers carry the fields in FIELDS order, so a listed line shows its
''' own ID in column 0 and its portfolio's ID in column 1.
''' </summary>
Public Class ArbitragePortfolioDetails
    ''' <summary>
    ''' This order must match Values index by index (APDID with mintID, APDAPID with mintAPID, and
    ''' so on), so a new field has to be added to both at the same position.
    ''' </summary>
    Private Shared ReadOnly FIELDS() As String = {"APDID", "APDAPID", "APDIndexStockFlag", "APDIDExchange", "APDIDMarket", "APDIDSegment", _
                                                  "APDToken", "APDSymbolIndex", "APDSeries", "APDWeightage", "APDRowState", "APDFutureLeg"}
    Public mintID As Integer
    Public mintAPID As Integer
    Public mintIndexStockFlag As Integer
    Public mintIDExchange As Integer
    Public mintIDmarket As Integer
    Public mintIDSegment As Integer
    Public mintToken As Integer
    Public mstrSysmbolIndex As String
    Public mstrSeries As String
    ''' <summary>
    ''' Sent and parsed with the invariant culture, so 12.5 travels as "12.5" even on a machine
    ''' whose decimal separator is a comma.
    ''' </summary>
    Public mdblWeightage As Double
    Public mintRowstate As Integer
    Public mintFutureLeg As Integer

    Public Sub New(ByVal pintID As Integer)
        mintID = pintID
    End Sub

    ''' <summary>
    ''' The parameters are not in FIELDS order: the portfolio ID comes first and the line's own ID
    ''' fifth, so callers must follow this list.
    ''' </summary>
    Public Sub New(ByVal pintAPID As Integer, ByVal pintIndexStockFlag As Integer, ByVal pintIDExchange As Integer, ByVal pintIDMarket As Integer, _
                   ByVal pintID As Integer, ByVal pintIDSegment As Integer, ByVal pintToken As Integer, ByVal pstrSymbolIndex As String, _
                   ByVal pstrSeries As String, ByVal pdblWeightage As Double, ByVal pintRowstate As Integer, ByVal pintFutureLeg As Integer)
        mintAPID = pintAPID
        mintIndexStockFlag = pintIndexStockFlag
        mintIDExchange = pintIDExchange
        mintIDmarket = pintIDMarket
        mintID = pintID
        mintIDSegment = pintIDSegment
        mintToken = pintToken
        mstrSysmbolIndex = pstrSymbolIndex
        mstrSeries = pstrSeries
        mdblWeightage = pdblWeightage
        mintRowstate = pintRowstate
        mintFutureLeg = pintFutureLeg
    End Sub

    Private Function Values() As String()
        ' Weightage is formatted invariantly to match the Double.Parse in PreEdit; the symbol and
        ' series strings go as they are.
        Return New String() {mintID.ToString, mintAPID.ToString, mintIndexStockFlag.ToString, mintIDExchange.ToString, mintIDmarket.ToString, mintIDSegment.ToString, _
                             mintToken.ToString, mstrSysmbolIndex, mstrSeries, mdblWeightage.ToString(Globalization.CultureInfo.InvariantCulture), mintRowstate.ToString, mintFutureLeg.ToString}
    End Function

    ''' <summary>
    ''' Saves a new line; the answer holds it as the server stored it, ID included.
    ''' </summary>
    Public Function Add() As RecordHelper
        ' A clone of the shared array goes to Request, so the request never holds the Shared
        ' FIELDS instance itself.
        Return Request("AddArbitragePortfolioDetail", CType(FIELDS.Clone, String()), Values())
    End Function

    Public Function Edit() As RecordHelper
        ' Sends the same twelve fields as Add in the same order; the ID sent is whatever mintID
        ' holds, as set by the constructor or PreEdit.
        Return Request("EditArbitragePortfolioDetail", CType(FIELDS.Clone, String()), Values())
    End Function

    ''' <summary>
    ''' Deletes the line; pstrMessage gets the server's answer.
    ''' </summary>
    Public Function Delete(ByRef pstrMessage As String) As Boolean
        ' The message is field 1 of the answer's row 0; the function returns True whatever that
        ' message says.
        pstrMessage = Request("DeleteArbitragePortfolioDetail", New String() {"APDID"}, New String() {mintID.ToString}).getField(0, 1)
        Return True
    End Function

    ''' <summary>
    ''' Loads the line's fields from the server.
    ''' </summary>
    Public Sub PreEdit(ByVal pintID As Integer)
        Dim lobjAnswer As RecordHelper = Request("PreEditArbitragePortfolioDetail", New String() {"APDID"}, New String() {pintID.ToString})
        ' Data rows begin at index ROW_DATA_START, so a record count not above it means the server
        ' returned no line for this ID.
        If lobjAnswer.numberOfRecords <= Constants.General.ROW_DATA_START Then Throw New Exception("Portfolio detail " & pintID & " not found")
        ' Each value is read by its name from the first data row, so the answer's column order
        ' does not matter; a failed CInt throws after the fields before it have already been
        ' overwritten.
        mintID = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDID"))
        mintAPID = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDAPID"))
        mintIndexStockFlag = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDIndexStockFlag"))
        mintIDExchange = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDIDExchange"))
        mintIDmarket = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDIDMarket"))
        mintIDSegment = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDIDSegment"))
        mintToken = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDToken"))
        mstrSysmbolIndex = lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDSymbolIndex")
        mstrSeries = lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDSeries")
        ' Parsed with the invariant culture to match how Values formats the weightage.
        mdblWeightage = Double.Parse(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDWeightage"), Globalization.CultureInfo.InvariantCulture)
        mintRowstate = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDRowState"))
        mintFutureLeg = CInt(lobjAnswer.getFieldByName(Constants.General.ROW_DATA_START, "APDFutureLeg"))
    End Sub

    ''' <summary>
    ''' The lines of one portfolio, or of all when pstrAPID is "".
    ''' </summary>
    Public Shared Function ListPortfolioDetails(ByVal pstrAPID As String) As RecordHelper
        ' The answer comes back unread; callers take the rows from it.
        Return Request("ListArbitragePortfolioDetail", New String() {"APDAPID"}, New String() {pstrAPID})
    End Function
End Class
