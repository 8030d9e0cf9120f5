' Talks HTTP to the site that scripts/test started (http://127.0.0.1:8080/), on the sample rows of db/schema.sql.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PriorAuthorizationStatusTests

    ''' <summary>
    ''' Goes up four folders from the test build output to the repository root, where the database
    ''' socket and the site's App_Data log are found.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", ".."))

    ' Signs in through the sign-in stand-in; the client keeps the session cookie and does not follow redirects.
    Private Shared Function SignIn(Optional query As String = "HoCode=H1&PHCode=P1&PHCounter=C1") As HttpClient
        ' Redirects stay unfollowed so tests can see the 302 and its Location, and the cookie
        ' container carries the session cookie to later requests on this client.
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
        ' Passing Nothing skips sign-in, leaving a client with no session; only the cookie
        ' matters, so the response is disposed unread.
        If query IsNot Nothing Then client.GetAsync("Login.aspx?" & query).Result.Dispose()
        Return client
    End Function

    ''' <summary>
    ''' Returns the response unchecked so the session tests can inspect a redirect.
    ''' </summary>
    Private Shared Function Open(client As HttpClient, drslno As String) As HttpResponseMessage
        Return client.GetAsync("Pharmacy/PriorAuthorizationStatus.aspx?drslno=" & drslno).Result
    End Function

    Private Shared Function OpenPage(drslno As String) As String
        ' EnsureSuccessStatusCode accepts only 2xx, so a redirect to Login.aspx fails the test
        ' here.
        Return Open(SignIn(), drslno).EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    ' The async postback that F10 starts by clicking the hidden btAllergicMed.
    Private Shared Function PressF10(drslno As String) As String
        Dim client = SignIn()
        Dim url = "Pharmacy/PriorAuthorizationStatus.aspx?drslno=" & drslno
        Dim html = client.GetStringAsync(url).Result
        ' Copies ASP.NET's hidden state fields from the GET; the pattern needs the attributes in
        ' type, name, id, value order, and decoded values are re-encoded by FormUrlEncodedContent.
        Dim fields = Regex.Matches(html, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""").
            ToDictionary(Function(m) m.Groups(1).Value, Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
        ' The "panel|control" value names the UpdatePanel and the control that started the async
        ' postback.
        fields("ScriptManager1") = "UpdatePanel4|btAllergicMed"
        fields("__EVENTTARGET") = "btAllergicMed"
        fields("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, url) With {.Content = New FormUrlEncodedContent(fields)}
        ' This header asks for the partial-render delta instead of a full page, so scripts appear
        ' between "|" separators.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return client.SendAsync(request).Result.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    Private Shared Sub Sql(statement As String)
        ' A non-zero exit code, such as a failed statement, fails the test.
        Using mariadb = Process.Start("mariadb", {"--socket=" & Path.Combine(Root, ".run", "mysql.sock"), "-uroot", "pharmacy", "-e", statement})
            mariadb.WaitForExit()
            Assert.Equal(0, mariadb.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub View_ShowsTheRequestItsPayerAndItsItems()
        Dim html = OpenPage("1")
        Assert.Contains("<label id=""patidLBL"" class=""lblstyle"">PT1001</label>", html)
        Assert.Contains("Sara Ahmed", html)
        Assert.Contains("<option selected=""selected"" value=""INS02"">National Care TPA</option>", html)
        Assert.Contains("ERX-2026-0001", html)
        Assert.Contains("AUTH-77341", html)
        Assert.Contains("Approved except the cancelled items.", html)
        ' The server renders all 12 rows; only the browser test sees paging.
        Assert.Equal(12, Regex.Matches(html, "id=""rptErxtbldrugcode""").Count)
        ' Server output has three decimals; the browser test expects 2.50 after client script
        ' formats it.
        Assert.Contains("<label id=""rptErxtblquantity"" class=""deciml"">2.500</label>", html)
        ' Nine items are insured (Approved) and two are cancelled.
        Assert.Equal(9, Regex.Matches(html, "disabled='disabled' checked='checked'").Count)
        Assert.Equal(2, Regex.Matches(html, "runat='server' id='removechk' checked='checked'").Count)
    End Sub

    <Fact>
    Public Sub View_UnknownRequestShowsEmptyFieldsAndHeaderOnlyGrid()
        ' 999 matches no rows, so labels are empty, no payer is selected and the grid keeps only
        ' its header.
        Dim html = OpenPage("999")
        Assert.Contains("<label id=""patidLBL"" class=""lblstyle""></label>", html)
        Assert.DoesNotContain("selected=""selected""", html)
        Assert.Contains("Medicine Name", html)
        Assert.DoesNotContain("rptErxtbldrugcode", html)
    End Sub

    <Fact>
    Public Sub SessionGuard_SendsAnUnsignedUserToLogin()
        Dim response = Open(SignIn(Nothing), "1")
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub SessionGuard_SendsAnEmptyOrMissingCounterToLogin()
        ' Both queries carry HoCode, which alone satisfies CheckSession, so these pass only if the
        ' page also rejects an empty or absent PHCounter.
        For Each query In {"HoCode=H1&PHCode=P1&PHCounter=", "HoCode=H1&PHCode=P1"}
            Dim response = Open(SignIn(query), "1")
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
        Next
    End Sub

    <Fact>
    Public Sub Allergy_NoticeAndF10OpenTheDialogWithTheRows()
        ' Request 1's patient has allergy rows, so the notice renders, and the delta registers the
        ' dialog script with one label per generic name.
        Assert.Contains("Press F10", OpenPage("1"))
        Dim delta = PressF10("1")
        Assert.Contains("|AllergicMedicine();|", delta)
        Assert.Contains("<label id=""lblGenDesc"">Penicillin</label>", delta)
        Assert.Contains("<label id=""lblGenDesc"">Aspirin</label>", delta)
    End Sub

    <Fact>
    Public Sub Allergy_PatientWithoutRecordsGetsNoNoticeAndTheHideScript()
        ' Request 2's patient has no allergy rows, so the delta carries the hide script instead.
        Assert.DoesNotContain("Press F10", OpenPage("2"))
        Dim delta = PressF10("2")
        Assert.Contains("$('#divAllergicMedicine').css('display', 'none');", delta)
        Assert.DoesNotContain("AllergicMedicine();", delta)
    End Sub

    <Fact>
    Public Sub ErrorLog_FailingAllergyLookupIsLoggedAndThePageStillRenders()
        Dim log = Path.Combine(Root, "src", "App_Data", "ErrorLog.txt")
        ' Counting lines first isolates what this test adds to a log that may already have lines.
        Dim before = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        ' The renamed table makes the allergy lookup fail; Finally restores it even when an
        ' assertion fails, so later tests keep their data.
        Sql("RENAME TABLE PATIENT_ALLERGY TO PATIENT_ALLERGY_HIDDEN")
        Try
            Dim html = OpenPage("1")
            Assert.Contains("Sara Ahmed", html)
            Assert.Equal(12, Regex.Matches(html, "id=""rptErxtbldrugcode""").Count)
            Assert.DoesNotContain("Press F10", html)
        Finally
            Sql("RENAME TABLE PATIENT_ALLERGY_HIDDEN TO PATIENT_ALLERGY")
        End Try
        Dim added = File.ReadAllLines(log).Skip(before).ToArray()
        ' Exactly one new line, since AddToLogFile flattens the exception's newlines into spaces.
        Assert.Single(added)
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d Method : GetAllergyDetails , Exception: .*PATIENT_ALLERGY.* doesn't exist .*MySqlException", added(0))
    End Sub

    <Fact>
    Public Sub Browser_ShowsTwoDecimalAmountsAndPagesTheGridTenRowsAPage()
        ' Depends on Login.aspx forwarding to ReturnUrl so the browser lands on the page already
        ' signed in.
        Dim url = "http://127.0.0.1:8080/Login.aspx?HoCode=H1&PHCode=P1&PHCounter=C1&ReturnUrl=" & Uri.EscapeDataString("/Pharmacy/PriorAuthorizationStatus.aspx?drslno=1")
        Dim start As New ProcessStartInfo("chromium", {"--headless", "--no-sandbox", "--disable-gpu", "--no-first-run", "--disable-background-networking",
            "--disable-component-update", "--disable-sync", "--user-data-dir=" & Directory.CreateTempSubdirectory().FullName, "--dump-dom", url}) With {.RedirectStandardOutput = True}
        Dim dom As String
        Using chromium = Process.Start(start)
            ' Reading all output before WaitForExit stops a full pipe from blocking the browser.
            dom = chromium.StandardOutput.ReadToEnd()
            chromium.WaitForExit()
        End Using
        Assert.Contains("<label id=""rptErxtblquantity"" class=""deciml"">2.50</label>", dom)
        Assert.Contains("<label id=""rptErxtblcopay"" class=""deciml"">1.28</label>", dom)
        ' 12 rows at ten a page show 10; link index 1 labelled 2 with no index 2 means exactly two
        ' pages, and no search box renders.
        Assert.Equal(10, Regex.Matches(dom, "id=""rptErxtbldrugcode""").Count)
        Assert.Matches("data-dt-idx=""1""[^>]*>2</a>", dom)
        Assert.DoesNotContain("data-dt-idx=""2""", dom)
        Assert.DoesNotContain("dataTables_filter", dom)
    End Sub

End Class
