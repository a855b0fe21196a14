' Renders a page for adding a ClientCompany record inside a master page. The constructor loads a
' shared string resource and a list of file dependencies once, and every later instance reuses
' them. FrameworkInitialize points the page at that resource and builds the control tree. Building
' the tree registers a "Content" template, which hands rendering to __RenderContent. That method
' mixes slices of the resource with dynamic output: captions, a ClientID select list, a submit
' button, and header, message and footer calls on ClientCompany_add.
Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class ClientCompanyadd
        Inherits Global.ClientCompanyadd

        ''' <summary>
        ''' Guards the one-time setup in the constructor, so later instances skip reading the
        ''' resource and building the dependency list.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/admin/ClientCompanyadd.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(5) gives six slots, indices 0 to 5, one for each path below.
                Dim dependencies As String() = New String(5) {}
                dependencies(0) = "~/admin/ClientCompanyadd.aspx"
                dependencies(1) = "~/admin/ewmenu.ascx"
                dependencies(2) = "~/admin/ewmenu.ascx.vb"
                dependencies(3) = "~/admin/masterpage.master"
                dependencies(4) = "~/admin/masterpage.master.vb"
                dependencies(5) = "~/admin/ClientCompanyadd.aspx.vb"
                ' The wrapped dependencies are kept in a shared field and attached to each
                ' instance in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Unlike the shared setup above, this runs on every construction.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent(ByVal __ctrl As System.Web.UI.Control)
            ' Output for the content control comes from __RenderContent through this delegate
            ' rather than from child controls.
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __RenderContent))
        End Sub

        Private Sub __RenderContent(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' The resource slices are contiguous: 0+833=833, 833+1113=1946 and 1946+793=2739, so
            ' each later call starts where the previous one ended.
            Me.WriteUTF8ResourceString(__w, 0, 833, True)
            ' The caption goes through ew_JsEncode2 rather than ew_HtmlEncode.
            __w.Write(AspNetMaker9_Travel_System_Centralized.ew_JsEncode2(ClientCompany.ClientID.FldCaption))
            Me.WriteUTF8ResourceString(__w, 833, 1113, True)
            __w.Write(vbCrLf & "ClientCompany_add.ValidateRequired = true; // uses JavaScript validation" & vbCrLf)
            Me.WriteUTF8ResourceString(__w, 1946, 793, True)
            __w.Write(Language.Phrase("Add"))
            __w.Write("&nbsp;")
            __w.Write(Language.Phrase("TblTypeTABLE"))
            __w.Write(ClientCompany.TableCaption)
            __w.Write("</p>" & vbCrLf & "<p class=""aspnetmaker""><a href=""")
            __w.Write(ClientCompany.ReturnUrl)
            __w.Write(""">")
            __w.Write(Language.Phrase("GoBack"))
            __w.Write("</a></p>" & vbCrLf)
            ClientCompany_add.ShowPageHeader()
            ClientCompany_add.ShowMessage()
            Me.WriteUTF8ResourceString(__w, 2739, 431, True)
            ' When ClientID is hidden, its whole row, including the select, is skipped. The table
            ' and form closing markup below is still written.
            If ClientCompany.ClientID.Visible Then
                __w.Write(vbCrLf & vbTab & "<tr id=""r_ClientID""")
                __w.Write(ClientCompany.RowAttributes)
                __w.Write(">" & vbCrLf & vbTab & vbTab & "<td class=""ewTableHeader"">")
                __w.Write(ClientCompany.ClientID.FldCaption)
                __w.Write(Language.Phrase("FieldRequiredIndicator"))
                __w.Write("</td>" & vbCrLf & vbTab & vbTab & "<td")
                __w.Write(ClientCompany.ClientID.CellAttributes)
                __w.Write("><span id=""el_ClientID"">" & vbCrLf & "<select id=""x_ClientID"" name=""x_ClientID""")
                __w.Write(ClientCompany.ClientID.EditAttributes)
                __w.Write(">" & vbCrLf)
                ' Starts as True and becomes False once any option matches CurrentValue.
                emptywrk = True
                ' Options are written only when EditValue is an ArrayList; otherwise the select is
                ' emitted with no options. In each row, index 0 is the option value and index 1
                ' its display text.
                If AspNetMaker9_Travel_System_Centralized.ew_IsArrayList(ClientCompany.ClientID.EditValue) Then
                    alwrk = ClientCompany.ClientID.EditValue
                    For rowcntwrk As Integer = 0 To alwrk.Count - 1
                        odwrk = alwrk(rowcntwrk)
                        ' Example: with CurrentValue "7" and rows ("3","A") and ("7","B"), only
                        ' the second option gets selected="selected", and selwrk is reset to empty
                        ' for the first.
                        If AspNetMaker9_Travel_System_Centralized.ew_SameStr(odwrk(0), ClientCompany.ClientID.CurrentValue) Then
                            selwrk = " selected=""selected"""
                            emptywrk = False
                        Else
                            selwrk = ""
                        End If
                        __w.Write(vbCrLf & "<option value=""")
                        ' Both the value and the display text are HTML-encoded before being
                        ' written into the markup.
                        __w.Write(AspNetMaker9_Travel_System_Centralized.ew_HtmlEncode(odwrk(0)))
                        __w.Write("""")
                        __w.Write(selwrk)
                        __w.Write(">" & vbCrLf)
                        __w.Write(AspNetMaker9_Travel_System_Centralized.ew_HtmlEncode(odwrk(1)))
                        __w.Write(vbCrLf & "</option>" & vbCrLf)
                    Next
                End If
                __w.Write(vbCrLf & "</select>" & vbCrLf & "</span>")
                __w.Write(ClientCompany.ClientID.CustomMsg)
                __w.Write("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf)
            End If
            __w.Write(vbCrLf & "</table>" & vbCrLf & "</div>" & vbCrLf & "</td></tr></table>" & vbCrLf & "<p />" & vbCrLf & "<input type=""submit"" name=""btnAction"" id=""btnAction"" value=""")
            __w.Write(AspNetMaker9_Travel_System_Centralized.ew_BtnCaption(Language.Phrase("AddBtn")))
            __w.Write(""" />" & vbCrLf & "</form>" & vbCrLf)
            ClientCompany_add.ShowPageFooter()
            __w.Write(vbCrLf & "<script language=""JavaScript"" type=""text/javascript"">" & vbCrLf & "<!--" & vbCrLf & "// Write your table-specific startup script here" & vbCrLf & "// document.write(""page loaded"");" & vbCrLf & "//-->" & vbCrLf & "</script>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As ClientCompanyadd)
            ' 65001 is the UTF-8 code page, matching the UTF-8 resource writes in __RenderContent.
            __ctrl.CodePage = 65001
            __ctrl.MasterPageFile = "masterpage.master"
            Me.InitializeCulture()
            ' The template's builder calls __BuildControlContent, which installs the render
            ' delegate on the content control.
            Me.AddContentTemplate("Content", New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlContent)))
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource offsets used in __RenderContent are relative to this pointer. It is set
            ' before __BuildControlTree, which wires up the content that reads from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -566518334
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
