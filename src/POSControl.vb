Imports MySql.Data.MySqlClient

Namespace POSMySQL.POSControl

    Public Class CDBUtil

        ''' <summary>
        ''' Opens a new connection from the POSConnection connection string; the caller owns it and
        ''' must close it, as nothing here does.
        ''' </summary>
        Public Function EstablishConnection() As MySqlConnection
            Dim objCnn As New MySqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("POSConnection").ConnectionString)
            objCnn.Open()
            Return objCnn
        End Function

        ''' <summary>
        ''' The adapter is disposed after filling, not the connection, which stays open for the
        ''' caller's next call.
        ''' </summary>
        Public Function List(ByVal strSQL As String, ByVal objCnn As MySqlConnection, ByVal ParamArray params() As MySqlParameter) As DataTable
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(NewCommand(strSQL, objCnn, params))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function sqlExecute(ByVal strSQL As String, ByVal objCnn As MySqlConnection, ByVal ParamArray params() As MySqlParameter) As Integer
            Using cmd As MySqlCommand = NewCommand(strSQL, objCnn, params)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' List and sqlExecute both build their commands here, on the caller's connection, so
        ''' binding works the same for reads and writes.
        ''' </summary>
        Private Function NewCommand(ByVal strSQL As String, ByVal objCnn As MySqlConnection, ByVal params() As MySqlParameter) As MySqlCommand
            Dim cmd As New MySqlCommand(strSQL, objCnn)
            cmd.Parameters.AddRange(params)
            Return cmd
        End Function

    End Class

    Public Class FormatClass
    End Class

End Namespace
