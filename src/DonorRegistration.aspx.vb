Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class BloodBank_DonorRegistration
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared business-logic instance used by Page_Load, InitializeInfo and CheckPatientStatus for
    ''' the parameter settings and the blocked-patient lookup. Most other methods create their own
    ''' BloodBankBLL objects instead.
    ''' </summary>
    Dim _BBLL As New BloodBankBLL()
    ''' <summary>
    ''' Page-level helper used for the session check, client script registration, date parsing and
    ''' formatting, the SMS request and log writing. Several methods declare a local variable with
    ''' the same name, which hides this field inside their bodies.
    ''' </summary>
    Dim _genFunc As New GenFunction

    ''' <summary>
    ''' Runs on every request. The first load fills the lookup dropdowns and reads the head-office
    ''' settings keyed by Session("HoCode"). It then shows the next donor ID, blanks the form and
    ''' copies limits into hidden fields for client-side checks. The steps after the IsPostBack
    ''' block run on every request, including the questionnaire rebuild that the click handlers
    ''' depend on.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Put user code to initialize the page here
        If Not Page.IsPostBack Then
            ' Runs first, before any of the session-keyed lookups below.
            _genFunc.CheckSession()

            TRHaveDonor.Visible = False 'div disabled bc these fields are mandatory in while registrationg new donor 

            Dim _myBloodBankLogic As New BloodBankBLL()

            loadTitle()
            loadBloodGroups()
            loadBloodDonorTypes()
            Dim _BloodBankParamSetingDTO As BloodBankParamSetingDTO
            Dim IsDonorIdYearly As Boolean = False
            Dim DonorIdPrefix As String = ""

            _BloodBankParamSetingDTO = New BloodBankParamSetingDTO
            ' The settings object may come back Nothing, and every read of it below is guarded. A
            ' missing settings row therefore leaves yearly numbering off, the prefix empty and the
            ' hidden limit fields untouched.
            _BloodBankParamSetingDTO = _BBLL.GetBloodBankParaMeterSettings(Trim(Session("HoCode")))

            If Not IsNothing(_BloodBankParamSetingDTO) Then
                ' Only the exact value "N" turns yearly donor IDs off; any other stored value
                ' turns them on.
                If _BloodBankParamSetingDTO.DonorIdYearly = "N" Then
                    IsDonorIdYearly = False
                Else
                    IsDonorIdYearly = True
                End If

                If Not _BloodBankParamSetingDTO.DonorIdPrefix = "" Then
                    DonorIdPrefix = _BloodBankParamSetingDTO.DonorIdPrefix
                End If
            End If

            ' The next ID is computed by the business layer from the yearly flag and prefix and is
            ' only displayed here. An empty result leaves the div unchanged.
            Dim DonorId As String = _myBloodBankLogic.GetNextDonorID(Trim(Session("HoCode")), IsDonorIdYearly, DonorIdPrefix)
            If Len(DonorId) > 0 Then
                divDonorid.InnerText = DonorId
            End If

            RunScript("setInitialDateANDcursor();", True)

            ' clear sets every dropdown to index 0, so it must run after the three load methods
            ' have inserted their "--Select--" items.
            clear() 'clear all inputs

            'set minimun age and maximum age and minimum weight
            If Not IsNothing(_BloodBankParamSetingDTO) Then                 'set max age and min age if exists, in hidden field minage and maxage
                ' These hidden fields carry the settings to the browser. hidSendOtp is also read
                ' back on the server by btnSave_ServerClick and btBillSave_Click to decide whether
                ' the OTP step is required.
                With _BloodBankParamSetingDTO
                    hidMinAge.Value = .MinAge
                    hidMaxAge.Value = .MaxAge
                    hidMinWeight.Value = .MinWeight
                    hidOpcncode.Value = .Opcncode
                    hidPtcode.Value = .Ptcode
                    hidSendOtp.Value = .Otpindonorreg
                End With
            End If
        End If
        RunScript("loadTabs();", True)
        ' Runs on every request so that hidmandatory is set before validateData reads it during a
        ' save postback.
        LoadMandatoryFields()
        ' Dynamic questionnaire controls are not kept between requests, so they are rebuilt here
        ' during Load, before the click handlers fire. ASP.NET then restores the posted checkbox
        ' and textbox values into them, so btnSave_ServerClick and btBillSave_Click can find and
        ' read them. hidgender is set by BtnGenQuest_Click or setGridViewSelectedRowData, so
        ' nothing is rebuilt until one of those has run.
        If IsPostBack Then
            If hidgender.Value <> "" Then
                ' A positive hidEditval means an existing donor is being edited, so the donor ID
                ' and mode "E" are passed to the questionnaire query.
                If Val(hidEditval.Value) > 0 Then
                    LoadDonorQuestionnaire(hidgender.Value, hidEditval.Value, "E")
                Else
                    LoadDonorQuestionnaire(hidgender.Value, "", "")
                End If

            End If
        End If
        ' Queued on every request, after the questionnaire rebuild, so the client
        ' DisablePatientDetails function runs on each render of the page.
        RunScript("DisablePatientDetails();", True)
    End Sub

#Region "Private Function/Methods"

