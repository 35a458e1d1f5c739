Imports Xunit

''' <summary>The list of registered donors, the ways out of the screen and back to the screen that opened it.</summary>
Public Class ListTests
    Inherits Site

    ''' <summary>Clicks what takes the browser away from the screen and waits until it has gone.</summary>
    Private Async Function LeaveScreenBy(selector As String) As Task
        ' Clicking does not by itself wait for the navigation. The wait on the next line is what
        ' lets callers read Page.Url straight after this returns.
        Await Page.ClickAsync(selector)
        ' Only the path is compared. A postback that stays on the registration screen with a
        ' different query string does not count as leaving, and the wait ends once the path stops
        ' ending with the screen's page name.
        Await Page.WaitForURLAsync(Function(address) Not New Uri(address).AbsolutePath.EndsWith("/DonorRegistration.aspx"))
    End Function

    <Fact>
    Public Async Function ViewListsTheHospitalsDonorsAPageAtATime() As Task
        ' A random code gives each run its own hospital, so donors from earlier runs or other
        ' tests cannot change the row counts asserted below.
        Dim _hoCode = "P" & New Random().Next(100000)
        ' Sixteen donors in a grid that shows fourteen rows per page leave two rows for the second
        ' page, which is what the assertions below expect.
        For i As Integer = 1 To 16
            AddDonor(_hoCode, "Paged " & i)
        Next
        Await Open(_hoCode)
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        ' GridRows counts only rows holding the image button, so header and pager rows are left
        ' out. Sixteen donors give fourteen rows here.
        Assert.Equal(14, (Await GridRows()).Length)
        ' Pager links are anchors whose text is the page number. text-is needs an exact match, so
        ' "2" cannot also hit a link such as "12".
        Await Act(Function() Page.ClickAsync("#grdCampDetails a:text-is('2')"))
        Assert.Equal(2, (Await GridRows()).Length)
        ' AddDonor stores every donor with type VOL, and the grid shows that type as the word
        ' "Voluntary".
        Assert.Contains("Voluntary", (Await GridRows())(0))
    End Function

    <Fact>
    Public Async Function SearchNarrowsByEachFilterAndSaysWhenNothingIsFound() As Task
        Dim _hoCode = "S" & New Random().Next(100000)
        Dim _id = AddDonor(_hoCode, "Asha Menon", camp:="North Camp", address:="3 Palm Avenue", mobile:="9444400001")
        AddDonor(_hoCode, "Vikram Das", camp:="South Camp", address:="8 Oak Lane", mobile:="9333300002")
        ' Only the first donor is switched to type REP, so the "replace" type filter matches it
        ' alone. The other filters rely on its distinct ID, name, camp, address and mobile.
        Sql("UPDATE donor SET dnc_donortype = 'REP' WHERE dnc_code = @p0", _id)
        Await Open(_hoCode)
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        Assert.Equal(2, (Await GridRows()).Length)
        ' Each pair is a filter box and a text that matches only the first donor. Name, camp and
        ' address use part of the value in a different case, and the mobile uses a prefix.
        For Each _filter In {({"#txtDonorTypeSearch", "replace"}), ({"#txtDonorIDSearch", _id}), ({"#txtDonorNameSearch", "asha"}),
                             ({"#txtDonorCampSearch", "north"}), ({"#txtAddressSearch", "palm"}), ({"#txtMobileSearch", "94444"})}
            Await Page.FillAsync(_filter(0), _filter(1))
            Await Act(Function() Page.ClickAsync("#btnSearch"))
            Dim _rows = Await GridRows()
            Assert.Single(_rows)
            Assert.Contains("Asha Menon", _rows(0))
            ' The box is emptied after each pass, so only one filter is active at a time and each
            ' must narrow the list to one row by itself.
            Await Page.FillAsync(_filter(0), "")
        Next
        Await Page.FillAsync("#txtDonorNameSearch", "Nobody")
        Await Act(Function() Page.ClickAsync("#btnSearch"))
        ' An empty result shows a dialog as well as an empty grid. Messages closes that dialog, so
        ' it cannot block later steps.
        Assert.Equal("No data exists", Await Messages())
        Assert.Empty(Await GridRows())
    End Function

    <Fact>
    Public Async Function ClearEmptiesTheSearchAndListsAllAgain() As Task
        Dim _hoCode = "C" & New Random().Next(100000)
        AddDonor(_hoCode, "First One")
        AddDonor(_hoCode, "Second One")
        Await Open(_hoCode)
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        Await Page.FillAsync("#txtDonorNameSearch", "First")
        Await Act(Function() Page.ClickAsync("#btnSearch"))
        Assert.Single(Await GridRows())
        ' btnClose clears the search here; leaving the screen is btnRegClose. Clearing empties the
        ' filter box and lists both donors again.
        Await Act(Function() Page.ClickAsync("#btnClose"))
        Assert.Equal("", Await Value("#txtDonorNameSearch"))
        Assert.Equal(2, (Await GridRows()).Length)
    End Function

    <Fact>
    Public Async Function PickingADonorGoesBackToTheCallingScreen() As Task
        Dim _hoCode = "G" & New Random().Next(100000)
        Dim _id = AddDonor(_hoCode, "Picked Donor")
        ' With gobackto=searchid, picking a donor returns to the calling screen. The Mode value is
        ' carried into the target URL checked below.
        Await Open(_hoCode, "gobackto=searchid&Mode=S")
        Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
        ' The confirm image in the grid marks this mode, where a pick sends the donor back instead
        ' of loading it for editing.
        Assert.Equal("../img/Confirm.png", Await Page.GetAttributeAsync("#grdCampDetails input[type=image]", "src"))
        Await LeaveScreenBy("#grdCampDetails input[type=image]")
        Assert.EndsWith("/ASPX/BloodBank/DonorScreening.aspx?Mode=S&searchid=" & _id, Page.Url)
    End Function

    <Fact>
    Public Async Function ANewDonorGoesBackToTheCallingScreen() As Task
        Dim _hoCode = "N" & New Random().Next(100000)
        Await Open(_hoCode, "gobackto=newdonor&Mode=N")
        ' The ID is read before saving because the screen shows the next ID once a save succeeds.
        Dim _shownId = (Await Page.TextContentAsync("#divDonorid")).Trim
        Await FillDonor(Unique("Returned"))
        ' The first Save only brings up the questionnaire. Answering one question and saving again
        ' stores the donor and leaves the screen.
        Await Save()
        Await Page.CheckAsync("#ChkYes_1")
        Await LeaveScreenBy("#btnSave")
        Assert.EndsWith("/ASPX/BloodBank/DonorScreening.aspx?Mode=N&searchid=" & _shownId, Page.Url)
    End Function

    <Fact>
    Public Async Function PrintAndBarcodeGoToTheScreeningPrintWithTheDonor() As Task
        Dim _hoCode = "B" & New Random().Next(100000)
        Dim _id = AddDonor(_hoCode, "Printed Donor")
        ' Each pass opens a fresh page, because the previous pass has already left the screen.
        For Each _button In {"#btnPrint", "#btnPrintBarcode"}
            Await Open(_hoCode, "gobackto=screening&Mode=P")
            Await Act(Function() Page.ClickAsync("#btnViewRegistered"))
            ' Clicking the row image loads the donor into the form, and the print buttons then act
            ' on that donor.
            Await Act(Function() Page.ClickAsync("#grdCampDetails input[type=image]"))
            Await LeaveScreenBy(_button)
            ' Both buttons lead to the same address, with PrintBarcode=button and the hospital
            ' code appended.
            Assert.EndsWith("/ASPX/BloodBank/DonorScreening.aspx?Mode=P&searchid=" & _id & "&PrintBarcode=button&HoCode=" & _hoCode, Page.Url)
        Next
    End Function

    <Fact>
    Public Async Function CloseLeavesTheScreen() As Task
        Await Open("H1")
        Await LeaveScreenBy("#btnRegClose")
        ' Closing takes the browser to the sign-in page; only the path is compared.
        Assert.EndsWith("/ASPX/SignIn.aspx", New Uri(Page.Url).AbsolutePath)
    End Function

End Class
