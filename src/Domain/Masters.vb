Namespace Cylaza.Mediware.CAS.Domain

    Public Class SalutationBLL
        ''' <summary>
        ''' Every salutation's code and alias, in no set order.
        ''' </summary>
        Public Function RetrieveAsDt() As DataTable
            Return Db.Table("SELECT sa_code AS ""SaCode"", sa_alias AS ""SaAlias"" FROM salutation")
        End Function
    End Class

    Public Class SettingsBLL
        Public Function GetMandatoryFieldsForModule(ByVal moduleCode As String) As DataTable
            ' The screen and field pairs marked mandatory for the module; the form tests add a
            ' BGCODE row to make the blood group required.
            Return Db.Table("SELECT mdc_screen AS ""MDC_SCREEN"", mdc_field AS ""MDC_FIELD"" FROM mandatory_field WHERE module = @p0", moduleCode)
        End Function
    End Class

    Public Class HospitalBLL
        ''' <summary>
        ''' The criteria argument is not read: every hospital comes back, ordered by ho_code, with
        ''' only its name.
        ''' </summary>
        Public Function Retrieve(ByVal criteria As Cylaza.Mediware.CAS.Core.Criteria) As List(Of HospitalDto)
            Dim _list As New List(Of HospitalDto)
            For Each _row As DataRow In Db.Table("SELECT hospital_name FROM hospital ORDER BY ho_code").Rows
                _list.Add(New HospitalDto With {.HospitalName = _row(0).ToString})
            Next
            Return _list
        End Function
    End Class

    Public Class PortalUserBLL
        Public Function GetMobAppSettings(ByVal appName As String) As DataTable
            ' The message URL set for the named app; an unknown name gives an empty table.
            Return Db.Table("SELECT msc_msgurl AS ""Msc_Msgurl"" FROM mobile_app_setting WHERE app_name = @p0", appName)
        End Function
    End Class

End Namespace