#Region "Page Initialize Functions "

    ''' <summary>
    ''' Binds the title dropdown from the salutation table sorted by alias, with SaCode as the
    ''' value. The "--Select--" item inserted at index 0 is what validateData and clear treat as no
    ''' choice.
    ''' </summary>
    Sub loadTitle()
        Dim _SalutationBLL As New SalutationBLL()
        Dim _tempTable As New Data.DataTable
        Dim _tempView As New Data.DataView

        _tempTable = _SalutationBLL.RetrieveAsDt()

        _tempView = _tempTable.DefaultView
        _tempView.Sort = "SaAlias asc"

        cmbtitle.Items.Clear()
        cmbtitle.DataSource = _tempView
        cmbtitle.DataTextField = "SaAlias"
        cmbtitle.DataValueField = "SaCode"
        cmbtitle.DataBind()
        cmbtitle.Items.Insert(0, "--Select--")
    End Sub

    Sub loadBloodGroups()
        Dim _BloodBankBLL As New BloodBankBLL()
        Dim _tempTable As New Data.DataTable
        Dim _tempView As New Data.DataView

        _tempTable = _BloodBankBLL.GetBloodGroups("", "")
        ' GetBloodGroups can return several rows with the same name. ToTable(True, "BGC_NAME")
        ' keeps only distinct names, so each group appears once. The name also serves as the item
        ' value, which loadBloodPolarity filters on.
        _tempTable = _tempTable.DefaultView.ToTable(True, "BGC_NAME")

        _tempView = _tempTable.DefaultView
        _tempView.Sort = "BGC_NAME asc"

        DRPbloodGroups.Items.Clear()
        DRPbloodGroups.DataSource = _tempView
        DRPbloodGroups.DataTextField = "BGC_NAME"
        DRPbloodGroups.DataValueField = "BGC_NAME"
        DRPbloodGroups.DataBind()
        DRPbloodGroups.Items.Insert(0, "--Select--")
    End Sub

    ''' <summary>
    ''' Binds donor types with BDTC_Code as the value. btBillSave_Click saves that code, and
    ''' setGridViewSelectedRowData selects an item by it.
    ''' </summary>
    Sub loadBloodDonorTypes()
        Dim _BloodBankBLL As New BloodBankBLL()
        Dim _tempTable As New Data.DataTable
        Dim _tempView As New Data.DataView

        _tempTable = _BloodBankBLL.GetBloodDonorTypes()

        _tempView = _tempTable.DefaultView
        _tempView.Sort = "BDTC_Name asc"

        cmbDonorType.Items.Clear()
        cmbDonorType.DataSource = _tempView
        cmbDonorType.DataTextField = "BDTC_Name"
        cmbDonorType.DataValueField = "BDTC_Code"
        cmbDonorType.DataBind()
        cmbDonorType.Items.Insert(0, "--Select--")
    End Sub

#End Region

#Region "Save Registrartion "
    ''' <summary>
    ''' First stage of a two-stage save. It validates input, re-checks a linked patient, blocks
    ''' duplicate donors and forces the questionnaire to be generated for a new donor. It then
    ''' either sends an OTP or triggers the hidden btBillSave button in the browser, whose handler
    ''' does the actual insert or update.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As EventArgs) Handles btnSave.ServerClick
        Dim _errorString As String = ""
        Dim _Bloodbankbll As New BloodBankBLL()
        ' validateData returns True when a check fails and has already shown its message, so the
        ' empty branch means nothing more is done. The string passed in receives the blood group
        ' code on success but is not used afterwards here.
        If validateData(_errorString) Then

        Else

            Try
                ' These checks repeat those in CheckPatientStatus because the ID may have been
                ' edited after that check. The number is converted first, so the later lookups and
                ' the saved value use the converted form.
                If txtPatientID.Value.Length > 0 Then
                    Dim _PatientBLL As New PatientBLL
                    txtPatientID.Value = _PatientBLL.PatientNumberConvert(txtPatientID.Value.Trim)
                    Dim _IsItdead As Boolean = _PatientBLL.CheckIfPatientDead(txtPatientID.Value.Trim)

                    'below code added on 27th aug
                    Dim _dtIsBlockPt As New DataTable()
                    _dtIsBlockPt = _Bloodbankbll.checkBlockedPatient(txtPatientID.Value.Trim)
                    ' Only the first row of the block result is read. PTC_STOP "Y" stops the save
                    ' and unticks the patient box on the client; any other value only shows the
                    ' message and continues.
                    If Not IsNothing(_dtIsBlockPt) And _dtIsBlockPt.Rows.Count > 0 Then
                        Dim Stopscreen As String = _dtIsBlockPt.Rows(0)("PTC_STOP").ToString()
                        Dim msg As String = _dtIsBlockPt.Rows(0)("Msg").ToString()
                        If Stopscreen = "Y" Then
                            RunScript("ShowError('Warning','Blocked " + msg + "');" + _
                                  "$('#chkPatient').prop('checked',false);$('#txtPatientID').val('');" + _
                                 "$('#chkPatient').change()", True) 'when patient is blocked
                            Return
                        Else
                            RunScript("ShowError('Warning','" + msg + "')", True)
                        End If
                    End If

                    ' The expired check runs after the blocked check. A patient who is both
                    ' non-stopping blocked and expired therefore gets both warnings queued before
                    ' the save stops.
                    If _IsItdead Then
                        RunScript("ShowError('Warning','The patient has expired'); $('#chkPatient').prop('checked',false);$('#txtPatientID').val('');" + _
                                  "$('#chkPatient').change()") 'when patient is dead
                        Return
                    End If

                    Dim dtPatientDetails As New Data.DataTable
                    ' When the patient is found, the name shown is title plus name. When not
                    ' found, the save stops and resetCHKdisabilities reapplies the checkbox-driven
                    ' enabled states so the form stays usable.
                    dtPatientDetails = _PatientBLL.GetPatientById(txtPatientID.Value.Trim, "", "", "", "")
                    If dtPatientDetails.Rows.Count > 0 Then
                        txtPatientName.Value = dtPatientDetails.Rows(0)("PTC_TITLE").ToString + " " + dtPatientDetails.Rows(0)("PTC_PTNAME").ToString
                    Else
                        RunScript("$('#txtPatientID').removeAttr('disabled');", True)
                        RunScript("ShowError('Warning','Invalid Patient ID');")
                        resetCHKdisabilities()
                        txtPatientID.Focus()
                        Return
                    End If
                End If

                Dim _DOB As Date = Nothing
                ' The DOB is parsed as day/month/year and formatted back the same way, so the
                ' duplicate lookup always receives a date string in one consistent format.
                _genFunc.ConvertToDate(txtDOB.Value, _DOB, "dd/MM/yyyy") 'bug 45163 11/3/2021

                ' When editing, the duplicate check runs only if the name, DOB or either address
                ' field differs from the values kept in the hidden fields when the donor was
                ' loaded. An edit that leaves all four unchanged skips the lookup.
                If Val(hidEditval.Value) > 0 Then

                    If hdndonorname.Value <> txtDonorName.Value Or _
                        txtDOB.Value <> hdnDOB.Value Or txtAdd1.Value <> hdnAdd1.Value Or txtAdd3.Value <> hdnAdd3.Value Then


                        Dim _Countresult As Integer = 0
                        _Countresult = _Bloodbankbll.GetPatientCount(txtDonorName.Value, _genFunc.GetDateString(_DOB, "dd/MM/yyyy"), txtAdd1.Value, txtAdd3.Value)
                        If _Countresult > 0 Then
                            RunScript("ShowError('Warning','Donor already registered');", True)
                            Return
                        End If
                    End If
                Else


                    ' New donors are always checked. Any count above zero for the same name, DOB
                    ' and two address lines stops the save as an existing registration.
                    Dim _Countresult As Integer = 0
                    _Countresult = _Bloodbankbll.GetPatientCount(txtDonorName.Value, _genFunc.GetDateString(_DOB, "dd/MM/yyyy"), txtAdd1.Value, txtAdd3.Value)
                    If _Countresult > 0 Then
                        RunScript("ShowError('Warning','Donor already registered');", True)
                        Return
                    End If
                End If


                Dim _QTable As New Data.DataTable

                _BloodBankBLL = New BloodBankBLL()
                Dim _DTquest As New Data.DataTable

                ' Loads every question for the module and keeps those for the chosen gender, only
                ' to learn whether this gender has any questions at all.
                If cmbGender.SelectedValue <> "Select" Then
                    _DTquest = _BloodBankBLL.GetDonorQuestionnaire("BB", Trim(Session("HoCode")), "", "")
                End If
                If _DTquest.Select("[CCC_GENDERTYPE] = '" + cmbGender.SelectedValue + "'").Count > 0 Then
                    _QTable = _DTquest.Select("[CCC_GENDERTYPE] = '" + cmbGender.SelectedValue + "'").CopyToDataTable
                End If

                ' For a new donor whose gender has questions, an empty placeholder means the
                ' questionnaire was never generated. The handler builds it and returns so the user
                ' can answer before pressing Save again; edits skip this check.
                Dim quescount As Integer = PlhQuestionnaire.Controls.Count
                If quescount <= 0 And _QTable.Rows.Count > 0 And Val(hidEditval.Value) <= 0 Then
                    BtnGenQuest_Click(Nothing, Nothing)
                    Exit Sub
                End If

                ' With OTP enabled the insert waits until the code is verified. Otherwise a
                ' client-side click on btBillSave posts straight back into btBillSave_Click.
                If hidSendOtp.Value = "Y" Then '45219 27/3/21
                    SendOtp()
                Else
                    _genFunc.RunScript(Me, "$('#btBillSave').click();", True)
                End If

            Catch ex As Exception
                ' The user sees only a generic message, while the log gets the method name,
                ' exception message and request URL.
                Dim _genFunc As New GenFunction
                RunScript("ShowError('Error','Something went wrong');")
                _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure, showing a warning and
    ''' focusing the control concerned. It returns True when a check fails and False when all pass,
    ''' so callers treat True as invalid. Any exception also returns True, which blocks the save.
    ''' </summary>
    Function validateData(ByRef BloodgroupCode As String) As Boolean
        Try
            Dim _validateData As Boolean = False
            ' Index 0 is the "--Select--" item inserted by the load methods, so it means no choice
            ' was made.
            If cmbDonorType.SelectedIndex = 0 Then
                RunScript("ShowError('Warning','Please select donor type');")
                cmbDonorType.Focus()
                _validateData = True
                Return _validateData
            End If
            If cmbtitle.SelectedIndex = 0 Then
                RunScript("ShowError('Warning',' Please select the title');")
                cmbtitle.Focus()
                _validateData = True
                Return _validateData
            End If
            If txtDonorName.Value = "" Then
                RunScript("ShowError('Warning',' Please enter donor name');")
                txtDonorName.Focus()
                _validateData = True
                Return _validateData
            End If
            If cmbGender.SelectedIndex = 0 Then
                RunScript("ShowError('Warning','Please select Gender');")
                cmbGender.Focus()
                _validateData = True
                Return _validateData
            End If
            If txtDOB.Value = "" Then
                RunScript("ShowError('Warning','Date of birth cannot be blank');")
                txtDOB.Focus()
                _validateData = True
                Return _validateData
            End If

            If txtAdd1.Value = "" Then
                RunScript("ShowError('Warning','Please enter address');")
                txtAdd1.Focus()
                _validateData = True
                Return _validateData
            End If
            ' The relation, patient ID and e-mail boxes are required only while their checkbox is
            ' ticked. A ticked box with empty text fails.
            If chkRelation.Checked = True Then
                If txtRelation.Value.Length <= 0 Then
                    RunScript("ShowError('Warning','Relation entry canot be blank, if relation status is active');")
                    txtAdd3.Focus()
                    _validateData = True
                    Return _validateData
                End If
            End If

            If chkPatient.Checked = True Then
                If txtPatientID.Value.Length <= 0 Then
                    RunScript("ShowError('Warning','Patient ID canot be blank, if Patient status is active');")
                    txtAdd3.Focus()
                    _validateData = True
                    Return _validateData
                End If
            End If

            If chkNAEmail.Checked = True Then
                If txtEmail.Value.Length <= 0 Then
                    RunScript("ShowError('Warning','E-Mail entry canot be blank, if E-Mail status is active');")
                    txtEmail.Focus()
                    _validateData = True
                    Return _validateData
                End If
            End If

            If txtMobile.Value = "" Then
                RunScript("ShowError('Warning','Please enter mobile no');")
                txtMobile.Focus()
                _validateData = True
                Return _validateData
            End If
            ' When both group and polarity are chosen, the pair is looked up. A Nothing or blank
            ' result means the combination is not permitted; a valid code is returned upper-cased
            ' through the ByRef argument.
            If DRPbloodGroups.SelectedIndex <> 0 AndAlso DRPBloodPolarity.SelectedIndex <> 0 Then
                Dim _bloodgroupCode As Object = New Cylaza.Mediware.CAS.Domain.BloodBankBLL().GetBloodGroupExistStatus(DRPbloodGroups.SelectedItem.Text, DRPBloodPolarity.SelectedValue)
                If IsNothing(_bloodgroupCode) OrElse Len(_bloodgroupCode.ToString.Trim) = 0 Then

                    RunScript("ShowError('Warning','Selected blood group not permitted');")
                    _validateData = True
                    Return _validateData
                Else
                    BloodgroupCode = UCase(_bloodgroupCode.ToString())
                End If

            End If

            ' hidmandatory is set by LoadMandatoryFields earlier in the same request. When it is
            ' "Y", both dropdowns need a selection; when it is "N", a group alone or no group at
            ' all passes.
            If hidmandatory.Value = "Y" And (DRPbloodGroups.SelectedIndex <= 0 Or DRPBloodPolarity.SelectedIndex <= 0) Then
                RunScript("ShowError('Warning','Blood group and polarity are mandatory');")
                DRPbloodGroups.Focus()
                _validateData = True
                Return _validateData
            End If

            Return _validateData

        Catch ex As Exception
            RunScript("ShowError('Error','Something went wrong');")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Registers a script block to run in the browser. With addScriptTag the script is wrapped in a
    ''' jQuery ready handler, so it runs once the DOM is built.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() { " + "  " + Script + "});"
        End If
        ' The key joins the current second with a Rnd value, giving each block registered in one
        ' request its own key. ScriptManager ignores a second registration under an existing key.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), (Date.Now().ToString("yyyyMMddHHmmss") & Rnd(1500)), Script, True)
    End Sub


    ''' <summary>
    ''' Lets the user verify a typed patient ID before saving.
    ''' </summary>
    Protected Sub btnPatientCheck_Click(sender As Object, e As EventArgs) Handles btnPatientCheck.Click
        CheckPatientStatus()
    End Sub


    ''' <summary>
    ''' Converts the typed patient ID, then checks in order: empty result, blocked status, expired
    ''' status, existence. Each failure shows a warning and returns. Only a found patient fills the
    ''' name, without the title, and moves focus to the mobile box.
    ''' </summary>
    Sub CheckPatientStatus()
        Dim _PatientBLL As New PatientBLL
        Dim _dtPatientDetails As Data.DataTable
        Dim _dtIsBlockPt As New DataTable()
        txtPatientID.Value = _PatientBLL.PatientNumberConvert(txtPatientID.Value.Trim)
        If txtPatientID.Value = "" Then
            RunScript("ShowError('Warning','Invalid patient ID');")
            txtPatientID.Focus()
            Return
        End If
        Dim _IsItdead As Boolean = _PatientBLL.CheckIfPatientDead(txtPatientID.Value.Trim)

        'below code added on 27th aug
        _dtIsBlockPt = _BBLL.checkBlockedPatient(txtPatientID.Value.Trim)
        ' Same blocking rule as in btnSave_ServerClick: PTC_STOP "Y" clears and unticks the
        ' patient link and stops, while other values only warn. The change event is fired on
        ' chkPatient so any handlers bound to it run after it is unticked.
        If Not IsNothing(_dtIsBlockPt) And _dtIsBlockPt.Rows.Count > 0 Then
            Dim Stopscreen As String = _dtIsBlockPt.Rows(0)("PTC_STOP").ToString()
            Dim msg As String = _dtIsBlockPt.Rows(0)("Msg").ToString()
            If Stopscreen = "Y" Then
                RunScript("ShowError('Warning','Blocked " + msg + "');" + "$('#chkPatient').prop('checked',false);$('#txtPatientID').val('');" + _
                          "$('#chkPatient').change()", True) 'when patient is blocked
                Return
            Else
                RunScript("ShowError('Warning','" + msg + "')", True)
            End If

        End If

        If _IsItdead Then
            RunScript("ShowError('Warning','The patient has expired'); $('#chkPatient').prop('checked',false);$('#txtPatientID').val('');" + _
                      "$('#chkPatient').change()") 'when patient is dead
            Return
        End If

        _dtPatientDetails = _PatientBLL.GetPatientById(txtPatientID.Value.Trim, "", "", "", "")

        If _dtPatientDetails.Rows.Count > 0 Then
            txtPatientName.Value = _dtPatientDetails.Rows(0)("PTC_PTNAME").ToString
            resetCHKdisabilities()
            txtMobile.Focus()
        Else
            RunScript("$('#txtPatientID').removeAttr('disabled');", True)
            RunScript("ShowError('Warning','Invalid patient ID');")

            resetCHKdisabilities()
            txtPatientID.Focus()

            Return
        End If

    End Sub

    ''' <summary>
    ''' Resets the page for a new registration and reloads the donor grid. It rebinds the dropdowns,
    ''' re-reads the settings and fetches the next donor ID. It also sets hidEditval to 0 so the
    ''' next save counts as new, and empties the hidden original identity values used by the
    ''' duplicate check. Errors are only logged.
    ''' </summary>
    Sub InitializeInfo()
        Try
            Dim _Bloodbankbll As New BloodBankBLL()
            loadTitle()
            loadBloodGroups()
            loadBloodDonorTypes()
            Dim _BloodBankParamSetingDTO As BloodBankParamSetingDTO
            Dim IsDonorIdYearly As Boolean = False
            Dim DonorIdPrefix As String = ""

            _BloodBankParamSetingDTO = New BloodBankParamSetingDTO
            _BloodBankParamSetingDTO = _BBLL.GetBloodBankParaMeterSettings(Trim(Session("HoCode")))

            If Not IsNothing(_BloodBankParamSetingDTO) Then
                If _BloodBankParamSetingDTO.DonorIdYearly = "N" Then
                    IsDonorIdYearly = False
                Else
                    IsDonorIdYearly = True
                End If

                If Not _BloodBankParamSetingDTO.DonorIdPrefix = "" Then
                    DonorIdPrefix = _BloodBankParamSetingDTO.DonorIdPrefix
                End If
            End If

            Dim DonorId As String = _Bloodbankbll.GetNextDonorID(Trim(Session("HoCode")), IsDonorIdYearly, DonorIdPrefix)
            If Len(DonorId) > 0 Then
                divDonorid.InnerText = DonorId
            End If

            RunScript("setInitialDateANDcursor();", True)
            ' hidHeight is posted from the browser. A value above 1 becomes the grid page size, so
            ' "15" gives 15 rows per page, while "1" or blank leaves the current page size.
            If Val(hidHeight.Value) > 1 Then
                grdCampDetails.PageSize = CInt(Val(hidHeight.Value))
            End If 'setting the grid rows count
            ' Rebinds with every filter empty, so the grid lists all registered donors for the
            ' head office.
            grdCampDetails.DataSource = _Bloodbankbll.GetRegisteredDonors("", "", "", "", "", "", Trim(Session("HoCode")))
            grdCampDetails.DataBind()
            ' Zero marks new-donor mode for btnSave_ServerClick, BtnGenQuest_Click and
            ' btBillSave_Click, which all test Val(hidEditval.Value) > 0.
            hidEditval.Value = 0

            TRHaveDonor.Visible = False 'div disabled bc these fields are mandatory in while registrationg new donor 
            RunScript("$('#btnSave').removeAttr('disabled');", True)
            txtCampname.Focus()

            hdnAdd1.Value = ""
            hdndonorname.Value = ""
            hdnAdd3.Value = ""
            hdnDOB.Value = ""
        Catch ex As Exception
            Dim _genFunc As New GenFunction
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Clear button: returns to new-registration mode and shows the entry panel, hiding the grid
    ''' through CSS classes. It leaves only the view-registered and save buttons visible. clear runs
    ''' after InitializeInfo has rebound the dropdowns, so index 0 is the "--Select--" item.
    ''' </summary>
    Protected Sub btnRegClear_ServerClick(sender As Object, e As EventArgs) Handles btnRegClear.ServerClick
        InitializeInfo()
        PRLeftDiv.Visible = True  'show controls
        RunScript("$('#DIV2').addClass('disply')", True) 'toggle grid div visiblity
        RunScript("$('#PRTitleDiv').removeClass('disply');", True)
        btnViewRegistered.Visible = True
        btnAddNew.Visible = False
        btnPrint.Visible = False
        btnSave.Visible = True
        clear()

    End Sub
    ''' <summary>
    ''' Blanks every entry field and unticks the three optional checkboxes. The matching text boxes
    ''' are also disabled on the client, so their state agrees with the unticked boxes. divDonorid,
    ''' hidEditval and the questionnaire placeholder are not touched here.
    ''' </summary>
    Sub clear()
        txtRegDate.Value = ""
        cmbDonorType.SelectedIndex = 0
        txtCampname.Value = ""
        cmbtitle.SelectedIndex = 0
        txtDonorName.Value = ""
        cmbGender.SelectedIndex = 0
        txtDOB.Value = ""
        txtAgeYears.Value = ""
        txtAgeMonths.Value = ""
        txtAgeDays.Value = ""
        txtAdd1.Value = ""
        txtAdd3.Value = ""
        txtAdd4.Value = ""
        txtCity.Value = ""
        txtNationality.Value = ""
        txtState.Value = ""
        hidSelNationCode.Value = ""
        hidstate.Value = ""
        txtOccupation.Value = ""
        chkMarried.Checked = False
        chkRelation.Checked = False
        txtRelation.Value = ""
        RunScript("$('#txtRelation').attr('disabled', 'disabled');", True)
        chkPatient.Checked = False
        txtPatientID.Value = ""
        txtPatientName.Value = ""
        RunScript("$('#txtPatientID').attr('disabled', 'disabled');", True)
        txtMobile.Value = ""
        txtHomePhone.Value = ""
        txtWorkPhone.Value = ""
        chkNAEmail.Checked = False
        txtEmail.Value = ""
        RunScript("$('#txtEmail').attr('disabled', 'disabled');", True)
        txtWeight.Value = ""
        hidPatientId.Value = ""
        btnRegistration.Visible = True

    End Sub

    ''' <summary>
    ''' Re-syncs the client enabled state of the relation, patient ID and e-mail boxes with their
    ''' checkboxes. This matters after a server round trip re-renders the form.
    ''' </summary>
    Sub resetCHKdisabilities()
        If chkRelation.Checked = True Then
            RunScript("$('#txtRelation').removeAttr('disabled');", True)
        Else
            RunScript("$('#txtRelation').attr('disabled', 'disabled');", True)
        End If
        If chkPatient.Checked = True Then
            RunScript("$('#txtPatientID').removeAttr('disabled');", True)
        Else
            RunScript("$('#txtPatientID').attr('disabled', 'disabled');", True)
        End If
        If chkNAEmail.Checked = True Then
            RunScript("$('#txtEmail').removeAttr('disabled');", True)
        Else
            RunScript("$('#txtEmail').attr('disabled', 'disabled');", True)
        End If

    End Sub
