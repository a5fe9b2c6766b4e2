Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>Runs SQL against the database named by the "CAS" connection string; values go in as @p0, @p1, ...</summary>
    Public Class DataAccess
        ''' <summary>
        ''' Each call opens a new connection, and the caller owns it and must dispose it. Query and
        ''' Scalar do this through Using.
        ''' </summary>
        Public Shared Function Connect() As NpgsqlConnection
            Dim cn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            cn.Open()
            Return cn
        End Function

        Private Shared Function Command(ByVal cn As NpgsqlConnection, ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, cn, tx)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            ' The connection, command and reader are disposed when the Using ends. The table is
            ' filled before that, so the caller gets rows that no longer need the connection.
            Using cn As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = Command(cn, Nothing, sql, values), reader As NpgsqlDataReader = cmd.ExecuteReader()
                Dim table As New DataTable()
                For i As Integer = 0 To reader.FieldCount - 1
                    ' Column names and .NET types are taken from the result set, so each column
                    ' has the type Npgsql reports for it.
                    table.Columns.Add(reader.GetName(i), reader.GetFieldType(i))
                Next
                ' One buffer serves every row. Rows.Add copies its values into a new DataRow, so
                ' refilling the buffer on the next Read does not change rows already added.
                Dim row(reader.FieldCount - 1) As Object
                While reader.Read()
                    reader.GetValues(row)
                    table.Rows.Add(row)
                End While
                Return table
            End Using
        End Function

        Public Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cn As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = Command(cn, Nothing, sql, values)
                ' Returns the first column of the first row. It gives Nothing when there is no row
                ' and DBNull when that value is NULL, and callers such as GetDefaultSwipemachine
                ' depend on this difference.
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shared Function Execute(ByVal tx As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            ' The transaction's connection is used and left open. Commit, rollback and closing
            ' stay with whoever made the transaction.
            Using cmd As NpgsqlCommand = Command(tx.Connection, tx, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Inserts one row: the columns named, the values in the same order.</summary>
        Public Shared Function Insert(ByVal tx As NpgsqlTransaction, ByVal table As String, ByVal columns As String, ByVal ParamArray values() As Object) As Integer
            ' One placeholder is made per comma-separated column name. For example "a,b,c" gives
            ' @p0, @p1, @p2, so values must match the columns in number and order. The table and
            ' column text goes into the SQL exactly as given.
            Dim names() As String = columns.Split(","c)
            Dim holders(names.Length - 1) As String
            For i As Integer = 0 To names.Length - 1
                holders(i) = "@p" & i
            Next
            ' Returns the row count from ExecuteNonQuery, which is 1 for a single-row insert.
            Return Execute(tx, "INSERT INTO " & table & " (" & columns & ") VALUES (" & String.Join(", ", holders) & ")", values)
        End Function
    End Class
End Namespace
