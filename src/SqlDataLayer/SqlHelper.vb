Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ''' <summary>
    ''' Runs SQL against the PostgreSQL database of the "PharmacyStore" connection string. The
    ''' values go in as parameters @p0, @p1, … in the order they are given.
    ''' </summary>
    Public Class SqlHelper

        Private Shared Function CreateCommand(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                ' The two-argument If keeps the value unless it is Nothing, which becomes DBNull
                ' so the query sees NULL. An empty string stays an empty string.
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Each call opens a fresh connection, and the caller's Using block closes it.
        ''' </summary>
        Private Shared Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
            connection.Open()
            Return connection
        End Function

        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using connection As NpgsqlConnection = OpenConnection()
                ' Fill reads every row into the table. With no rows the columns are still created,
                ' so callers can still sort or filter by column name.
                Using adapter As New NpgsqlDataAdapter(CreateCommand(connection, sql, values))
                    adapter.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        Public Shared Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using connection As NpgsqlConnection = OpenConnection()
                ' Returning inside Using still disposes the connection once the count is taken.
                ' The count is the rows changed, or the rows inserted by a WITH … INSERT.
                Return CreateCommand(connection, sql, values).ExecuteNonQuery()
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using connection As NpgsqlConnection = OpenConnection()
                ' The result is the first column of the first row: Nothing when no row comes back,
                ' DBNull when the value is NULL.
                Return CreateCommand(connection, sql, values).ExecuteScalar()
            End Using
        End Function
    End Class
End Namespace
