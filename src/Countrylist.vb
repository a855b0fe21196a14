''' <summary>
''' Code-behind of ~/admin/Countrylist.aspx: makes the phrases, the Country table object and the list
''' page object for each request, and closes the database after render.
''' </summary>
Public Class Countrylist
    Inherits Page
    Implements SessionState.IRequiresSessionState

    Public Language As cLanguage
    Public Security As cSecurity
    Public Country As cCountry
    Public Country_list As cCountry_list

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        Language = New cLanguage()
        Country = New cCountry()
        Country_list = New cCountry_list(Me)
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs)
        Country_list.Page_Terminate()
    End Sub
End Class

Public Class cCountry
    Inherits cTable

    Public CountryID As New cField("CountryID", "Country ID")
    Public CapitalCityID As New cField("CapitalCityID", "Capital City ID")
    Public Name_Unused As New cField("Name_Unused", "Name Unused")
    Public Photo As New cField("Photo", "Photo")
    Public Views As New cField("Views", "Views")
    Public Show As New cField("Show", "Show")
    Public Sort As New cField("Sort", "Sort")
    Public IsActiveWebsite As New cField("IsActiveWebsite", "Is Active Website")
    Public UserID_Active As New cField("UserID_Active", "User ID Active")
    Public Date_Active As New cField("Date_Active", "Date Active")
    Public UserID_Add As New cField("UserID_Add", "User ID Add")
    Public Date_Add As New cField("Date_Add", "Date Add")
    Public UserID_Edit As New cField("UserID_Edit", "User ID Edit")
    Public Date_Edit As New cField("Date_Edit", "Date Edit")

    ' The request's export value: "print" or "excel", empty on screen.
    Public Export As String = ""
    ' An export lists every record.
    Public ExportAll As Boolean = True
    ' This page has no grid add or edit.
    Public CurrentAction As String = ""
    Public AllowAddDeleteRow As Boolean = False
    Public GridAddRowCount As Integer = 0
    Public TableCustomInnerHtml As String = ""

    Public Sub New()
        MyBase.New("Country", "Country")
        Fields.AddRange(New cField() {CountryID, CapitalCityID, Name_Unused, Photo, Views, Show, Sort, IsActiveWebsite, UserID_Active, Date_Active, UserID_Add, Date_Add, UserID_Edit, Date_Edit})
    End Sub

    ' The list sorted by fld in the next direction: ASC, and DESC for the column now sorted ASC.
    Public Function SortUrl(ByVal fld As cField) As String
        Return "Countrylist.aspx?order=" & fld.FldName & "&ordertype=" & If(fld.Sort = "ASC", "DESC", "ASC")
    End Function
End Class

