Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Runs the business layer's SQL against the database named by the connection string "BloodBank"; values go as parameters @p0, @p1, ...</summary>
    Friend Module Db

        ''' <summary>
        ''' Opens a new connection on every call. The caller owns it and must dispose of it, as the
        ''' Using blocks do.
        ''' </summary>
        Friend Function Connect() As NpgsqlConnection
            Dim _con As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("BloodBank").ConnectionString)
            _con.Open()
            Return _con
        End Function

        Friend Function Command(ByVal con As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim _cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                _cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return _cmd
        End Function

        ''' <summary>
        ''' All rows are loaded before the connection is closed, so the returned table needs no open
        ''' connection.
        ''' </summary>
        Friend Function Table(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using _con = Connect()
                Dim _table As New DataTable
                Using _reader = Command(_con, sql, values).ExecuteReader()
                    _table.Load(_reader)
                End Using
                Return _table
            End Using
        End Function

    End Module

End Namespace
