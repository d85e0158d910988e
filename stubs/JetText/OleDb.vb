' Stand-in (not part of the product) for System.Data.OleDb over the Jet OLEDB text driver
' ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<folder>\;Extended Properties="text;HDR=YES;FMT=Delimited""),
' which Mono does not have: a connection to a folder of comma-separated files with a header line,
' one file a table. Friend, and compiled into the charts program (004_Chart) and into ZALRORO
' (016_ZALRORO, whose User reads the client master's Users.txt), so that it takes the place of
' System.Data's types there and nowhere else. Only the members those two call.
Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Implements IDisposable

        Private ReadOnly mstrFolder As String
        Private menmState As ConnectionState = ConnectionState.Closed

        Public Sub New()
        End Sub

        Public Sub New(ByVal pstrConnectionString As String)
            For Each lstrPart As String In pstrConnectionString.Split(";"c)
                Dim lintEquals As Integer = lstrPart.IndexOf("="c)
                If lintEquals > 0 AndAlso lstrPart.Substring(0, lintEquals).Trim.Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    mstrFolder = lstrPart.Substring(lintEquals + 1).Trim
                End If
            Next
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return menmState
            End Get
        End Property

        Public Sub Open()
            If Not Global.System.IO.Directory.Exists(mstrFolder) Then Throw New OleDbException("'" & mstrFolder & "' is not a valid path.")
            menmState = ConnectionState.Open
        End Sub

        Public Sub Close()
            menmState = ConnectionState.Closed
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Me)
        End Function

        ''' <summary>The file of a table: the name as written, or with .TXT when it has no extension.</summary>
        Friend Function TableFile(ByVal pstrTable As String) As String
            If menmState <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim lstrFile As String = mstrFolder & pstrTable
            If Not Global.System.IO.File.Exists(lstrFile) AndAlso Global.System.IO.Path.GetExtension(pstrTable) = "" Then lstrFile &= ".TXT"
            If Not Global.System.IO.File.Exists(lstrFile) Then Throw New OleDbException("The Microsoft Jet database engine could not find the object '" & pstrTable & "'.")
            Return lstrFile
        End Function
    End Class

    Friend Class OleDbCommand
        Implements IDisposable

        Public ReadOnly Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Friend Sub New(ByVal pobjConnection As OleDbConnection)
            Connection = pobjConnection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(TextTable.Run(Connection, CommandText, Parameters))
        End Function

        ''' <summary>The first column of the first row, or Nothing when there is none.</summary>
        Public Function ExecuteScalar() As Object
            Dim lobjTable As DataTable = TextTable.Run(Connection, CommandText, Parameters)
            If lobjTable.Rows.Count = 0 Then Return Nothing
            Return lobjTable.Rows(0)(0)
        End Function

        ''' <summary>Runs a DELETE and answers how many rows it removed.</summary>
        Public Function ExecuteNonQuery() As Integer
            Return TextTable.Delete(Connection, CommandText)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The values of the statement's ? marks, in their order (the names are not used).</summary>
    Friend Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(ByVal pstrName As String, ByVal pobjValue As Object)
            Add(pobjValue)
        End Sub
    End Class

    ''' <summary>Fills a table with the rows of its SELECT, opening the connection for it when closed.</summary>
    Friend Class OleDbDataAdapter
        Implements IDisposable

        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal pstrSql As String, ByVal pobjConnection As OleDbConnection)
            SelectCommand = pobjConnection.CreateCommand()
            SelectCommand.CommandText = pstrSql
        End Sub

        Public Function Fill(ByVal pobjTable As DataTable) As Integer
            Dim lobjConnection As OleDbConnection = SelectCommand.Connection
            Dim lblnClosed As Boolean = lobjConnection.State = ConnectionState.Closed
            If lblnClosed Then lobjConnection.Open()
            Try
                Dim lobjRows As DataTable = TextTable.Run(lobjConnection, SelectCommand.CommandText, SelectCommand.Parameters)
                For Each lobjColumn As DataColumn In lobjRows.Columns
                    If Not pobjTable.Columns.Contains(lobjColumn.ColumnName) Then pobjTable.Columns.Add(lobjColumn.ColumnName, lobjColumn.DataType)
                Next
                For Each lobjRow As DataRow In lobjRows.Rows
                    pobjTable.Rows.Add(lobjRow.ItemArray)
                Next
            Finally
                If lblnClosed Then lobjConnection.Close()
            End Try
            Return pobjTable.Rows.Count
        End Function

        Public Function Fill(ByVal pobjDataSet As DataSet, ByVal pstrTable As String) As Integer
            If Not pobjDataSet.Tables.Contains(pstrTable) Then pobjDataSet.Tables.Add(pstrTable)
            Return Fill(pobjDataSet.Tables(pstrTable))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly mobjTable As DataTable
        Private mintRow As Integer = -1

        Friend Sub New(ByVal pobjTable As DataTable)
            mobjTable = pobjTable
        End Sub

        Public Function Read() As Boolean
            mintRow += 1
            Return mintRow < mobjTable.Rows.Count
        End Function

        ''' <summary>The value of the first column of that name in the current row.</summary>
        Default Public ReadOnly Property Item(ByVal pstrName As String) As Object
            Get
                Return mobjTable.Rows(mintRow)(pstrName)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal pintColumn As Integer) As Object
            Get
                Return mobjTable.Rows(mintRow)(pintColumn)
            End Get
        End Property

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class OleDbException
        Inherits Exception

        Public Sub New(ByVal pstrMessage As String)
            MyBase.New(pstrMessage)
        End Sub
    End Class

End Namespace
