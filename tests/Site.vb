Imports Microsoft.Playwright
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The running site (run.sh starts it) in headless Chromium, signed in through the sign-in stand-in; and its database.</summary>
Public MustInherit Class Site
    Implements IAsyncLifetime

    ''' <summary>
    ''' Read once from the environment. If SITE or SMS is unset, the value is Nothing and the
    ''' addresses built from it are broken.
    ''' </summary>
    Public Shared ReadOnly Url As String = Environment.GetEnvironmentVariable("SITE")
    Public Shared ReadOnly SmsUrl As String = Environment.GetEnvironmentVariable("SMS")
    Public Const ScreenPath As String = "/ASPX/BloodBank/DonorRegistration.aspx"

    Private _playwright As IPlaywright
    Private _browser As IBrowser
    Protected Page As IPage
    ''' <summary>
    ''' Filled by each page opened in Open and never cleared. xUnit creates a new class instance for
    ''' each test, so each test starts with an empty list.
    ''' </summary>
    Protected ReadOnly ScriptErrors As New List(Of String)

    ''' <summary>
    ''' xUnit calls this before each test. It launches the Chromium found at the fixed path with the
    ''' given switches.
    ''' </summary>
    Public Async Function InitializeAsync() As Task Implements IAsyncLifetime.InitializeAsync
        _playwright = Await Playwright.CreateAsync()
        _browser = Await _playwright.Chromium.LaunchAsync(New BrowserTypeLaunchOptions With {.ExecutablePath = "/usr/bin/chromium",
            .Args = {"--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking", "--disable-component-update", "--disable-sync"}})
    End Function

    Public Async Function DisposeAsync() As Task Implements IAsyncLifetime.DisposeAsync
        Await _browser.CloseAsync()
        _playwright.Dispose()
    End Function

    ''' <summary>Opens the screen with the query given, signing in as U1 at the hospital.</summary>
    Protected Async Function Open(hoCode As String, Optional query As String = "gobackto=") As Task
        ' Each call makes a new page, and earlier pages stay open until the browser is closed.
        Page = Await _browser.NewPageAsync()
        AddHandler Page.PageError, Sub(sender, message) ScriptErrors.Add(message)
        Await Page.GotoAsync(Url & ScreenPath & "?" & query)
        ' An unsigned visit must be redirected to sign-in. After sign-in the site returns to the
        ' screen with the original query.
        Assert.Contains("/ASPX/SignIn.aspx", Page.Url)
        Await Page.FillAsync("#UserCode", "U1")
        Await Page.FillAsync("#HoCode", hoCode)
        Await Page.ClickAsync("#SignIn")
        ' The donor type list marks that the screen has loaded after the redirect back.
        Await Page.WaitForSelectorAsync("#cmbDonorType")
    End Function

    ''' <summary>Does what posts the page back and waits until the page has taken the answer.</summary>
    Protected Async Function Act(action As Func(Of Task)) As Task
        ' Waits for the POST response the action causes, so the action must post back or this call
        ' waits until it times out.
        Await Page.RunAndWaitForResponseAsync(action, Function(r) r.Request.Method = "POST")
        ' Then waits until the ASP.NET AJAX request manager reports no partial postback in
        ' progress.
        Await Page.WaitForFunctionAsync("() => !Sys.WebForms.PageRequestManager.getInstance().get_isInAsyncPostBack()")
        ' An extra 300 ms lets page scripts finish running after the update.
        Await Page.WaitForTimeoutAsync(300)
    End Function

    ''' <summary>The messages the page shows (waiting for the first), closed once read.</summary>
    Protected Async Function Messages() As Task(Of String)
        Await Page.Locator(".ui-dialog-content").First.WaitForAsync()
        Dim _texts = Await Page.Locator(".ui-dialog-content").AllInnerTextsAsync()
        ' Closing and removing the dialogs stops later calls from reading the same messages again.
        Await Page.EvaluateAsync("() => $('.ui-dialog-content').dialog('close').remove()")
        Return String.Join(" | ", _texts).Trim
    End Function

    Protected Async Function Value(selector As String) As Task(Of String)
        Return Await Page.InputValueAsync(selector)
    End Function

    Protected Async Function SetDob(dob As String) As Task
        ' Sets the value through jQuery and fires blur, so the page's own handlers, such as the
        ' age calculation, run as they would after typing.
        Await Page.EvaluateAsync("d => $('#txtDOB').val(d).blur()", dob)
    End Function

    ''' <summary>Fills what a new donor needs, type and title first (the title posts back).</summary>
    Protected Async Function FillDonor(name As String, Optional titleCode As String = "MR", Optional address As String = "1 Test Road") As Task
        Await Page.SelectOptionAsync("#cmbDonorType", "VOL")
        Await Act(Function() Page.SelectOptionAsync("#cmbtitle", titleCode))
        Await Page.FillAsync("#txtDonorName", name)
        Await SetDob("10/05/1990")
        Await Page.FillAsync("#txtAdd1", address)
        Await Page.FillAsync("#txtMobile", "9111122222")
    End Function

    Protected Function Save() As Task
        Return Act(Function() Page.ClickAsync("#btnSave"))
    End Function

    Protected Async Function GridRows() As Task(Of String())
        ' Only data rows hold the image button, so this returns one text per donor shown.
        Return (Await Page.Locator("#grdCampDetails tr:has(input[type=image])").AllInnerTextsAsync()).ToArray()
    End Function

    Protected Shared Function Unique(prefix As String) As String
        ' Adds the first eight hex digits of a new GUID. For example, "Twin" becomes "Twin
        ' 3f2a9c1e".
        Return prefix & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>A donor stored straight in the database, outside the ID sequences; its ID is numeric, as the page expects.</summary>
    Protected Shared Function AddDonor(hoCode As String, name As String, Optional camp As String = "", Optional address As String = "1 Test Road", Optional mobile As String = "9000000000") As String
        ' Builds an eight-digit ID that starts with 9, such as 91234567. Together with id_number
        ' 0, this keeps the row from raising the number NextNumber predicts.
        Dim _id As String = "9" & New Random().Next(1000000, 9999999).ToString
        ' Fixed columns: male, type VOL, born 10 May 1990, blood group B negative, registered
        ' today.
        Sql("INSERT INTO donor (ho_code, dnc_code, id_number, sa_code, dnc_name, dnc_sex, dnc_add1, dnc_dob, dnc_mobile, dnc_donortype, dnc_campid, " &
            "dnc_regdate, dnc_married, dnc_relationstatus, dnc_patientstatus, dnc_weight, bgc_code, bgc_name, bgc_rhtype) VALUES (@p0, @p1, 0, 'MR', @p2, 'M', @p3, " &
            "'1990-05-10', @p4, 'VOL', @p5, current_date, 'S', 'N', 'N', 60, 'BNEG', 'B', 'NEG')", hoCode, _id, name, address, mobile, camp)
        Return _id
    End Function

    Protected Shared Function Sql(query As String, ParamArray values() As Object) As DataTable
        ' Each call opens its own connection to the local database, and Using closes it
        ' afterwards.
        Using _con As New NpgsqlConnection("Host=127.0.0.1;Database=bloodbank;Username=bloodbank;Password=bloodbank")
            _con.Open()
            Using _cmd As New NpgsqlCommand(query, _con)
                For i As Integer = 0 To values.Length - 1
                    ' Parameters are named p0, p1 and so on in argument order, matching @p0 and
                    ' @p1 in the queries. AddWithValue infers each type from its value.
                    _cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Dim _table As New DataTable
                ' Load reads any rows returned. A statement that returns no rows leaves the table
                ' empty.
                _table.Load(_cmd.ExecuteReader())
                Return _table
            End Using
        End Using
    End Function

End Class
