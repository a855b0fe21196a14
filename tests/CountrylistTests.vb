' The Country list, /admin/Countrylist.aspx, on the sample data: 25 countries.
Public Class CountrylistTests

    ' The values of the rows' div cells at index: 0 is CountryID, 2 the name.
    Private Shared Function Column(ByVal html As String, ByVal index As Integer) As List(Of String)
        Dim values As New List(Of String)
        ' Each data row starts with "<tr onmouseover"; Singleline lets a row's match run across
        ' lines.
        For Each row As Match In Regex.Matches(html, "<tr onmouseover.*?</tr>", RegexOptions.Singleline)
            values.Add(Regex.Matches(row.Value, "<div>(.*?)</div>")(index).Groups(1).Value)
        Next
        Return values
    End Function

    Private Shared Function Ids(ByVal first As Integer, ByVal last As Integer) As List(Of String)
        ' The count is last - first + 1 so that both ends are included: Ids(21, 25) gives 21 to
        ' 25.
        Return Enumerable.Range(first, last - first + 1).Select(Function(i) i.ToString()).ToList()
    End Function

    Private Shared Function Records(ByVal html As String) As String
        Return Regex.Match(html, "Record&nbsp;(\d+)&nbsp;to&nbsp;(\d+)&nbsp;of&nbsp;(\d+)").Result("$1 to $2 of $3")
    End Function

    <Fact>
    Public Sub ListsTheFirstPageWithItsPager()
        Dim html As String = New Site().Fetch("Countrylist.aspx")
        ' With 25 records and 20 a page, PageCount = (25 - 1) \ 20 + 1 = 2, so next and last both
        ' start at 21 and first is disabled at record 1.
        Assert.Equal(Ids(1, 20), Column(html, 0))
        Assert.Equal("1 to 20 of 25", Records(html))
        Assert.Contains("firstdisab.gif", html)
        Assert.Contains("<a href=""Countrylist.aspx?start=21""><img src=""aspximages/next.gif""", html)
        Assert.Contains("<a href=""Countrylist.aspx?start=21""><img src=""aspximages/last.gif""", html)
    End Sub

    <Fact>
    Public Sub PagesByStartOrPageNumberWithinTheRecords()
        Dim site As New Site()
        Dim html As String = site.Fetch("Countrylist.aspx?start=21")
        ' Next is disabled because 21 + 20 > 25, and prev starts at Max(21 - 20, 1) = 1.
        Assert.Equal(Ids(21, 25), Column(html, 0))
        Assert.Contains("nextdisab.gif", html)
        Assert.Contains("<a href=""Countrylist.aspx?start=1""><img src=""aspximages/prev.gif""", html)
        ' With no start in the request, the session's start of 21 is used.
        Assert.Equal("21 to 25 of 25", Records(site.Fetch("Countrylist.aspx")))
        ' 999 is clamped to 25, then ((25 - 1) \ 20) * 20 + 1 = 21.
        Assert.Equal("21 to 25 of 25", Records(site.Fetch("Countrylist.aspx?start=999")))
        ' 7 goes down to the first record of its page: ((7 - 1) \ 20) * 20 + 1 = 1.
        Assert.Equal("1 to 20 of 25", Records(site.Fetch("Countrylist.aspx?start=7")))
        ' The page box sends the rows per page with it.
        Assert.Equal("21 to 25 of 25", Records(site.Fetch("Countrylist.aspx?t=Country&pageno=2&RecPerPage=20")))
    End Sub

    <Fact>
    Public Sub RowsPerPageGoesBackToTheFirstRecordAndStays()
        Dim site As New Site()
        site.Fetch("Countrylist.aspx?start=21")
        ' RecPerPage 50 differs from 20, so the start goes back to 1 even though pageno=2 is sent.
        Dim html As String = site.Fetch("Countrylist.aspx?t=Country&pageno=2&RecPerPage=50")
        Assert.Equal(Ids(1, 25), Column(html, 0))
        Assert.Contains("<option value=""50"" selected=""selected"">", html)
        ' The page size stays in the session, so a plain fetch still shows all 25 rows.
        Assert.Equal(25, Column(site.Fetch("Countrylist.aspx"), 0).Count)
    End Sub

    <Fact>
    Public Sub SortsByAHeaderThenReversesAndPagingKeepsTheOrder()
        Dim site As New Site()
        ' The expected order comes from the database itself.
        Dim names As String() = Site.Sql("SELECT Name_Unused FROM Country ORDER BY Name_Unused").Split(New String() {vbLf}, StringSplitOptions.None)
        Dim html As String = site.Fetch("Countrylist.aspx?order=Name_Unused&ordertype=ASC")
        Assert.Equal(names.Take(20), Column(html, 2))
        Assert.Contains("Name Unused</td><td style=""width: 10px;""><img src=""aspximages/sortup.gif""", html)
        ' The header link gives the other direction for the column now sorted ASC.
        Assert.Contains("ew_Sort(event,'Countrylist.aspx?order=Name_Unused&ordertype=DESC',1);", html)
        html = site.Fetch("Countrylist.aspx?order=Name_Unused&ordertype=DESC")
        Assert.Equal(names.Reverse().Take(20), Column(html, 2))
        Assert.Contains("Name Unused</td><td style=""width: 10px;""><img src=""aspximages/sortdown.gif""", html)
        ' The order is kept in the session, so paging to 21 shows the last 5 names in DESC order.
        Assert.Equal(names.Reverse().Skip(20), Column(site.Fetch("Countrylist.aspx?start=21"), 2))
    End Sub

    <Fact>
    Public Sub ExportsEveryRowToExcelWithoutPagerOrScript()
        Dim site As New Site()
        Dim html As String = site.Fetch("Countrylist.aspx?export=excel")
        Assert.Equal("application/vnd.ms-excel", site.ContentType)
        ' An export lists every record and is written by the master page without the layout, so no
        ' pager, script or menu appears.
        Assert.Equal(Ids(1, 25), Column(html, 0))
        Assert.DoesNotContain("ewpagerform", html)
        Assert.DoesNotContain("<script", html)
        Assert.DoesNotContain("ewMenu", html)
    End Sub

    <Fact>
    Public Sub WithoutListPermissionShowsTheMessageAndNoRows()
        ' Permission 0 lacks the List bit 8, so LoadRecordset returns no rows; the finally block
        ' puts 8 back for the other tests.
        Site.Sql("UPDATE UserLevelPermissions SET Permission = 0 WHERE TableName = 'Country'")
        Try
            Dim html As String = New Site().Fetch("Countrylist.aspx")
            Assert.Contains("You do not have permission to access this page", html)
            Assert.Empty(Column(html, 0))
        Finally
            Site.Sql("UPDATE UserLevelPermissions SET Permission = 8 WHERE TableName = 'Country'")
        End Try
    End Sub

    <Fact>
    Public Sub WithoutRecordsShowsTheMessage()
        ' WHERE 0 copies the columns of Country but none of its rows; the finally block puts the
        ' kept table back.
        Site.Sql("ALTER TABLE Country RENAME TO CountryKept; CREATE TABLE Country AS SELECT * FROM CountryKept WHERE 0;")
        Try
            Dim html As String = New Site().Fetch("Countrylist.aspx")
            Assert.Contains("No records found", html)
            Assert.DoesNotContain("<table cellspacing=""0"" data-rowhighlightclass", html)
        Finally
            Site.Sql("DROP TABLE Country; ALTER TABLE CountryKept RENAME TO Country;")
        End Try
    End Sub
End Class
