Imports Npgsql
Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reads and writes donor registration data. Every method except InsertBloodBankDonors opens
    ''' and closes its own connection through Db.Table. The save runs all of its statements on one
    ''' connection inside one transaction.
    ''' </summary>
    Public Class BloodBankBLL

        ''' <summary>
        ''' Takes the first bb_setting row of the hospital. Age, weight and the two code columns go
        ''' through ToString, so a NULL there becomes an empty string. The two ID settings and the
        ''' OTP flag are assigned as the column values themselves.
        ''' </summary>
        Public Function GetBloodBankParaMeterSettings(ByVal hoCode As String) As BloodBankParamSetingDTO
            Dim _table = Db.Table("SELECT * FROM bb_setting WHERE ho_code = @p0", hoCode)
            ' No settings row gives Nothing, which InsertBloodBankDonors reads as yearly IDs with
            ' an empty prefix.
            If _table.Rows.Count = 0 Then Return Nothing
            Dim _row = _table.Rows(0)
            Return New BloodBankParamSetingDTO With {.DonorIdYearly = _row("donor_id_yearly"), .DonorIdPrefix = _row("donor_id_prefix"),
                .MinAge = _row("min_age").ToString, .MaxAge = _row("max_age").ToString, .MinWeight = _row("min_weight").ToString,
                .Opcncode = _row("opcncode").ToString, .Ptcode = _row("ptcode").ToString, .Otpindonorreg = _row("otp_in_donor_reg")}
        End Function

        ''' <summary>The ID the next registration at this hospital gets: prefix, the year when IDs run yearly, then the next number.</summary>
        Public Function GetNextDonorID(ByVal hoCode As String, ByVal yearly As Boolean, ByVal prefix As String) As String
            ' The number is read without any lock, so the ID shown before saving is only a
            ' preview. If another registration commits first, InsertBloodBankDonors computes and
            ' stores a different one.
            Using _con = Db.Connect()
                ' Element 0 of NextDonorID's result is the text ID; the year and number parts are
                ' dropped here.
                Return NextDonorID(_con, hoCode, yearly, prefix)(0)
            End Using
        End Function

        ''' <summary>
        ''' Returns the text ID, the year (an Integer, or Nothing when IDs don't run yearly) and the
        ''' number, in that order. Example: prefix "D", not yearly, and highest id_number 41 among
        ''' rows with no id_year give {"D0042", Nothing, 42}. The "0000" format pads but never cuts,
        ''' so 12345 stays five digits.
        ''' </summary>
        Private Function NextDonorID(ByVal con As NpgsqlConnection, ByVal hoCode As String, ByVal yearly As Boolean, ByVal prefix As String) As Object()
            ' Today's year is used only when IDs run yearly; otherwise the year is Nothing, which
            ' Db.Command sends as NULL.
            Dim _year As Object = If(yearly, CObj(Date.Today.Year), Nothing)
            ' IS NOT DISTINCT FROM treats NULL as equal to NULL. Non-yearly numbering therefore
            ' counts only rows with no id_year, and each year keeps its own sequence, starting
            ' again at 1. coalesce gives 0 when no row matches, so the first ID gets 1. The ::int
            ' cast gives the parameter a type even when it is NULL.
            Dim _number As Integer = CInt(Db.Command(con, "SELECT coalesce(max(id_number), 0) + 1 FROM donor WHERE ho_code = @p0 AND id_year IS NOT DISTINCT FROM @p1::int", {hoCode, _year}).ExecuteScalar())
            ' Yearly example: prefix "D", year Y and next number 7 give "D", then Y, then "0007".
            Return {prefix & If(yearly, _year.ToString, "") & _number.ToString("0000"), _year, _number}
        End Function

        ''' <summary>
        ''' An empty string for either argument turns that filter off. Nothing is sent as NULL, and
        ''' a comparison with NULL is never true, so Nothing returns no rows rather than all of
        ''' them.
        ''' </summary>
        Public Function GetBloodGroups(ByVal name As String, ByVal rhType As String) As DataTable
            Return Db.Table("SELECT bgc_name AS ""BGC_NAME"", bgc_rhtype AS ""BGC_RHTYPE"" FROM blood_group WHERE (@p0 = '' OR bgc_name = @p0) AND (@p1 = '' OR bgc_rhtype = @p1) ORDER BY bgc_name", name, rhType)
        End Function

        ''' <summary>
        ''' Lists every group with its RH types, the types of each name in descending order. alias
        ''' is unquoted, so that column comes back in lower case.
        ''' </summary>
        Public Function loadBloodPolarity() As DataTable
            Return Db.Table("SELECT bgc_name AS ""BGC_NAME"", bgc_rhtype AS ""BGC_RHTYPE"", rh_alias AS alias FROM blood_group ORDER BY bgc_name, bgc_rhtype DESC")
        End Function

        ''' <summary>The code of a permitted group with that name and RH type, or Nothing.</summary>
        Public Function GetBloodGroupExistStatus(ByVal name As String, ByVal rhType As String) As Object
            ' A group that exists but is not marked permitted = 'Y' gives the same Nothing as one
            ' that does not exist.
            Dim _table = Db.Table("SELECT bgc_code FROM blood_group WHERE bgc_name = @p0 AND bgc_rhtype = @p1 AND permitted = 'Y'", name, rhType)
            ' When several rows match, the first one returned is used.
            Return If(_table.Rows.Count = 0, Nothing, _table.Rows(0)(0))
        End Function

        Public Function GetBloodDonorTypes() As DataTable
            ' There is no ORDER BY, so types come in whatever order the database returns. The
            ' quoted aliases keep the mixed-case column names the callers read.
            Return Db.Table("SELECT bdtc_code AS ""BDTC_Code"", bdtc_name AS ""BDTC_Name"" FROM donor_type")
        End Function

        Public Function GetSalutationForDonorRegistration(ByVal saCode As String) As DataTable
            ' Returns the sex stored for the salutation code; an unknown code gives an empty
            ' table.
            Return Db.Table("SELECT sa_sex AS ""SAC_SEX"" FROM salutation WHERE sa_code = @p0", saCode)
        End Function

        ''' <summary>A row for a patient with a block (PTC_STOP = 'Y') or an alert; none otherwise.</summary>
        Public Function checkBlockedPatient(ByVal patientId As String) As DataTable
            ' For a patient with only an alert, coalesce makes PTC_STOP 'N'. An empty table means
            ' either no block and no alert, or no patient with that exact number. The number is
            ' compared as given, without trimming or case folding.
            Return Db.Table("SELECT coalesce(ptc_stop, 'N') AS ""PTC_STOP"", coalesce(alert, '') AS ""Msg"" FROM patient WHERE ptc_ptno = @p0 AND (ptc_stop = 'Y' OR coalesce(alert, '') <> '')", patientId)
        End Function

        ''' <summary>How many donors are registered with this name, date of birth (dd/MM/yyyy) and address.</summary>
        Public Function GetPatientCount(ByVal name As String, ByVal dob As String, ByVal address1 As String, ByVal street As String) As Integer
            ' Name and both address parts are compared trimmed and ignoring case, and a NULL
            ' address part counts as empty. The date is compared as text, so it must be
            ' zero-padded: "01/01/1990" can match, "1/1/1990" never does. The third and fourth
            ' address lines are not compared.
            Return CInt(Db.Table("SELECT count(*) FROM donor WHERE upper(trim(dnc_name)) = upper(trim(@p0)) AND to_char(dnc_dob, 'DD/MM/YYYY') = @p1 " &
                "AND upper(trim(coalesce(dnc_add1, ''))) = upper(trim(@p2)) AND upper(trim(coalesce(dnc_add2, ''))) = upper(trim(@p3))", name, dob, address1, street).Rows(0)(0))
        End Function

        ''' <summary>The active questions of the module; in edit mode ("E") also those the donor has answered.</summary>
        Public Function GetDonorQuestionnaire(ByVal moduleCode As String, ByVal hoCode As String, ByVal donorId As String, ByVal mode As String) As DataTable
            ' Outside edit mode only status 'A' questions appear. With mode "E", an inactive
            ' question also appears when this donor at this hospital has answered it, so stored
            ' answers keep their question. Rows come in serial-number order.
            Return Db.Table("SELECT ccn_slno AS ""CCN_SLNO"", ccc_desc AS ""CCC_DESC"", ccc_descreglang AS ""CCC_DESCREGLANG"", ccc_controltype AS ""CCC_CONTROLTYPE"", " &
                "ccc_gendertype AS ""CCC_GENDERTYPE"", ccc_answer AS ""CCC_ANSWER"", ccc_yesquest AS ""CCC_YESQUEST"", ccc_noquest AS ""CCC_NOQUEST"" " &
                "FROM questionnaire q WHERE module_code = @p0 AND (ccc_status = 'A' OR (@p3 = 'E' AND EXISTS (SELECT 1 FROM donor_answer a " &
                "WHERE a.ccn_slno = q.ccn_slno AND a.ho_code = @p1 AND a.dnc_code = @p2))) ORDER BY ccn_slno", moduleCode, hoCode, donorId, mode)
        End Function

        Public Function GetChildQuestionnaireValues(ByVal donorId As String, ByVal hoCode As String) As DataTable
            ' The inner join drops an answer whose question no longer exists; a NULL answer text
            ' comes back as an empty string.
            Return Db.Table("SELECT a.ccn_slno AS ""CCN_SLNO"", coalesce(a.ccc_answer, '') AS ""CCC_ANSWER"", a.ccc_yesans AS ""CCC_YESANS"", a.ccc_noans AS ""CCC_NOANS"", " &
                "q.ccc_controltype AS ""CCC_CONTROLTYPE"" FROM donor_answer a JOIN questionnaire q ON q.ccn_slno = a.ccn_slno WHERE a.dnc_code = @p0 AND a.ho_code = @p1", donorId, hoCode)
        End Function

        ''' <summary>Registers the donor under the next ID (editId "0") or updates donor editId, and replaces the donor's answers; False, and logged, on failure.</summary>
        Public Function InsertBloodBankDonors(ByVal donor As BloodBankDonorDto, ByVal editId As String, ByVal answers As List(Of BloodBankDonorQuestionnaire), ByVal hoCode As String) As Boolean
            ' Any exception, including one from a Nothing answers list, lands in the Catch. The
            ' transaction is then disposed without Commit, which rolls back every statement of the
            ' save.
            Try
                Using _con = Db.Connect()
                    ' All statements below run on this connection while the transaction is open,
                    ' so the insert, the update and the answer changes are kept or undone
                    ' together.
                    Using _tran = _con.BeginTransaction()
                        ' Array position is the parameter number: @p0 is the hospital, @p1 the
                        ' donor code, @p2 to @p32 the donor fields in SET-list order, and @p33 and
                        ' @p34 the year and number of a new ID. The Char flags go through
                        ' ToString, so each is stored as one-character text.
                        Dim _values As Object() = {hoCode, editId, donor.Salution, donor.DonorName, donor.Gender, donor.Address1, donor.Street_Add2, donor.Location_Add3,
                            donor.City_Add4, donor.DOB, donor.age, donor.Nationality, donor.NC_CODE, donor.ST_CODE, donor.Occupation, donor.Married.ToString,
                            donor.RelationStatus.ToString, donor.Relation, donor.PatientStatus.ToString, donor.PatientID, donor.Mobile, donor.LandPhone,
                            donor.WorkPhone, donor.Email, donor.Weight, donor.BloodGroup, donor.NameBloodGroup, donor.RHtypeBloodGroup, donor.RegDate,
                            donor.DonorType, donor.camp, donor.User, donor.Regptno, Nothing, 0}
                        ' One SET list serves both cases: a new donor is first inserted with only
                        ' its key columns and then filled by the same UPDATE that an edit runs.
                        Dim _columns As String = "sa_code = @p2, dnc_name = @p3, dnc_sex = @p4, dnc_add1 = @p5, dnc_add2 = @p6, dnc_add3 = @p7, dnc_add4 = @p8, " &
                            "dnc_dob = @p9, dnc_age = @p10, dnc_nationality = @p11, nc_code = @p12, st_code = @p13, dnc_occupation = @p14, dnc_married = @p15, " &
                            "dnc_relationstatus = @p16, dnc_relation = @p17, dnc_patientstatus = @p18, dnc_patientid = @p19, dnc_mobile = @p20, dnc_phone = @p21, " &
                            "dnc_workphone = @p22, dnc_emailid = @p23, dnc_weight = @p24, bgc_code = @p25, bgc_name = @p26, bgc_rhtype = @p27, dnc_regdate = @p28, " &
                            "dnc_donortype = @p29, dnc_campid = @p30, dnc_user = @p31, dnc_regptno = @p32"
                        ' editId "0" marks a new registration; any other value is the code of the
                        ' donor to change.
                        If editId = "0" Then
                            ' EXCLUSIVE mode blocks other writers of donor until this transaction
                            ' ends but still allows plain reads. Two saves therefore cannot both
                            ' read the same highest number and take the same ID.
                            Db.Command(_con, "LOCK TABLE donor IN EXCLUSIVE MODE", {}).ExecuteNonQuery()
                            ' This read uses its own connection through Db.Table, outside the
                            ' transaction.
                            Dim _setting = GetBloodBankParaMeterSettings(hoCode)
                            ' IDs run yearly unless the setting is exactly "N"; with no settings
                            ' row they run yearly with an empty prefix. Example: DonorIdYearly
                            ' "N", prefix "BB" and highest number 9 give "BB0010".
                            Dim _next = NextDonorID(_con, hoCode, _setting Is Nothing OrElse _setting.DonorIdYearly <> "N", If(_setting Is Nothing, "", _setting.DonorIdPrefix))
                            ' The new code replaces editId so that the UPDATE and the answer
                            ' statements below address the row just inserted. Slots 33 and 34
                            ' carry its year and number.
                            editId = _next(0) : _values(1) = editId : _values(33) = _next(1) : _values(34) = _next(2)
                            Db.Command(_con, "INSERT INTO donor (ho_code, dnc_code, id_year, id_number) VALUES (@p0, @p1, @p33::int, @p34)", _values).ExecuteNonQuery()
                        End If
                        ' For an edit whose code matches no row, this updates nothing and raises
                        ' no error, so the answers are still written and True is returned.
                        Db.Command(_con, "UPDATE donor SET " & _columns & " WHERE ho_code = @p0 AND dnc_code = @p1", _values).ExecuteNonQuery()
                        ' Answers are replaced, not merged: all old ones are deleted, then the
                        ' given list is inserted, so an empty list leaves the donor with none.
                        Db.Command(_con, "DELETE FROM donor_answer WHERE ho_code = @p0 AND dnc_code = @p1", {hoCode, editId}).ExecuteNonQuery()
                        For Each _answer In answers
                            ' The insert names no columns, so the values must follow the table's
                            ' column order: hospital, donor code, serial, answer, yes answer, no
                            ' answer, module, user.
                            Db.Command(_con, "INSERT INTO donor_answer VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", {hoCode, editId, _answer.CCN_SLNO,
                                _answer.CCC_ANSWER, _answer.CCC_YESANS, _answer.CCC_NOANS, _answer.ModuleCode, _answer.UserCode}).ExecuteNonQuery()
                        Next
                        ' Commit comes only after every answer is in, so a failure at any earlier
                        ' step leaves the tables as they were.
                        _tran.Commit()
                        Return True
                    End Using
                End Using
            Catch ex As Exception
                Dim _genFunc As New GenFunction
                ' AddToLogFile maps the log path through the current HTTP context, so this logging
                ' works only inside a web request.
                _genFunc.AddToLogFile("Method : InsertBloodBankDonors , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' nullif turns empty parts into NULL and concat_ws skips NULLs, so no doubled separators
        ''' appear: parts "A", "", NULL, "B" give "A, B". The same expression is both shown and
        ''' filtered on.
        ''' </summary>
        Private Const DonorAddress As String = "concat_ws(', ', nullif(d.dnc_add1, ''), nullif(d.dnc_add2, ''), nullif(d.dnc_add3, ''), nullif(d.dnc_add4, ''))"

        ''' <summary>The hospital's donors, newest first; each filter that is not empty narrows the list (contains, any case).</summary>
        Public Function GetRegisteredDonors(ByVal donorType As String, ByVal donorId As String, ByVal name As String, ByVal camp As String, ByVal address As String, ByVal mobile As String, ByVal hoCode As String) As DataTable
            ' Each filter is a case-insensitive contains test, and an empty one matches every
            ' value. coalesce lets a NULL type, camp or mobile pass an empty filter, but a NULL
            ' donor name does not. Nothing as a filter yields NULL and no rows. A % or _ typed by
            ' the user acts as a wildcard. Same-day registrations are ordered by year, then
            ' number, newest first.
            Return Db.Table("SELECT d.dnc_code AS ""DonorCode"", d.dnc_name AS ""Donor"", t.bdtc_name AS ""DonorType"", d.dnc_campid AS camp, " &
                "to_char(d.dnc_regdate, 'DD/MM/YYYY') AS ""RegDate"", " & DonorAddress & " AS ""Address"", d.dnc_weight AS ""Weight"", d.dnc_mobile AS ""Mobile"", " &
                "d.dnc_patientid AS ""PatientID"", d.dnc_user AS ""UserName"" FROM donor d LEFT JOIN donor_type t ON t.bdtc_code = d.dnc_donortype " &
                "WHERE d.ho_code = @p6 AND coalesce(t.bdtc_name, '') ILIKE '%' || @p0 || '%' AND d.dnc_code ILIKE '%' || @p1 || '%' " &
                "AND d.dnc_name ILIKE '%' || @p2 || '%' AND coalesce(d.dnc_campid, '') ILIKE '%' || @p3 || '%' AND " & DonorAddress & " ILIKE '%' || @p4 || '%' " &
                "AND coalesce(d.dnc_mobile, '') ILIKE '%' || @p5 || '%' ORDER BY d.dnc_regdate DESC, d.id_year DESC NULLS LAST, d.id_number DESC",
                donorType, donorId, name, camp, address, mobile, hoCode)
        End Function

        ''' <summary>One row with the donor's details; camp, nationality, state, occupation and relation give back the text stored for them.</summary>
        Public Function GetDonorDetailsWithID(ByVal donorId As String, ByVal hoCode As String) As DataTable
            ' Besides every donor column, some codes come back a second time under description
            ' names: the state code as STATEDESC, and the relation as both RelationName and
            ' RelationCode. The left join keeps a donor whose type is unknown, with DONORTYPE
            ' NULL.
            Return Db.Table("SELECT d.*, d.sa_code AS ""SACODE"", d.dnc_name AS ""Donor"", to_char(d.dnc_dob, 'DD/MM/YYYY') AS ""DOB"", " &
                "to_char(d.dnc_regdate, 'DD/MM/YYYY') AS ""RegDate"", d.dnc_nationality AS ""NCC_NATION"", d.dnc_occupation AS ""OCC_DESC"", d.dnc_campid AS camp, " &
                "d.st_code AS ""STATEDESC"", d.dnc_relation AS ""RelationName"", d.dnc_relation AS ""RelationCode"", t.bdtc_name AS ""DONORTYPE"" " &
                "FROM donor d LEFT JOIN donor_type t ON t.bdtc_code = d.dnc_donortype " &
                "WHERE d.dnc_code = @p0 AND d.ho_code = @p1", donorId, hoCode)
        End Function

    End Class

End Namespace
