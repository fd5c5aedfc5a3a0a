Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Patient Search page as a browser uses it, over HTTP against the running site (SITE_URL,
''' default http://127.0.0.1:8080): its own cookies and session, full loads and the page's
''' partial (UpdatePanel) postbacks.
''' </summary>
Public Class SitePage
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Shared ReadOnly Boxes As String() = {"txtSearchPatientID", "txtSearchMobile", "txtSearchFullName", "txtSearchGender", "txtSearchDOB", "txtSearchEmail", "txtSearchNationality"}

    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer})
    Private ReadOnly _hidden As New Dictionary(Of String, String)
    Private _url As String
    ''' <summary>The last full page, or the panels of the last partial postback.</summary>
    Public Html As String
    ''' <summary>The scripts that the last partial postback runs; the whole page after a full load.</summary>
    Public Scripts As String
    Public FinalUrl As Uri

    Public Sub SignIn(Optional ByVal url As String = "/CRMLogin.aspx")
        Send(New HttpRequestMessage(HttpMethod.Post, SiteUrl & url) With {.Content = Form({"UserName", "tester"})})
    End Sub

    Public Sub Open(Optional ByVal mode As String = "PatientSearch")
        _url = SiteUrl & "/CRM/PatientSearch.aspx?Mode=" & mode
        Send(New HttpRequestMessage(HttpMethod.Get, _url))
        Scripts = Html
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""(__\w+)"" id=""\1"" value=""([^""]*)""")
            _hidden(m.Groups(1).Value) = m.Groups(2).Value
        Next
    End Sub

    ''' <summary>Types the (box, value) pairs into the boxes, the others empty, and clicks Search.</summary>
    Public Sub Search(ParamArray boxValues As String())
        PostBack("UpdatePanel1", "btnSearch", "btnSearch", "", boxValues)
    End Sub

    ''' <summary>
    ''' A partial postback started by the sender, a control in the panel, as the page's
    ''' ScriptManager sends it: event target and argument, hidden fields, boxes, extra fields.
    ''' </summary>
    Public Sub PostBack(ByVal panel As String, ByVal sender As String, ByVal target As String, ByVal argument As String, ByVal boxValues As String(), ParamArray extra As String())
        Dim fields As New List(Of String) From {"ScriptManager2", panel & "|" & sender, "__EVENTTARGET", target, "__EVENTARGUMENT", argument, "__ASYNCPOST", "true"}
        For Each pair In _hidden.Where(Function(h) Not fields.Contains(h.Key))
            fields.AddRange({pair.Key, pair.Value})
        Next
        For Each box In Boxes
            Dim i As Integer = Array.IndexOf(boxValues, box)
            fields.AddRange({box, If(i >= 0, boxValues(i + 1), "")})
        Next
        fields.AddRange(extra)
        Dim request As New HttpRequestMessage(HttpMethod.Post, _url) With {.Content = Form(fields.ToArray())}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Send(request)
        ' The answer is a run of length|type|id|content| records.
        Dim delta As String = Html, at As Integer = 0
        Html = ""
        Scripts = ""
        While at < delta.Length
            Dim parts As String() = delta.Substring(at).Split({"|"c}, 4)
            Dim content As String = parts(3).Substring(0, CInt(parts(0)))
            at += parts(0).Length + parts(1).Length + parts(2).Length + content.Length + 4
            If parts(1) = "hiddenField" Then _hidden(parts(2)) = content
            If parts(1) = "updatePanel" Then Html &= content
            If parts(1) = "scriptStartupBlock" Then Scripts &= content
        End While
    End Sub

    Public Function BoxValue(ByVal box As String) As String
        Return Regex.Match(Html, "name=""" & box & """[^>]*?value=""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>The patient numbers in the grid, in order.</summary>
    Public Function GridPatients() As List(Of String)
        Return Regex.Matches(Html, "class=""EnableSelection""[^>]*>([^<]*)<").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    Private Sub Send(ByVal request As HttpRequestMessage)
        Dim response As HttpResponseMessage = _client.SendAsync(request).Result
        FinalUrl = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, CInt(response.StatusCode) & " " & Html)
    End Sub

    Private Shared Function Form(ByVal fields As String()) As FormUrlEncodedContent
        Return New FormUrlEncodedContent(Enumerable.Range(0, fields.Length \ 2).Select(Function(i) New KeyValuePair(Of String, String)(fields(2 * i), fields(2 * i + 1))))
    End Function

    ''' <summary>Runs SQL on the site's database (CRM_DB, default the local crm database).</summary>
    Public Shared Function Sql(ByVal text As String) As Object
        Using connection As New NpgsqlConnection(If(Environment.GetEnvironmentVariable("CRM_DB"), "Host=localhost;Database=crm;Username=crm;Password=crm"))
            connection.Open()
            Return New NpgsqlCommand(text, connection).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' A signed-in page, open in PatientSearch mode, with the tests' own patients (numbered
    ''' 00009900xx and 00009901xx) put in anew.
    ''' </summary>
    Public Shared Function OpenWithTestPatients() As SitePage
        Sql("DELETE FROM patient WHERE ptno LIKE '000099%';" &
            "INSERT INTO patient VALUES ('0000990001', 'Amal Quenby', 'F', '1911-11-11', '+9665011101', 'amal.quenby@example.com', 'Omani')," &
            "('0000990002', 'Basil Quenby', 'M', '1985-01-02', '+9665022202', 'basil.quenby@example.com', 'Indian')," &
            "('0000990003', 'Carla Other', 'F', '1985-01-02', '+9665033303', 'carla@example.com', 'Omani');" &
            "INSERT INTO patient SELECT '00009901' || lpad(g::text, 2, '0'), 'Paged Patient ' || g, 'M', '2000-01-01', NULL, NULL, 'Pagerland' FROM generate_series(1, 12) g")
        Dim page As New SitePage
        page.SignIn()
        page.Open()
        Return page
    End Function
End Class
