Imports System.IO

Namespace POSBackOfficeReport
    Public Module BackOfficeReport
        ''' <summary>
        ''' Reads the whole XML file on every call and returns a new table holding the first table's
        ''' rows whose PageID matches; the filter compares with a quoted value, e.g. PageID 5 gives
        ''' "PageID = '5'".
        ''' </summary>
        Public Function GetLanguageDataTable(ByVal AppPath As String, ByVal FileName As String, ByVal PageID As Integer, ByVal Mode As Integer) As DataTable
            Dim dsLang As New DataSet
            dsLang.ReadXml(Path.Combine(AppPath, FileName))
            Return New DataView(dsLang.Tables(0), "PageID = '" & PageID & "'", "", DataViewRowState.CurrentRows).ToTable
        End Function

        Public Function GetLanguageText(ByVal dtLangData As DataTable, ByVal TextID As Integer, ByVal LangColumnName As String, ByVal DefaultText As String) As String
            Dim foundRows() As DataRow = dtLangData.Select("TextID = '" & TextID & "'")
            ' A missing TextID and a DBNull cell in the language column both fall back to
            ' DefaultText; otherwise the first match wins.
            If foundRows.Length = 0 OrElse IsDBNull(foundRows(0)(LangColumnName)) Then
                Return DefaultText
            End If
            Return foundRows(0)(LangColumnName)
        End Function
    End Module
End Namespace
