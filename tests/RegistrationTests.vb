Imports Xunit

''' <summary>Opening the screen, registering, editing and the OTP before saving.</summary>
Public Class RegistrationTests
    Inherits Site

    ''' <summary>
    ''' Predicts the number the screen should offer next: one more than the highest id_number for
    ''' the hospital, limited to the current year when yearly and to rows with a null year
    ''' otherwise. With no rows, coalesce makes it 1.
    ''' </summary>
    Private Shared Function NextNumber(hoCode As String, yearly As Boolean) As Integer
        ' IS NOT DISTINCT FROM lets the DBNull parameter match null years, which a plain =
        ' comparison would never do.
        Return CInt(Sql("SELECT coalesce(max(id_number), 0) + 1 FROM donor WHERE ho_code = @p0 AND id_year IS NOT DISTINCT FROM @p1", hoCode,
            If(yearly, CObj(Date.Today.Year), DBNull.Value)).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Flattens the stored answers into "serial,answer,yes text,no text" groups joined by ";" in
    ''' serial order, so a whole questionnaire can be compared as one string. Null columns become
    ''' empty.
    ''' </summary>
    Private Function Answers(hoCode As String, donorId As String) As String
        Dim _rows = Sql("SELECT ccn_slno, coalesce(ccc_answer, ''), coalesce(ccc_yesans, ''), coalesce(ccc_noans, '') FROM donor_answer WHERE ho_code = @p0 AND dnc_code = @p1 ORDER BY ccn_slno", hoCode, donorId).Rows
        Return String.Join(";", From r In _rows.Cast(Of DataRow)() Select String.Join(",", r.ItemArray))
    End Function

    <Fact>
    Public Async Function OpensAfterSignInWithListsSettingsAndYearlyNextId() As Task
        ' Yearly numbering puts the year in front of the next number padded to four digits. For
        ' example, a highest number of 41 gives the year followed by "0042".
        Dim _expectedId = Date.Today.Year & NextNumber("H1", True).ToString("0000")
        Await Open("H1")
        Assert.Equal({"--Select--", "Autologous", "Replace", "Voluntary"}, Await Page.Locator("#cmbDonorType option").AllInnerTextsAsync())
        Assert.Equal({"--Select--", "Dr.", "Master", "Mr.", "Mrs.", "Ms."}, Await Page.Locator("#cmbtitle option").AllInnerTextsAsync())
        Assert.Equal({"--Select--", "A", "AB", "B", "O", "Oh"}, Await Page.Locator("#DRPbloodGroups option").AllInnerTextsAsync())
        Assert.Equal(_expectedId, (Await Page.TextContentAsync("#divDonorid")).Trim)
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), Await Value("#txtRegDate"))
        ' These hidden fields carry the hospital's minimum age, maximum age, minimum weight and
        ' OTP setting. "N" here means H1 saves without an OTP, unlike H2 in the OTP tests.
        Assert.Equal({"18", "65", "45", "N"}, {Await Value("#hidMinAge"), Await Value("#hidMaxAge"), Await Value("#hidMinWeight"), Await Value("#hidSendOtp")})
        ' ScriptErrors gathers page script errors raised since Open, so an empty list means none
        ' occurred.
        Assert.Empty(ScriptErrors)
    End Function

    <Fact>
    Public Async Function RegistersDonorWithAnswersUnderTheShownId() As Task
        Await Open("H1")
        Dim _shownId = (Await Page.TextContentAsync("#divDonorid")).Trim
        Dim _name = Unique("Registered")
        Await Page.SelectOptionAsync("#cmbDonorType", "VOL")
        ' Choosing a title posts back, so it goes through Act; choosing the donor type does not
        ' post back.
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "MR"))
        Await Page.FillAsync("#txtDonorName", _name)
        ' SetDob writes the text directly instead of going through the picker. A day that does not
        ' exist reaches the save, which then fails with the message asserted further down.
        Await SetDob("31/02/1990")
        Await Page.FillAsync("#txtAdd1", "12 Lake Road")
        Await Page.FillAsync("#txtMobile", "9123456780")
        Await Page.FillAsync("#txtWeight", "70")
        Await Page.FillAsync("#txtCampname", "Camp Alpha")
        Await Act(Function() Page.SelectOptionAsync("#DRPbloodGroups", "B"))
        Await Page.SelectOptionAsync("#DRPBloodPolarity", "NEG")
        Await Save()
        Assert.True(Await Page.IsVisibleAsync("#ChkYes_1"), "the questionnaire shows on the first Save")
        Await Page.CheckAsync("#ChkNo_1")
        Await Page.FillAsync("#TextNo_1", "Headache")
        Await Page.CheckAsync("#ChkYes_2")
        Await Page.FillAsync("#TextYes_2", "Aspirin")
        Await Page.CheckAsync("#ChkNo_3")
        Await Page.FillAsync("#txtAddtext_4", "Last year")
        Await Page.CheckAsync("#ChkNo_7")
        Await Page.FillAsync("#TextNo_7", "Four hours")
        Await Save()
        Assert.Equal("Sorry, Unable to save...Something went wrong", Await Messages())
        ' The picker is used to put a valid date in place of the bad one: year 1990, day 15, in
        ' whatever month the picker shows.
        Await Page.ClickAsync("#txtDOB")
        Await Page.SelectOptionAsync(".ui-datepicker-year", "1990")
        Await Page.ClickAsync(".ui-datepicker-calendar a >> text=15")
        Assert.Matches("^15/\d\d/1990$", Await Value("#txtDOB"))
        ' The age field is worked out from the new birth date. The range allows for the month the
        ' picker showed and for today's date.
        Assert.InRange(CInt(Await Value("#txtAgeYears")), 35, 37)
        Await Save()
        Assert.Equal("Saved successfully", Await Messages())
        Assert.Equal("", Await Value("#txtDonorName"))
        ' After a successful save the form is cleared and shows the next ID, one more than the ID
        ' just used. For example, 20250041 is followed by 20250042.
        Assert.Equal((CLng(_shownId) + 1).ToString, (Await Page.TextContentAsync("#divDonorid")).Trim)
        Dim _donor = Sql("SELECT dnc_name, dnc_campid, bgc_code FROM donor WHERE ho_code = 'H1' AND dnc_code = @p0", _shownId)
        Assert.Equal(_name, _donor.Rows(0)(0).ToString)
        Assert.Equal("Camp Alpha", _donor.Rows(0)(1).ToString)
        ' Blood group and polarity are stored as one code, so B with NEG becomes BNEG.
        Assert.Equal("BNEG", _donor.Rows(0)(2).ToString)
        ' Question 1 is No with its reason, 2 is Yes with its detail, 3 is No with no text, 4 has
        ' only its extra text, and 7 is No with text.
        Assert.Equal("1,N,,Headache;2,Y,Aspirin,;3,N,,;4,,Last year,;7,N,,Four hours", Answers("H1", _shownId))
        Assert.Empty(ScriptErrors)
    End Function

    <Fact>
    Public Async Function RefusesADonorRegisteredWithTheSameNameDobAndAddress() As Task
        Dim _name = Unique("Twin")
        ' The existing donor belongs to another hospital, H2. The form then uses an upper-case
        ' name and a lower-case address, so the duplicate check must span hospitals and ignore
        ' case. FillDonor and AddDonor use the same birth date.
        AddDonor("H2", _name, address:="5 Same Street")
        Await Open("H1")
        Await FillDonor(_name.ToUpper, address:="5 same street")
        Await Save()
        Assert.Equal("Donor already registered", Await Messages())
        ' ILIKE compares without regard to case, which confirms that no H1 row with the name was
        ' stored in any case.
        Assert.Equal(0, Sql("SELECT 1 FROM donor WHERE ho_code = 'H1' AND dnc_name ILIKE @p0", _name).Rows.Count)
    End Function

    <Fact>
    Public Async Function EditRefillsFormAndAnswersAndSavesTheChange() As Task
        Dim _name = Unique("Edited")
        Dim _id = AddDonor("H1", _name, camp:="Camp Beta")
        ' Answers 2 and 4 are seeded directly, with values in table column order, so the edit form
        ' has stored answers to show.
        Sql("INSERT INTO donor_answer VALUES ('H1', @p0, 2, 'Y', 'Paracetamol', NULL, 'BB', 'U1'), ('H1', @p0, 4, '', 'In March', NULL, 'BB', 'U1')", _id)
        Await Open("H1")
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        Await Page.FillAsync("#txtDonorNameSearch", _name)
        Await Act(Function() Page.ClickAsync("#btnSearch"))
        Await Act(Function() Page.ClickAsync("#grdCampDetails input[type=image]"))
        ' hidEditval holds the donor's ID, which is how the form knows it is editing that donor
        ' rather than adding a new one.
        Assert.Equal({_name, "10/05/1990", "Camp Beta", "M", "B", "NEG", _id},
                     {Await Value("#txtDonorName"), Await Value("#txtDOB"), Await Value("#txtCampname"), Await Value("#cmbGender"),
                      Await Value("#DRPbloodGroups"), Await Value("#DRPBloodPolarity"), Await Value("#hidEditval")})
        Assert.True(Await Page.IsCheckedAsync("#ChkYes_2"))
        Assert.Equal({"Paracetamol", "In March"}, {Await Value("#TextYes_2"), Await Value("#txtAddtext_4")})
        Await Page.FillAsync("#txtAdd3", "Changed Street")
        Await Page.CheckAsync("#ChkNo_1")
        Await Save()
        Assert.Equal("Saved successfully", Await Messages())
        Assert.Equal("Changed Street", Sql("SELECT dnc_add2 FROM donor WHERE dnc_code = @p0", _id).Rows(0)(0).ToString)
        ' A row is stored for every question shown, blank answers included. Answers 2 and 4 are
        ' kept from the seed, and question 1 now records No.
        Assert.Equal("1,N,,;2,Y,Paracetamol,;3,,,;4,,In March,;7,,,", Answers("H1", _id))
    End Function

    <Fact>
    Public Async Function AsksTheWomensSectionOnlyOfFemaleDonorsAndSavesIt() As Task
        Await Open("H1")
        Dim _shownId = (Await Page.TextContentAsync("#divDonorid")).Trim
        Await FillDonor(Unique("Woman"), "MRS")
        Await Act(Function() Page.SelectOptionAsync("#cmbGender", "M"))
        ' With gender M, no checkboxes from the women's section exist.
        Assert.Equal(0, Await Page.Locator("[id^=ChkYesW_]").CountAsync())
        Await Act(Function() Page.SelectOptionAsync("#cmbGender", "F"))
        ' Switching to F posts back and adds the women's section to the questionnaire.
        Assert.Contains("WOMEN DONORS", Await Page.TextContentAsync("#TblQuestionMaster"))
        Await Page.CheckAsync("#ChkNoW_5")
        Await Page.FillAsync("#txtAddtextW_6", "01/12/2026")
        Await Page.CheckAsync("#ChkYes_1")
        Await Save()
        Assert.Equal("Saved successfully", Await Messages())
        ' A female donor gets rows for questions 5 and 6 as well as the rows every donor gets.
        Assert.Equal("1,Y,,;2,,,;3,,,;4,,,;5,N,,;6,,01/12/2026,;7,,,", Answers("H1", _shownId))
    End Function

    <Fact>
    Public Async Function OtpSentThroughTheGatewayGuardsTheSave() As Task
        ' H2 numbers without the year: a "7" followed by the next null-year number padded to four
        ' digits.
        Dim _expectedId = "7" & NextNumber("H2", False).ToString("0000")
        Await Open("H2")
        Assert.Equal(_expectedId, (Await Page.TextContentAsync("#divDonorid")).Trim)
        Dim _name = Unique("Otp")
        Await FillDonor(_name)
        Await Page.FillAsync("#txtMobile", "9555512345")
        Await Save()
        Await Page.CheckAsync("#ChkYes_1")
        ' For H2 this second Save sends a code and waits for it, instead of saving straight away.
        Await Save()
        Assert.StartsWith("An OTP has been sent to 9555512345.", Await Messages())
        Assert.True(Await Page.IsVisibleAsync("#txtOtp"))
        ' hidOTP stays empty, so the code cannot be read from the page.
        Assert.Equal("", Await Value("#hidOTP"))
        Dim _code = Await SentCode("9555512345")
        ' Chooses a code that is sure to differ from the one sent.
        Await Page.FillAsync("#txtOtp", If(_code = "111111", "222222", "111111"))
        Await Act(Function() Page.PressAsync("#txtOtp", "Enter"))
        ' Messages joins every open dialog with " | ", so the earlier notice appears again with
        ' the error added after it.
        Assert.Equal("An OTP has been sent to 9555512345. Enter it in the OTP box and verify. | Invalid OTP", Await Messages())
        Assert.Equal(0, Sql("SELECT 1 FROM donor WHERE dnc_name = @p0", _name).Rows.Count)
        Await Act(Function() Page.ClickAsync("#BtnResend"))
        Dim _newCode = Await SentCode("9555512345")
        ' Resending issues a new code, which is checked to differ from the first.
        Assert.NotEqual(_code, _newCode)
        Await Page.FillAsync("#txtOtp", _newCode)
        Await Page.ClickAsync(".ui-dialog-buttonpane button:has-text('Verify')")
        Assert.Equal("Saved successfully", Await Messages())
        ' The donor is stored under the ID predicted before the screen opened.
        Assert.Equal(_name, Sql("SELECT dnc_name FROM donor WHERE ho_code = 'H2' AND dnc_code = @p0", _expectedId).Rows(0)(0).ToString)
    End Function

    ''' <summary>The code in the newest message to the mobile that the SMS gateway stand-in shows, with the hospital's name.</summary>
    Private Async Function SentCode(mobile As String) As Task(Of String)
        Using _client As New Net.Http.HttpClient()
            Dim _page = Await _client.GetStringAsync(SmsUrl & "/")
            ' Regex.Match returns the first matching row on the page. The captured group is the
            ' six-digit code.
            Dim _match = Text.RegularExpressions.Regex.Match(_page, "<td class=""mobile"">" & mobile & "</td><td class=""message"">Thank you for registering with City General Hospital\. (\d{6}) is your verification code")
            ' The page body is given as the failure message, so a failed match shows what the
            ' gateway listed.
            Assert.True(_match.Success, _page)
            Return _match.Groups(1).Value
        End Using
    End Function

    <Fact>
    Public Async Function OtpSaveSaysSoWhenTheGatewayIsDown() As Task
        ' Rewrites the port in the message URL to 9 so the gateway cannot be reached. The Finally
        ' block puts a working URL back.
        Sql("UPDATE mobile_app_setting SET msc_msgurl = regexp_replace(msc_msgurl, ':[0-9]+/', ':9/') WHERE app_name = 'PatientApp'")
        Try
            Await Open("H2")
            Dim _name = Unique("NoGateway")
            Await FillDonor(_name)
            Await Save()
            Await Page.CheckAsync("#ChkYes_1")
            Await Save()
            Assert.Equal("Failed tosend Otp !", Await Messages())
            ' The OTP box never appears when sending fails, and the check on the next line shows
            ' no donor was stored.
            Assert.False(Await Page.IsVisibleAsync("#txtOtp"))
            Assert.Equal(0, Sql("SELECT 1 FROM donor WHERE dnc_name = @p0", _name).Rows.Count)
        Finally
            ' Writes a fixed URL built from SmsUrl rather than the value held before the test, so
            ' later tests see that address.
            Sql("UPDATE mobile_app_setting SET msc_msgurl = @p0 WHERE app_name = 'PatientApp'", SmsUrl & "/ChatbotService.aspx")
        End Try
    End Function

End Class
