Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl

Namespace POSDBSQLFront

    Public Class POSUtilSQL

        ''' <summary>
        ''' Takes the time from the MySQL server's NOW(), not the local clock, reading the first
        ''' column of the single row.
        ''' </summary>
        Public Shared Function GetServerCurrentDateTime(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As Date
            Return CDate(dbUtil.List("SELECT NOW()", objCnn).Rows(0)(0))
        End Function

    End Class

End Namespace
