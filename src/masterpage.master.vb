Namespace ASP
    ''' <summary>
    ''' Master page class for ~/admin/masterpage.master: the html head (title, style sheet, script
    ''' file), the menu with both pages, and the placeholder "Content" that holds the page's content
    ''' template. An export of the list page gets the content alone.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class masterpage_master
        Inherits System.Web.UI.MasterPage

        ''' <summary>
        ''' Gives the master page the path it is known by and registers the name of the one
        ''' placeholder that a page's content fills.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/masterpage.master"
            Me.ContentPlaceHolders.Add("content")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As masterpage_master)
            ' Makes the placeholder and, when the page supplied a template for "Content",
            ' instantiates it into the placeholder so that the page's controls become its
            ' children; without a template the placeholder stays empty.
            Dim Content As New System.Web.UI.WebControls.ContentPlaceHolder()
            Content.ID = "Content"
            If Me.ContentTemplates IsNot Nothing AndAlso Me.ContentTemplates.Contains("Content") Then
                CType(Me.ContentTemplates("Content"), System.Web.UI.ITemplate).InstantiateIn(Content)
            End If
            ' Adds the placeholder as the master's child, where __RenderMasterPage finds it as
            ' Controls(0).
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(Content)
            ' Rendering goes through __RenderMasterPage instead of the default child rendering, so
            ' the head, menu and layout table are written around the placeholder.
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __RenderMasterPage))
        End Sub

        Private Sub __RenderMasterPage(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' TryCast gives Nothing for any page but the Country list, so only that page can skip
            ' the layout.
            Dim list As Global.Countrylist = TryCast(Me.Page, Global.Countrylist)
            ' On a print or excel export only the content is written, with no head, script or
            ' menu; the export test checks that "<script" and "ewMenu" are absent.
            If list IsNot Nothing AndAlso AspNetMaker9_Travel_System_Centralized.ew_NotEmpty(list.Country.Export) Then
                parameterContainer.Controls(0).RenderControl(__w)
                Return
            End If
            __w.Write("<!DOCTYPE html>" & vbCrLf & "<html>" & vbCrLf & "<head>" & vbCrLf & vbTab & "<title>Travel System Centralized</title>" & vbCrLf & vbTab & "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" />" & vbCrLf)
            __w.Write(vbTab & "<link rel=""stylesheet"" type=""text/css"" href=""style.css"" />" & vbCrLf & vbTab & "<script type=""text/javascript"" src=""ew.js""></script>" & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf)
            __w.Write("<table class=""ewLayout"" cellspacing=""0""><tr>" & vbCrLf & "<td class=""ewMenuColumn"">" & vbCrLf & "<ul class=""ewMenu"">" & vbCrLf)
            __w.Write(vbTab & "<li><a href=""Countrylist.aspx"">Country</a></li>" & vbCrLf & vbTab & "<li><a href=""ClientCompanyadd.aspx"">Client Company</a></li>" & vbCrLf)
            __w.Write("</ul>" & vbCrLf & "</td>" & vbCrLf & "<td class=""ewContentColumn"">" & vbCrLf)
            ' The page's content goes into the content column, after the menu and before the
            ' closing tags.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</td>" & vbCrLf & "</tr></table>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first, and then the control tree is built, so the
            ' placeholder exists before the page uses it.
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
        End Sub
    End Class
End Namespace