#End Region

#Region "Grid Click Event"

    ''' <summary>
    ''' Paging keeps the grid panel visible. It rebinds the full donor list for the head office with
    ''' empty filters, not the last search result.
    ''' </summary>
    Protected Sub grdCampDetails_PageIndexChanging(sender As Object, e As GridViewPageEventArgs) Handles grdCampDetails.PageIndexChanging
        Try
            PRLeftDiv.Visible = False 'div control visibility 
            RunScript("$('#DIV2').removeClass('disply')", True) 'toggle grid div visiblity
            RunScript("$('#PRTitleDiv').addClass('disply');", True)
            grdCampDetails.PageIndex = e.NewPageIndex
            Dim _BloodBankLogic As New BloodBankBLL()
            If Val(hidHeight.Value) > 1 Then
                grdCampDetails.PageSize = CInt(Val(hidHeight.Value))
            End If 'setting the grid rows
            grdCampDetails.DataSource = _BloodBankLogic.GetRegisteredDonors("", "", "", "", "", "", Trim(Session("HoCode")))
            grdCampDetails.DataBind()
            hidEditval.Value = 0

            ' gobackto "searchid" means the page was opened to pick a donor for another screen, so
            ' the client search layout is set up. Otherwise the grid tab is made the active one.
            If Request("gobackto").Trim.ToLower = "searchid" Then 'when coming back from searchid screen
                RunScript("MakeSearchEnvironment();", True)
            Else
                '39118
                RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
                RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
            End If
        Catch ex As Exception
            Dim _genFunc As New GenFunction
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' An EditItem command with a non-zero donor ID takes one of two paths. In pick mode (gobackto
    ''' "searchid") the ID is stored in hidEditval and the client FixGobackURL script continues.
    ''' Otherwise the donor is opened in the entry panel for editing. The print button is shown for
    ''' any EditItem command, including argument "0".
    ''' </summary>
    Protected Sub grdCampDetails_RowCommand(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles grdCampDetails.RowCommand
        Try
            If e.CommandName = "EditItem" Then
                If e.CommandArgument <> "0" Then
                    If Request("gobackto").Trim.ToLower = "searchid" Then ''when coming back from searchid screen
                        RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
                        RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
                        hidEditval.Value = e.CommandArgument
                        RunScript("FixGobackURL();", True)
                    Else
                        PRLeftDiv.Visible = True  'show controls
                        RunScript("$('#DIV2').addClass('disply')", True) 'toggle grid div visiblity
                        RunScript("$('#PRTitleDiv').removeClass('disply');", True)
                        btnAddNew.Visible = False
                        btnSave.Visible = True
                        btnPrintBarcode.Visible = True
                        setGridViewSelectedRowData(e.CommandArgument)
                    End If

                End If
                btnPrint.Visible = True
            End If

        Catch ex As Exception
            Dim _genFunc As New GenFunction
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from the donor record for editing and expects at least one row; an empty
    ''' table raises, and the catch only logs. hidEditval and hidDonorID both receive the ID. The
    ''' hdn fields keep the loaded name, DOB and two address lines as the baseline that
    ''' btnSave_ServerClick compares against.
    ''' </summary>
    Public Sub setGridViewSelectedRowData(DonorID As String)
        Try
            Dim _Bloodbankbll As New BloodBankBLL()
            Dim _Table As New Data.DataTable

            hidEditval.Value = DonorID
            hidDonorID.Value = DonorID
            btnRegistration.Visible = False

            _Table = _Bloodbankbll.GetDonorDetailsWithID(hidEditval.Value, Trim(Session("HoCode")))
            divDonorid.InnerText = DonorID.ToString.Trim
            ' IIf evaluates both of its branches, so each of these lines reads the column twice.
            ' The IsDBNull test only chooses which result is kept, turning database nulls into
            ' empty strings.
            divPatientID.InnerText = IIf(IsDBNull(_Table.Rows(0).Item("Dnc_Regptno")), "", _Table.Rows(0).Item("Dnc_Regptno"))
            cmbtitle.SelectedValue = _Table.Rows(0).Item("SACODE")
            txtDonorName.Value = _Table.Rows(0).Item("Donor")
            hdndonorname.Value = _Table.Rows(0).Item("Donor")
            cmbGender.SelectedValue = _Table.Rows(0).Item("DNC_SEX")
            txtAdd1.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD1")), "", _Table.Rows(0).Item("DNC_ADD1"))
            hdnAdd1.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD1")), "", _Table.Rows(0).Item("DNC_ADD1"))
            txtAdd3.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD2")), "", _Table.Rows(0).Item("DNC_ADD2"))
            hdnAdd3.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD2")), "", _Table.Rows(0).Item("DNC_ADD2"))
            txtAdd4.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD3")), "", _Table.Rows(0).Item("DNC_ADD3"))
            txtCity.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_ADD4")), "", _Table.Rows(0).Item("DNC_ADD4"))
            txtDOB.Value = _Table.Rows(0).Item("DOB")
            hdnDOB.Value = _Table.Rows(0).Item("DOB")
            Dim _genFunc As New GenFunction
            ' Fires the client blur event on the DOB box, so any client logic bound to it runs for
            ' the loaded date.
            _genFunc.RunScript(Me, "$('#txtDOB').blur();", True)
            txtRegDate.Value = _Table.Rows(0).Item("RegDate")
            txtNationality.Value = IIf(IsDBNull(_Table.Rows(0).Item("NCC_NATION")), "", _Table.Rows(0).Item("NCC_NATION"))
            hidNationality.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_NATIONALITY")), "", _Table.Rows(0).Item("DNC_NATIONALITY"))
            hidSelNationCode.Value = IIf(IsDBNull(_Table.Rows(0).Item("NC_CODE")), "", _Table.Rows(0).Item("NC_CODE"))
            txtOccupation.Value = IIf(IsDBNull(_Table.Rows(0).Item("OCC_DESC")), "", _Table.Rows(0).Item("OCC_DESC"))
            hidOccupation.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_OCCUPATION")), "", _Table.Rows(0).Item("DNC_OCCUPATION"))
            txtCampname.Value = IIf(IsDBNull(_Table.Rows(0).Item("camp")), "", _Table.Rows(0).Item("camp"))
            hidBloodCamp.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_CAMPID")), "", _Table.Rows(0).Item("DNC_CAMPID")) '15619
            cmbDonorType.SelectedValue = _Table.Rows(0).Item("DNC_DONORTYPE")
            hidstate.Value = IIf(IsDBNull(_Table.Rows(0).Item("ST_CODE")), "", _Table.Rows(0).Item("ST_CODE"))
            txtState.Value = IIf(IsDBNull(_Table.Rows(0).Item("STATEDESC")), "", _Table.Rows(0).Item("STATEDESC"))
            ' A stored married flag of "M" ticks the box and anything else unticks it. These are
            ' the same "M"/"S" codes that btBillSave_Click writes.
            If _Table.Rows(0).Item("DNC_MARRIED").ToString.Trim.ToUpper = "M" Then
                chkMarried.Checked = True
            Else
                chkMarried.Checked = False
            End If
            If _Table.Rows(0).Item("DNC_RELATIONSTATUS").ToString.Trim.ToUpper = "Y" Then
                chkRelation.Checked = True
                txtRelation.Value = _Table.Rows(0).Item("RelationName")
                hidRelation.Value = _Table.Rows(0).Item("RelationCode")
            Else
                chkRelation.Checked = False
            End If
            ' A linked patient is re-read only to show the current name. If the patient is no
            ' longer found, the name box is emptied but the ID stays.
            If _Table.Rows(0).Item("DNC_PATIENTSTATUS").ToString.Trim.ToUpper = "Y" Then
                chkPatient.Checked = True
                txtPatientID.Value = _Table.Rows(0).Item("DNC_PATIENTID")

                Dim _dtPatientDetails As Data.DataTable
                Dim _PatientBLL As New PatientBLL

                _dtPatientDetails = _PatientBLL.GetPatientById(txtPatientID.Value.Trim, "", "", "", "")

                If _dtPatientDetails.Rows.Count > 0 Then
                    txtPatientName.Value = _dtPatientDetails.Rows(0)("PTC_PTNAME").ToString

                Else
                    txtPatientName.Value = ""

                End If
            Else
                chkPatient.Checked = False
            End If
            'Here getting the donor is replace type or not to disable the patientID
            If _Table.Rows(0).Item("DONORTYPE") = "Replace" Then


                ' Only a donor whose type text is "Replace" may keep a patient link. For all
                ' others the patient checkbox is disabled and unticked on the client and the ID is
                ' blanked. A disabled checkbox is not posted, so a later save stores PatientStatus
                ' "N".
                RunScript("$('#chkPatient').prop('disabled', false);", True)

            Else
                RunScript("$('#chkPatient').prop('disabled', 'disabled');", True)

                RunScript("$('#chkPatient').prop('checked', false);", True)
                txtPatientID.Value = ""
                txtPatientID.Disabled = True
            End If


            txtMobile.Value = _Table.Rows(0).Item("DNC_MOBILE")
            txtHomePhone.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_PHONE")), "", _Table.Rows(0).Item("DNC_PHONE"))
            txtWorkPhone.Value = IIf(IsDBNull(_Table.Rows(0).Item("DNC_WORKPHONE")), "", _Table.Rows(0).Item("DNC_WORKPHONE"))
            ' E-mail counts as given when the stored value is non-blank after trimming. It is
            ' shown lower-cased and ticks the e-mail checkbox.
            If _Table.Rows(0).Item("DNC_EMAILID").ToString.Trim.Length > 0 Then
                txtEmail.Value = _Table.Rows(0).Item("DNC_EMAILID").ToString.Trim.ToLower
                chkNAEmail.Checked = True
            Else
                txtEmail.Value = ""
                chkNAEmail.Checked = False
            End If
            txtWeight.Value = Val(_Table.Rows(0).Item("DNC_WEIGHT"))
            ' Groups are rebound first. Setting the group and calling DRPbloodGroups_Change then
            ' reloads the polarity list for that group, which must happen before the stored
            ' polarity is selected, because selecting a value missing from the list raises an
            ' error.
            loadBloodGroups()
            loadBloodPolarity()
            If Not IsDBNull(_Table.Rows(0).Item("BGC_NAME")) Then
                DRPbloodGroups.SelectedValue = _Table.Rows(0).Item("BGC_NAME")
                DRPbloodGroups_Change(Me, EventArgs.Empty)
            Else
                DRPbloodGroups.SelectedIndex = 0
            End If
            If Not IsDBNull(_Table.Rows(0).Item("BGC_RHTYPE")) Then
                DRPBloodPolarity.SelectedValue = _Table.Rows(0).Item("BGC_RHTYPE")
            End If
            RunScript("loadTabs();", True)
            resetCHKdisabilities()

            ' hidgender is stored so Page_Load rebuilds this questionnaire on later postbacks. The
            ' questionnaire must exist before RefillData, which finds its controls by ID to tick
            ' the saved answers.
            hidgender.Value = _Table.Rows(0).Item("DNC_SEX").ToString.Trim
            LoadDonorQuestionnaire(_Table.Rows(0).Item("DNC_SEX").ToString.Trim, DonorID, "E")
            RefillData(DonorID, _Table.Rows(0).Item("DNC_SEX"))
        Catch ex As Exception
            Dim _genFunc As New GenFunction
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Renders the header row inside a thead section. In pick mode, rows whose first cell holds a
    ''' non-zero number get their edit image changed to a confirm image with a "Select" tooltip;
    ''' other rows are left as they are.
    ''' </summary>
    Protected Sub grdCampDetails_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdCampDetails.RowDataBound
        If e.Row.RowType = DataControlRowType.Header Then
            e.Row.TableSection = TableRowSection.TableHeader
        End If
        If e.Row.RowType <> DataControlRowType.Header Then
            If e.Row.Cells.Count > 1 Then
                If Request("gobackto").Trim.ToLower = "searchid" And Val(e.Row.Cells(0).Text.Trim) <> 0 Then
                    Dim _ImgEdit As ImageButton = DirectCast(e.Row.FindControl("imgEdit"), ImageButton)
                    _ImgEdit.ImageUrl = "../img/Confirm.png"
                    _ImgEdit.ToolTip = "Select"
                ElseIf Request("gobackto").Trim.ToLower = "searchid" And Val(e.Row.Cells(0).Text.Trim) = 0 Then
                End If
            End If
        End If
    End Sub
#End Region

#Region "Search Function"
    ''' <summary>
    ''' Search shows the grid panel and hides the save and view buttons. It passes the six search
    ''' boxes and the head-office code to GetRegisteredDonors, with an empty box passed as an empty
    ''' string. hidEditval returns to 0, and an empty result shows "No data exists" but leaves the
    ''' grid panel open.
    ''' </summary>
    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim _DonorType As String = ""
        Dim _DonorID As String = ""
        Dim _DonorName As String = ""
        Dim _DonorCamp As String = ""
        Dim _DonorAddress As String = ""
        Dim _DonorMobile As String = ""

        PRLeftDiv.Visible = False 'div control visibility 
        RunScript("$('#DIV2').removeClass('disply')", True) 'toggle grid div visiblity
        RunScript("$('#PRTitleDiv').addClass('disply');", True)
        btnAddNew.Visible = True
        btnViewRegistered.Visible = False
        btnSave.Visible = False

        If txtDonorTypeSearch.Value.Length > 0 Then _DonorType = txtDonorTypeSearch.Value
        If txtDonorIDSearch.Value.Length > 0 Then _DonorID = txtDonorIDSearch.Value
        If txtDonorNameSearch.Value.Length > 0 Then _DonorName = txtDonorNameSearch.Value
        If txtDonorCampSearch.Value.Length > 0 Then _DonorCamp = txtDonorCampSearch.Value
        If txtAddressSearch.Value.Length > 0 Then _DonorAddress = txtAddressSearch.Value
        If txtMobileSearch.Value.Length > 0 Then _DonorMobile = txtMobileSearch.Value

        Dim _Bloodbankbll As New BloodBankBLL()

        If Val(hidHeight.Value) > 1 Then
            grdCampDetails.PageSize = CInt(Val(hidHeight.Value))
        End If 'setting the grid rows count

        grdCampDetails.DataSource = _Bloodbankbll.GetRegisteredDonors(_DonorType, _DonorID, _DonorName, _DonorCamp, _DonorAddress, _DonorMobile, Trim(Session("HoCode")))
        grdCampDetails.DataBind()
        hidEditval.Value = 0
        If grdCampDetails.Rows.Count <= 0 Then
            RunScript("ShowError('Warning','No data exists');")
        End If
        If Request("gobackto").Trim.ToLower = "searchid" Then 'when coming back from searchid screen
            RunScript("MakeSearchEnvironment();", True)
        Else
            '39118
            RunScript("$('#LiOne').removeClass('active');$('#LiTwo').addClass('active');", True)
            RunScript("$('#tab_5_contents').removeClass('tab_contents_active');$('#tab_grid_contents').addClass('tab_contents_active');", True)
        End If
    End Sub
#End Region
#Region "Questionnaire event"
    ''' <summary>
    ''' Builds the questionnaire as dynamic server controls in PlhQuestionnaire. Questions of gender
    ''' type "M" form the base list shown for every gender, split over two side-by-side inner
    ''' tables. For gender "F", a header row and the "F" questions follow below. Control IDs are
    ''' ChkYes_, ChkNo_, TextYes_, TextNo_ and txtAddtext_ plus CCN_SLNO, with a W suffix for
    ''' women's questions. RefillData and btBillSave_Click rely on these IDs and the table IDs.
    ''' </summary>
    Private Sub LoadDonorQuestionnaire(Optional Gender As String = "M", Optional donorID As String = "", Optional mode As String = "") 'BUG-45020

        Dim _Questable As New Data.DataTable
        Dim _Questable2 As New Data.DataTable

        Try
            PlhQuestionnaire.Dispose()
            ' The placeholder is emptied before the query, so an empty result, or an exception
            ' below, leaves no questionnaire on the page.
            PlhQuestionnaire.Controls.Clear()

            Dim _BloodBankBLL As New BloodBankBLL()
            Dim _DTQuest As Data.DataTable = _BloodBankBLL.GetDonorQuestionnaire("BB", Trim(Session("HoCode")), donorID, mode)

            If _DTQuest.Rows.Count <= 0 Then
                Exit Sub
            End If
            Dim _foundRows() As Data.DataRow = Nothing

            ' "Select" means no gender was chosen, and _foundRows then stays Nothing. It is read
            ' only inside the Gender = "F" branch.
            If Gender <> "Select" Then
                _foundRows = _DTQuest.Select("[CCC_GENDERTYPE] = '" + Gender + "'")
            End If


            If _DTQuest.Select("[CCC_GENDERTYPE] = 'M'").Count > 0 Then
                _Questable = _DTQuest.Select("[CCC_GENDERTYPE] = 'M'").CopyToDataTable
            End If
            If _DTQuest.Select("[CCC_GENDERTYPE] = 'F'").Count > 0 Then
                _Questable2 = _DTQuest.Select("[CCC_GENDERTYPE] = 'F'").CopyToDataTable
            End If


            Dim cnt As Integer = _Questable.Rows.Count


            Dim TblQuestion As New HtmlTable
            TblQuestion.Attributes.Add("style", "width:100%;")
            TblQuestion.Attributes.Add("class", "tableClass")
            TblQuestion.ID = "TblQuestionMaster"

            Dim _HRow As New HtmlTableRow
            Dim _HCell As New HtmlTableCell
            _HCell.Attributes.Add("style", "width:50%;")
            Dim TblInner1 As New HtmlTable
            TblInner1.Attributes.Add("style", "width:100%;margin-bottom: -15px;")
            TblInner1.ID = "TblInner1"
            Dim _HCell1 As New HtmlTableCell
            _HCell1.Attributes.Add("style", "width:50%;")
            Dim TblInner2 As New HtmlTable
            TblInner2.Attributes.Add("style", "width:100%;")
            TblInner2.ID = "TblInner2"

            'html table for the women questionnaire
            Dim TblInner3 As New HtmlTable
            TblInner3.Attributes.Add("style", "width:100%;")
            TblInner3.ID = "TblInnerW"




            ' Each base question becomes one table row whose ID is its CCN_SLNO. btBillSave_Click
            ' reads that ID back as the question number.
            For j As Integer = 0 To _Questable.Rows.Count - 1 'BUG-45020
                Dim _NoCheckbox As New CheckBox
                Dim _YesCheckbox As New CheckBox

                Dim _NewText As New TextBox
                Dim _NewRow As New HtmlTableRow

                _NewText.Attributes.Add("style", "width:89%;")
                _NewRow.ID = _Questable.Rows(j).Item("CCN_SLNO").ToString
                ' The division is floating-point, so the left table takes every index up to and
                ' including half the count. With 5 questions cnt / 2 is 2.5, so indexes 0 to 2 go
                ' to TblInner1 and 3 to 4 go to TblInner2. With 4 questions, indexes 0 to 2 go
                ' left and only 3 goes right.
                If j <= cnt / 2 Then
                    Dim TD1 As New HtmlTableCell
                    TD1.Attributes.Add("style", "width:50%;")
                    TD1.InnerHtml = _Questable.Rows(j).Item("CCC_DESC").ToString + "<br>" + "<span >" + _Questable.Rows(j).Item("CCC_DESCREGLANG").ToString + "</span>"
                    _NewRow.Controls.Add(TD1)


                    Dim _CheckCell As New HtmlTableCell
                    _CheckCell.Attributes.Add("style", "width:22%;")
                    ' Control type "C" gets a Yes/No checkbox pair, both calling the client mutex
                    ' function on click. Type "T" gets a free-text box, and any other type leaves
                    ' the answer cell empty.
                    If _Questable.Rows(j).Item("CCC_CONTROLTYPE").ToString = "C" Then


                        _YesCheckbox.Text = "Yes"
                        _YesCheckbox.ID = "ChkYes_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _YesCheckbox.CssClass = "YesClass"
                        _YesCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")

                        _NoCheckbox.ID = "ChkNo_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _NoCheckbox.Text = "No"
                        _NoCheckbox.CssClass = "NoClass"
                        _NoCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")


                        _CheckCell.Controls.Add(_YesCheckbox)
                        _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))
                        _CheckCell.Controls.Add(_NoCheckbox)
                    ElseIf _Questable.Rows(j).Item("CCC_CONTROLTYPE").ToString = "T" Then

                        _NewText.Text = ""
                        _NewText.ID = "txtAddtext_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _NewText.CssClass = "NewText"

                        _CheckCell.Controls.Add(_NewText)
                        _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))

                    End If
                    _NewRow.Controls.Add(_CheckCell)

                    ' A master answer of "Y" adds a follow-up cell. It shows the CCC_YESQUEST
                    ' prompt with a TextYes_ box, or, when that is null, the CCC_NOQUEST prompt
                    ' with a TextNo_ box. Null or other values add no follow-up cell.
                    If Not IsDBNull(_Questable.Rows(j).Item("CCC_ANSWER")) Then
                        If _Questable.Rows(j).Item("CCC_ANSWER") = "Y" Then

                            Dim _YesCell As New HtmlTableCell
                            _YesCell.Attributes.Add("style", "width:15%;")
                            _YesCell.ID = "TdAnsTy_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                            If Not IsDBNull(_Questable.Rows(j).Item("CCC_YESQUEST")) Then

                                ' InnerHtml is set before the box is added because setting
                                ' InnerHtml replaces the cell's child controls. The reverse order
                                ' would drop the box.
                                _YesCell.InnerHtml = "<span class='TdClass'>" & _Questable.Rows(j).Item("CCC_YESQUEST") & "</span>"
                                Dim TextYes As New TextBox
                                TextYes.CssClass = "TdClass"
                                TextYes.ID = "TextYes_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                                _YesCell.Controls.Add(TextYes)

                            ElseIf Not IsDBNull(_Questable.Rows(j).Item("CCC_NOQUEST")) Then
                                _YesCell.InnerHtml = "<span class='TdClass'>" & _Questable.Rows(j).Item("CCC_NOQUEST") & "</span>"
                                Dim TextNo As New TextBox
                                TextNo.CssClass = "TdClass"
                                TextNo.ID = "TextNo_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                                _YesCell.Controls.Add(TextNo)

                            End If
                            _NewRow.Controls.Add(_YesCell)
                        End If

                    End If

                    ' Re-adding TblInner1 to _HCell on each left-side pass moves the same table
                    ' rather than copying it, so the cell ends up with one inner table.
                    TblInner1.Controls.Add(_NewRow)
                    _HCell.Controls.Add(TblInner1)

                Else

                    Dim TD2 As New HtmlTableCell
                    TD2.Attributes.Add("style", "width:50%;")
                    TD2.InnerHtml = _Questable.Rows(j).Item("CCC_DESC").ToString + "<br>" + "<span >" + _Questable.Rows(j).Item("CCC_DESCREGLANG").ToString + "</span>"
                    _NewRow.Controls.Add(TD2)

                    Dim _CheckCell As New HtmlTableCell
                    _CheckCell.Attributes.Add("style", "width:22%;")
                    If _Questable.Rows(j).Item("CCC_CONTROLTYPE").ToString = "C" Then
                        _YesCheckbox.ID = "ChkYes_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _YesCheckbox.Text = "Yes"
                        _YesCheckbox.CssClass = "YesClass"
                        _YesCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")

                        _NoCheckbox.ID = "ChkNo_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _NoCheckbox.Text = "No"
                        _NoCheckbox.CssClass = "NoClass"
                        _NoCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")


                        _CheckCell.Controls.Add(_YesCheckbox)
                        _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))
                        _CheckCell.Controls.Add(_NoCheckbox)

                    ElseIf _Questable.Rows(j).Item("CCC_CONTROLTYPE").ToString = "T" Then

                        _NewText.Text = ""
                        _NewText.ID = "txtAddtext_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                        _NewText.CssClass = "NewText"

                        _CheckCell.Controls.Add(_NewText)
                        _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))

                    End If
                    _NewRow.Controls.Add(_CheckCell)

                    If Not IsDBNull(_Questable.Rows(j).Item("CCC_ANSWER")) Then
                        If _Questable.Rows(j).Item("CCC_ANSWER") = "Y" Then


                            Dim _YesCell As New HtmlTableCell
                            _YesCell.ID = "TdAnsTy_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                            If Not IsDBNull(_Questable.Rows(j).Item("CCC_YESQUEST")) Then
                                _YesCell.InnerHtml = "<span class='TdClass'>" & _Questable.Rows(j).Item("CCC_YESQUEST") & "</span>"
                                Dim TextYes As New TextBox
                                TextYes.CssClass = "TdClass"
                                TextYes.ID = "TextYes_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                                _YesCell.Controls.Add(TextYes)
                            ElseIf Not IsDBNull(_Questable.Rows(j).Item("CCC_NOQUEST")) Then
                                _YesCell.InnerHtml = "<span class='TdClass'>" & _Questable.Rows(j).Item("CCC_NOQUEST") & "</span>"
                                Dim TextNo As New TextBox
                                TextNo.CssClass = "TdClass"
                                TextNo.ID = "TextNo_" + _Questable.Rows(j).Item("CCN_SLNO").ToString
                                _YesCell.Controls.Add(TextNo)

                            End If
                            _NewRow.Controls.Add(_YesCell)
                        End If
                    End If

                    TblInner2.Controls.Add(_NewRow)

                    _HCell1.Controls.Add(TblInner2)

                End If


                ' Adding the same _HRow on each pass moves it instead of duplicating it. After the
                ' loop, TblQuestion holds a single layout row at index 0 whenever the base list is
                ' non-empty, and btBillSave_Click relies on this when it reads women's rows from
                ' index 2.
                _HRow.Controls.Add(_HCell)
                _HRow.Controls.Add(_HCell1)

                TblQuestion.Controls.Add(_HRow)

            Next
            ' Women's rows are added straight to TblQuestion after a bold "WOMEN DONORS" header.
            ' For a female donor the order is: layout row, header, then one row per women's
            ' question.
            If Gender = "F" Then
                If _foundRows.Count > 0 Then
                    'add the header in before the women quesitons
                    Dim TRNewHeader As New HtmlTableRow
                    Dim TDNewHeader As New HtmlTableCell
                    TDNewHeader.Attributes.Add("colspan", "2")
                    TDNewHeader.Attributes.Add("style", "font-weight:bold;")
                    TDNewHeader.InnerText = "WOMEN DONORS"
                    TRNewHeader.Controls.Add(TDNewHeader)
                    TblQuestion.Controls.Add(TRNewHeader)
                    'completed adding the header in before the women questions
                    For k As Integer = 0 To _foundRows.Count - 1   'BUG-45020
                        Dim _NoCheckbox As New CheckBox
                        Dim _YesCheckbox As New CheckBox
                        Dim _NewText As New TextBox
                        Dim _NewRow As New HtmlTableRow
                        ' Row IDs are the bare CCN_SLNO as in the base list. Only the child
                        ' control IDs carry the W suffix.
                        _NewRow.ID = _foundRows(k).Item("CCN_SLNO").ToString
                        Dim TD2 As New HtmlTableCell
                        TD2.Attributes.Add("style", "width:50%;")
                        TD2.InnerHtml = _foundRows(k).Item("CCC_DESC").ToString + "<br>" + "<span >" + _foundRows(k).Item("CCC_DESCREGLANG").ToString + "</span>"
                        _NewRow.Controls.Add(TD2)
                        Dim _CheckCell As New HtmlTableCell

                        _NewText.Attributes.Add("style", "width:19%;")
                        _CheckCell.Attributes.Add("style", "width:20%;")

                        ' Labels and IDs come from _foundRows, while the control type is read from
                        ' _Questable2 at the same index. In this branch both hold the "F" rows of
                        ' the same table in the same order.
                        If _Questable2.Rows(k).Item("CCC_CONTROLTYPE").ToString = "C" Then


                            _YesCheckbox.Text = "Yes"
                            _YesCheckbox.ID = "ChkYesW_" + _foundRows(k).Item("CCN_SLNO").ToString
                            _YesCheckbox.CssClass = "YesClass"
                            _YesCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")

                            _NoCheckbox.ID = "ChkNoW_" + _foundRows(k).Item("CCN_SLNO").ToString
                            _NoCheckbox.Text = "No"
                            _NoCheckbox.CssClass = "NoClass"
                            _NoCheckbox.Attributes.Add("onclick", "javascript:mutex(this)")

                            _CheckCell.Controls.Add(_YesCheckbox)
                            _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))
                            _CheckCell.Controls.Add(_NoCheckbox)
                        ElseIf _Questable2.Rows(k).Item("CCC_CONTROLTYPE").ToString = "T" Then
                            _NewText.Text = ""
                            _NewText.ID = "txtAddtextW_" + _foundRows(k).Item("CCN_SLNO").ToString
                            _NewText.CssClass = "NewText"
                            _CheckCell.Controls.Add(_NewText)
                            _CheckCell.Controls.Add(New LiteralControl("&nbsp;"))

                        End If
                        _NewRow.Controls.Add(_CheckCell)


                        If Not IsDBNull(_foundRows(k).Item("CCC_ANSWER")) Then

                            If _foundRows(k).Item("CCC_ANSWER") = "Y" Then
                                Dim _YesCell As New HtmlTableCell
                                _YesCell.Attributes.Add("style", "width:15%;")
                                _YesCell.ID = "TdAnsTy_" + _foundRows(k).Item("CCN_SLNO").ToString
                                If Not IsDBNull(_foundRows(k).Item("CCC_YESQUEST")) Then
                                    _YesCell.InnerHtml = "<span class='TdClass'>" & _foundRows(k).Item("CCC_YESQUEST") & "</span>"

                                    Dim TextYes As New TextBox
                                    TextYes.CssClass = "TdClass"
                                    TextYes.ID = "TextYesW_" + _foundRows(k).Item("CCN_SLNO").ToString
                                    _YesCell.Controls.Add(TextYes)

                                ElseIf Not IsDBNull(_foundRows(k).Item("CCC_NOQUEST")) Then
                                    _YesCell.InnerHtml = _foundRows(k).Item("CCC_NOQUEST")
                                    Dim TextNo As New TextBox
                                    TextNo.CssClass = "TdClass"
                                    TextNo.ID = "TextNoW_" + _foundRows(k).Item("CCN_SLNO").ToString
                                    _YesCell.Controls.Add(TextNo)
                                End If
                                _NewRow.Controls.Add(_YesCell)
                            End If

                        End If
                        TblQuestion.Controls.Add(_NewRow)
                    Next
                End If
            End If


            ' The table is attached only after all rows exist; on any exception a warning is shown
            ' instead.
            PlhQuestionnaire.Controls.Add(TblQuestion)


        Catch ex As Exception
            RunScript("ShowError('Warning','Something went wrong');")
        End Try


    End Sub

    ''' <summary>
    ''' Builds the questionnaire for the selected gender and records the gender in hidgender, so
    ''' Page_Load rebuilds the same controls on later postbacks. In edit mode the saved answers are
    ''' filled in once the controls exist. btnSave_ServerClick also calls this directly with Nothing
    ''' arguments.
    ''' </summary>
    Protected Sub BtnGenQuest_Click(sender As Object, e As EventArgs) Handles BtnGenQuest.Click
        Dim Curgen As String = cmbGender.SelectedValue
        hidgender.Value = Curgen
        If Curgen = "Select" Then
            _genFunc.RunScript(Me, "ShowError('Warning','Please select gender');", True)
            Exit Sub
        End If
        If Val(hidEditval.Value) > 0 Then
            LoadDonorQuestionnaire(Curgen, hidEditval.Value, "E")
        Else
            LoadDonorQuestionnaire(Curgen, "", "")
        End If
        If Val(hidEditval.Value) > 0 Then
            RefillData(hidEditval.Value, cmbGender.SelectedValue)
        End If
        _genFunc.RunScript(Me, " $('#DivQuestion').show();", False)
    End Sub

    ''' <summary>
    ''' Ticks and fills the questionnaire controls from a donor's saved answers. It must run after
    ''' LoadDonorQuestionnaire because it only finds existing controls by ID, and a missing control
    ''' comes back Nothing and is skipped. For gender "F", women's answers are handled first through
    ''' the W-suffixed IDs; the second loop tries every saved answer against the base IDs.
    ''' </summary>
    Private Sub RefillData(ByVal DonorNo As String, Gender As String)
        Dim _BloodBankbll As New BloodBankBLL()

        Dim _genFunc As New GenFunction
        Dim _ChildTable As New Data.DataTable
        _ChildTable = _BloodBankbll.GetChildQuestionnaireValues(DonorNo, Trim(Session("HoCode")))
        Dim _Master As Data.DataTable = _BloodBankbll.GetDonorQuestionnaire("BB", Trim(Session("HoCode")), DonorNo, "E")
        ' The master list is re-read in edit mode only to get the question numbers for the chosen
        ' gender.
        Dim _foundRows() As Data.DataRow = _Master.Select("[CCC_GENDERTYPE] = '" + Gender + "'")

        If Gender = "F" Then
            If _foundRows.Count > 0 Then
                For k As Integer = 0 To _foundRows.Count - 1
                    Dim _YesCheckbox As CheckBox
                    Dim _NoCheckbox As CheckBox
                    Dim _NoAnsText As TextBox
                    Dim _YesAnsText As TextBox
                    Dim _DonorAnswer() As Data.DataRow

                    _YesCheckbox = DirectCast(PlhQuestionnaire.FindControl("ChkYesW_" + _foundRows(k).Item("CCN_SLNO").ToString), CheckBox)
                    _NoCheckbox = DirectCast(PlhQuestionnaire.FindControl("ChkNoW_" + _foundRows(k).Item("CCN_SLNO").ToString), CheckBox)
                    _YesAnsText = DirectCast(PlhQuestionnaire.FindControl("TextYesW_" + _foundRows(k).Item("CCN_SLNO").ToString), TextBox)
                    _NoAnsText = DirectCast(PlhQuestionnaire.FindControl("TextNoW_" + _foundRows(k).Item("CCN_SLNO").ToString), TextBox)
                    Dim _NewText As TextBox = DirectCast(PlhQuestionnaire.FindControl("txtAddtextW_" + _foundRows(k).Item("CCN_SLNO").ToString), TextBox)

                    ' Saved answers are matched to a women's question by CCN_SLNO. A question with
                    ' no saved row keeps its empty controls.
                    _DonorAnswer = _ChildTable.Select("[CCN_SLNO]=" & _foundRows(k).Item("CCN_SLNO") & "")
                    If _DonorAnswer.Count > 0 Then
                        If _DonorAnswer(0).Item("CCC_ANSWER") = "Y" Then
                            If Not IsNothing(_YesCheckbox) Then
                                _YesCheckbox.Checked = True
                                If Not IsNothing(_NoCheckbox) Then
                                End If
                            End If
                        ElseIf _DonorAnswer(0).Item("CCC_ANSWER") = "N" Then
                            If Not IsNothing(_NoCheckbox) Then
                                _NoCheckbox.Checked = True
                                If Not IsNothing(_YesCheckbox) Then
                                End If
                            End If
                        End If
                        ' For a yes/no question ("C"), stored follow-up text goes into the
                        ' TextNoW_ box; for free text it goes into the txtAddtextW_ box. When both
                        ' CCC_NOANS and CCC_YESANS are non-null on a free-text row, the YESANS
                        ' value is written last and wins.
                        If Not IsDBNull(_DonorAnswer(0).Item("CCC_NOANS")) Then
                            If _DonorAnswer(0).Item("CCC_CONTROLTYPE") = "C" Then
                                If Not IsNothing(_NoAnsText) Then
                                    _NoAnsText.Text = _DonorAnswer(0).Item("CCC_NOANS")
                                End If
                            Else
                                If Not IsNothing(_NewText) Then
                                    _NewText.Text = _DonorAnswer(0).Item("CCC_NOANS")
                                End If
                            End If
                        End If
                        If Not IsDBNull(_DonorAnswer(0).Item("CCC_YESANS")) Then
                            If _DonorAnswer(0).Item("CCC_CONTROLTYPE") = "C" Then
                                If Not IsNothing(_YesAnsText) Then
                                    _YesAnsText.Text = _DonorAnswer(0).Item("CCC_YESANS")
                                End If
                            Else

                                If Not IsNothing(_NewText) Then
                                    _NewText.Text = _DonorAnswer(0).Item("CCC_YESANS")
                                End If
                            End If
                        End If

                    End If
                Next
            End If
        End If

        ' Each saved answer is tried against the base-question IDs. Answers whose CCN_SLNO has no
        ' base control find Nothing and are skipped by the checks below.
        For i As Integer = 0 To _ChildTable.Rows.Count - 1
            Dim _YesCheckbox As CheckBox
            Dim _NoCheckbox As CheckBox
            Dim _NoAnsText As TextBox
            Dim _YesAnsText As TextBox
            Dim _NewText As TextBox
            _YesCheckbox = DirectCast(PlhQuestionnaire.FindControl("ChkYes_" + _ChildTable.Rows(i).Item("CCN_SLNO").ToString), CheckBox)
            _NoCheckbox = DirectCast(PlhQuestionnaire.FindControl("ChkNo_" + _ChildTable.Rows(i).Item("CCN_SLNO").ToString), CheckBox)
            _YesAnsText = DirectCast(PlhQuestionnaire.FindControl("TextYes_" + _ChildTable.Rows(i).Item("CCN_SLNO").ToString), TextBox)
            _NoAnsText = DirectCast(PlhQuestionnaire.FindControl("TextNo_" + _ChildTable.Rows(i).Item("CCN_SLNO").ToString), TextBox)

            _NewText = DirectCast(PlhQuestionnaire.FindControl("txtAddtext_" + _ChildTable.Rows(i).Item("CCN_SLNO").ToString), TextBox)
            ' "Y" ticks Yes and "N" ticks No. The other box is left as built, unticked.
            If _ChildTable.Rows(i).Item("CCC_ANSWER") = "Y" Then
                If Not IsNothing(_YesCheckbox) Then
                    _YesCheckbox.Checked = True

                    If Not IsNothing(_NoCheckbox) Then
                    End If
                End If
            End If

            If _ChildTable.Rows(i).Item("CCC_ANSWER") = "N" Then
                If Not IsNothing(_NoCheckbox) Then
                    _NoCheckbox.Checked = True
                    If Not IsNothing(_YesCheckbox) Then
                    End If
                End If

            End If
            If Not IsDBNull(_ChildTable.Rows(i).Item("CCC_YESANS")) Then
                If _ChildTable.Rows(i).Item("CCC_CONTROLTYPE").ToString = "C" Then
                    If Not IsNothing(_YesAnsText) Then
                        _YesAnsText.Text = _ChildTable.Rows(i).Item("CCC_YESANS").ToString
                    End If
                Else
                    'if question is of type free text
                    If Not IsNothing(_NewText) Then
                        _NewText.Text = _ChildTable.Rows(i).Item("CCC_YESANS").ToString
                    End If
                End If
            End If
            If Not IsDBNull(_ChildTable.Rows(i).Item("CCC_NOANS")) Then
                If _ChildTable.Rows(i).Item("CCC_CONTROLTYPE").ToString = "C" Then
                    If Not IsNothing(_NoAnsText) Then
                        _NoAnsText.Text = _ChildTable.Rows(i).Item("CCC_NOANS").ToString
                    End If
                Else
                    'if question is of type free text
                    If Not IsNothing(_NewText) Then
                        _NewText.Text = _ChildTable.Rows(i).Item("CCC_NOANS").ToString
                    End If
                End If

            End If


        Next i
    End Sub
