'The jobs of the Death Details page, driven over HTTP on the started site (./site.sh test starts it) against its database
Public Class DeathDetailsPageTests
    ''' <summary>
    ''' An admission whose summary the page can edit; the page splits AdmitDate into HidAdmitDate
    ''' and HidAdmitTime.
    ''' </summary>
    Private Const Admission As String = "Pt_No=PT5001&IpNo=IP1001&CvSlno=1&TrSlno=7&DoCode=D001&AdmitDate=02%2F11%2F2026+09%3A30%3A00+AM"
    ''' <summary>
    ''' A second admission, which the page opens with every input disabled.
    ''' </summary>
    Private Const Approved As String = "Pt_No=PT5002&IpNo=IP1002&CvSlno=1&TrSlno=3&DoCode=D002&AdmitDate=20%2F11%2F2026+04%3A45%3A00+PM"
    ''' <summary>
    ''' In the page's dd/MM/yyyy hh:mm:ss tt form, and later than the admission and earlier than
    ''' now, so a save with it passes the date checks.
    ''' </summary>
    Private Const DeathDate As String = "10/11/2026 10:15:00 AM"
    ''' <summary>
    ''' The script the page emits to disable its form; tests search the page text for it verbatim,
    ''' so its spacing must match.
    ''' </summary>
    Private Const Disables As String = "$('input, select,  textarea,#btSave,#btnCancel').attr('disabled','disabled');"

    Public Sub New()
        ' xUnit builds a new instance for each test, so each one starts with no death entries, no
        ' summary held open or transfer recorded, and U01's user name restored after the test that
        ' renames it.
        Sql("DELETE FROM death_details; UPDATE discharge_summary SET user_open = NULL, tr_slno = NULL, do_code = NULL; UPDATE users SET user_name = 'Nurse Deepa' WHERE user_code = 'U01'")
    End Sub

    ''' <summary>
    ''' Runs Text directly on the test database and returns the first column of the first row, or
    ''' Nothing when there is no row.
    ''' </summary>
    Private Shared Function Sql(ByVal Text As String) As Object
        Using con As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Database=emr;Username=emr;Password=emr")
            con.Open()
            Return New Npgsql.NpgsqlCommand(Text, con).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' A complete, valid Save post; entries in Fields replace or add form fields, so a test changes
    ''' only the field under test.
    ''' </summary>
    Private Shared Function Entry(Optional ByVal Fields As Dictionary(Of String, String) = Nothing) As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String) From {
            {"txtDate", DeathDate}, {"txtDeclaredby", "Dr. Beena Thomas"}, {"hidDocCode", "D002"},
            {"txtImmdCause", "Cardiac arrest"}, {"txtAntecedentCause", "Myocardial infarction"}, {"txtUnderlyingCause", "Coronary artery disease"},
            {"btSave", "Save [Alt+S]"}}
        For Each field In If(Fields, New Dictionary(Of String, String))
            form(field.Key) = field.Value
        Next
        Return form
    End Function

    ''' <summary>
    ''' Signs in as U01 and saves Entry(), failing unless the page reports success; the returned
    ''' browser holds the reloaded page, now in edit mode.
    ''' </summary>
    Private Shared Function Saved() As Browser
        Dim nurse As New Browser("U01")
        nurse.Open(Admission)
        Assert.Contains("ShowSuccess();", nurse.Post(Entry()))
        Return nurse
    End Function

    <Fact>
    Public Sub OpeningAnAdmissionShowsAnEmptyFormAndRecordsTheTransfer()
        Dim nurse As New Browser("U01")
        nurse.Open(Admission)
        Assert.Equal("02/11/2026", nurse.Field("HidAdmitDate"))
        Assert.Equal("09:30 AM", nurse.Field("HidAdmitTime"))
        Assert.Equal("N", nurse.Field("hidPageMode"))
        Assert.Equal("", nurse.Field("txtDate"))
        Assert.False(nurse.Disabled("txtDate"))
        Assert.True(nurse.Disabled("btnCancel"))
        ' Opening the page alone writes the query's TrSlno and DoCode into discharge_summary.
        Assert.Equal("7 D001", Sql("SELECT tr_slno || ' ' || do_code FROM discharge_summary WHERE ip_no = 'IP1001'"))
        Assert.DoesNotContain(Disables, nurse.Page)
    End Sub

    <Fact>
    Public Sub DeathEntryWithNoEntryOpensDisabled()
        Dim nurse As New Browser("U01")
        ' With DeathEntry=Y and no saved entry, the form opens read-only.
        nurse.Open(Admission & "&DeathEntry=Y")
        Assert.True(nurse.Disabled("txtDate"))
        Assert.True(nurse.Disabled("txtImmdCause"))
        Assert.True(nurse.Disabled("btSave"))
    End Sub

    <Fact>
    Public Sub SavingANewEntryReloadsItInEditMode()
        Dim nurse As Browser = Saved()
        Assert.Equal("E", nurse.Field("hidPageMode"))
        Assert.Equal(DeathDate, nurse.Field("txtDate"))
        Assert.Equal("Dr. Beena Thomas", nurse.Field("txtDeclaredby"))
        Assert.Equal("D002", nurse.Field("hidDocCode"))
        Assert.Equal("Coronary artery disease", nurse.Field("txtUnderlyingCause"))
        Assert.False(nurse.Disabled("btnCancel"))

        ' Reopening by URL shows the stored row rather than the posted form.
        nurse.Open(Admission)
        Assert.Equal("E", nurse.Field("hidPageMode"))
        Assert.Equal("Cardiac arrest", nurse.Field("txtImmdCause"))
        Assert.Equal("E", nurse.Field("hidDataFrom"))
        Assert.False(nurse.Disabled("txtDate"))
    End Sub

    <Fact>
    Public Sub EditingASavedEntryChangesIt()
        Dim nurse As Browser = Saved()
        ' The post goes out from the edit-mode page, so it updates the existing row; the count of
        ' one below shows that no second row was inserted.
        Assert.Contains("ShowSuccess();", nurse.Post(Entry(New Dictionary(Of String, String) From {{"txtImmdCause", "Respiratory failure"}, {"txtDeclaredby", "Dr. Anil Kumar"}, {"hidDocCode", "D001"}})))
        nurse.Open(Admission)
        Assert.Equal("Respiratory failure", nurse.Field("txtImmdCause"))
        Assert.Equal("Dr. Anil Kumar", nurse.Field("txtDeclaredby"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM death_details"))
    End Sub

    <Fact>
    Public Sub AnEntryFromElsewhereKeepsItsDateAndSource()
        ' A source D entry inserted directly: the page disables its date, the post leaves txtDate
        ' out as a browser leaves out disabled fields, and the stored time and source must survive
        ' the save.
        Sql("INSERT INTO death_details (pt_no, ip_no, drd_death, drc_decdocode, drc_type, drc_datafrom) VALUES ('PT5001', 'IP1001', '2026-11-10 10:15', 'D002', 'Sepsis', 'D')")
        Dim nurse As New Browser("U01")
        nurse.Open(Admission)
        Assert.True(nurse.Disabled("txtDate"))
        Dim form As Dictionary(Of String, String) = Entry()
        form.Remove("txtDate")
        Assert.Contains("ShowSuccess();", nurse.Post(form))
        Assert.Equal("D 2026-11-10 10:15:00", Sql("SELECT drc_datafrom || ' ' || drd_death FROM death_details"))
    End Sub

    ''' <summary>
    ''' Each case breaks one field of an otherwise valid entry; the single space in the cause shows
    ''' that whitespace alone counts as empty, and no row may be written.
    ''' </summary>
    <Theory>
    <InlineData("txtDate", "", "Enter Date of Death")>
    <InlineData("txtDate", "01/11/2026 11:00:00 PM", "Date Of Death Must Be Greater Than Admitted Date")>
    <InlineData("txtDate", "tomorrow", "Date Of Death Must Be Less Than Current Date And time")>
    <InlineData("hidDocCode", "", "Select Valid Declared By.")>
    <InlineData("txtDeclaredby", "", "Select Declared By.")>
    <InlineData("txtImmdCause", " ", "Enter immediate Cause Details")>
    Public Sub SavingChecksTheEntry(ByVal Field As String, ByVal Value As String, ByVal Message As String)
        ' Worked out at run time, so the date is always a day after now.
        If Value = "tomorrow" Then Value = DateTime.Now.AddDays(1).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
        Dim nurse As New Browser("U01")
        nurse.Open(Admission)
        Assert.Contains("ShowError('Warning','" & Message & "');", nurse.Post(Entry(New Dictionary(Of String, String) From {{Field, Value}})))
        Assert.Equal(0L, Sql("SELECT count(*) FROM death_details"))
    End Sub

    <Fact>
    Public Sub SavingAnEntryDeletedMeanwhileIsRefused()
        Dim nurse As Browser = Saved()
        ' Cancels the entry behind the page's back, so the next save's UPDATE matches no row.
        Sql("UPDATE death_details SET drc_cancel = 'Y'")
        Assert.Contains("ShowError('Warning','Unable to Save Death Entry.');", nurse.Post(Entry()))
    End Sub

    <Fact>
    Public Sub AFailingSaveIsLogged()
        ' Climbs from the test output folder to the site's App_Data, where AddToLogFile writes
        ' ErrorLog.txt by default.
        Dim log As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../src/App_Data/ErrorLog.txt")
        IO.File.Delete(log)
        Dim nurse As New Browser("U01")
        nurse.Open(Admission)
        ' A serial number that is not a number must end in a logged failure rather than in
        ' success, with the log entry naming SaveDetail.
        Assert.DoesNotContain("ShowSuccess();", nurse.Post(Entry(New Dictionary(Of String, String) From {{"hidDRSLNO", "none"}})))
        Assert.Contains("Method : SaveDetail", IO.File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub DeletingTheEntryClearsTheForm()
        Dim nurse As Browser = Saved()
        ' Only btnCancel is added, so the post carries the saved entry's fields as the page shows
        ' them.
        Assert.Contains("ShowError('Info','Death Entry Deleted');", nurse.Post(New Dictionary(Of String, String) From {{"btnCancel", "Delete [Alt+L]"}}))
        Assert.Equal("", nurse.Field("txtDate"))
        Assert.Equal("N", nurse.Field("hidPageMode"))
        nurse.Open(Admission)
        Assert.Equal("", nurse.Field("txtImmdCause"))
        ' The row remains after the delete, holding the deleting user's code.
        Assert.Equal("U01", Sql("SELECT cancel_user FROM death_details"))
    End Sub

    <Fact>
    Public Sub DeletingNeedsTheDateAndAnEntry()
        Dim nurse As Browser = Saved()
        Assert.Contains("ShowError('Warning',' Date of Death cannot be blank');", nurse.Post(New Dictionary(Of String, String) From {{"btnCancel", "Delete [Alt+L]"}, {"txtDate", ""}}))
        Sql("UPDATE death_details SET drc_cancel = 'Y'")
        ' Once the entry is cancelled elsewhere, the delete changes no row and the page says so.
        Assert.Contains("ShowError('Warning','Unable to Delete Death Entry');", nurse.Post(New Dictionary(Of String, String) From {{"btnCancel", "Delete [Alt+L]"}, {"txtDate", DeathDate}}))
    End Sub

    <Fact>
    Public Sub AnApprovedSummaryDisablesEveryInput()
        Dim nurse As New Browser("U01")
        Assert.Contains(Disables, nurse.Open(Approved))
    End Sub

    <Fact>
    Public Sub ASummaryHeldByAnotherUserIsWarnedOfAndReleasedOnLeaving()
        ' The first session to open the admission holds the summary, so the second is warned and
        ' its form disabled.
        Dim nurse As New Browser("U01"), doctor As New Browser("U02")
        nurse.Open(Admission)
        doctor.Open(Admission)
        Assert.Contains("ShowError('Warning','This Discharge Summary is already opened by Nurse Deepa Cannot change until that user closed.');", doctor.Page)
        Assert.Contains(Disables, doctor.Page)
        Sql("UPDATE users SET user_name = 'Nurse D''Souza' WHERE user_code = 'U01'")
        Assert.Contains("already opened by Nurse D\u0027Souza Cannot", doctor.Open(Admission))

        ' A postback from btnDSUser releases the first user's hold.
        nurse.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnDSUser"}})
        Assert.Equal(DBNull.Value, Sql("SELECT user_open FROM discharge_summary WHERE ip_no = 'IP1001'"))
        Assert.DoesNotContain("already opened", doctor.Open(Admission))
        Assert.Equal("U02", Sql("SELECT user_open FROM discharge_summary WHERE ip_no = 'IP1001'"))
    End Sub

    <Fact>
    Public Sub DeclaredByOffersTheMatchingDoctors()
        Using client As New HttpClient()
            ' The term is matched anywhere in the name, and no match gives an empty JSON array.
            Assert.Equal("[{""name"":""Dr. Beena Thomas"",""code"":""D002""}]", client.GetStringAsync(Browser.Site & "/EMR/DoctorLookup.ashx?term=een").Result)
            Assert.Equal("[]", client.GetStringAsync(Browser.Site & "/EMR/DoctorLookup.ashx?term=zz").Result)
        End Using
    End Sub
End Class
