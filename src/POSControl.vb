Imports MySql.Data.MySqlClient
Imports System.Configuration

Namespace POSMySQL.POSControl
    Public Class CDBUtil
        Public Function EstablishConnection() As MySqlConnection
            ' The connection string comes from the "POSConnection" entry in the app's
            ' configuration; the connection is returned already open, and the caller must close
            ' it.
            Dim objCnn As New MySqlConnection(ConfigurationManager.ConnectionStrings("POSConnection").ConnectionString)
            objCnn.Open()
            Return objCnn
        End Function

        Public Function List(ByVal strSQL As String, ByVal objCnn As MySqlConnection) As DataTable
            Dim dtResult As New DataTable
            Dim daResult As New MySqlDataAdapter(strSQL, objCnn)
            ' Fill runs on the caller's open connection and leaves it open; the query decides the
            ' columns.
            daResult.Fill(dtResult)
            Return dtResult
        End Function
    End Class

    Public Class FormatClass
    End Class
End Namespace