''' <summary>
''' The list page object. It reads the request (export, order and ordertype, RecPerPage) when it is
''' made; start and pageno are read by SetUpStartRec. Order, page size and start record are kept in
''' the session.
''' </summary>
Public Class cCountry_list
    Inherits cPage

    Public PageObjName As String = "Country_list"
    Public PageUrl As String = "Countrylist.aspx?"
    Public Recordset As DbDataReader
    Public StartRec, StopRec, TotalRecs, RecCnt, RowCnt, KeyCount, RowIndex As Integer
    Public DisplayRecs As Integer = 20
    Public Pager As cPrevNextPager
    ' This page has no search.
    Public SearchWhere As String = ""
    Public ListOptions As New cListOptions()
    Public ExportOptions As New cListOptions()
    Private Country As cCountry
    Private Security As cSecurity
    Private OrderBy As String = ""
    ' A new order or page size goes back to record 1.
    Private ResetStart As Boolean

    Public Sub New(ByVal Page As Countrylist)
        Country = Page.Country
        Security = New cSecurity(Conn, Country.TableName)
        Page.Security = Security
        Country.Export = Convert.ToString(Request.QueryString("export"))
        If Country.Export = "excel" Then
            HttpContext.Current.Response.ContentType = "application/vnd.ms-excel"
            HttpContext.Current.Response.AddHeader("Content-Disposition", "attachment; filename=" & Country.TableName & ".xls")
        End If
        ExportOptions.Items.Add("<a href=""" & PageUrl & "export=print"">" & Page.Language.Phrase("PrinterFriendly") & "</a>")
        ExportOptions.Items.Add("<a href=""" & PageUrl & "export=excel"">" & Page.Language.Phrase("ExportToExcel") & "</a>")
        ExportOptions.Visible = ew_Empty(Country.Export)
        If ew_NotEmpty(Request.QueryString("order")) Then
            Session(PageObjName & "_order") = Request.QueryString("order")
            Session(PageObjName & "_ordertype") = If(Request.QueryString("ordertype") = "DESC", "DESC", "ASC")
            ResetStart = True
        End If
        For Each fld As cField In Country.Fields
            If fld.FldName = Session(PageObjName & "_order") Then
                fld.Sort = Session(PageObjName & "_ordertype")
                OrderBy = " ORDER BY [" & fld.FldName & "] " & fld.Sort
            End If
        Next
        If ew_NotEmpty(Session(PageObjName & "_RecPerPage")) Then DisplayRecs = Session(PageObjName & "_RecPerPage")
        Dim recPerPage As Integer = ew_ConvertToInt(Request.QueryString("RecPerPage"))
        If recPerPage > 0 AndAlso recPerPage <> DisplayRecs Then
            DisplayRecs = recPerPage
            Session(PageObjName & "_RecPerPage") = DisplayRecs
            ResetStart = True
        End If
    End Sub

    ' Sets TotalRecs and returns the rows in the current order; without the List permission, no record.
    Public Function LoadRecordset() As DbDataReader
        If Not Security.CanList Then Return Nothing
        TotalRecs = ew_ConvertToInt(ew_Command(Conn, "SELECT COUNT(*) FROM [Country]").ExecuteScalar())
        Return ew_Command(Conn, "SELECT * FROM [Country]" & OrderBy).ExecuteReader()
    End Function

    ' StartRec from start=N, pageno=N or the session, clamped to the records and put on the first
    ' record of its page.
    Public Sub SetUpStartRec()
        If ResetStart Then
            StartRec = 1
        ElseIf ew_NotEmpty(Request.QueryString("start")) Then
            StartRec = ew_ConvertToInt(Request.QueryString("start"))
        ElseIf ew_NotEmpty(Request.QueryString("pageno")) Then
            StartRec = (ew_ConvertToInt(Request.QueryString("pageno")) - 1) * DisplayRecs + 1
        ElseIf ew_NotEmpty(Session(PageObjName & "_start")) Then
            StartRec = Session(PageObjName & "_start")
        End If
        If StartRec > TotalRecs Then StartRec = TotalRecs
        If StartRec < 1 Then StartRec = 1
        StartRec = ((StartRec - 1) \ DisplayRecs) * DisplayRecs + 1
        Session(PageObjName & "_start") = StartRec
    End Sub

    Public Sub LoadRowValues(ByVal rs As DbDataReader)
        For Each fld As cField In Country.Fields
            fld.CurrentValue = rs(fld.FldName)
        Next
    End Sub

    ' For a view row (RowType 1): the view values, flags as stored and dates as dates, on
    ' alternating row classes.
    Public Sub RenderRow()
        If Country.RowType <> 1 Then Return
        Country.CssClass = If(RowCnt Mod 2 = 0, "ewTableAltRow", "ewTableRow")
        For Each fld As cField In Country.Fields
            If TypeOf fld.CurrentValue Is DateTime Then
                fld.ViewValue = CDate(fld.CurrentValue).ToString("yyyy/MM/dd")
            Else
                fld.ViewValue = fld.CurrentValue
            End If
        Next
    End Sub

    ' This part of the program has no view, edit or delete page for Country, so a row has no
    ' options.
    Public Sub RenderListOptions()
    End Sub
End Class
