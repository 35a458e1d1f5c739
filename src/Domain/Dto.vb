Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Holds one hospital's bb_setting row as GetBloodBankParaMeterSettings fills it; the age and
    ''' weight limits are kept as text.
    ''' </summary>
    Public Class BloodBankParamSetingDTO
        ''' <summary>
        ''' Any value other than "N" makes InsertBloodBankDonors number donor IDs by year.
        ''' </summary>
        Public Property DonorIdYearly As String
        ''' <summary>
        ''' The text placed before the year and number of each new donor ID.
        ''' </summary>
        Public Property DonorIdPrefix As String
        Public Property MinAge As String
        Public Property MaxAge As String
        Public Property MinWeight As String
        Public Property Opcncode As String
        Public Property Ptcode As String
        Public Property Otpindonorreg As String
    End Class

    Public Class BloodBankDonorDto
        Public Property Salution As String
        Public Property DonorName As String
        Public Property Gender As String
        Public Property Address1 As String
        Public Property Street_Add2 As String
        Public Property Location_Add3 As String
        Public Property City_Add4 As String
        Public Property DOB As Date
        Public Property age As Integer
        Public Property Nationality As String
        Public Property NC_CODE As String
        Public Property ST_CODE As String
        Public Property Occupation As String
        ''' <summary>
        ''' This flag and the two status flags below are written as one-character text.
        ''' </summary>
        Public Property Married As Char
        Public Property RelationStatus As Char
        Public Property Relation As String
        Public Property PatientStatus As Char
        Public Property PatientID As String
        Public Property Mobile As String
        Public Property LandPhone As String
        Public Property WorkPhone As String
        Public Property Email As String
        Public Property Weight As Decimal
        ''' <summary>
        ''' The group name and RH type are stored as bgc_name and bgc_rhtype, and BloodGroup below
        ''' as bgc_code.
        ''' </summary>
        Public Property NameBloodGroup As String
        Public Property RHtypeBloodGroup As String
        Public Property BloodGroup As String
        Public Property RegDate As Date
        Public Property DonorType As String
        Public Property camp As String
        Public Property User As String
        Public Property Regptno As String
    End Class

    ''' <summary>
    ''' One answer of a donor. CCN_SLNO ties it to its questionnaire row, and InsertBloodBankDonors
    ''' writes these fields after the hospital and donor code.
    ''' </summary>
    Public Class BloodBankDonorQuestionnaire
        Public Property CCN_SLNO As Integer
        Public Property CCC_ANSWER As String
        Public Property CCC_YESANS As String
        Public Property CCC_NOANS As String
        Public Property ModuleCode As String
        Public Property UserCode As String
    End Class

    ''' <summary>
    ''' Holds only the hospital's name, as HospitalBLL.Retrieve fills it.
    ''' </summary>
    Public Class HospitalDto
        Public Property HospitalName As String
    End Class

End Namespace
