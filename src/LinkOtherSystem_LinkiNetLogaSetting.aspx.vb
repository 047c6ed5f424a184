Imports POSMySQL.POSControl
Imports MySql.Data.MySqlClient
Imports System.Math
Imports BackOfficeSettingSQL.BackOfficeSettingSQL
Imports POSBackOfficeReport.BackOfficeReport
Imports POSDBSQLFront.POSUtilSQL
Imports System.Configuration


Partial Public Class LinkOtherSystem_LinkiNetLogaSetting
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' A settings page for the iNet Loga link. It stores the web service URL, user name, password,
    ''' Loga card ID and default member group. Page_Load opens a MySQL connection on every request,
    ''' the click handler reuses it, and Page_Unload closes it. On the first load, labels get their
    ''' text from the language table, the member group list is filled, and the saved config row is
    ''' copied into the inputs. Submit writes all five values back and shows the server time of the
    ''' update. Exceptions are written into the error div.
    ''' </summary>
    Dim dbUtil As New CDBUtil
    Dim objCnn As New MySqlConnection

    Dim staffID As Integer = 1
    Dim dtLangData As DataTable
    ''' <summary>
    ''' Labels always read this language column, whatever LangID is in the session.
    ''' </summary>
    Dim strLangColumnName As String = "Lang2"

    Dim FormatObject As New FormatClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page loads only when the user is authenticated and the session flag is set, or when
        ' the ForTestData app setting is "1". Otherwise the connection is never opened.
        If (User.Identity.IsAuthenticated And Session("LinkToiNetLogaSetting")) Or (ConfigurationManager.AppSettings("ForTestData") = "1") Then
            Try
                objCnn = dbUtil.EstablishConnection
                SetLangaugeDataTable()

                ' On a postback the controls keep their posted values, so nothing is reloaded over
                ' the user's edits.
                If Not Page.IsPostBack Then
                    SetTextInLabel()
                    dvUpdateText.InnerHtml = ""
                    dvErrorMsg.InnerHtml = ""

                    ' The combo has to be filled before the stored group is selected below,
                    ' because SelectedValue needs a matching item to exist.
                    LoadMemberGroupIntoCombo()

                    Dim dtiNetLogaConfig As DataTable = GetiNetLogaConfig(dbUtil, objCnn)
                    ' With no config row all fields stay blank, and the combo keeps its first
                    ' group.
                    If dtiNetLogaConfig.Rows.Count = 0 Then
                        txtURL.Text = ""
                        txtUserName.Text = ""
                        txtPassword.Text = ""
                        txtLogaCardID.Text = ""
                    Else
                        ' Null columns become empty strings in the row, so the later assignments
                        ' to Text get a string. DefaultAddMemberGroupID is not checked this way.
                        If IsDBNull(dtiNetLogaConfig.Rows(0)("WebService_URL")) Then
                            dtiNetLogaConfig.Rows(0)("WebService_URL") = ""
                        End If
                        If IsDBNull(dtiNetLogaConfig.Rows(0)("WebService_UserName")) Then
                            dtiNetLogaConfig.Rows(0)("WebService_UserName") = ""
                        End If
                        If IsDBNull(dtiNetLogaConfig.Rows(0)("WebService_Password")) Then
                            dtiNetLogaConfig.Rows(0)("WebService_Password") = ""
                        End If
                        If IsDBNull(dtiNetLogaConfig.Rows(0)("LogaCardID")) Then
                            dtiNetLogaConfig.Rows(0)("LogaCardID") = ""
                        End If

                        txtURL.Text = dtiNetLogaConfig.Rows(0)("WebService_URL")
                        txtUserName.Text = dtiNetLogaConfig.Rows(0)("WebService_UserName")
                        txtPassword.Text = dtiNetLogaConfig.Rows(0)("WebService_Password")
                        txtLogaCardID.Text = dtiNetLogaConfig.Rows(0)("LogaCardID")
                        ' This selects the saved group. It must match one of the MemberGroupID
                        ' values loaded into the combo.
                        cboDefaultMemberGroup.SelectedValue = dtiNetLogaConfig.Rows(0)("DefaultAddMemberGroupID")

                    End If
                End If

            Catch ex As Exception
                dvErrorMsg.InnerHtml = ex.ToString
            End Try
        End If

    End Sub

    Private Sub LoadMemberGroupIntoCombo()
        Dim dt As DataTable = ListMemberGroup(dbUtil, objCnn)

        cboDefaultMemberGroup.Items.Clear()
        ' Each item shows "code : name" and carries MemberGroupID as its value. That value is what
        ' gets saved on submit.
        For RowCount As Integer = 0 To dt.Rows.Count - 1
            Dim liTemp As New ListItem
            liTemp.Text = dt.Rows(RowCount).Item("MemberGroupCode") & " : " & dt.Rows(RowCount).Item("MemberGroupName")
            liTemp.Value = dt.Rows(RowCount).Item("MemberGroupID")
            cboDefaultMemberGroup.Items.Add(liTemp)
        Next

        ' The first group is the default until a saved setting selects another one.
        cboDefaultMemberGroup.SelectedIndex = 0
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Closes the connection opened in Page_Load, once the request is done.
        objCnn.Close()
    End Sub

    Private Sub SetLangaugeDataTable()
        Dim AppPath As String = Request.PhysicalApplicationPath
        Dim strFilePath As String = "Language09.xml"
        ' Page 9012 picks this page's entries out of Language09.xml.
        Dim PageID As Integer = 9012  'iNetLoga Setting

        ' Sets LangID to 1 when the session has none yet.
        If Session("LangID") Is Nothing Then
            Session("LangID") = 1
        End If
        Dim strLangNo As String = "lang" & Session("LangID").ToString

        dtLangData = GetLanguageDataTable(AppPath, strFilePath, PageID, 1)
    End Sub
    ''' <summary>
    ''' Each label looks up its text by entry number and falls back to the given default string. The
    ''' button uses entry 8 and the member group label uses entry 9.
    ''' </summary>
    Private Sub SetTextInLabel()
        lblHeader.Text = GetLanguageText(dtLangData, 1, strLangColumnName, "Link To iNet - Loga Config Setting")
        lblDescription.Text = GetLanguageText(dtLangData, 2, strLangColumnName, "Description")
        lblValue.Text = GetLanguageText(dtLangData, 3, strLangColumnName, "Value")
        lblURL.Text = GetLanguageText(dtLangData, 4, strLangColumnName, "WebService - URL")
        lblUserName.Text = GetLanguageText(dtLangData, 5, strLangColumnName, "User Name")
        lblPassword.Text = GetLanguageText(dtLangData, 6, strLangColumnName, "Password")
        lblLogaCardID.Text = GetLanguageText(dtLangData, 7, strLangColumnName, "Loga Card ID")
        lblDefaultAddMemberGroupID.Text = GetLanguageText(dtLangData, 9, strLangColumnName, "Default MemberGroup For Add in DB")

        lblShopSetting.Text = ""
        cmdSubmit.Text = GetLanguageText(dtLangData, 8, strLangColumnName, "บันทึก")

    End Sub

    Protected Sub cmdSubmit_Click(sender As Object, e As EventArgs) Handles cmdSubmit.Click
        dvUpdateText.InnerText = ""
        dvErrorMsg.InnerHtml = ""
        Try
            UpdateiNetLogaConfigSetting(dbUtil, objCnn, txtURL.Text, txtUserName.Text, txtPassword.Text, txtLogaCardID.Text, cboDefaultMemberGroup.SelectedValue)
        Catch ex As Exception
            dvErrorMsg.InnerHtml = ex.ToString
            ' Leaving here skips the success message, so only the error is shown.
            Exit Sub
        End Try

        ' The time comes from the database server, not the web server. Format "F" gives the full
        ' date and long time in the current culture.
        Dim ServerDate As DateTime = GetServerCurrentDateTime(dbUtil, objCnn)

        dvUpdateText.InnerHtml = "Updated " & ServerDate.ToString("F") & "<hr size=""0"">"

    End Sub

End Class
