Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl

Namespace POSDBSQLFront
    Public Module POSUtilSQL
        Public Function GetServerCurrentDateTime(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As DateTime
            ' Takes the time from the database server's clock, not the web server's, and converts
            ' the first cell implicitly to DateTime.
            Return dbUtil.List("SELECT NOW()", objCnn).Rows(0)(0)
        End Function
    End Module
End Namespace
