' Stand-in (not part of the product) for System.Data.OleDb over the Jet OLEDB text driver
' ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<folder>\;Extended Properties="text;HDR=YES;FMT=Delimited""),
' which Mono does not have: a connection to a folder of comma-separated files with a header line,
' one file a table. Friend, and compiled into the charts program itself, so that it takes the place
' of System.Data's types there and nowhere else. Only the members the charts program calls.
Namespace System.Data.OleDb

    Friend Class OleDbConnection
        Private ReadOnly mstrFolder As String
        Private menmState As ConnectionState = ConnectionState.Closed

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

        Private ReadOnly mobjConnection As OleDbConnection
        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text

        Friend Sub New(ByVal pobjConnection As OleDbConnection)
            mobjConnection = pobjConnection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(TextTable.Run(mobjConnection, CommandText))
        End Function

        ''' <summary>The first column of the first row, or DBNull when there is none.</summary>
        Public Function ExecuteScalar() As Object
            Dim lobjTable As DataTable = TextTable.Run(mobjConnection, CommandText)
            If lobjTable.Rows.Count = 0 Then Return DBNull.Value
            Return lobjTable.Rows(0)(0)
        End Function

        ''' <summary>Runs a DELETE and answers how many rows it removed.</summary>
        Public Function ExecuteNonQuery() As Integer
            Return TextTable.Delete(mobjConnection, CommandText)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class OleDbDataReader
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

        Public Sub Close()
        End Sub
    End Class

    Friend Class OleDbException
        Inherits Exception

        Public Sub New(ByVal pstrMessage As String)
            MyBase.New(pstrMessage)
        End Sub
    End Class

End Namespace
