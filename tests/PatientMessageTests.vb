Imports System.Globalization
Imports System.Net
Imports Xunit

''' <summary>
''' The page's jobs over HTTP against the site that the README's start command serves. Each test has
''' patient numbers of its own.
''' </summary>
Public Class PatientMessageTests

    <Fact>
    Public Sub OpenPageShowsTodayWithSaveDisabled()
        Dim page As New PageClient()
        Assert.Equal(HttpStatusCode.OK, page.Open().StatusCode)
        ' The date box is filled on first load only, and Save is expected disabled, since only a
        ' lookup of an unmerged patient enables it.
        Assert.Equal(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), page.Field("txtMsgDate"))
        Assert.Equal("", page.Field("lblWarningMessage"))
        Assert.True(page.IsDisabled("btnSave"))
        ' The message box is a textarea, which PageClient reads by its text and posts on its own,
        ' as its input scan does not see it.
        Assert.Contains("<textarea name=""txtMessage""", page.Html)
    End Sub

    <Fact>
    Public Sub NoSessionGoesToSignIn()
        Dim page As New PageClient(signIn:=False)
        Dim response = page.Open()
        ' Redirects are not followed, so the 302 itself is seen; UrlEncode writes the slashes as
        ' lowercase %2f.
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.ashx?ReturnUrl=%2fOP%2fPatientMessage.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub LookUpByShortOrLowerCaseNumberShowsThePatient()
        Db.AddPatient("0000000101")
        Db.AddPatient("AB101")
        Dim page As New PageClient()
        page.Open()
        ' 101 is all digits, so it is padded to the 10 characters 0000000101, which the page
        ' writes back into the box.
        page.PostBack("btnPtFill", "txtPid", "101")
        Assert.Equal("0000000101", page.Field("txtPid"))
        Assert.Equal("Patient 0000000101", page.Field("div_PtName"))
        Assert.Equal("Female", page.Field("div_PtGender"))
        Assert.Equal("9876543210", page.Field("div_PtMobile"))
        Assert.Equal("12 Hill Road", page.Field("div_PtAddress"))
        Assert.False(page.IsDisabled("btnSave"))
        ' AB101 is not all digits, so it is only trimmed and upper-cased, not padded.
        page.PostBack("btnPtFill", "txtPid", " ab101 ")
        Assert.Equal("Patient AB101", page.Field("div_PtName"))
    End Sub

    <Fact>
    Public Sub SaveStoresTheMessageAndLogsTheNewOne()
        Db.AddPatient("0000000102")
        ' A message already exists, so the save must replace it through the upsert; the hospital
        ' and user codes change from H0 and U0 to the session's H1 and T1.
        Db.Query("INSERT INTO patient_message VALUES ('0000000102', '2026-01-02', 'old note', 'N', 'H0', 'U0')")
        Dim page As New PageClient()
        page.Open()
        page.PostBack("btnPtFill", "txtPid", "102")
        Assert.Equal("02/01/2026", page.Field("txtMsgDate"))
        ' The patient box still holds the looked-up number from the rendered form, and the date is
        ' posted back as shown and stored unchanged.
        page.PostBack("btnSave", "txtMessage", "new note", "drpBlockActive", "Y")
        Assert.Equal("Info: Data saved successfully", page.Messages())
        Assert.Equal("new note|Y|H1|T1|2026-01-02", Db.StoredMessage("0000000102"))
        Assert.Equal("new note|T1", Db.Query("SELECT apc_after || '|' || uscode FROM app_log WHERE pt_no = @p0 ORDER BY id DESC LIMIT 1", "0000000102"))
        ' clear() ran after the save, so the box is empty.
        Assert.Equal("", page.Field("txtPid"))
    End Sub

    <Fact>
    Public Sub BlockFlagShowsAsSavedOnTheNextLookUp()
        Db.AddPatient("0000000103")
        Dim page As New PageClient()
        page.Open()
        For Each flag As String In {"Y", "N"}
            ' Each round looks up first, because every save empties the patient box.
            page.PostBack("btnPtFill", "txtPid", "103")
            page.PostBack("btnSave", "txtMessage", "flag " & flag, "drpBlockActive", flag)
            page.PostBack("btnPtFill", "txtPid", "103")
            Assert.Equal("flag " & flag, page.Field("txtMessage"))
            ' Both Y and N come back only while the list order matches the index that the lookup
            ' derives from the stored flag.
            Assert.Equal(flag, page.Field("drpBlockActive"))
        Next
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheMessage()
        Db.AddPatient("0000000104")
        Db.Query("INSERT INTO patient_message VALUES ('0000000104', '2026-01-02', 'to go', 'Y', 'H0', 'U0')")
        Dim page As New PageClient()
        page.Open()
        page.PostBack("btnPtFill", "txtPid", "104")
        ' btnDel is the server button that the client delete button triggers after its confirm;
        ' the post carries the number from the lookup.
        page.PostBack("btnDel")
        Assert.Equal("Info: Message deleted", page.Messages())
        Assert.Null(Db.StoredMessage("0000000104"))
        page.PostBack("btnPtFill", "txtPid", "104")
        Assert.Equal("", page.Field("txtMessage"))
        ' With no message, the LEFT JOIN gives no flag, the lookup takes index 1, and that item is
        ' expected to be N.
        Assert.Equal("N", page.Field("drpBlockActive"))
    End Sub

    <Fact>
    Public Sub MergedPatientIsLockedUntilTheNextLookUp()
        Db.AddPatient("0000000105", merged:="Y")
        Db.AddPatient("0000000106")
        Dim page As New PageClient()
        page.Open()
        page.PostBack("btnPtFill", "txtPid", "105")
        Assert.StartsWith("This patient is merged", page.Field("lblWarningMessage"))
        Assert.True(page.IsDisabled("btnSave"))
        Assert.True(page.IsDisabled("btnDelClint"))
        ' Only Y locks, and a lookup of an unmerged patient enables both buttons again.
        page.PostBack("btnPtFill", "txtPid", "106")
        Assert.Equal("", page.Field("lblWarningMessage"))
        Assert.False(page.IsDisabled("btnSave"))
        Assert.False(page.IsDisabled("btnDelClint"))
    End Sub

    <Fact>
    Public Sub UnknownNumberClearsTheForm()
        Db.AddPatient("0000000107")
        Db.Query("DELETE FROM patient WHERE pt_no = '0000000108'")
        Dim page As New PageClient()
        page.Open()
        ' Looking up 107 first fills the fields, so the checks show that the unknown number clears
        ' them.
        page.PostBack("btnPtFill", "txtPid", "107")
        page.PostBack("btnPtFill", "txtPid", "108")
        Assert.Equal("Warning: No patient details found", page.Messages())
        Assert.Equal("", page.Field("txtPid"))
        Assert.Equal("", page.Field("div_PtName"))
        Assert.Equal("", page.Field("div_PtAddress"))
    End Sub

    <Fact>
    Public Sub EmptyPatientNumberOrMessageIsRefused()
        Db.AddPatient("0000000109")
        Dim page As New PageClient()
        page.Open()
        ' Spaces alone count as empty because each handler trims before checking the length.
        page.PostBack("btnPtFill", "txtPid", " ")
        Assert.Equal("Warning: Please enter patient id", page.Messages())
        ' The date box still holds today, so the save passes its date check and stops at the
        ' patient number.
        page.PostBack("btnSave", "txtPid", "", "txtMessage", "a note")
        Assert.Equal("Warning: Please enter patient id", page.Messages())
        page.PostBack("btnDel", "txtPid", "")
        Assert.Equal("Warning: Please enter patient number", page.Messages())
        ' The message check comes after the number check, and nothing is stored.
        page.PostBack("btnSave", "txtPid", "109", "txtMessage", "   ")
        Assert.Equal("Warning: Please enter a message", page.Messages())
        Assert.Null(Db.StoredMessage("0000000109"))
    End Sub

    <Fact>
    Public Sub SaveTheDatabaseRefusesShowsTheError()
        ' The save runs with no lookup and no patient row; the test expects the database to refuse
        ' the message, which SavePatientMessage reports as False and the page turns into the
        ' saving error.
        Db.Query("DELETE FROM patient WHERE pt_no = '0000000110'")
        Dim page As New PageClient()
        page.Open()
        page.PostBack("btnSave", "txtPid", "110", "txtMessage", "no such patient")
        Assert.Equal("Error: Something wrong happens during saving", page.Messages())
    End Sub

End Class
