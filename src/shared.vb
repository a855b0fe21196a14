''' <summary>
''' The program's shared module: the helpers, pager, field, table, option list, phrase, security and
''' page object classes that the pages of the administration site call.
''' </summary>
Public Module AspNetMaker9_Travel_System_Centralized

    ' Session keys of the messages that ShowMessage writes once; each is also the CSS class it is
    ' written with.
    Public ReadOnly EW_SESSION_MESSAGES As String() = {"ewMessage", "ewSuccessMessage", "ewFailureMessage"}

    ' The List bit of a permission, and the user level of a visitor who has not logged in. This part
    ' of the program has no login page, so every visitor has that level.
    Public Const EW_ALLOW_LIST As Integer = 8
    Public Const EW_USER_LEVEL_ANONYMOUS As Integer = -2

    Public Function ew_Empty(ByVal value As Object) As Boolean
        Return Convert.ToString(value) = ""
    End Function

    Public Function ew_NotEmpty(ByVal value As Object) As Boolean
        Return Not ew_Empty(value)
    End Function

    ' Anything that is not a whole number gives 0.
    Public Function ew_ConvertToInt(ByVal value As Object) As Integer
        Dim result As Integer
        Integer.TryParse(Convert.ToString(value), result)
        Return result
    End Function

    ' Sets each name and value pair, one pair a row, in attrs.
    Public Sub ew_SetAttr(ByVal attrs As Dictionary(Of String, String), ByVal pairs As String(,))
        For i As Integer = 0 To pairs.GetUpperBound(0)
            attrs(pairs(i, 0)) = pairs(i, 1)
        Next
    End Sub

    ' Text made safe inside a double-quoted script string.
    Public Function ew_JsEncode2(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Public Function ew_IsArrayList(ByVal value As Object) As Boolean
        Return TypeOf value Is ArrayList
    End Function

    Public Function ew_SameStr(ByVal value1 As Object, ByVal value2 As Object) As Boolean
        Return Convert.ToString(value1) = Convert.ToString(value2)
    End Function

    Public Function ew_HtmlEncode(ByVal value As Object) As String
        Return HttpUtility.HtmlEncode(Convert.ToString(value))
    End Function

    ' A caption made safe for a button's value attribute.
    Public Function ew_BtnCaption(ByVal caption As String) As String
        Return ew_HtmlEncode(caption)
    End Function

    ' Opens the database that the connection string "Conn" of web.config names, through its provider.
    Public Function ew_Connect() As DbConnection
        Dim settings As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("Conn")
        Dim conn As DbConnection = DbProviderFactories.GetFactory(settings.ProviderName).CreateConnection()
        conn.ConnectionString = settings.ConnectionString
        conn.Open()
        Return conn
    End Function

    ' A command whose values are the parameters @p0, @p1, ... of its SQL.
    Public Function ew_Command(ByVal conn As DbConnection, ByVal sql As String, ByVal ParamArray values As Object()) As DbCommand
        Dim cmd As DbCommand = conn.CreateCommand()
        cmd.CommandText = sql
        For i As Integer = 0 To values.Length - 1
            Dim param As DbParameter = cmd.CreateParameter()
            param.ParameterName = "@p" & i
            param.Value = values(i)
            cmd.Parameters.Add(param)
        Next
        Return cmd
    End Function

    Public Class cPagerButton
        Public Start As Integer
        Public Enabled As Boolean

        Public Sub New(ByVal Start As Integer, ByVal Enabled As Boolean)
            Me.Start = Start
            Me.Enabled = Enabled
        End Sub
    End Class

    ''' <summary>
    ''' The numbers of a pager. For example start 41, 20 a page, 50 records: page 3 of 3, record 41
    ''' to 50 of 50, next and last disabled.
    ''' </summary>
    Public Class cPrevNextPager
        Public FirstButton, PrevButton, NextButton, LastButton As cPagerButton
        Public CurrentPage, PageCount, FromIndex, ToIndex, RecordCount As Integer

        Public Sub New(ByVal StartRec As Integer, ByVal DisplayRecs As Integer, ByVal TotalRecs As Integer)
            RecordCount = TotalRecs
            FromIndex = StartRec
            ToIndex = Math.Min(StartRec + DisplayRecs - 1, TotalRecs)
            CurrentPage = (StartRec - 1) \ DisplayRecs + 1
            PageCount = (TotalRecs - 1) \ DisplayRecs + 1
            Dim lastStart As Integer = (PageCount - 1) * DisplayRecs + 1
            FirstButton = New cPagerButton(1, StartRec > 1)
            PrevButton = New cPagerButton(Math.Max(StartRec - DisplayRecs, 1), StartRec > 1)
            NextButton = New cPagerButton(StartRec + DisplayRecs, StartRec + DisplayRecs <= TotalRecs)
            LastButton = New cPagerButton(lastStart, StartRec < lastStart)
        End Sub
    End Class

    Public Class cField
        Public FldName As String
        Public FldCaption As String
        Public Visible As Boolean = True
        ' "ASC" or "DESC" while the list is sorted by this field, else empty.
        Public Sort As String = ""
        Public CellAttributes As String = ""
        Public ViewAttributes As String = ""
        Public EditAttributes As String = ""
        Public CustomMsg As String = ""
        Public CurrentValue As Object
        Public ViewValue As Object
        Public EditValue As Object

        Public Sub New(ByVal FldName As String, ByVal FldCaption As String)
            Me.FldName = FldName
            Me.FldCaption = FldCaption
        End Sub

        ' The view value, or a non-breaking space when it is empty.
        Public ReadOnly Property ListViewValue As String
            Get
                If ew_Empty(ViewValue) Then Return "&nbsp;"
                Return Convert.ToString(ViewValue)
            End Get
        End Property
    End Class

    Public Class cTable
        Public TableName As String
        Public TableCaption As String
        Public Fields As New List(Of cField)
        Public RowType As Integer
        Public CssClass As String = ""
        Public RowAttrs As New Dictionary(Of String, String)

        Public Sub New(ByVal TableName As String, ByVal TableCaption As String)
            Me.TableName = TableName
            Me.TableCaption = TableCaption
        End Sub

        Public Sub ResetAttrs()
            RowAttrs.Clear()
        End Sub

        ' The row's attributes as HTML: those in RowAttrs, and the class.
        Public ReadOnly Property RowAttributes As String
            Get
                Dim html As String = ""
                For Each attr As KeyValuePair(Of String, String) In RowAttrs
                    html &= " " & attr.Key & "=""" & ew_HtmlEncode(attr.Value) & """"
                Next
                If CssClass <> "" Then html &= " class=""" & CssClass & """"
                Return html
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Options written with the page's content: inline when no position is given, else as the
    ''' cells of a row, which stand on its left.
    ''' </summary>
    Public Class cListOptions
        Public Items As New List(Of String)
        Public Visible As Boolean = True

        Public Sub Render(ByVal Part As String, Optional ByVal Pos As String = "")
            If Not Visible OrElse Pos = "right" Then Return
            For Each body As String In Items
                If Pos = "" Then
                    HttpContext.Current.Response.Write(body & "&nbsp;&nbsp;")
                Else
                    HttpContext.Current.Response.Write("<td>" & If(Part = "header", "&nbsp;", body) & "</td>")
                End If
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The phrases of the site, from App_Data/english.xml: one element &lt;phrase id="" value=""/&gt;
    ''' a phrase.
    ''' </summary>
    Public Class cLanguage
        Private Shared Phrases As Dictionary(Of String, String)

        Public Sub New()
            If Phrases IsNot Nothing Then Return
            Dim doc As New XmlDocument()
            doc.Load(HttpContext.Current.Server.MapPath("~/App_Data/english.xml"))
            Dim loaded As New Dictionary(Of String, String)
            For Each node As XmlElement In doc.SelectNodes("//phrase")
                loaded(node.GetAttribute("id")) = node.GetAttribute("value")
            Next
            Phrases = loaded
        End Sub

        Public Function Phrase(ByVal Id As String) As String
            Return Phrases(Id)
        End Function
    End Class

    ''' <summary>
    ''' The permissions of the current user level for one table, from the table
    ''' UserLevelPermissions (UserLevelID, TableName, Permission).
    ''' </summary>
    Public Class cSecurity
        Public CurrentUserLevel As Integer = EW_USER_LEVEL_ANONYMOUS
        Private Permission As Integer

        Public Sub New(ByVal conn As DbConnection, ByVal TableName As String)
            Permission = ew_ConvertToInt(ew_Command(conn, "SELECT Permission FROM UserLevelPermissions WHERE UserLevelID = @p0 AND TableName = @p1", CurrentUserLevel, TableName).ExecuteScalar())
        End Sub

        Public ReadOnly Property CanList As Boolean
            Get
                Return (Permission And EW_ALLOW_LIST) = EW_ALLOW_LIST
            End Get
        End Property
    End Class

    ''' <summary>
    ''' What the page objects share: the open database, the page header and footer, and the
    ''' messages.
    ''' </summary>
    Public Class cPage
        Public Conn As DbConnection = ew_Connect()
        Public PageHeader As String = ""
        Public PageFooter As String = ""

        Protected ReadOnly Property Request As HttpRequest
            Get
                Return HttpContext.Current.Request
            End Get
        End Property

        Protected ReadOnly Property Session As SessionState.HttpSessionState
            Get
                Return HttpContext.Current.Session
            End Get
        End Property

        Public Sub ShowPageHeader()
            If PageHeader <> "" Then HttpContext.Current.Response.Write("<p class=""aspnetmaker"">" & PageHeader & "</p>")
        End Sub

        Public Sub ShowPageFooter()
            If PageFooter <> "" Then HttpContext.Current.Response.Write("<p class=""aspnetmaker"">" & PageFooter & "</p>")
        End Sub

        ' Writes the session's message, success message and failure message, each once.
        Public Sub ShowMessage()
            For Each key As String In EW_SESSION_MESSAGES
                If ew_NotEmpty(Session(key)) Then
                    HttpContext.Current.Response.Write("<p class=""aspnetmaker " & key & """>" & Session(key) & "</p>")
                    Session(key) = ""
                End If
            Next
        End Sub

        ' Closes the database, then sends the browser to url when one is given.
        Public Sub Page_Terminate(Optional ByVal url As String = "")
            Conn.Close()
            If url <> "" Then HttpContext.Current.Response.Redirect(url)
        End Sub
    End Class

End Module