#End Region

#Region "Button Events"
    ''' <summary>
    ''' Close on the search panel empties the six search boxes and shows the grid panel. It then
    ''' reloads the unfiltered donor list through InitializeInfo, which also resets the form to
    ''' new-donor mode.
    ''' </summary>
    Protected Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        txtDonorTypeSearch.Value = ""
        txtDonorIDSearch.Value = ""
        txtDonorNameSearch.Value = ""
        txtDonorCampSearch.Value = ""
        txtAddressSearch.Value = ""
        txtMobileSearch.Value = ""
        PRLeftDiv.Visible = False 'div control visibility 
        RunScript("$('#DIV2').removeClass('disply')", True) 'toggle grid div visiblity
        RunScript("$('#PRTitleDiv').addClass('disply');", True)
        btnAddNew.Visible = True
        InitializeInfo() 'laod grid data
    End Sub
    Protected Sub DRPbloodGroups_Change(ByVal sender As Object, ByVal e As EventArgs) Handles DRPbloodGroups.SelectedIndexChanged
        ' Refills the polarity list for the newly chosen group. setGridViewSelectedRowData also
        ' calls this handler directly.
        loadBloodPolarity()
    End Sub

    Protected Sub btnViewRegistered_ServerClick(sender As Object, e As EventArgs) Handles btnViewRegistered.ServerClick
        Dim _genFunc As New GenFunction
        Try
            ' InitializeInfo runs first so the grid is rebound and the edit state reset before the
            ' grid panel is shown and the save button hidden.
            InitializeInfo() 'grid data
            PRLeftDiv.Visible = False 'div control visibility 
            RunScript("$('#DIV2').removeClass('disply');", True) 'toggle grid div visiblity
            RunScript("$('#PRTitleDiv').addClass('disply');", True)
            btnAddNew.Visible = True
            btnViewRegistered.Visible = False
            btnSave.Visible = False
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Protected Sub btnAddNew_ServerClick(sender As Object, e As EventArgs) Handles btnAddNew.ServerClick
        Try
            ' Returns to the entry panel for a new donor. Exceptions here are dropped without
            ' logging.
            PRLeftDiv.Visible = True 'div control visibility 
            RunScript("$('#DIV2').addClass('disply');", True) 'toggle grid div visiblity
            RunScript("$('#PRTitleDiv').removeClass('disply');", True)
            btnAddNew.Visible = False
            btnViewRegistered.Visible = True
            btnSave.Visible = True
            InitializeInfo() 'laod grid data
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Blood polarity"
    ''' <summary>
    ''' Binds the polarity dropdown to rows whose BGC_NAME equals the selected group, showing
    ''' "alias" with BGC_RHTYPE as the value. With no group selected, no DataSource is assigned
    ''' here, and on a fresh request the list then holds only "--Select--". If no row matches the
    ''' group, CopyToDataTable raises and the catch only logs, leaving the list unchanged.
    ''' </summary>
    Sub loadBloodPolarity()
        Dim _Bloodbankbll As New BloodBankBLL()
        Dim _Table As New Data.DataTable

        Try
            _Table = _Bloodbankbll.loadBloodPolarity()
            If _Table.Rows.Count > 0 Then
                If DRPbloodGroups.SelectedIndex > 0 Then
                    DRPBloodPolarity.DataSource = _Table.Select("BGC_NAME='" & DRPbloodGroups.SelectedItem.Value & "' ").CopyToDataTable
                End If
                DRPBloodPolarity.Items.Clear()
                DRPBloodPolarity.DataTextField = "alias"
                DRPBloodPolarity.DataValueField = "BGC_RHTYPE"
                DRPBloodPolarity.DataBind()
                DRPBloodPolarity.Items.Insert(0, "--Select--")
            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

#Region "Mandatory Fields"

    'For Setting Mandatory Color BugID:36819
    Private Sub LoadMandatoryFields()
        Dim _genFunc As New GenFunction
        Try
            Dim _Table As Data.DataTable
            Dim _BO As New SettingsBLL()

            ' Reads the mandatory-field settings for module "BB". A row for screen
            ' DONORREGISTRATION and field BGCODE gives both dropdowns the Mandatory CSS class and
            ' sets hidmandatory to "Y", which validateData enforces. No such row, or no rows at
            ' all, sets "N".
            _Table = _BO.GetMandatoryFieldsForModule("BB")

            If _Table.Rows.Count > 0 Then
                If _Table.Select("[MDC_SCREEN]='DONORREGISTRATION' AND [MDC_FIELD]='BGCODE'").Count > 0 Then
                    DRPbloodGroups.Attributes.Add("class", "Mandatory")
                    DRPBloodPolarity.Attributes.Add("class", "Mandatory")
                    hidmandatory.Value = "Y"
                Else
                    DRPbloodGroups.Attributes.Remove("Mandatory")
                    DRPBloodPolarity.Attributes.Remove("Mandatory")
                    hidmandatory.Value = "N"
                End If
            Else
                DRPbloodGroups.Attributes.Remove("Mandatory")
                DRPBloodPolarity.Attributes.Remove("Mandatory")
                hidmandatory.Value = "N"
            End If
        Catch ex As Exception
            _genFunc.RunScript(Me, "ShowError('Error','Failed to load mandatory fields');", True)
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

    'title dropdown change bug_id 40240 on 6/8/19
    Protected Sub cmbtitle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbtitle.SelectedIndexChanged
        Dim _Bloodbankbll As New BloodBankBLL()
        Dim _Table As New Data.DataTable
        Dim Gender As String = ""
        ' Choosing a title sets the gender from the salutation's SAC_SEX. "O" puts the gender back
        ' to "Select" so the user must choose; any other value must exist in cmbGender, or setting
        ' SelectedValue raises.
        _Table = _Bloodbankbll.GetSalutationForDonorRegistration(cmbtitle.SelectedValue)
        If _Table.Rows.Count > 0 Then
            Gender = _Table.Rows(0)("SAC_SEX").ToString
            If Gender = "O" Then
                cmbGender.SelectedValue = "Select"
            Else
                cmbGender.SelectedValue = Gender
            End If
        End If
        txtRelation.Disabled = True
        txtPatientID.Disabled = True
        txtEmail.Disabled = True
    End Sub

#End Region

#Region "Send OTP"

    ''' <summary>
    ''' Creates a six-digit code and keeps it in Session("OTPCode") for btBillSave_Click to compare.
    ''' It sends the code by SMS through the URL held in the "PatientApp" mobile-app settings, and
    ''' the message names the first hospital record returned by HospitalBLL. A successful request
    ''' calls the client ShowMobileOTP function; a failed one shows a warning and saves nothing.
    ''' </summary>
    Sub SendOtp()
        Dim _HospitalDto As New HospitalDto
        Dim _HospitalBLL As New HospitalBLL
        Dim _criteria As New Criteria
        Dim msg As String = ""
        _HospitalDto = _HospitalBLL.Retrieve(_criteria)(0)
        Dim min As Integer
        Dim max As Integer
        Dim _PortalBLL As New PortalUserBLL
        Dim _dt As New Data.DataTable
        'Send OTP to mobile value if OTP in donor reg ='Y' 26/10/18
        Dim AuthId As String
        Session("OTPCode") = Nothing
        min = 100000
        max = 999999
        ' GetSecureRandom excludes its upper bound, so with 100000 and 999999 the code lies
        ' between 100000 and 999998 and always has six digits.
        Session("OTPCode") = GetSecureRandom(min, max)

        AuthId = "YOUR_SMS_AUTH_ID"
        Dim OTP_Message As String = "Thank you for registering with " & _HospitalDto.HospitalName & ". " + Convert.ToString(Session("OTPCode")) + " is your verification code to verify your mobile number."

        _dt = _PortalBLL.GetMobAppSettings("PatientApp")

        Dim _url As String = ""
        Dim _basesmsurl As String = ""
        If _dt.Rows.Count > 0 Then
            _basesmsurl = _dt.Rows(0)("Msc_Msgurl").ToString()
            ' The stored URL points at ChatbotService.aspx. The SMS address is formed by swapping
            ' in SmsService.aspx at the same location and adding AuthId, Mobileno and Message as
            ' query parameters.
            _url = _dt.Rows(0)("Msc_Msgurl").ToString().Trim().Replace("ChatbotService.aspx", "SmsService.aspx") + "?AuthId=" + AuthId + "&Mobileno=" _
                   + txtMobile.Value.Trim() + "&Message=" + OTP_Message
        Else
            _genFunc.RunScript(Me, "$('#btBillSave').click();", True)
        End If

        Dim _responseString As String = ""
        ' With no settings row or a blank URL, the session code is cleared and btBillSave is
        ' clicked directly. Registration then goes ahead without verification.
        If _basesmsurl.Trim() <> "" Then
            If _genFunc.SendRequest(_url, "", "GET", _responseString, Nothing) Then
                _genFunc.RunScript(Me, "ShowMobileOTP();", True)
            Else
                _genFunc.RunScript(Me, "ShowError('Warning','Failed tosend Otp ! ');", True)
            End If
        Else
            Session("OTPCode") = Nothing
            _genFunc.RunScript(Me, "$('#btBillSave').click();", True)
        End If
    End Sub

    ''' <summary>
    ''' Draws four random bytes and reads them as an unsigned 32-bit number. It reduces that number
    ''' modulo (maxValue - minValue) and adds minValue, so results run from minValue to maxValue -
    ''' 1. Example: with 100000 and 999999, a drawn value of 1000000 gives 100000 + (1000000 mod
    ''' 899999) = 200001. maxValue must exceed minValue, since a zero modulus raises.
    ''' </summary>
    Private Function GetSecureRandom(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Dim _bytes(3) As Byte
        Using _rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            _rng.GetBytes(_bytes)
        End Using
        Dim _value As UInteger = BitConverter.ToUInt32(_bytes, 0)
        Return minValue + CInt(_value Mod CUInt(maxValue - minValue))
    End Function

#End Region

#Region "Insert Donor"

    ''' <summary>
    ''' Second stage of saving, reached through a client-side click after btnSave_ServerClick has
    ''' passed its checks. It verifies the OTP when enabled, maps the form onto BloodBankDonorDto
    ''' and collects every questionnaire row as a BloodBankDonorQuestionnaire item. The
    ''' questionnaire controls exist here only because Page_Load rebuilt them from hidgender before
    ''' this handler ran.
    ''' </summary>
    Protected Sub btBillSave_Click(sender As Object, e As EventArgs) Handles btBillSave.Click '17824
        Try
            Dim _Bloodbankbll As BloodBankBLL
            Dim _BloodBankDonorDto As New BloodBankDonorDto
            Dim _BloodBankDonorDQ As List(Of BloodBankDonorQuestionnaire)
            Dim _genFunc As New GenFunction
            Dim _bloodgroupCode As String = ""
            ' The OTP is compared only when OTP is enabled and a code is held in session. SendOtp
            ' clears the session code when no SMS URL is configured, so that path saves without a
            ' code.
            If hidSendOtp.Value = "Y" AndAlso Not IsNothing(Session("OTPCode")) AndAlso txtOtp.Value.Trim <> Session("OTPCode").ToString Then
                RunScript("ShowMobileOTP(); ShowError('Warning','Invalid OTP');", True)
                Exit Sub
            End If
            _Bloodbankbll = New BloodBankBLL
            _BloodBankDonorDQ = New List(Of BloodBankDonorQuestionnaire)
            _BloodBankDonorDto.Salution = cmbtitle.SelectedValue
            _BloodBankDonorDto.DonorName = txtDonorName.Value
            ' Gender is the upper-cased first letter of the displayed gender text, not the
            ' dropdown value.
            _BloodBankDonorDto.Gender = Left(cmbGender.SelectedItem.Text.Trim, 1).ToUpper
            Dim _datechk As DateTime
            _datechk = Nothing
            ' DOB and registration date must both parse as day/month/year. A failure throws into
            ' the catch, which shows the generic save error.
            If Not _genFunc.ConvertToDate(txtDOB.Value, _datechk, "dd/MM/yyyy") Then
                Throw New Exception("Invalid Date of Birth")
            End If
            _BloodBankDonorDto.Address1 = txtAdd1.Value
            _BloodBankDonorDto.Street_Add2 = txtAdd3.Value
            _BloodBankDonorDto.Location_Add3 = txtAdd4.Value
            _BloodBankDonorDto.City_Add4 = txtCity.Value
            _BloodBankDonorDto.DOB = _datechk
            ' Age comes from the years box only. Val turns text such as "abc" or a blank box into
            ' 0.
            _BloodBankDonorDto.age = CInt(Val(txtAgeYears.Value))
            _BloodBankDonorDto.Nationality = hidNationality.Value
            ' Both nationality fields receive the same hidden code.
            _BloodBankDonorDto.NC_CODE = hidNationality.Value
            _BloodBankDonorDto.ST_CODE = hidstate.Value
            _BloodBankDonorDto.Occupation = hidOccupation.Value
            If chkMarried.Checked Then
                _BloodBankDonorDto.Married = "M"c
            Else
                _BloodBankDonorDto.Married = "S"c
            End If
            If chkRelation.Checked Then
                _BloodBankDonorDto.RelationStatus = "Y"c
                _BloodBankDonorDto.Relation = hidRelation.Value
            Else
                _BloodBankDonorDto.RelationStatus = "N"c
                _BloodBankDonorDto.Relation = ""
            End If
            If chkPatient.Checked Then
                _BloodBankDonorDto.PatientStatus = "Y"c
                _BloodBankDonorDto.PatientID = txtPatientID.Value
            Else
                _BloodBankDonorDto.PatientStatus = "N"c
                _BloodBankDonorDto.PatientID = ""
            End If
            _BloodBankDonorDto.Mobile = txtMobile.Value
            _BloodBankDonorDto.LandPhone = txtHomePhone.Value
            _BloodBankDonorDto.WorkPhone = txtWorkPhone.Value
            If chkNAEmail.Checked Then
                _BloodBankDonorDto.Email = txtEmail.Value
            Else
                _BloodBankDonorDto.Email = ""
            End If

            _BloodBankDonorDto.Weight = Val(txtWeight.Value)
            ' No group saves all three blood fields as Nothing, and a group alone saves only the
            ' name. Group plus polarity saves both, and also the upper-cased code from
            ' GetBloodGroupExistStatus when that is non-blank. A polarity without a group matches
            ' no branch and leaves the fields at their defaults.
            If DRPbloodGroups.SelectedIndex = 0 AndAlso DRPBloodPolarity.SelectedIndex = 0 Then
                _BloodBankDonorDto.NameBloodGroup = Nothing
                _BloodBankDonorDto.RHtypeBloodGroup = Nothing
                _BloodBankDonorDto.BloodGroup = Nothing
            ElseIf DRPbloodGroups.SelectedIndex <> 0 AndAlso DRPBloodPolarity.SelectedIndex = 0 Then
                _BloodBankDonorDto.NameBloodGroup = DRPbloodGroups.SelectedItem.Text.Trim
                _BloodBankDonorDto.RHtypeBloodGroup = Nothing
                _BloodBankDonorDto.BloodGroup = Nothing
            ElseIf DRPbloodGroups.SelectedIndex <> 0 AndAlso DRPBloodPolarity.SelectedIndex <> 0 Then
                _BloodBankDonorDto.NameBloodGroup = DRPbloodGroups.SelectedItem.Text.Trim
                _BloodBankDonorDto.RHtypeBloodGroup = DRPBloodPolarity.SelectedValue
                _bloodgroupCode = UCase(Convert.ToString(_Bloodbankbll.GetBloodGroupExistStatus(DRPbloodGroups.SelectedItem.Text, DRPBloodPolarity.SelectedValue)))
                If Len(Trim(_bloodgroupCode)) > 0 Then
                    _BloodBankDonorDto.BloodGroup = _bloodgroupCode
                End If
            End If
            _datechk = Nothing
            If Not _genFunc.ConvertToDate(txtRegDate.Value, _datechk, "dd/MM/yyyy") Then
                Throw New Exception("Invalid Date of Registartion")
            End If
            _BloodBankDonorDto.RegDate = _datechk
            _BloodBankDonorDto.DonorType = cmbDonorType.SelectedValue
            _BloodBankDonorDto.camp = hidBloodCamp.Value '15619
            ' The creating user comes from Session("UserCode"), which is also stamped on each
            ' questionnaire answer below.
            _BloodBankDonorDto.User = Session("UserCode")
            _BloodBankDonorDto.Regptno = hidPatientId.Value

            'manually adding the fixed questionnire data in backend
            'first in the table TblInner1 
            Dim TblMasterQ As New HtmlTable
            ' These lookups use the table IDs assigned in LoadDonorQuestionnaire. If no
            ' questionnaire was built they return Nothing, and the guarded loops add no answers.
            TblMasterQ = DirectCast(PlhQuestionnaire.FindControl("TblQuestionMaster"), HtmlTable)
            Dim TblInner1 As New HtmlTable
            TblInner1 = DirectCast(PlhQuestionnaire.FindControl("TblInner1"), HtmlTable)
            Dim TblInner2 As New HtmlTable
            TblInner2 = DirectCast(PlhQuestionnaire.FindControl("TblInner2"), HtmlTable)
            If Not IsNothing(TblInner1) Then
                ' Each row of the left table is one base question, with its row ID as CCN_SLNO.
                ' Yes ticked stores "Y" with the TextYes_ text; otherwise No ticked stores "N"
                ' with the TextNo_ text. With neither ticked, CCC_ANSWER stays unset.
                For i As Integer = 0 To TblInner1.Controls.Count - 1
                    Dim BloodDQ As New BloodBankDonorQuestionnaire

                    BloodDQ.CCN_SLNO = TblInner1.Rows(i).ID

                    Dim _YesCheckbox As CheckBox
                    Dim _NoCheckbox As CheckBox
                    Dim _YestextBox As TextBox
                    Dim _NoTextBox As TextBox
                    Dim _NewText As TextBox

                    _YesCheckbox = DirectCast(TblInner1.Controls(i).FindControl("ChkYes_" + TblInner1.Rows(i).ID.ToString + ""), CheckBox)
                    _NoCheckbox = DirectCast(TblInner1.Controls(i).FindControl("ChkNo_" + TblInner1.Rows(i).ID.ToString + ""), CheckBox)
                    _YestextBox = DirectCast(TblInner1.Controls(i).FindControl("TextYes_" + TblInner1.Rows(i).ID.ToString + ""), TextBox)
                    _NoTextBox = DirectCast(TblInner1.Controls(i).FindControl("TextNo_" + TblInner1.Rows(i).ID.ToString + ""), TextBox)
                    _NewText = DirectCast(TblInner1.Controls(i).FindControl("txtAddtext_" + TblInner1.Rows(i).ID.ToString + ""), TextBox)
                    If Not IsNothing(_YesCheckbox) Then
                        If _YesCheckbox.Checked Then
                            BloodDQ.CCC_ANSWER = "Y"
                            If Not IsNothing(_YestextBox) Then
                                BloodDQ.CCC_YESANS = _YestextBox.Text
                            End If
                        Else
                            If Not IsNothing(_NoCheckbox) Then
                                If _NoCheckbox.Checked Then
                                    BloodDQ.CCC_ANSWER = "N"
                                    If Not IsNothing(_NoTextBox) Then
                                        BloodDQ.CCC_NOANS = _NoTextBox.Text
                                    End If
                                End If
                            End If
                        End If
                    End If
                    'now handling the free text answers here
                    If Not IsNothing(_NewText) Then

                        ' A free-text box, when present, always overwrites CCC_YESANS for this
                        ' row.
                        BloodDQ.CCC_YESANS = _NewText.Text
                    ElseIf IsNothing(_NoTextBox) Then
                        BloodDQ.CCC_NOANS = ""
                    End If
                    BloodDQ.ModuleCode = "BB"
                    BloodDQ.UserCode = Session("UserCode")
                    _BloodBankDonorDQ.Add(BloodDQ)
                Next
            End If

            If Not IsNothing(TblInner2) Then
                ' The right table is read the same way, except that free text is taken only when
                ' CCC_YESANS is still empty. VB compares Nothing as equal to "", so an unset value
                ' counts as empty.
                For i As Integer = 0 To TblInner2.Controls.Count - 1
                    Dim BloodDQ As New BloodBankDonorQuestionnaire

                    BloodDQ.CCN_SLNO = TblInner2.Rows(i).ID

                    Dim _YesCheckbox As CheckBox
                    Dim _NoCheckbox As CheckBox
                    Dim _YestextBox As TextBox
                    Dim _NoTextBox As TextBox
                    Dim _NewText As TextBox

                    _YesCheckbox = DirectCast(TblInner2.Controls(i).FindControl("ChkYes_" + TblInner2.Rows(i).ID.ToString + ""), CheckBox)
                    _NoCheckbox = DirectCast(TblInner2.Controls(i).FindControl("ChkNo_" + TblInner2.Rows(i).ID.ToString + ""), CheckBox)
                    _YestextBox = DirectCast(TblInner2.Controls(i).FindControl("TextYes_" + TblInner2.Rows(i).ID.ToString + ""), TextBox)
                    _NoTextBox = DirectCast(TblInner2.Controls(i).FindControl("TextNo_" + TblInner2.Rows(i).ID.ToString + ""), TextBox)
                    _NewText = DirectCast(TblInner2.Controls(i).FindControl("txtAddtext_" + TblInner2.Rows(i).ID.ToString + ""), TextBox)
                    If Not IsNothing(_YesCheckbox) Then
                        If _YesCheckbox.Checked Then
                            BloodDQ.CCC_ANSWER = "Y"
                            If Not IsNothing(_YestextBox) Then
                                BloodDQ.CCC_YESANS = _YestextBox.Text
                            End If
                        Else
                            If Not IsNothing(_NoCheckbox) Then
                                If _NoCheckbox.Checked Then
                                    BloodDQ.CCC_ANSWER = "N"
                                    If Not IsNothing(_NoTextBox) Then
                                        BloodDQ.CCC_NOANS = _NoTextBox.Text
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If BloodDQ.CCC_YESANS = "" Then
                        If Not IsNothing(_NewText) Then
                            BloodDQ.CCC_YESANS = _NewText.Text
                        ElseIf IsNothing(_NoTextBox) Then
                            BloodDQ.CCC_NOANS = ""
                        End If
                    End If
                    BloodDQ.ModuleCode = "BB"
                    BloodDQ.UserCode = Session("UserCode")
                    _BloodBankDonorDQ.Add(BloodDQ)
                Next

            End If

            'for the women quesionnire part
            If Not IsNothing(TblMasterQ) Then
                If cmbGender.SelectedValue = "F" Then
                    ' Index 0 of TblQuestion is the layout row holding both inner tables and index
                    ' 1 is the "WOMEN DONORS" header, so women's question rows start at index 2. A
                    ' missing control falls back to the new unattached instance created below,
                    ' which reads as unticked and empty.
                    For i As Integer = 2 To TblMasterQ.Controls.Count - 1
                        Dim BloodDQ As New BloodBankDonorQuestionnaire
                        Dim _YesCheckboxW As New CheckBox
                        Dim _NoCheckboxW As New CheckBox
                        Dim _YestextBoxW As New TextBox
                        Dim _NoTextBoxW As New TextBox
                        Dim _NewTextW As New TextBox

                        BloodDQ.CCN_SLNO = TblMasterQ.Rows(i).ID

                        If Not IsNothing(TblMasterQ.Controls(i).FindControl("ChkYesW_" + TblMasterQ.Rows(i).ID.ToString + "")) Then
                            _YesCheckboxW = DirectCast(TblMasterQ.Controls(i).FindControl("ChkYesW_" + TblMasterQ.Rows(i).ID.ToString + ""), CheckBox)
                        End If
                        If Not IsNothing(TblMasterQ.Controls(i).FindControl("ChkNoW_" + TblMasterQ.Rows(i).ID.ToString + "")) Then
                            _NoCheckboxW = DirectCast(TblMasterQ.Controls(i).FindControl("ChkNoW_" + TblMasterQ.Rows(i).ID.ToString + ""), CheckBox)
                        End If
                        If Not IsNothing(TblMasterQ.Controls(i).FindControl("TextYesW_" + TblMasterQ.Rows(i).ID.ToString + "")) Then
                            _YestextBoxW = DirectCast(TblMasterQ.Controls(i).FindControl("TextYesW_" + TblMasterQ.Rows(i).ID.ToString + ""), TextBox)
                        End If
                        If Not IsNothing(TblMasterQ.Controls(i).FindControl("TextNoW_" + TblMasterQ.Rows(i).ID.ToString + "")) Then
                            _NoTextBoxW = DirectCast(TblMasterQ.Controls(i).FindControl("TextNoW_" + TblMasterQ.Rows(i).ID.ToString + ""), TextBox)
                        End If
                        If Not IsNothing(TblMasterQ.Controls(i).FindControl("txtAddtextW_" + TblMasterQ.Rows(i).ID.ToString + "")) Then
                            _NewTextW = DirectCast(TblMasterQ.Controls(i).FindControl("txtAddtextW_" + TblMasterQ.Rows(i).ID.ToString + ""), TextBox)
                        End If

                        If Not IsNothing(_YesCheckboxW) Then
                            If _YesCheckboxW.Checked Then
                                BloodDQ.CCC_ANSWER = "Y"
                                If Not IsNothing(_YestextBoxW) Then
                                    BloodDQ.CCC_YESANS = _YestextBoxW.Text
                                End If
                            Else
                                If Not IsNothing(_NoCheckboxW) Then
                                    If _NoCheckboxW.Checked Then
                                        BloodDQ.CCC_ANSWER = "N"
                                        If Not IsNothing(_NoTextBoxW) Then
                                            BloodDQ.CCC_NOANS = _NoTextBoxW.Text
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' _NewTextW is never Nothing because it starts as a new TextBox. When no
                        ' follow-up text was taken, its text, empty for a yes/no question, is
                        ' stored in CCC_YESANS.
                        If BloodDQ.CCC_YESANS = "" Then
                            If Not IsNothing(_NewTextW) Then
                                BloodDQ.CCC_YESANS = _NewTextW.Text
                            Else
                                BloodDQ.CCC_NOANS = ""
                            End If
                        End If

                        BloodDQ.ModuleCode = "BB"
                        BloodDQ.UserCode = Session("UserCode")

                        _BloodBankDonorDQ.Add(BloodDQ)
                    Next
                End If
            End If


            'Insert BloodBankDonor End'
            Dim _Done As Boolean
            ' A positive hidEditval updates that donor; otherwise "0" is passed for a new
            ' registration.
            If Val(hidEditval.Value) > 0 Then
                _Done = _Bloodbankbll.InsertBloodBankDonors(_BloodBankDonorDto, hidEditval.Value, _BloodBankDonorDQ, Trim(Session("HoCode")))
            Else
                _Done = _Bloodbankbll.InsertBloodBankDonors(_BloodBankDonorDto, "0", _BloodBankDonorDQ, Trim(Session("HoCode")))
            End If
            ' Success clears the session OTP so the same code cannot be used again. With gobackto
            ' "newdonor", the ID shown in divDonorid goes into hidEditval for the client
            ' FixGobackURL script; otherwise the form resets for the next donor.
            If _Done Then
                Session("OTPCode") = Nothing
                RunScript("ShowSuccess();")
                If (Request("gobackto").Trim.ToLower) = "newdonor" Then 'when coming back from other screen
                    hidEditval.Value = divDonorid.InnerText.ToString()
                    RunScript("FixGobackURL();", True)
                Else
                    btnPrint.Visible = False
                    btnViewRegistered.Visible = True
                    InitializeInfo()
                    clear()
                End If
            Else
                ' On failure the save button is re-enabled on the client so the user can retry.
                RunScript("ShowError('Warning','Sorry, Unable to save...Something went wrong ');")
                '38764
                RunScript("$('#btnSave').removeAttr('disabled');", True)
            End If


        Catch ex As Exception
            RunScript("ShowError('Warning','Sorry, Unable to save...Something went wrong ');")
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub
#End Region

