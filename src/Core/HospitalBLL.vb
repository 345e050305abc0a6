Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The hospital's settings.</summary>
    Public Class HospitalBLL

        ''' <summary>
        ''' Returns one HospitalDto per LOCAL_HOSPITAL row, ordered by HOC_CODE, carrying only the
        ''' strong-password setting as text; an empty table gives an empty list.
        ''' </summary>
        Public Function Retrieve(criteria As Criteria) As List(Of HospitalDto)
            Dim hospitals As New List(Of HospitalDto)
            For Each row As DataRow In New ClassDbFunctions().GetDataTable("SELECT HOC_STRONGPWD FROM LOCAL_HOSPITAL ORDER BY HOC_CODE").Rows
                hospitals.Add(New HospitalDto With {.HOC_STRONGPWD = row("HOC_STRONGPWD").ToString()})
            Next
            Return hospitals
        End Function

    End Class

End Namespace
