''' <summary>
''' The Pending Approval page as ./run.sh serves it (APP_URL), and the business rules behind it, on
''' the database of src/App_Data. The rows are the tests' own and are rewritten on every run.
''' </summary>
Public Class PendingApprovalTests
    ''' <summary>
    ''' APP_URL names the site under test when set; otherwise the tests use a fixed local address.
    ''' </summary>
    Private Shared ReadOnly AppUrl As String = If(Environment.GetEnvironmentVariable("APP_URL"), "http://127.0.0.1:8087")
    ''' <summary>
    ''' The folder two levels above the test binaries' directory, then src/App_Data. It holds the
    ''' database the tests seed and the Error.log the last test reads.
    ''' </summary>
    Private Shared ReadOnly AppData As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "src", "App_Data"))
    ''' <summary>
    ''' The page's markup must hold this text exactly for the check to match, including the two
    ''' spaces inside the selector.
    ''' </summary>
    Private Const LockScript As String = "$('input, select,  textarea').attr('disabled','disabled')"

    ''' <summary>
    ''' Runs once, before any test touches the class. DataDirectory is set to App_Data before the
    ''' first Insert so both Insert and the assertions work on that folder.
    ''' </summary>
    Shared Sub New()
        AppDomain.CurrentDomain.SetData("DataDirectory", AppData)
        Insert("DOCTOR", "TD1", "Dr Ada Test")
        Insert("DOCTOR", "TD2", "Dr Ben Test")
        Insert("DOCTOR", "TD3", "Dr Cy Test")
        Insert("PATIENT", "TP1", "Ann Test", "F", "34")
        Insert("PATIENT", "TP2", "Bob Test", "M", "61")
        ' OPNKEY, VISITSLNO, PTNO, DOCODE, CLOSED: TD3's consultations, 9002 closed.
        Insert("CONSULTATION", 9001, 7001, "TP1", "TD3", "N")
        ' The closed row: visit 7002 of TP2 under TD3, the one consultation IsEditable should
        ' report as not editable.
        Insert("CONSULTATION", 9002, 7002, "TP2", "TD3", "Y")
        Insert("CONSULTATION", 9003, 7003, "TP1", "TD3", "N")
        Insert("CONSULTATION", 9004, 7004, "TP2", "TD3", "N")
        ' REQUESTKEY, OPNKEY, REQTODOCODE, REQUESTDATE, STATUS: TD1 has 9002 then 9001 pending.
        Insert("APPROVALREQUEST", 9001, 9001, "TD1", "2026-12-02 10:00", "P")
        ' This request is older than 9001 but has the larger key, so listing it first proves the
        ' list sorts by date rather than by key.
        Insert("APPROVALREQUEST", 9002, 9002, "TD1", "2026-12-01 09:00", "P")
        Insert("APPROVALREQUEST", 9003, 9003, "TD2", "2026-11-30 08:00", "P")
        ' Status A is not pending, and request 9003 belongs to TD2, so neither may appear in TD1's
        ' list.
        Insert("APPROVALREQUEST", 9004, 9004, "TD1", "2026-11-29 08:00", "A")
        Insert("PRESCRIPTION", 9001, 9001, "Amoxicillin", "500 mg", "N")
        ' Note 9001 gets one line flagged N and one flagged Y, so the two LoadPrescription calls
        ' must each return a different single drug.
        Insert("PRESCRIPTION", 9002, 9001, "Paracetamol", "1 g", "Y")
        Insert("PRESCRIPTION", 9003, 9003, "Ibuprofen", "400 mg", "N")
    End Sub

    Private Shared Sub Insert(ByVal table As String, ByVal ParamArray values() As Object)
        Dim names As New List(Of String)
        Dim pairs As New List(Of Object)
        For i As Integer = 0 To values.Length - 1
            names.Add("@p" & i)
            pairs.Add("@p" & i)
            pairs.Add(values(i))
        Next
        DataHelper.GetDataTable("INSERT OR REPLACE INTO " & table & " VALUES (" & String.Join(", ", names) & ")", pairs.ToArray())
    End Sub

    ''' <summary>
    ''' The cookie container keeps the session cookie set at sign-in, so later requests from this
    ''' client pass CheckSession.
    ''' </summary>
    Private Shared Async Function SignedInClient() As Task(Of HttpClient)
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(AppUrl)}
        Assert.Contains("Signed in", Await client.GetStringAsync("/Login.aspx?UserID=tester"))
        Return client
    End Function

    ''' <summary>
    ''' Counts the text lblRequest in the markup, which the tests take as one occurrence per listed
    ''' request.
    ''' </summary>
    Private Shared Function RowCount(ByVal html As String) As Integer
        Return Regex.Matches(html, "lblRequest").Count
    End Function

    <Fact>
    Public Async Function ListShowsTheDoctorsPendingRequestsOldestFirst() As Task
        Dim html As String = Await (Await SignedInClient()).GetStringAsync("/EMR/PendingApproval.aspx?DOCODE=TD1")
        Dim list As String = Regex.Match(html, "<table id=""tblPending"".*?</table>", RegexOptions.Singleline).Value
        ' Tags become spaces and whitespace runs collapse, so header and rows compare as one line
        ' of words.
        Dim text As String = Regex.Replace(Regex.Replace(list, "<[^>]+>", " "), "\s+", " ").Trim()
        Assert.Equal("No. Request Date Doctor Patient No Patient Sex Age" &
                     " 1 2026-12-01 09:00 Dr Ada Test TP2 Bob Test M 61" &
                     " 2 2026-12-02 10:00 Dr Ada Test TP1 Ann Test F 34", text)
        ' The hidden note keys must follow the same order as the visible rows: 9002, then 9001.
        Assert.Equal({"9002", "9001"}, From m As Match In Regex.Matches(list, "hidopnkey[^>]*value=""(\d+)""") Select m.Groups(1).Value)
        Assert.Equal({"7002", "7001"}, From m As Match In Regex.Matches(list, "hidVisit_[^>]*value=""(\d+)""") Select m.Groups(1).Value)
    End Function

    <Fact>
    Public Sub IsEditableIsFalseOnlyForTheDoctorsClosedConsultation()
        Dim consultations As New OpConsultBLL
        Assert.False(consultations.IsEditable(7002, "TP2", "TD3"))
        Assert.True(consultations.IsEditable(7001, "TP1", "TD3"))
        ' Same visit and patient but another doctor finds no closed row, so it counts as editable.
        Assert.True(consultations.IsEditable(7002, "TP2", "TD1"))
        ' A visit with no consultation at all also yields True, since only a matching closed row
        ' gives False.
        Assert.True(consultations.IsEditable(7999, "TP2", "TD3"))
    End Sub

    <Fact>
    Public Sub LoadPrescriptionReturnsTheLinesOfThatNoteWithTheFlagAsked()
        Dim prescriptions As New PrescriptionBLL
        Dim unapproved As DataTable = prescriptions.LoadPrescription(9001, "N", "", "", "")
        Assert.Equal({"Amoxicillin"}, From row As DataRow In unapproved.Rows Select CStr(row("DRUG")))
        Dim approved As DataTable = prescriptions.LoadPrescription(9001, "Y", "", "", "")
        Assert.Equal({"Paracetamol"}, From row As DataRow In approved.Rows Select CStr(row("DRUG")))
    End Sub

    <Fact>
    Public Async Function WithoutSignInThePageSendsToTheSignInPage() As Task
        ' No cookie container and no automatic redirects, so the request carries no session and
        ' the 302 response itself is examined.
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response As HttpResponseMessage = Await client.GetAsync(AppUrl & "/EMR/PendingApproval.aspx?DOCODE=TD1")
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' Location may be relative, so it is resolved against the base address before its path is
        ' compared.
        Assert.Equal("/Login.aspx", New Uri(New Uri(AppUrl), response.Headers.Location).AbsolutePath)
        Assert.Equal(0, RowCount(Await response.Content.ReadAsStringAsync()))
    End Function

    <Fact>
    Public Async Function ApprovalPostbackAnswersThePageWithItsRows() As Task
        Dim client As HttpClient = Await SignedInClient()
        Dim html As String = Await client.GetStringAsync("/EMR/PendingApproval.aspx?DOCODE=TD1")
        Dim fields As New Dictionary(Of String, String)
        ' Every hidden input is echoed back, such as view state, so the server accepts the
        ' postback. HtmlDecode undoes the encoding in the value attributes.
        For Each input As Match In Regex.Matches(html, "<input [^>]*type=""hidden""[^>]*>")
            Dim value As Match = Regex.Match(input.Value, "value=""([^""]*)""")
            fields(Regex.Match(input.Value, "name=""([^""]*)""").Groups(1).Value) = WebUtility.HtmlDecode(value.Groups(1).Value)
        Next
        fields("hdnSelectedOpnKey") = "9001"
        ' Naming the button in the form data is what makes the server treat the post as that
        ' button's click.
        fields("btApprove") = "Approve Prescription"
        Dim response As HttpResponseMessage = Await client.PostAsync("/EMR/PendingApproval.aspx?CreditCheck=&ApprDocode=TD1&DoCode=TD1", New FormUrlEncodedContent(fields))
        Dim answer As String = Await response.Content.ReadAsStringAsync()
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Assert.DoesNotContain("Server Error", answer)
        Assert.Equal(2, RowCount(answer))
    End Function

    <Fact>
    Public Async Function ClosedConsultationGetsTheDisablingScript() As Task
        Dim client As HttpClient = Await SignedInClient()
        Assert.Contains(LockScript, Await client.GetStringAsync("/EMR/PendingApproval.aspx?VisitNo=7002&pt_no=TP2&DoCode=TD3"))
        Assert.DoesNotContain(LockScript, Await client.GetStringAsync("/EMR/PendingApproval.aspx?VisitNo=7001&pt_no=TP1&DoCode=TD3"))
    End Function

    <Fact>
    Public Async Function VisitNoThatIsNotANumberIsLoggedAndThePageOpens() As Task
        Dim log As String = Path.Combine(AppData, "Error.log")
        Dim before As Integer = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        ' "x7" cannot convert to a Long. The page must still list both requests, and exactly one
        ' log line must be added. AddToLogFile turns line breaks into spaces, so a multi-line
        ' exception still counts as one line.
        Dim html As String = Await (Await SignedInClient()).GetStringAsync("/EMR/PendingApproval.aspx?VisitNo=x7&DOCODE=TD1")
        Assert.Equal(2, RowCount(html))
        Dim lines As String() = File.ReadAllLines(log)
        Assert.Equal(before + 1, lines.Length)
        Assert.Contains("DisableControls", lines.Last())
    End Function
End Class
