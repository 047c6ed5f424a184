Imports System.IO
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports Xunit

' Runs against the page as the README's start command serves it, with rows put in MariaDB directly.
Public Class LinkiNetLogaSettingTests
    ''' <summary>
    ''' The tests fail unless the site is being served at this address.
    ''' </summary>
    Const PageUrl As String = "http://127.0.0.1:8080/LinkOtherSystem_LinkiNetLogaSetting.aspx"
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own client and its
    ''' own constructor reset.
    ''' </summary>
    ReadOnly client As New HttpClient

    Public Sub New()
        ' Runs before each test: it empties the settings table and seeds two groups, so the page
        ' lists G1 Silver as ID 1 and G2 Gold as ID 2.
        Query("DELETE FROM iNetLogaConfig; DELETE FROM MemberGroup; INSERT INTO MemberGroup VALUES (1, 'G1', 'Silver'), (2, 'G2', 'Gold')")
    End Sub

    Private Shared Function Query(ByVal strSQL As String) As DataTable
        ' Walks four folders up from the test output to the site's Web.config, so the tests and
        ' the page share the same "POSConnection" database.
        Dim webConfig = XDocument.Load(Path.Combine(AppContext.BaseDirectory, "../../../../src/Web.config"))
        Using objCnn As New MySqlConnection(webConfig...<add>.First(Function(x) x.@name = "POSConnection").@connectionString)
            objCnn.Open()
            Dim dt As New DataTable
            ' Statements that return no rows leave the table empty, so setup calls can use this
            ' helper too.
            dt.Load(New MySqlCommand(strSQL, objCnn).ExecuteReader())
            Return dt
        End Using
    End Function

    Private Shared Function SavedSettings() As String
        Return String.Join("|", Query("SELECT * FROM iNetLogaConfig").AsEnumerable().Select(Function(row) String.Join(",", row.ItemArray)))
    End Function

    Private Async Function Save(ByVal LogaCardID As String) As Task(Of String)
        ' The GET supplies __VIEWSTATE and __EVENTVALIDATION, which the postback must send back
        ' for ASP.NET to handle it as the page's Save click.
        Dim html As String = Await client.GetStringAsync(PageUrl)
        Dim fields As New Dictionary(Of String, String) From {
            {"__VIEWSTATE", Regex.Match(html, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value},
            {"__EVENTVALIDATION", Regex.Match(html, "id=""__EVENTVALIDATION"" value=""([^""]*)""").Groups(1).Value},
            {"txtURL", "http://loga.test/v2"}, {"txtUserName", "branch"}, {"txtPassword", "p@ss"}, {"txtLogaCardID", LogaCardID},
            {"cboDefaultMemberGroup", "2"}, {"cmdSubmit", "Save"}}
        ' cmdSubmit=Save stands for the button click, and group 2 is posted, so a successful save
        ' stores 2 as the last column.
        Dim response = Await client.PostAsync(PageUrl, New FormUrlEncodedContent(fields))
        Return Await response.Content.ReadAsStringAsync()
    End Function

    <Fact>
    Public Async Function OpenShowsLabelsMemberGroupsAndSavedSettings() As Task
        ' Seeds group 2, so the page must mark that option as selected instead of the first one.
        Query("INSERT INTO iNetLogaConfig VALUES (1, 'http://loga.test/ws', 'shop', 'secret', 'C-77', 2)")
        Dim html As String = Await client.GetStringAsync(PageUrl)

        Assert.Contains("<span id=""lblHeader"">Link To iNet - Loga Config Setting</span>", html)
        Assert.Contains("<span id=""lblDefaultAddMemberGroupID"">Default MemberGroup For Add in DB</span>", html)
        Assert.Contains("value=""Save"" id=""cmdSubmit""", html)
        Assert.Contains("<option value=""1"">G1 : Silver</option>", html)
        Assert.Contains("<option selected=""selected"" value=""2"">G2 : Gold</option>", html)
        Assert.Contains("value=""http://loga.test/ws"" name=""txtURL""", html)
        Assert.Contains("value=""shop"" name=""txtUserName""", html)
        Assert.Contains("value=""secret"" name=""txtPassword""", html)
        Assert.Contains("value=""C-77"" name=""txtLogaCardID""", html)
    End Function

    <Fact>
    Public Async Function OpenWithoutSettingsLeavesFieldsEmpty() As Task
        Dim html As String = Await client.GetStringAsync(PageUrl)

        ' Filled inputs put value before name, so four matches of a bare type-then-name tag show
        ' that every text field rendered empty.
        Assert.Contains("<option selected=""selected"" value=""1"">G1 : Silver</option>", html)
        Assert.Equal(4, Regex.Matches(html, "<input type=""text"" name=""txt\w+""").Count)
    End Function

    <Fact>
    Public Async Function OpenThatFailsShowsError() As Task
        ' A NULL group ID makes the page's load throw InvalidCastException, and the exception text
        ' ends up in dvErrorMsg.
        Query("INSERT INTO iNetLogaConfig VALUES (1, 'http://loga.test/ws', 'shop', 'secret', 'C-77', NULL)")
        Dim html As String = Await client.GetStringAsync(PageUrl)

        Assert.Contains("<div id=""dvErrorMsg"">System.InvalidCastException", html)
    End Function

    <Fact>
    Public Async Function SaveWritesSettingsAndShowsUpdated() As Task
        Dim html As String = Await Save("C-88")

        Assert.Equal("1,http://loga.test/v2,branch,p@ss,C-88,2", SavedSettings())
        Assert.Matches("<div id=""dvUpdateText"">Updated \w+", html)
        Assert.Contains("<div id=""dvErrorMsg""></div>", html)
    End Function

    <Fact>
    Public Async Function SaveThatFailsShowsErrorAndKeepsSavedRow() As Task
        Query("INSERT INTO iNetLogaConfig VALUES (1, 'http://loga.test/ws', 'shop', 'secret', 'C-77', 1)")
        ' Fifty-one nines overflow the LogaCardID column, so the REPLACE fails and the seeded row
        ' has to survive unchanged.
        Dim html As String = Await Save(New String("9"c, 51))

        Assert.Equal("1,http://loga.test/ws,shop,secret,C-77,1", SavedSettings())
        Assert.Contains("<div id=""dvErrorMsg"">MySql.Data.MySqlClient.MySqlException", html)
        Assert.Contains("Data too long for column 'LogaCardID'", html)
        Assert.Contains("<div id=""dvUpdateText""></div>", html)
    End Function
End Class
