Imports MySql.Data.MySqlClient
Imports POSMySQL.POSControl

Namespace BackOfficeSettingSQL
    Public Module BackOfficeSettingSQL
        Public Function ListMemberGroup(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As DataTable
            ' Ordered by MemberGroupCode, so callers get the groups in code order rather than ID
            ' order.
            Return dbUtil.List("SELECT MemberGroupID, MemberGroupCode, MemberGroupName FROM MemberGroup ORDER BY MemberGroupCode", objCnn)
        End Function

        Public Function GetiNetLogaConfig(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection) As DataTable
            ' There is no WHERE clause, so callers get every row; UpdateiNetLogaConfigSetting only
            ' ever writes ConfigID 1.
            Return dbUtil.List("SELECT WebService_URL, WebService_UserName, WebService_Password, LogaCardID, DefaultAddMemberGroupID FROM iNetLogaConfig", objCnn)
        End Function

        Public Sub UpdateiNetLogaConfigSetting(ByVal dbUtil As CDBUtil, ByVal objCnn As MySqlConnection, ByVal URL As String, ByVal UserName As String,
                                               ByVal Password As String, ByVal LogaCardID As String, ByVal DefaultAddMemberGroupID As String)
            ' With ConfigID fixed at 1, REPLACE INTO removes any row holding that key and inserts
            ' the new one, so saving acts as an upsert of a single settings row.
            Dim cmdUpdate As New MySqlCommand("REPLACE INTO iNetLogaConfig (ConfigID, WebService_URL, WebService_UserName, WebService_Password, LogaCardID, DefaultAddMemberGroupID) " &
                                              "VALUES (1, @URL, @UserName, @Password, @LogaCardID, @DefaultAddMemberGroupID)", objCnn)
            ' Parameters keep quotes or symbols in the URL or password from changing the SQL text.
            cmdUpdate.Parameters.AddWithValue("@URL", URL)
            cmdUpdate.Parameters.AddWithValue("@UserName", UserName)
            cmdUpdate.Parameters.AddWithValue("@Password", Password)
            cmdUpdate.Parameters.AddWithValue("@LogaCardID", LogaCardID)
            cmdUpdate.Parameters.AddWithValue("@DefaultAddMemberGroupID", DefaultAddMemberGroupID)
            ' A value too long for its column raises MySqlException and leaves the stored row as
            ' it was, which the tests check with a 51-character card ID.
            cmdUpdate.ExecuteNonQuery()
        End Sub
    End Module
End Namespace
