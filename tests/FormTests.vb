Imports Xunit

''' <summary>The form's rules and the lists and fields that follow a choice.</summary>
Public Class FormTests
    Inherits Site

    ''' <summary>
    ''' Clicks save through the base class and returns the message the page then shows.
    ''' </summary>
    Private Async Function SaveMessage() As Task(Of String)
        Await Save()
        Return Await Messages()
    End Function

    ''' <summary>
    ''' The rules run in a fixed order, and each save shows only the first one broken. Every step
    ''' fixes one field to reach the next message, so moving a step changes which message is seen.
    ''' </summary>
    <Fact>
    Public Async Function ValidateDataShowsEachRulesMessageInTurn() As Task
        Await Open("H1")
        Assert.Equal("Please select donor type", Await SaveMessage())
        Await Page.SelectOptionAsync("#cmbDonorType", "VOL")
        Assert.Equal("Please select the title", Await SaveMessage())
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "DR"))
        Assert.Equal("Please enter donor name", Await SaveMessage())
        Await Page.FillAsync("#txtDonorName", Unique("Rules"))
        Assert.Equal("Please select Gender", Await SaveMessage())
        Await Act(Function() Page.SelectOptionAsync("#cmbGender", "M"))
        Assert.Equal("Date of birth cannot be blank", Await SaveMessage())
        Await SetDob("01/01/1990")
        Assert.Equal("Please enter address", Await SaveMessage())
        Await Page.FillAsync("#txtAdd1", "7 Rule Street")
        ' Ticking relation with no relation text must stop the save; unticking it afterwards
        ' removes that rule again.
        Await Page.CheckAsync("#chkRelation")
        Assert.Equal("Relation entry canot be blank, if relation status is active", Await SaveMessage())
        Await Page.UncheckAsync("#chkRelation")
        ' The patient rule is reached only with donor type REP. Switching back to VOL afterwards
        ' lets the save pass it and reach the e-mail rule.
        Await Page.SelectOptionAsync("#cmbDonorType", "REP")
        Await Page.CheckAsync("#chkPatient")
        Assert.Equal("Patient ID canot be blank, if Patient status is active", Await SaveMessage())
        Await Page.SelectOptionAsync("#cmbDonorType", "VOL")
        Await Page.CheckAsync("#chkNAEmail")
        Assert.Equal("E-Mail entry canot be blank, if E-Mail status is active", Await SaveMessage())
        Await Page.UncheckAsync("#chkNAEmail")
        Assert.Equal("Please enter mobile no", Await SaveMessage())
        Await Page.FillAsync("#txtMobile", "9000000001")
        ' This group with POS is not a permitted combination, which GetBloodGroupExistStatus
        ' reports as Nothing.
        Await Act(Function() Page.SelectOptionAsync("#DRPbloodGroups", "Oh"))
        Await Page.SelectOptionAsync("#DRPBloodPolarity", "POS")
        Assert.Equal("Selected blood group not permitted", Await SaveMessage())
        ' The mandatory row makes an empty blood group an error. Finally deletes every
        ' mandatory_field row, so other tests start without one.
        Sql("INSERT INTO mandatory_field VALUES ('BB', 'DONORREGISTRATION', 'BGCODE')")
        Try
            Await Act(Function() Page.SelectOptionAsync("#DRPbloodGroups", "--Select--"))
            Assert.Equal("Blood group and polarity are mandatory", Await SaveMessage())
        Finally
            Sql("DELETE FROM mandatory_field")
        End Try
    End Function

    ''' <summary>
    ''' The limits in these messages come from hospital H1's settings. The save is stopped in the
    ''' browser, which the last assertion checks by the questionnaire box never appearing.
    ''' </summary>
    <Fact>
    Public Async Function PageScriptStopsSaveForAgeOrWeightOutsideTheSettings() As Task
        Await Open("H1")
        Await FillDonor(Unique("Young"))
        Await SetDob(Date.Today.AddYears(-10).ToString("dd/MM/yyyy"))
        Await Page.ClickAsync("#btnSave")
        Assert.Equal("Donor age must be between 18 and 65 years", Await Messages())
        Await SetDob("01/01/1990")
        Await Page.FillAsync("#txtWeight", "30")
        Await Page.ClickAsync("#btnSave")
        Assert.Equal("Donor weight must be at least 45 Kg", Await Messages())
        Assert.False(Await Page.IsVisibleAsync("#ChkYes_1"), "nothing was posted back")
    End Function

    ''' <summary>
    ''' The patient box stays disabled until the donor type is REP. Each case gives a number, then
    ''' the message and patient name expected after leaving the field: an unknown number, a dead
    ''' patient typed in lower case, a blocked patient whose reason is shown, and one with only an
    ''' alert, which is shown while the name is still filled in.
    ''' </summary>
    <Fact>
    Public Async Function PatientCheckOfAReplacementDonor() As Task
        Await Open("H1")
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "MR"))
        Assert.True(Await Page.IsDisabledAsync("#chkPatient"))
        Await Page.SelectOptionAsync("#cmbDonorType", "REP")
        Dim _cases = {
            ({"X999", "Invalid patient ID", ""}),
            ({"p1002", "The patient has expired", ""}),
            ({"P1003", "Blocked Unpaid bills", ""}),
            ({"P1004", "Allergic to penicillin", "Meena S"})}
        For Each _case In _cases
            ' A rejected number can leave the box unticked, so it is ticked again before each
            ' case.
            If Not Await Page.IsCheckedAsync("#chkPatient") Then Await Page.CheckAsync("#chkPatient")
            Await Page.FillAsync("#txtPatientID", _case(0))
            Await Act(Function() Page.PressAsync("#txtPatientID", "Tab"))
            Assert.Equal(_case(1), Await Messages())
            Assert.Equal(_case(2), Await Value("#txtPatientName"))
        Next
        ' The last accepted number stays in the field.
        Assert.Equal("P1004", Await Value("#txtPatientID"))
        ' Lower case and a trailing space are turned into the stored number, as
        ' PatientNumberConvert does.
        Await Page.FillAsync("#txtPatientID", "p1001 ")
        Await Act(Function() Page.PressAsync("#txtPatientID", "Tab"))
        Assert.Equal({"P1001", "Ravi Kumar"}, {Await Value("#txtPatientID"), Await Value("#txtPatientName")})
        Assert.True(Await Page.IsCheckedAsync("#chkPatient"), "the patient box stays ticked for the save")
        ' No dialog is left open after the checks.
        Assert.Equal(0, Await Page.Locator(".ui-dialog-content").CountAsync())
    End Function

    ''' <summary>
    ''' The RH list follows the group chosen: one group offers both types, the other only one.
    ''' </summary>
    <Fact>
    Public Async Function BloodGroupListsItsRhTypes() As Task
        Await Open("H1")
        Await Act(Function() Page.SelectOptionAsync("#DRPbloodGroups", "B"))
        Assert.Equal({"--Select--", "Positive", "Negative"}, Await Page.Locator("#DRPBloodPolarity option").AllInnerTextsAsync())
        Await Act(Function() Page.SelectOptionAsync("#DRPbloodGroups", "Oh"))
        Assert.Equal({"--Select--", "Positive"}, Await Page.Locator("#DRPBloodPolarity option").AllInnerTextsAsync())
    End Function

    ''' <summary>
    ''' The gender follows the title's stored sex; a title with none resets it to Select.
    ''' </summary>
    <Fact>
    Public Async Function TitleSetsTheGender() As Task
        Await Open("H1")
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "MRS"))
        Assert.Equal("F", Await Value("#cmbGender"))
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "MR"))
        Assert.Equal("M", Await Value("#cmbGender"))
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", "DR"))
        Assert.Equal("Select", Await Value("#cmbGender"))
    End Function

    <Fact>
    Public Async Function NewRegistrationFillsTheDonorFromAHospitalPatient() As Task
        Await Open("H1")
        ' The prompt for a patient number is answered in code, so clicking the button fills the
        ' form from that patient.
        AddHandler Page.Dialog, Sub(sender, dialog) dialog.AcceptAsync("p1001")
        Await Act(Function() Page.ClickAsync("#btnRegistration"))
        Assert.Equal({"Ravi Kumar", "MR", "M", "12/04/1985", "12 Lake Road", "9876543210", "ravi@example.com"},
                     {Await Value("#txtDonorName"), Await Value("#cmbtitle"), Await Value("#cmbGender"), Await Value("#txtDOB"),
                      Await Value("#txtAdd1"), Await Value("#txtMobile"), Await Value("#txtEmail")})
        Assert.Equal("P1001", (Await Page.TextContentAsync("#divPatientID")).Trim)
        Assert.True(Await Page.IsCheckedAsync("#chkMarried"))
        ' The age is computed from the date of birth that was filled in.
        Assert.NotEqual("", Await Value("#txtAgeYears"))
    End Function

    <Fact>
    Public Async Function ClearEmptiesTheFormAndTheButtonsSwitchViews() As Task
        Await Open("H1")
        Await Page.FillAsync("#txtDonorName", "To be cleared")
        Await Act(Function() Page.ClickAsync("#btnRegClear"))
        Assert.Equal("", Await Value("#txtDonorName"))
        ' Clear resets the registration date to today rather than leaving it empty.
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), Await Value("#txtRegDate"))
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        Assert.True(Await Page.IsVisibleAsync("#txtDonorNameSearch"))
        Assert.False(Await Page.IsVisibleAsync("#txtDonorName"))
        Await Act(Function() Page.ClickAsync("#btnAddNew"))
        Assert.True(Await Page.IsVisibleAsync("#txtDonorName"))
        Assert.False(Await Page.IsVisibleAsync("#txtDonorNameSearch"))
        ' ScriptErrors must stay empty after the clear and the view switches.
        Assert.Empty(ScriptErrors)
    End Function

End Class
