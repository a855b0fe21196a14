' Builds and renders the admin list page for the Country table inside the master page's "Content"
' region. The constructor records the page path and, on the first construction only, fills shared
' fields with the string resource and the dependency list. FrameworkInitialize then points the
' page at that resource, builds the control tree and registers the dependencies. The control tree
' gives the content region a render delegate, so __RenderContent writes the whole body straight to
' the HtmlTextWriter. That method reads paging and export state from Country and Country_list,
' loads the recordset, writes an upper pager, a header row and one row per record, closes the
' recordset and writes a lower pager.
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI

Namespace ASP

    ''' <summary>
    ''' Page class for ~/admin/Countrylist.aspx, derived from Global.Countrylist. Country,
    ''' Country_list, Language and Security are used throughout but not declared in this class, so
    ''' all data, captions and permission checks come from outside it.
    ''' </summary>
    <CompilerGlobalScope()>
    Public Class Countrylist
        Inherits Global.Countrylist

        ''' <summary>
        ''' Turns True once the first constructor run has filled the two shared fields below.
        ''' Because the fields are Shared, every later instance skips the resource read and the
        ''' dependency setup.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the result of ReadStringResource. FrameworkInitialize passes it to
        ''' SetStringResourcePointer at offset 0, and the WriteUTF8ResourceString calls in
        ''' __RenderContent write byte ranges from it, each given as an offset and a length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped form of the six dependency paths. It is built once and added to every instance
        ''' in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' This path matches the first dependency entry below and the page's own location under
            ' ~/admin.
            Me.AppRelativeVirtualPath = "~/admin/Countrylist.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(5) creates six slots, indexes 0 to 5. To add a dependency, raise this
                ' bound as well, or the extra assignment throws IndexOutOfRangeException.
                Dim dependencies As String() = New String(5) {}
                ' The list covers the page, its code file, the master page and the menu control
                ' with their code files. FrameworkInitialize adds these wrapped dependencies to
                ' each instance.
                dependencies(0) = "~/admin/Countrylist.aspx"
                dependencies(1) = "~/admin/ewmenu.ascx"
                dependencies(2) = "~/admin/ewmenu.ascx.vb"
                dependencies(3) = "~/admin/masterpage.master"
                dependencies(4) = "~/admin/masterpage.master.vb"
                dependencies(5) = "~/admin/Countrylist.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last, so the flag turns True only after both shared fields hold values.
                __initialized = True
            End If
            ' Runs on every construction, not only the first. ScriptTimeout is measured in
            ' seconds, so this page's requests are allowed 30000000 seconds.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent(ByVal __ctrl As Control)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContent))
        End Sub

        ''' <summary>
        ''' Writes the whole content region in one pass: optional script blocks, title and messages,
        ''' upper pager, grid form, lower pager, footer. parameterContainer is never read. In export
        ''' mode (Country.Export not empty) the script blocks, pagers and trailing resource are left
        ''' out, so only the title, messages, grid and footer are written. StartRec, StopRec, RecCnt
        ''' and RowCnt live on Country_list and change here, so the order of the steps below
        ''' matters.
        ''' </summary>
        Private Sub __RenderContent(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf)
            ' Only when not exporting: writes two stored UTF-8 resource blocks, each taken by
            ' offset and length from the string resource. Between them it writes a JavaScript
            ' statement that sets ValidateRequired on the client-side Country_list.
            If AspNetMaker9_Travel_System_Centralized.ew_Empty(Country.Export) Then
                Me.WriteUTF8ResourceString(__w, 14359, 516, True)
                __w.Write(vbCrLf & "Country_list.ValidateRequired = true; // uses JavaScript validation" & vbCrLf)
                Me.WriteUTF8ResourceString(__w, 14875, 418, True)
            End If
            ' The recordset is loaded before any count is used. TotalRecs, read on the next lines,
            ' is not assigned anywhere in this class.
            Country_list.Recordset = Country_list.LoadRecordset()
            ' StartRec begins at 1. SetUpStartRec may move it to the requested page. In export-all
            ' mode it stays 1, so output starts at the first record.
            Country_list.StartRec = 1
            ' A page size of zero or less means one page holding every record. For example,
            ' DisplayRecs 0 with TotalRecs 137 becomes 137. With TotalRecs 0 it stays 0.
            If Country_list.DisplayRecs <= 0 Then Country_list.DisplayRecs = Country_list.TotalRecs
            ' The condition is the negation of export-all (ExportAll True and Export not empty).
            ' Paging therefore applies to normal views and to single-page exports alike.
            If Not Country.ExportAll OrElse Not AspNetMaker9_Travel_System_Centralized.ew_NotEmpty(Country.Export) Then Country_list.SetUpStartRec()
            __w.Write(vbCrLf & "<p class=""aspnetmaker ewTitle"" style=""white-space: nowrap;"">")
            ' The title is the localized TblTypeVIEW phrase followed directly by the table
            ' caption, with no separator added here.
            __w.Write(Language.Phrase("TblTypeVIEW"))
            __w.Write(Country.TableCaption)
            __w.Write(vbCrLf & "&nbsp;&nbsp;")
            ' Export option links are rendered inside the title paragraph, after the caption.
            Country_list.ExportOptions.Render("body")
            __w.Write(vbCrLf & "</p>" & vbCrLf)
            ' The page header and any pending message follow the title, before the grid table
            ' opens.
            Country_list.ShowPageHeader()
            Country_list.ShowMessage()
            ' The outer ewGrid table wraps the upper pager panel, the grid form and the lower
            ' pager panel. It is closed just before the page footer.
            __w.Write(vbCrLf & "<br />" & vbCrLf & "<table cellspacing=""0"" class=""ewGrid""><tr><td class=""ewGridContent"">" & vbCrLf)
            ' The upper panel exists only outside export mode.
            If AspNetMaker9_Travel_System_Centralized.ew_Empty(Country.Export) Then
                __w.Write(vbCrLf & "<div class=""ewGridUpperPanel"">" & vbCrLf)
                ' No pager form is written during gridadd or gridedit, so paging links cannot
                ' appear while a grid is being edited. The empty aspnetmaker div and the panel's
                ' closing div are still written.
                If Country.CurrentAction <> "gridadd" AndAlso Country.CurrentAction <> "gridedit" Then
                    ' This form has no method or action attribute. Submitting it, by changing
                    ' RecPerPage or pressing Enter in pageno, therefore sends its fields by GET to
                    ' the current URL.
                    __w.Write(vbCrLf & "<form name=""ewpagerform"" id=""ewpagerform"" class=""ewForm"">" & vbCrLf & "<table border=""0"" cellspacing=""0"" cellpadding=""0"" class=""ewPager"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>" & vbCrLf)
                    ' Pager is built lazily from StartRec, DisplayRecs and TotalRecs. For example,
                    ' (21, 20, 45) describes the second page of 20. The lower panel tests for
                    ' Nothing again and so reuses this instance, which keeps both pagers
                    ' identical.
                    If Country_list.Pager Is Nothing Then Country_list.Pager = New AspNetMaker9_Travel_System_Centralized.cPrevNextPager(Country_list.StartRec, Country_list.DisplayRecs, Country_list.TotalRecs)
                    ' With records, writes first, previous, page box, next and last controls plus
                    ' the record range. Otherwise it writes one of three messages, chosen by
                    ' permission and search state.
                    If Country_list.Pager.RecordCount > 0 Then
                        __w.Write(vbCrLf & vbTab & "<table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td><span class=""aspnetmaker"">")
                        __w.Write(Language.Phrase("Page"))
                        __w.Write("&nbsp;</span></td>" & vbCrLf & "<!--first page button-->" & vbCrLf & vbTab)
                        ' An enabled button links to PageUrl followed by start= and that button's
                        ' Start record. Because the text is appended directly, PageUrl is expected
                        ' to end in a query separator.
                        If Country_list.Pager.FirstButton.Enabled Then
                            __w.Write(vbCrLf & vbTab & "<td><a href=""")
                            __w.Write(Country_list.PageUrl)
                            __w.Write("start=")
                            __w.Write(Country_list.Pager.FirstButton.Start)
                            __w.Write("""><img src=""aspximages/first.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerFirst"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                        Else
                            ' A disabled button is drawn as the greyed image without a link, so
                            ' the cell layout stays the same.
                            __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/firstdisab.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerFirst"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                        End If
                        __w.Write(vbCrLf & "<!--previous page button-->" & vbCrLf & vbTab)
                        If Country_list.Pager.PrevButton.Enabled Then
                            __w.Write(vbCrLf & vbTab & "<td><a href=""")
                            __w.Write(Country_list.PageUrl)
                            __w.Write("start=")
                            __w.Write(Country_list.Pager.PrevButton.Start)
                            __w.Write("""><img src=""aspximages/prev.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerPrevious"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                        Else
                            __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/prevdisab.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerPrevious"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                        End If
                        ' The page box is named pageno and shows Pager.CurrentPage. It travels
                        ' with the pager form when that form is submitted.
                        __w.Write(vbCrLf & "<!--current page number-->" & vbCrLf & vbTab & "<td><input type=""text"" name=""")
                        __w.Write("pageno")
                        __w.Write(""" id=""")
                        __w.Write("pageno")
                        __w.Write(""" value=""")
                        __w.Write(Country_list.Pager.CurrentPage)
                        __w.Write(""" size=""4"" /></td>" & vbCrLf & "<!--next page button-->" & vbCrLf & vbTab)
                        ' The next and last buttons follow the same enabled-link or greyed-image
                        ' rule as first and previous, each using its own Start value.
                        If Country_list.Pager.NextButton.Enabled Then
                            __w.Write(vbCrLf & vbTab & "<td><a href=""")
                            __w.Write(Country_list.PageUrl)
                            __w.Write("start=")
                            __w.Write(Country_list.Pager.NextButton.Start)
                            __w.Write("""><img src=""aspximages/next.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerNext"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                        Else
                            __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/nextdisab.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerNext"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                        End If
                        __w.Write(vbCrLf & "<!--last page button-->" & vbCrLf & vbTab)
                        If Country_list.Pager.LastButton.Enabled Then
                            __w.Write(vbCrLf & vbTab & "<td><a href=""")
                            __w.Write(Country_list.PageUrl)
                            __w.Write("start=")
                            __w.Write(Country_list.Pager.LastButton.Start)
                            __w.Write("""><img src=""aspximages/last.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerLast"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbTab & vbCrLf & vbTab)
                        Else
                            __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/lastdisab.gif"" alt=""")
                            __w.Write(Language.Phrase("PagerLast"))
                            __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                        End If
                        ' Writes "Of" with PageCount, then the localized range FromIndex to
                        ' ToIndex of RecordCount, all taken from the Pager.
                        __w.Write(vbCrLf & vbTab & "<td><span class=""aspnetmaker"">&nbsp;")
                        __w.Write(Language.Phrase("Of"))
                        __w.Write("&nbsp;")
                        __w.Write(Country_list.Pager.PageCount)
                        __w.Write("</span></td>" & vbCrLf & vbTab & "</tr></table>" & vbCrLf & vbTab & "</td>" & vbTab & vbCrLf & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & "<td>" & vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                        __w.Write(Language.Phrase("Record"))
                        __w.Write("&nbsp;")
                        __w.Write(Country_list.Pager.FromIndex)
                        __w.Write("&nbsp;")
                        __w.Write(Language.Phrase("To"))
                        __w.Write("&nbsp;")
                        __w.Write(Country_list.Pager.ToIndex)
                        __w.Write("&nbsp;")
                        __w.Write(Language.Phrase("Of"))
                        __w.Write("&nbsp;")
                        __w.Write(Country_list.Pager.RecordCount)
                        __w.Write("</span>" & vbCrLf)
                    Else
                        ' Without list permission the message is NoPermission. With permission, a
                        ' SearchWhere equal to the literal "0=101" gives the EnterSearchCriteria
                        ' prompt, and any other value gives NoRecord.
                        If Security.CanList Then
                            If Country_list.SearchWhere = "0=101" Then
                                __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                                __w.Write(Language.Phrase("EnterSearchCriteria"))
                                __w.Write("</span>" & vbCrLf & vbTab)
                            Else
                                __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                                __w.Write(Language.Phrase("NoRecord"))
                                __w.Write("</span>" & vbCrLf & vbTab)
                            End If
                        Else
                            __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                            __w.Write(Language.Phrase("NoPermission"))
                            __w.Write("</span>" & vbCrLf & vbTab)
                        End If
                    End If
                    __w.Write(vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
                    ' The records-per-page selector appears only when there are records. It offers
                    ' 20, 50 and 100 and marks the one equal to DisplayRecs. Any other size, such
                    ' as an all-records value from the page-size step, leaves no option marked, so
                    ' the browser shows the first.
                    If Country_list.TotalRecs > 0 Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td><table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td>")
                        __w.Write(Language.Phrase("RecordsPerPage"))
                        ' The hidden t=Country field travels with RecPerPage when the select's
                        ' onchange submits the form.
                        __w.Write("&nbsp;</td><td>" & vbCrLf & "<input type=""hidden"" id=""t"" name=""t"" value=""Country"" />" & vbCrLf & "<select name=""")
                        __w.Write("RecPerPage")
                        __w.Write(""" id=""")
                        __w.Write("RecPerPage")
                        __w.Write(""" onchange=""this.form.submit();"" class=""aspnetmaker"">" & vbCrLf & "<option value=""20""")
                        If Country_list.DisplayRecs = 20 Then __w.Write(" selected=""selected""")
                        __w.Write(">20</option>" & vbCrLf & "<option value=""50""")
                        If Country_list.DisplayRecs = 50 Then __w.Write(" selected=""selected""")
                        __w.Write(">50</option>" & vbCrLf & "<option value=""100""")
                        If Country_list.DisplayRecs = 100 Then __w.Write(" selected=""selected""")
                        __w.Write(">100</option>" & vbCrLf & "</select></td></tr></table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
                    End If
                    __w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf & "</form>" & vbCrLf)
                End If
                ' Closes the upper panel with an empty aspnetmaker div, whether or not the pager
                ' form was written.
                __w.Write(vbCrLf & "<div class=""aspnetmaker"">" & vbCrLf & "</div>" & vbCrLf & "</div>" & vbCrLf)
            End If
            ' The grid form posts back to the current URL. It, its hidden t field and the middle
            ' panel div are written even when there are no records.
            __w.Write(vbCrLf & "<form name=""fCountrylist"" id=""fCountrylist"" class=""ewForm"" method=""post"">" & vbCrLf & "<input type=""hidden"" name=""t"" id=""t"" value=""Country"" />" & vbCrLf & "<div id=""gmp_Country"" class=""ewGridMiddlePanel"">" & vbCrLf)
            ' The header and rows are written only when TotalRecs is above 0. Otherwise the form
            ' holds an empty middle panel.
            If Country_list.TotalRecs > 0 Then
                __w.Write(vbCrLf & "<table cellspacing=""0"" data-rowhighlightclass=""ewTableHighlightRow"" data-rowselectclass=""ewTableSelectRow"" data-roweditclass=""ewTableEditRow"" class=""ewTable ewTableSeparate"">" & vbCrLf)
                ' Table-level custom markup goes right after the opening table tag, before thead.
                __w.Write(Country.TableCustomInnerHtml)
                __w.Write(vbCrLf & "<thead><!-- Table header -->" & vbCrLf & vbTab & "<tr class=""ewTableHeader"">" & vbCrLf)
                ' RenderListOptions runs before the header so the left and right option cells
                ' exist. The same left, fields, right order is repeated for every body row, which
                ' keeps the columns aligned.
                Country_list.RenderListOptions()
                Country_list.ListOptions.Render("header", "left")
                ' A field gets a header cell only when it is Visible. The body row tests the same
                ' flag in the same order, so adding, removing or reordering a field must be done
                ' in both places, or cells shift under the wrong captions.
                If Country.CountryID.Visible Then
                    ' An empty SortUrl gives a plain caption. Otherwise the caption sits in a
                    ' clickable div that calls the client ew_Sort with the sort URL. An up or down
                    ' arrow is added only when the field's Sort is exactly "ASC" or "DESC"; any
                    ' other value shows no arrow.
                    If Country.SortUrl(Country.CountryID) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.CountryID.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.CountryID))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.CountryID.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.CountryID.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.CountryID.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.CapitalCityID.Visible Then
                    If Country.SortUrl(Country.CapitalCityID) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.CapitalCityID.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.CapitalCityID))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.CapitalCityID.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.CapitalCityID.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.CapitalCityID.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                ' Name_Unused, Photo and the fields after it repeat the same visible,
                ' sortable-caption pattern, each with its own SortUrl and Sort.
                If Country.Name_Unused.Visible Then
                    If Country.SortUrl(Country.Name_Unused) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Name_Unused.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Name_Unused))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Name_Unused.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Name_Unused.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Name_Unused.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Photo.Visible Then
                    If Country.SortUrl(Country.Photo) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Photo.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Photo))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Photo.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Photo.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Photo.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Views.Visible Then
                    If Country.SortUrl(Country.Views) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Views.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Views))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Views.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Views.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Views.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Show.Visible Then
                    If Country.SortUrl(Country.Show) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Show.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Show))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Show.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Show.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Show.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                ' Country.Sort is a field named Sort, so Country.Sort.Sort reads that field's sort
                ' direction, not the table's.
                If Country.Sort.Visible Then
                    If Country.SortUrl(Country.Sort) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Sort.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Sort))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Sort.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Sort.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Sort.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.IsActiveWebsite.Visible Then
                    If Country.SortUrl(Country.IsActiveWebsite) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.IsActiveWebsite.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.IsActiveWebsite))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.IsActiveWebsite.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.IsActiveWebsite.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.IsActiveWebsite.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.UserID_Active.Visible Then
                    If Country.SortUrl(Country.UserID_Active) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.UserID_Active.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.UserID_Active))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.UserID_Active.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.UserID_Active.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.UserID_Active.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Date_Active.Visible Then
                    If Country.SortUrl(Country.Date_Active) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Date_Active.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Date_Active))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Date_Active.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Date_Active.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Date_Active.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.UserID_Add.Visible Then
                    If Country.SortUrl(Country.UserID_Add) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.UserID_Add.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.UserID_Add))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.UserID_Add.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.UserID_Add.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.UserID_Add.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Date_Add.Visible Then
                    If Country.SortUrl(Country.Date_Add) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Date_Add.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Date_Add))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Date_Add.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Date_Add.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Date_Add.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.UserID_Edit.Visible Then
                    If Country.SortUrl(Country.UserID_Edit) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.UserID_Edit.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.UserID_Edit))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.UserID_Edit.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.UserID_Edit.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.UserID_Edit.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                If Country.Date_Edit.Visible Then
                    If Country.SortUrl(Country.Date_Edit) = "" Then
                        __w.Write(vbCrLf & vbTab & vbTab & "<td>")
                        __w.Write(Country.Date_Edit.FldCaption)
                        __w.Write("</td>" & vbCrLf & vbTab)
                    Else
                        __w.Write(vbCrLf & vbTab & vbTab & "<td><div class=""ewPointer"" onmousedown=""ew_Sort(event,'")
                        __w.Write(Country.SortUrl(Country.Date_Edit))
                        __w.Write("',1);"">" & vbCrLf & vbTab & vbTab & vbTab & "<table cellspacing=""0"" class=""ewTableHeaderBtn""><thead><tr><td>")
                        __w.Write(Country.Date_Edit.FldCaption)
                        __w.Write("</td><td style=""width: 10px;"">")
                        If Country.Date_Edit.Sort = "ASC" Then
                            __w.Write("<img src=""aspximages/sortup.gif"" width=""10"" height=""9"" border=""0"">")
                        ElseIf Country.Date_Edit.Sort = "DESC" Then
                            __w.Write("<img src=""aspximages/sortdown.gif"" width=""10"" height=""9"" border=""0"">")
                        End If
                        __w.Write("</td></tr></thead></table>" & vbCrLf & vbTab & vbTab & "</div></td>" & vbCrLf & vbTab)
                    End If
                End If
                ' The right-side list options close the header row, matching the left-side call
                ' before the fields.
                Country_list.ListOptions.Render("header", "right")
                __w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</thead>" & vbCrLf & "<tbody><!-- Table body -->" & vbCrLf)
                ' StopRec is the last record number to show. Export-all takes every record.
                ' Otherwise the page ends at StartRec + DisplayRecs - 1 or at TotalRecs, whichever
                ' is smaller. For example, StartRec 21, DisplayRecs 20 and TotalRecs 45 give 40,
                ' while StartRec 41 gives 45 because 45 is not above 60.
                If Country.ExportAll AndAlso AspNetMaker9_Travel_System_Centralized.ew_NotEmpty(Country.Export) Then
                    Country_list.StopRec = Country_list.TotalRecs
                Else
                    If Country_list.TotalRecs > Country_list.StartRec + Country_list.DisplayRecs - 1 Then
                        Country_list.StopRec = Country_list.StartRec + Country_list.DisplayRecs - 1
                    Else
                        Country_list.StopRec = Country_list.TotalRecs
                    End If
                End If
                ' eof records that Read has returned False. Once it is True, no further reads are
                ' made.
                Dim eof As Boolean
                ' With rows, advances the reader past the records before StartRec and counts each
                ' successful Read in RecCnt; StartRec 21 reads 20 rows. If fewer rows exist,
                ' RecCnt falls short, and the main loop makes up the difference by counting
                ' without writing.
                If Country_list.Recordset IsNot Nothing AndAlso Country_list.Recordset.HasRows Then
                    For i As Integer = 1 To Country_list.StartRec - 1
                        If Country_list.Recordset.Read() Then
                            Country_list.RecCnt += 1
                        End If
                    Next
                ElseIf Not Country.AllowAddDeleteRow AndAlso Country_list.StopRec = 0 Then
                    Country_list.StopRec = Country.GridAddRowCount
                End If
                ' RowType 6, an attribute reset and one RenderRow run once before the rows. RowCnt
                ' then starts at 0, so row numbering restarts on each page.
                Country.RowType = 6
                Country.ResetAttrs()
                Country_list.RenderRow()
                Country_list.RowCnt = 0
                eof = False
                ' The loop runs until RecCnt reaches StopRec. For example, after 20 skipped rows
                ' with StopRec 40 it runs 20 times and writes rows with RowCnt 1 to 20.
                While Country_list.RecCnt < Country_list.StopRec
                    ' In gridadd mode no row is read. Otherwise each pass reads one row until Read
                    ' first returns False.
                    If Country.CurrentAction <> "gridadd" AndAlso Not eof Then eof = Not Country_list.Recordset.Read()
                    Country_list.RecCnt += 1
                    ' Rows numbered below StartRec are only counted, not written.
                    If Country_list.RecCnt >= Country_list.StartRec Then
                        Country_list.RowCnt += 1
                        ' KeyCount is refreshed on every row from RowIndex through
                        ' ew_ConvertToInt.
                        Country_list.KeyCount = AspNetMaker9_Travel_System_Centralized.ew_ConvertToInt(Country_list.RowIndex)
                        ' Attributes and CssClass are cleared on each row so values from the
                        ' previous row do not carry over. LoadRowValues is skipped in gridadd mode
                        ' because no row was read.
                        Country.ResetAttrs()
                        Country.CssClass = ""
                        If Country.CurrentAction <> "gridadd" Then
                            Country_list.LoadRowValues(Country_list.Recordset)
                        End If
                        ' RowType becomes 1, and the client mouseover, mouseout and click handlers
                        ' are attached before RenderRow. The RowAttributes written next therefore
                        ' include them.
                        Country.RowType = 1
                        AspNetMaker9_Travel_System_Centralized.ew_SetAttr(Country.RowAttrs, New String(,) {{"onmouseover", "ew_MouseOver(event, this);"}, {"onmouseout", "ew_MouseOut(event, this);"}, {"onclick", "ew_Click(event, this);"}})
                        Country_list.RenderRow()
                        Country_list.RenderListOptions()
                        __w.Write(vbCrLf & vbTab & "<tr")
                        __w.Write(Country.RowAttributes)
                        __w.Write(">" & vbCrLf)
                        Country_list.ListOptions.Render("body", "left")
                        If Country.CountryID.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.CountryID.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.CountryID.ViewAttributes)
                            __w.Write(">")
                            ' Each visible field writes its ListViewValue inside a div, using the
                            ' field's CellAttributes on the cell and its ViewAttributes on the
                            ' div.
                            __w.Write(Country.CountryID.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "<a name=""")
                            ' The anchor is named PageObjName + "_row_" + RowCnt; for example, the
                            ' third row of any page ends in _row_3. It sits in the CountryID cell,
                            ' so it is written only when that field is visible.
                            __w.Write(Country_list.PageObjName & "_row_" & Country_list.RowCnt)
                            __w.Write(""" id=""")
                            __w.Write(Country_list.PageObjName & "_row_" & Country_list.RowCnt)
                            __w.Write("""></a></td>" & vbCrLf & vbTab)
                        End If
                        If Country.CapitalCityID.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.CapitalCityID.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.CapitalCityID.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.CapitalCityID.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Name_Unused.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Name_Unused.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Name_Unused.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Name_Unused.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Photo.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Photo.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Photo.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Photo.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Views.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Views.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Views.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Views.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Show.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Show.CellAttributes)
                            __w.Write(">" & vbCrLf)
                            ' Show is drawn as a disabled checkbox, checked only when CurrentValue
                            ' converts to the string "1". Convert.ToString turns Nothing into an
                            ' empty string, so a missing value shows unchecked.
                            If Convert.ToString(Country.Show.CurrentValue) = "1" Then
                                __w.Write(vbCrLf & "<input type=""checkbox"" value=""")
                                __w.Write(Country.Show.ListViewValue)
                                __w.Write(""" checked onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
                            Else
                                __w.Write(vbCrLf & "<input type=""checkbox"" value=""")
                                __w.Write(Country.Show.ListViewValue)
                                __w.Write(""" onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
                            End If
                            __w.Write(vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Sort.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Sort.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Sort.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Sort.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.IsActiveWebsite.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.IsActiveWebsite.CellAttributes)
                            __w.Write(">" & vbCrLf)
                            ' IsActiveWebsite uses the same checkbox rule as Show, with its own
                            ' CurrentValue and ListViewValue.
                            If Convert.ToString(Country.IsActiveWebsite.CurrentValue) = "1" Then
                                __w.Write(vbCrLf & "<input type=""checkbox"" value=""")
                                __w.Write(Country.IsActiveWebsite.ListViewValue)
                                __w.Write(""" checked onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
                            Else
                                __w.Write(vbCrLf & "<input type=""checkbox"" value=""")
                                __w.Write(Country.IsActiveWebsite.ListViewValue)
                                __w.Write(""" onclick=""this.form.reset();"" disabled=""disabled"" />" & vbCrLf)
                            End If
                            __w.Write(vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.UserID_Active.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.UserID_Active.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.UserID_Active.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.UserID_Active.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Date_Active.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Date_Active.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Date_Active.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Date_Active.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.UserID_Add.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.UserID_Add.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.UserID_Add.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.UserID_Add.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Date_Add.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Date_Add.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Date_Add.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Date_Add.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.UserID_Edit.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.UserID_Edit.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.UserID_Edit.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.UserID_Edit.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        If Country.Date_Edit.Visible Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td")
                            __w.Write(Country.Date_Edit.CellAttributes)
                            __w.Write(">" & vbCrLf & "<div")
                            __w.Write(Country.Date_Edit.ViewAttributes)
                            __w.Write(">")
                            __w.Write(Country.Date_Edit.ListViewValue)
                            __w.Write("</div>" & vbCrLf & "</td>" & vbCrLf & vbTab)
                        End If
                        ' The right-side options close each row, mirroring the header.
                        Country_list.ListOptions.Render("body", "right")
                        __w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf)
                    End If
                End While
                __w.Write(vbCrLf & "</tbody>" & vbCrLf & "</table>" & vbCrLf)
            End If
            __w.Write(vbCrLf & "</div>" & vbCrLf & "</form>" & vbCrLf)
            ' The recordset is closed and disposed after the grid, whether or not rows were read.
            ' The lower pager needs only the counts and the Pager object.
            If Country_list.Recordset IsNot Nothing Then
                Country_list.Recordset.Close()
                Country_list.Recordset.Dispose()
            End If
            ' The lower panel appears only when there are records and the page is not exporting,
            ' so the no-record and permission messages show only in the upper panel.
            If Country_list.TotalRecs > 0 Then
                If AspNetMaker9_Travel_System_Centralized.ew_Empty(Country.Export) Then
                    __w.Write(vbCrLf & "<div class=""ewGridLowerPanel"">" & vbCrLf)
                    If Country.CurrentAction <> "gridadd" AndAlso Country.CurrentAction <> "gridedit" Then
                        __w.Write(vbCrLf & "<form name=""ewpagerform"" id=""ewpagerform"" class=""ewForm"">" & vbCrLf & "<table border=""0"" cellspacing=""0"" cellpadding=""0"" class=""ewPager"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>" & vbCrLf)
                        ' Normally finds the Pager built for the upper panel, since that panel ran
                        ' under the same export and action conditions. Both pagers therefore show
                        ' the same page and range.
                        If Country_list.Pager Is Nothing Then Country_list.Pager = New AspNetMaker9_Travel_System_Centralized.cPrevNextPager(Country_list.StartRec, Country_list.DisplayRecs, Country_list.TotalRecs)
                        ' The lower pager repeats the upper markup element for element, including
                        ' the pageno box and the button links built from PageUrl.
                        If Country_list.Pager.RecordCount > 0 Then
                            __w.Write(vbCrLf & vbTab & "<table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td><span class=""aspnetmaker"">")
                            __w.Write(Language.Phrase("Page"))
                            __w.Write("&nbsp;</span></td>" & vbCrLf & "<!--first page button-->" & vbCrLf & vbTab)
                            If Country_list.Pager.FirstButton.Enabled Then
                                __w.Write(vbCrLf & vbTab & "<td><a href=""")
                                __w.Write(Country_list.PageUrl)
                                __w.Write("start=")
                                __w.Write(Country_list.Pager.FirstButton.Start)
                                __w.Write("""><img src=""aspximages/first.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerFirst"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                            Else
                                __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/firstdisab.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerFirst"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                            End If
                            __w.Write(vbCrLf & "<!--previous page button-->" & vbCrLf & vbTab)
                            If Country_list.Pager.PrevButton.Enabled Then
                                __w.Write(vbCrLf & vbTab & "<td><a href=""")
                                __w.Write(Country_list.PageUrl)
                                __w.Write("start=")
                                __w.Write(Country_list.Pager.PrevButton.Start)
                                __w.Write("""><img src=""aspximages/prev.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerPrevious"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                            Else
                                __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/prevdisab.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerPrevious"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                            End If
                            __w.Write(vbCrLf & "<!--current page number-->" & vbCrLf & vbTab & "<td><input type=""text"" name=""")
                            __w.Write("pageno")
                            __w.Write(""" id=""")
                            __w.Write("pageno")
                            __w.Write(""" value=""")
                            __w.Write(Country_list.Pager.CurrentPage)
                            __w.Write(""" size=""4"" /></td>" & vbCrLf & "<!--next page button-->" & vbCrLf & vbTab)
                            If Country_list.Pager.NextButton.Enabled Then
                                __w.Write(vbCrLf & vbTab & "<td><a href=""")
                                __w.Write(Country_list.PageUrl)
                                __w.Write("start=")
                                __w.Write(Country_list.Pager.NextButton.Start)
                                __w.Write("""><img src=""aspximages/next.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerNext"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbCrLf & vbTab)
                            Else
                                __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/nextdisab.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerNext"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                            End If
                            __w.Write(vbCrLf & "<!--last page button-->" & vbCrLf & vbTab)
                            If Country_list.Pager.LastButton.Enabled Then
                                __w.Write(vbCrLf & vbTab & "<td><a href=""")
                                __w.Write(Country_list.PageUrl)
                                __w.Write("start=")
                                __w.Write(Country_list.Pager.LastButton.Start)
                                __w.Write("""><img src=""aspximages/last.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerLast"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></a></td>" & vbTab & vbCrLf & vbTab)
                            Else
                                __w.Write(vbCrLf & vbTab & "<td><img src=""aspximages/lastdisab.gif"" alt=""")
                                __w.Write(Language.Phrase("PagerLast"))
                                __w.Write(""" width=""16"" height=""16"" border=""0""></td>" & vbCrLf & vbTab)
                            End If
                            __w.Write(vbCrLf & vbTab & "<td><span class=""aspnetmaker"">&nbsp;")
                            __w.Write(Language.Phrase("Of"))
                            __w.Write("&nbsp;")
                            __w.Write(Country_list.Pager.PageCount)
                            __w.Write("</span></td>" & vbCrLf & vbTab & "</tr></table>" & vbCrLf & vbTab & "</td>" & vbTab & vbCrLf & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & "<td>" & vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                            __w.Write(Language.Phrase("Record"))
                            __w.Write("&nbsp;")
                            __w.Write(Country_list.Pager.FromIndex)
                            __w.Write("&nbsp;")
                            __w.Write(Language.Phrase("To"))
                            __w.Write("&nbsp;")
                            __w.Write(Country_list.Pager.ToIndex)
                            __w.Write("&nbsp;")
                            __w.Write(Language.Phrase("Of"))
                            __w.Write("&nbsp;")
                            __w.Write(Country_list.Pager.RecordCount)
                            __w.Write("</span>" & vbCrLf)
                        Else
                            If Security.CanList Then
                                If Country_list.SearchWhere = "0=101" Then
                                    __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                                    __w.Write(Language.Phrase("EnterSearchCriteria"))
                                    __w.Write("</span>" & vbCrLf & vbTab)
                                Else
                                    __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                                    __w.Write(Language.Phrase("NoRecord"))
                                    __w.Write("</span>" & vbCrLf & vbTab)
                                End If
                            Else
                                __w.Write(vbCrLf & vbTab & "<span class=""aspnetmaker"">")
                                __w.Write(Language.Phrase("NoPermission"))
                                __w.Write("</span>" & vbCrLf & vbTab)
                            End If
                        End If
                        __w.Write(vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
                        ' Same records-per-page selector as in the upper panel. This test repeats
                        ' the one on the enclosing block.
                        If Country_list.TotalRecs > 0 Then
                            __w.Write(vbCrLf & vbTab & vbTab & "<td>&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td><table border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td>")
                            __w.Write(Language.Phrase("RecordsPerPage"))
                            __w.Write("&nbsp;</td><td>" & vbCrLf & "<input type=""hidden"" id=""t"" name=""t"" value=""Country"" />" & vbCrLf & "<select name=""")
                            __w.Write("RecPerPage")
                            __w.Write(""" id=""")
                            __w.Write("RecPerPage")
                            __w.Write(""" onchange=""this.form.submit();"" class=""aspnetmaker"">" & vbCrLf & "<option value=""20""")
                            If Country_list.DisplayRecs = 20 Then __w.Write(" selected=""selected""")
                            __w.Write(">20</option>" & vbCrLf & "<option value=""50""")
                            If Country_list.DisplayRecs = 50 Then __w.Write(" selected=""selected""")
                            __w.Write(">50</option>" & vbCrLf & "<option value=""100""")
                            If Country_list.DisplayRecs = 100 Then __w.Write(" selected=""selected""")
                            __w.Write(">100</option>" & vbCrLf & "</select></td></tr></table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf)
                        End If
                        __w.Write(vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf & "</form>" & vbCrLf)
                    End If
                    __w.Write(vbCrLf & "<div class=""aspnetmaker"">" & vbCrLf & "</div>" & vbCrLf & "</div>" & vbCrLf)
                End If
            End If
            ' Closes the outer ewGrid table opened before the upper panel.
            __w.Write(vbCrLf & "</td></tr></table>" & vbCrLf)
            ' The page footer comes after the grid table and before the final resource block.
            Country_list.ShowPageFooter()
            ' A third stored resource block, taken by offset and length like the first two, ends
            ' the content only outside export mode.
            If AspNetMaker9_Travel_System_Centralized.ew_Empty(Country.Export) Then Me.WriteUTF8ResourceString(__w, 15293, 459, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As Countrylist)
            ' 65001 is the UTF-8 code page, matching the UTF-8 resource writes during rendering.
            __ctrl.CodePage = 65001
            __ctrl.MasterPageFile = "masterpage.master"
            Me.InitializeCulture()
            Me.AddContentTemplate("Content", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 729187099
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
