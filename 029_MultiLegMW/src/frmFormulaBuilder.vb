''' <summary>
''' Builds spread formulas over the legs of a multi-leg market watch. A formula names a leg's
''' column as "&lt;leg&gt;.&lt;column&gt;", e.g. "0.LastTradePrice - 1.LastTradePrice".
''' </summary>
Public Class frmFormulaBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>A column a formula can use, and its cell in the broadcast row (MWRef).</summary>
    Public Class Column
        Public Name As String
        Public PositionInBC As Integer
    End Class

    ''' <summary>The columns a formula can use: the fields of the market watch broadcast.</summary>
    Public Class ListColoumn
        Public Shared ReadOnly listColumn() As Column = LoadColumns()

        Private Shared Function LoadColumns() As Column()
            Dim lobjColumns As New List(Of Column)
            For Each lenmField As MultiLegMW.BROADCAST_MSG_NEW In [Enum].GetValues(GetType(MultiLegMW.BROADCAST_MSG_NEW))
                If lenmField <> MultiLegMW.BROADCAST_MSG_NEW.SIZE Then
                    lobjColumns.Add(New Column With {.Name = lenmField.ToString, .PositionInBC = lenmField})
                End If
            Next
            Return lobjColumns.ToArray
        End Function
    End Class
End Class
