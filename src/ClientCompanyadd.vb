''' <summary>
''' Code-behind of ~/admin/ClientCompanyadd.aspx: makes the phrases, the ClientCompany table object
''' and the add page object for each request, and closes the database after render.
''' </summary>
Public Class ClientCompanyadd
    Inherits Page
    Implements SessionState.IRequiresSessionState

    Public Language As cLanguage
    Public ClientCompany As cClientCompany
    Public ClientCompany_add As cClientCompany_add

    ' Work values of the render code's option loop.
    Public emptywrk As Boolean
    Public alwrk As ArrayList
    Public odwrk As Object()
    Public selwrk As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        Language = New cLanguage()
        ClientCompany = New cClientCompany()
        ClientCompany_add = New cClientCompany_add(Me)
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs)
        ClientCompany_add.Page_Terminate()
    End Sub
End Class

Public Class cClientCompany
    Inherits cTable

    Public ClientID As New cField("ClientID", "Client")
    ' This part of the program has no ClientCompany list page, so the user goes back to this add page.
    Public ReturnUrl As String = "ClientCompanyadd.aspx"

    Public Sub New()
        MyBase.New("ClientCompany", "Client Company")
        Fields.Add(ClientID)
    End Sub
End Class

''' <summary>
''' The add page object. A post (the hidden field a_add) inserts the posted client; on success the
''' browser goes to ReturnUrl, where the success message shows, and on failure the form shows again
''' with the failure message and the posted value. Either way the select gets the lookup list.
''' </summary>
Public Class cClientCompany_add
    Inherits cPage

    Private ClientCompany As cClientCompany

    Public Sub New(ByVal Page As ClientCompanyadd)
        ClientCompany = Page.ClientCompany
        If Request.Form("a_add") = "A" Then
            Dim value As String = Request.Form("x_ClientID")
            ClientCompany.ClientID.CurrentValue = value
            Try
                ew_Command(Conn, "INSERT INTO [ClientCompany] ([ClientID]) VALUES (@p0)", If(ew_Empty(value), DBNull.Value, CObj(value))).ExecuteNonQuery()
                Session("ewSuccessMessage") = Page.Language.Phrase("AddSuccess")
                Page_Terminate(ClientCompany.ReturnUrl)
            Catch ex As DbException
                Session("ewFailureMessage") = Page.Language.Phrase("InsertFailed") & " " & ex.Message
            End Try
        End If
        ' The lookup list: {value, text} rows, "Please select" first, then each client by name.
        Dim list As New ArrayList()
        list.Add(New Object() {"", Page.Language.Phrase("PleaseSelect")})
        Using rs As DbDataReader = ew_Command(Conn, "SELECT [ClientID], [Name] FROM [Client] ORDER BY [Name]").ExecuteReader()
            While rs.Read()
                list.Add(New Object() {rs(0), rs(1)})
            End While
        End Using
        ClientCompany.ClientID.EditValue = list
    End Sub
End Class
