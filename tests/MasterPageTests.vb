' The master page around both pages.
Public Class MasterPageTests

    <Theory>
    <InlineData("Countrylist.aspx")>
    <InlineData("ClientCompanyadd.aspx")>
    Public Sub BothPagesAnswerInsideTheMasterPageWithItsMenu(ByVal page As String)
        ' Runs once for each page, fetching it through the master page.
        Dim html As String = New Site().Fetch(page)
        Assert.Contains("<title>Travel System Centralized</title>", html)
        Assert.Contains("<script type=""text/javascript"" src=""ew.js""></script>", html)
        Assert.Contains("<li><a href=""Countrylist.aspx"">Country</a></li>", html)
        Assert.Contains("<li><a href=""ClientCompanyadd.aspx"">Client Company</a></li>", html)
        ' The page's title lands inside the content column, before the layout table and the body
        ' close.
        Assert.Matches("<td class=""ewContentColumn"">[\s\S]*ewTitle[\s\S]*</td>\s*</tr></table>\s*</body>", html)
    End Sub
End Class
