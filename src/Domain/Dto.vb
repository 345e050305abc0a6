Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>Selection for the BLLs' Retrieve methods; an empty one selects every row.</summary>
    Public Class Criteria
    End Class

    ''' <summary>The hospital's settings row.</summary>
    Public Class HospitalDto
        ''' <summary>"True" when passwords must follow the strong-password rule.</summary>
        Public Property HOC_STRONGPWD As String
    End Class

    ''' <summary>A doctor's signature image and its password.</summary>
    Public Class SignatureDto
        Public Property DOCODE As String
        Public Property UserCode As String
        Public Property Password As String
        Public Property OldPassword As String
        Public Property Signatute As Byte()
    End Class

End Namespace
