Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>The stored patient number that the typed one stands for (trimmed, any case); "" when there is none.</summary>
        Public Function PatientNumberConvert(ByVal typed As String) As String
            ' Trims the typed number and compares it ignoring case, then returns the spelling
            ' stored in the table. The form tests turn "p1001 " into "P1001" this way. When
            ' several stored numbers differ only in case, the first row returned wins.
            Dim _table = Db.Table("SELECT ptc_ptno FROM patient WHERE upper(ptc_ptno) = upper(trim(@p0))", typed)
            Return If(_table.Rows.Count = 0, "", _table.Rows(0)(0).ToString)
        End Function

        ''' <summary>
        ''' True only for a patient whose number matches exactly and whose dead flag is 'Y'; an
        ''' unknown number gives False.
        ''' </summary>
        Public Function CheckIfPatientDead(ByVal patientId As String) As Boolean
            Return Db.Table("SELECT 1 FROM patient WHERE ptc_ptno = @p0 AND dead = 'Y'", patientId).Rows.Count > 0
        End Function

        ''' <summary>
        ''' Only patientId is used. The title is empty when the patient has no matching salutation.
        ''' </summary>
        Public Function GetPatientById(ByVal patientId As String, ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String) As DataTable
            Return Db.Table("SELECT coalesce(s.sa_alias, '') AS ""PTC_TITLE"", p.ptc_ptname AS ""PTC_PTNAME"" FROM patient p LEFT JOIN salutation s ON s.sa_code = p.sa_code WHERE p.ptc_ptno = @p0", patientId)
        End Function

    End Class

    Public Class RegistrationBLL

        ''' <summary>The patient's registration details, under the names the registration screens read.</summary>
        Public Function GetPatientById(ByVal patientId As String, ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String, ByVal e As String) As DataTable
            ' The parameters after patientId are not read. Nationality, occupation and state each
            ' come back under two names, code and description alike. The number is matched trimmed
            ' and ignoring case.
            Return Db.Table("SELECT sa_code AS ""SalutationCode"", ptc_ptname AS ""PTC_PTNAME"", ptc_sex AS ""PTC_SEX"", ptc_loadd1 AS ""PTC_LOADD1"", " &
                "ptc_loadd2 AS ""PTC_LOADD2"", ptc_loadd3 AS ""PTC_LOADD3"", region AS ""REGION"", ptd_dob AS ""PTD_DOB"", ptd_date AS ""PTD_DATE"", " &
                "nationality AS ""PTC_NATIONALITY"", nationality AS ""NATIONALCODE"", occupation AS ""OccupationCode"", occupation AS ""OCCUPATION"", " &
                "state AS ""ST_CODE"", state AS ""ST_DESC"", marital_status AS ""MARRITALSTATUS"", ptc_mobile AS ""PTC_MOBILE"", prphone AS ""PRPHONE"", " &
                "ptc_offphone AS ""PTC_OFFPHONE"", ptc_email AS ""PTC_EMAIL"" FROM patient WHERE upper(ptc_ptno) = upper(trim(@p0))", patientId)
        End Function

    End Class

End Namespace
