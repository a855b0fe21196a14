' The Client company add page, /admin/ClientCompanyadd.aspx.
Public Class ClientCompanyaddTests

    <Fact>
    Public Sub ListsTheClientsAndAddsTheChosenOne()
        Dim site As New Site()
        ' The inserted client's name holds markup and an ampersand, so the option text must come
        ' out HTML-encoded. INSERT OR IGNORE lets the test run again on the same data.
        Site.Sql("INSERT OR IGNORE INTO Client VALUES (5, '<b>Tom & Co</b>')")
        Dim html As String = site.Fetch("ClientCompanyadd.aspx")
        ' Each option becomes "value|text", and the list is compared with the clients in name
        ' order after "Please select".
        Dim options As String = String.Join(vbLf, Regex.Matches(html, "<option value=""(\d*)""[^>]*>\s*(.*?)\s*</option>").Cast(Of Match)().Select(Function(m) m.Result("$1|$2")))
        Assert.Equal("|Please select" & vbLf & WebUtility.HtmlEncode(Site.Sql("SELECT ClientID || '|' || Name FROM Client ORDER BY Name")), options)
        ' The count is taken first because ClientCompany may already hold rows for client 3.
        Dim before As Integer = CInt(Site.Sql("SELECT COUNT(*) FROM ClientCompany WHERE ClientID = 3"))
        html = site.Fetch("ClientCompanyadd.aspx", "a_add=A&x_ClientID=3")
        Assert.Contains("<p class=""aspnetmaker ewSuccessMessage"">Add succeeded</p>", html)
        Assert.Equal(before + 1, CInt(Site.Sql("SELECT COUNT(*) FROM ClientCompany WHERE ClientID = 3")))
        ' ShowMessage clears the message once it is written, so the next fetch no longer shows it.
        Assert.DoesNotContain("Add succeeded", site.Fetch("ClientCompanyadd.aspx"))
    End Sub

    <Fact>
    Public Sub ARefusedInsertShowsTheFailureAndTheFormAgain()
        Dim before As String = Site.Sql("SELECT COUNT(*) FROM ClientCompany")
        ' An empty client id is sent as DBNull, which the database refuses as NOT NULL.
        Dim html As String = New Site().Fetch("ClientCompanyadd.aspx", "a_add=A&x_ClientID=")
        Assert.Matches("ewFailureMessage"">Insert failed: [\s\S]*NOT NULL", html)
        ' The form shows again with the empty "Please select" option still selected.
        Assert.Contains("<option value="""" selected=""selected"">", html)
        Assert.Equal(before, Site.Sql("SELECT COUNT(*) FROM ClientCompany"))
    End Sub
End Class
