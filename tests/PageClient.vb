''' <summary>
''' Uses products.aspx as a browser does: keeps the session cookie and posts the form back with its
''' hidden fields, text boxes and selected options. The address is PRODUCTS_SITE_URL, by default
''' http://127.0.0.1:8080/.
''' </summary>
Public Class PageClient
    ''' <summary>
    ''' Read once per process; when the variable is unset, If falls back to the local address.
    ''' </summary>
    Private Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("PRODUCTS_SITE_URL"), "http://127.0.0.1:8080/") & "products.aspx"
    ''' <summary>
    ''' The cookie container keeps the session cookie, so each PageClient is one browser session and
    ''' a new PageClient starts a fresh one.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    ''' <summary>
    ''' Holds the last page received; every reader below parses it, and each Post replaces it.
    ''' </summary>
    Public Html As String

    Public Sub New()
        Html = Client.GetStringAsync(Url).Result
    End Sub

    ''' <summary>Posts the form as it stands, with the given name, value pairs set.</summary>
    Public Sub Post(ParamArray NamesAndValues() As String)
        ' Later writes win: first the empty event fields, then the page's hidden and text inputs,
        ' then the two drop-downs, then the caller's pairs.
        Dim Form As New Dictionary(Of String, String) From {{"__EVENTTARGET", ""}, {"__EVENTARGUMENT", ""}}
        For Each Input As Match In Regex.Matches(Html, "<input ([^>]*type=""(?:hidden|text)""[^>]*)>")
            ' An input with no value attribute is posted as an empty string.
            Form(Attr(Input.Groups(1).Value, "name")) = If(Attr(Input.Groups(1).Value, "value"), "")
        Next
        For Each Name As String In {"DdlDeptSearch", "DdlDeptAdd"}
            Form(Name) = Selected(Name)
        Next
        ' Names and values alternate, so an odd count throws on the missing last value.
        For I As Integer = 0 To NamesAndValues.Length - 1 Step 2
            Form(NamesAndValues(I)) = NamesAndValues(I + 1)
        Next
        Dim Answer As HttpResponseMessage = Client.PostAsync(Url, New FormUrlEncodedContent(Form)).Result
        Html = Answer.Content.ReadAsStringAsync().Result
        ' Html is replaced before the status check, so after a failed post the error page can
        ' still be read.
        Assert.Equal(HttpStatusCode.OK, Answer.StatusCode)
    End Sub

    ''' <summary>Clicks the ImageButton Button (ImgUpdate or ImgDeleted) in the grid row of Code.</summary>
    Public Sub ClickRow(Code As String, Button As String)
        ' Takes the row's naming part from the id of its code label, for example ctl03 from
        ' GrCash_ctl03_LblCode_2 when that label is followed by the code.
        Dim Row As String = Regex.Match(Html, "GrCash_(ctl\d+)_LblCode_\d+"">" & Regex.Escape(Code) & "<").Groups(1).Value
        ' ASP.NET recognises an ImageButton click by the name.x and name.y coordinate fields, and
        ' any numbers will do.
        Post("GrCash$" & Row & "$" & Button & ".x", "4", "GrCash$" & Row & "$" & Button & ".y", "4")
    End Sub

    Public Sub AddProduct(Code As String, Dept As String, Optional Name As String = "สินค้า", Optional Ordering As String = "1", Optional Desp As String = "")
        ' The first post opens the popup through LnkAdd; the second fills it in and presses save.
        Post("__EVENTTARGET", "LnkAdd")
        Post("DdlDeptAdd", Dept, "TxtCode", Code, "TxtName", Name, "TxtOrdering", Ordering, "TxtDesp", Desp, "BtnSave", "บันทึก")
    End Sub

    Public Function Options(SelectName As String) As List(Of String)
        Return Regex.Matches(SelectTag(SelectName), "value=""([^""]*)""").Select(Function(M) M.Groups(1).Value).ToList()
    End Function

    Public Function Selected(SelectName As String) As String
        Dim Chosen As Match = Regex.Match(SelectTag(SelectName), "selected=""selected"" value=""([^""]*)""")
        ' When no option is marked selected, this falls back to the first option, as a browser
        ' submits it.
        Return If(Chosen.Success, Chosen.Groups(1).Value, Options(SelectName).First())
    End Function

    Public Function Text(Id As String) As String
        ' Returns Nothing when the input has no value attribute.
        Return Attr(Regex.Match(Html, "<input ([^>]*id=""" & Id & """[^>]*)>").Groups(1).Value, "value")
    End Function

    ''' <summary>The grid's rows, each as its labels' texts: code, name, ordering, description, department code.</summary>
    Public Function Rows() As List(Of String())
        ' Header rows hold th cells and fail the <tr><td> match, and rows without exactly five
        ' labels are dropped.
        Return Regex.Matches(Html, "<tr>\s*<td>.*?</tr>", RegexOptions.Singleline).Select(
            Function(Row) Regex.Matches(Row.Value, "_Lbl\w+"">([^<]*)<").Select(Function(M) WebUtility.HtmlDecode(M.Groups(1).Value)).ToArray()).Where(Function(R) R.Length = 5).ToList()
    End Function

    Public Function Codes() As List(Of String)
        Return Rows().Select(Function(R) R(0)).ToList()
    End Function

    Public Function Alert() As String
        Return Regex.Match(Html, "alert\('([^']*)'\)").Groups(1).Value
    End Function

    Public Function PopupShown() As Boolean
        ' The popup counts as shown unless Pnl1 carries the display:none that ModalPopupExtender
        ' writes when it is hidden.
        Return Not Html.Contains("id=""Pnl1"" style=""display:none")
    End Function

    Private Function SelectTag(SelectName As String) As String
        Return Regex.Match(Html, "<select name=""" & SelectName & """.*?</select>", RegexOptions.Singleline).Value
    End Function

    Private Shared Function Attr(Tag As String, Name As String) As String
        Dim Found As Match = Regex.Match(Tag, "\b" & Name & "=""([^""]*)""")
        ' Returns Nothing, not an empty string, when the attribute is absent.
        Return If(Found.Success, WebUtility.HtmlDecode(Found.Groups(1).Value), Nothing)
    End Function
End Class