#Region "Function to Get Patient Data by ajax if Patient ID Typed"
    ''' <summary>
    ''' Fills the donor form from the patient record whose number is in hidPatientId, then rebinds
    ''' the blood dropdowns and builds the questionnaire for the patient's sex. The hdn fields
    ''' receive the loaded name, DOB and first two address lines as the duplicate-check baseline. A
    ''' null title or sex leaves that dropdown as it was, and nothing changes when the patient is
    ''' not found.
    ''' </summary>
    Protected Sub btnGetPatient_Click(sender As Object, e As EventArgs) Handles btnGetPatient.Click
        Try
            Dim _Table As Data.DataTable
            Dim _genFunc As New GenFunction
            _Table = New Data.DataTable
            Dim _PatientBLL As PatientBLL
            Dim _RegistrationBLL As New RegistrationBLL
            _PatientBLL = New PatientBLL
            ' divPatientID shows the converted number, while the lookup below uses the raw hidden
            ' value.
            divPatientID.InnerText = _PatientBLL.PatientNumberConvert(hidPatientId.Value)
            _Table = _RegistrationBLL.GetPatientById(hidPatientId.Value, "", "", "", "", "")
            If _Table.Rows.Count > 0 Then
                'Bug_#40237 Remove mr, ms default for patient
                If IsDBNull(_Table.Rows(0).Item("SalutationCode")) Then
                Else
                    cmbtitle.SelectedValue = _Table.Rows(0).Item("SalutationCode")
                End If
                txtDonorName.Value = _Table.Rows(0).Item("PTC_PTNAME").ToString()
                hdndonorname.Value = _Table.Rows(0).Item("PTC_PTNAME").ToString()

                'Remove sex O(Others) from Donor registration page dropdown list #38763 
                If IsDBNull(_Table.Rows(0).Item("PTC_SEX")) Then
                Else
                    cmbGender.SelectedValue = _Table.Rows(0).Item("PTC_SEX")
                End If


                txtAdd1.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_LOADD1")), "", _Table.Rows(0).Item("PTC_LOADD1"))
                hdnAdd1.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_LOADD1")), "", _Table.Rows(0).Item("PTC_LOADD1"))
                txtAdd3.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_LOADD2")), "", _Table.Rows(0).Item("PTC_LOADD2"))
                hdnAdd3.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_LOADD2")), "", _Table.Rows(0).Item("PTC_LOADD2"))
                txtAdd4.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_LOADD3")), "", _Table.Rows(0).Item("PTC_LOADD3"))
                txtCity.Value = IIf(IsDBNull(_Table.Rows(0).Item("REGION")), "", _Table.Rows(0).Item("REGION"))
                ' DOB is formatted as day/month/year, the format btBillSave_Click parses. The blur
                ' script then lets client logic bound to the DOB box react to the new value.
                txtDOB.Value = _genFunc.GetDateString(_Table.Rows(0).Item("PTD_DOB"), "dd/MM/yyyy")
                hdnDOB.Value = _genFunc.GetDateString(_Table.Rows(0).Item("PTD_DOB"), "dd/MM/yyyy")
                _genFunc.RunScript(Me, "$('#txtDOB').blur();", True)
                txtRegDate.Value = _genFunc.GetDateString(_Table.Rows(0).Item("PTD_DATE").ToString(), "dd/MM/yyyy")
                txtNationality.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_NATIONALITY")), "", _Table.Rows(0).Item("PTC_NATIONALITY"))
                hidNationality.Value = IIf(IsDBNull(_Table.Rows(0).Item("NATIONALCODE")), "", _Table.Rows(0).Item("NATIONALCODE"))
                hidSelNationCode.Value = IIf(IsDBNull(_Table.Rows(0).Item("NATIONALCODE")), "", _Table.Rows(0).Item("NATIONALCODE"))
                txtOccupation.Value = IIf(IsDBNull(_Table.Rows(0).Item("OccupationCode")), "", _Table.Rows(0).Item("OccupationCode"))
                hidOccupation.Value = IIf(IsDBNull(_Table.Rows(0).Item("OCCUPATION")), "", _Table.Rows(0).Item("OCCUPATION"))
                hidstate.Value = IIf(IsDBNull(_Table.Rows(0).Item("ST_CODE")), "", _Table.Rows(0).Item("ST_CODE"))
                txtState.Value = IIf(IsDBNull(_Table.Rows(0).Item("ST_DESC")), "", _Table.Rows(0).Item("ST_DESC"))
                If Left(_Table.Rows(0).Item("MARRITALSTATUS").ToString.Trim.ToUpper, 1) = "M" Then
                    chkMarried.Checked = True
                Else
                    chkMarried.Checked = False
                End If
                txtMobile.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_MOBILE")), "", _Table.Rows(0).Item("PTC_MOBILE"))
                txtHomePhone.Value = IIf(IsDBNull(_Table.Rows(0).Item("PRPHONE")), "", _Table.Rows(0).Item("PRPHONE"))
                txtWorkPhone.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_OFFPHONE")), "", _Table.Rows(0).Item("PTC_OFFPHONE"))
                ' A blank e-mail unticks the e-mail checkbox and clears the box.
                ' resetCHKdisabilities below then disables the box on the client.
                If _Table.Rows(0).Item("PTC_EMAIL").ToString <> "" Then
                    txtEmail.Value = IIf(IsDBNull(_Table.Rows(0).Item("PTC_EMAIL").ToString), "", _Table.Rows(0).Item("PTC_EMAIL").ToString().Trim())
                    chkNAEmail.Checked = True
                Else
                    chkNAEmail.Checked = False
                    txtEmail.Value = ""
                End If

                loadBloodGroups()
                loadBloodPolarity()
                RunScript("loadTabs();", True)

                resetCHKdisabilities()
                ' Built without a donor ID or mode, because the patient is being registered as a
                ' new donor.
                LoadDonorQuestionnaire(_Table.Rows(0).Item("PTC_SEX").ToString.Trim(), "", "")


            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

End Class
