Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>The page's jobs through the running site, signed in to the test pharmacy TPH.</summary>
Public Class PageTests
    ''' <summary>
    ''' There is one Browser per test instance, so its cookie container carries only this test's
    ''' session.
    ''' </summary>
    Private ReadOnly _browser As New Browser()
    ''' <summary>
    ''' This is the invariant dd/MM/yyyy text the page puts into its date boxes.
    ''' </summary>
    Private ReadOnly _today As String = Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

    ''' <summary>
    ''' The rows are reset first and the test signs in to TPH. Without a session UserID,
    ''' CheckSession would redirect every request.
    ''' </summary>
    Public Sub New()
        TestData.Reset()
        _browser.SignIn("TPH")
    End Sub

    Private Function OpenPage(Optional query As String = "") As String
        ' Redirects aren't followed, and a 302 is outside 2xx, so a lost session fails here
        ' instead of returning the sign-in page.
        Return _browser.Open(query).EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Value(html As String, field As String) As String
        ' The pattern only finds inputs whose name is the first attribute and whose value follows
        ' it. Anything else gives Nothing.
        Dim input As Match = Regex.Match(html, "<input name=""" & field & """[^>]*value=""([^""]*)""")
        Return If(input.Success, input.Groups(1).Value, Nothing)
    End Function

    Private Shared Function Lists(html As String, slno As String) As Boolean
        ' A row counts as listed when some hidden hdmrcslno_N field carries its MRC_SLNO.
        Return Regex.IsMatch(html, "hdmrcslno_\d+"" type=""hidden"" value=""" & slno & """")
    End Function

    <Fact>
    Public Sub OpenListsTodaysReturnsOfThePharmacy()
        ' With no query, only today is searched. That gives T1 and T2, while T3 (five days back)
        ' and TPX's T5 are left out.
        Dim html As String = OpenPage()
        Assert.Equal(_today, Value(html, "txtRefrmdate"))
        Assert.Equal(_today, Value(html, "txtReTodate"))
        Assert.True(Lists(html, "T1") AndAlso Lists(html, "T2"))
        Assert.False(Lists(html, "T3") OrElse Lists(html, "T5"))
        ' T1's 123.4 must be shown with two decimal places.
        Assert.Contains("123.40", html)
        ' Splitting on the label gives one more piece than there are matches, so exactly one
        ' Cancelled label means T2, the only row stored with 'Y'.
        Assert.Equal(1, html.Split({">Cancelled<"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub SearchListsMatchingReturnsThroughThePartialPostback()
        ' The from date is moved five days back, and the patient number is lower-case and
        ' space-padded. The page must trim and upper-case it, as PatientNumberConvert does, before
        ' searching.
        Dim delta As String = _browser.PartialPostBack(OpenPage(), New Dictionary(Of String, String) From {
            {"txtRefrmdate", Date.Today.AddDays(-5).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)}, {"txtPatientID", " pt0001 "}})
        ' The delta has to refresh UpdatePanel1, even though the postback names UpdatePanel2.
        Assert.Contains("|updatePanel|UpdatePanel1|", delta)
        Assert.True(Lists(delta, "T1") AndAlso Lists(delta, "T3"))
        ' T2 is another patient, T4 is older than five days, and T5 belongs to TPX.
        Assert.False(Lists(delta, "T2") OrElse Lists(delta, "T4") OrElse Lists(delta, "T5"))
        ' The converted number is written back into the box by script.
        Assert.Contains("$('#txtPatientID').val('PT0001');", delta)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheFieldsAndListsTodaysReturns()
        ' Every box is filled and Clear is posted as __EVENTTARGET, so the asserts show Clear
        ' discards them and searches today instead.
        Dim delta As String = _browser.PartialPostBack(OpenPage(), New Dictionary(Of String, String) From {
            {"txtRefund", "100003"}, {"txtPatientID", "PT0001"}, {"txtRefrmdate", "01/01/2026"}, {"txtReTodate", "02/01/2026"}}, "btnClear")
        Assert.Equal({"", "", _today, _today}, {Value(delta, "txtRefund"), Value(delta, "txtPatientID"), Value(delta, "txtRefrmdate"), Value(delta, "txtReTodate")})
        Assert.True(Lists(delta, "T1") AndAlso Lists(delta, "T2"))
        Assert.False(Lists(delta, "T3"))
    End Sub

    <Fact>
    Public Sub AListedReturnOpensInTheParentFrameUnderNS()
        ' The Cmodule and pt_no values from the query string end up inside the page's script.
        Dim html As String = OpenPage("?Cmodule=NS&pt_no=PT0001")
        Assert.Contains("if ('NS' == ""NS"") {", html)
        Assert.Contains("window.parent.$('#divTreatmentprint').attr('src', '../Pharmacy/MedicineReturn.aspx?mrcslno=' + mrcslno", html)
        Assert.Contains("""&pt_no="" + 'PT0001');", html)
        For Each key In {"hdmrcslno", "hdCancel", "hfmrno", "hfptno", "HidmrdDate"}
            Assert.Contains("$(this).find(""input[id*='" & key & "']"").val()", html)
        Next
        ' Row 0 must be T1, and these hidden values are what the row script reads before opening
        ' MedicineReturn.aspx in the parent frame.
        For Each keyValue In {"hdmrcslno_0"" type=""hidden"" value=""T1""", "hdCancel_0"" type=""hidden"" value=""N""", "hfmrno_0"" type=""hidden"" value=""100001""",
                              "hfptno_0"" type=""hidden"" value=""PT0001""", "HidmrdDate_0"" type=""hidden"" value=""" & _today & """"}
            Assert.Contains(keyValue, html)
        Next
        ' ?Pt_no= lists that patient's rows alone.
        Assert.False(Lists(html, "T2"))
    End Sub

    <Fact>
    Public Sub ASignedOutRequestIsSentToSignIn()
        ' A new Browser has no cookie and doesn't follow redirects, so the 302 itself is returned.
        Dim response = New Browser().Open()
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' The case is ignored because HttpUtility writes lower-case hex escapes while WebUtility
        ' writes upper-case ones.
        Assert.Equal("/Login.aspx?ReturnUrl=" & WebUtility.UrlEncode(Browser.PagePath), response.Headers.Location.OriginalString, ignoreCase:=True)
    End Sub

    <Fact>
    Public Sub ADateNotInDdMmYyyyIsRefusedAndLogged()
        ' The site writes under its own base directory, which is taken to be src, four levels
        ' above the test output, using the same LogFile setting.
        Dim logFile As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src", ConfigurationManager.AppSettings("LogFile")))
        ' Only text written after this length is searched, so older entries can't satisfy the
        ' assert. A missing file starts from 0.
        Dim logged As Long = If(File.Exists(logFile), New FileInfo(logFile).Length, 0)
        ' yyyy-MM-dd fails ConvertToDate's exact dd/MM/yyyy parse, yet the panel is still
        ' refreshed.
        Dim delta As String = _browser.PartialPostBack(OpenPage(), New Dictionary(Of String, String) From {{"txtRefrmdate", Date.Today.ToString("yyyy-MM-dd")}})
        Assert.Contains("|updatePanel|UpdatePanel1|", delta)
        ' ReadWrite sharing lets the file be read even if the site has it open for appending.
        Using log As New FileStream(logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            log.Seek(logged, SeekOrigin.Begin)
            Assert.Contains("Method : SearchRefund , Exception: Error On From Date Format ! ", New StreamReader(log).ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyDateWarns()
        Dim page As String = OpenPage()
        ' Each box is emptied on its own, starting from the same loaded page, so each warning can
        ' only come from that one box.
        Assert.Contains("ShowError('Warning','Must Enter From Date ');", _browser.PartialPostBack(page, New Dictionary(Of String, String) From {{"txtRefrmdate", ""}}))
        Assert.Contains("ShowError('Warning','Must Enter To Date ');", _browser.PartialPostBack(page, New Dictionary(Of String, String) From {{"txtReTodate", ""}}))
    End Sub

    <Fact>
    Public Sub NothingFoundWarnsAndEmptiesTheReturnNumberAndPatient()
        Dim delta As String = _browser.PartialPostBack(OpenPage(), New Dictionary(Of String, String) From {{"txtRefund", "999999"}, {"txtPatientID", "PT0001"}})
        ' No return numbered 999999 exists, so the page warns and blanks both search boxes.
        Assert.Contains("ShowError('Warning' , 'No data found')", delta)
        Assert.Equal({"", ""}, {Value(delta, "txtRefund"), Value(delta, "txtPatientID")})
    End Sub
End Class
