Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    Public Class HospitalBLL
        ''' <summary>
        ''' Ignores criteria and returns one DTO per hospital row, in ho_code order; CInt throws
        ''' when hoc_decimal is null.
        ''' </summary>
        Public Function Retrieve(criteria As Criteria) As List(Of HospitalDto)
            Dim hospitals As New List(Of HospitalDto)
            For Each row As DataRow In New ClassDbFunctions().GetDataTable("SELECT hoc_decimal FROM hospital ORDER BY ho_code").Rows
                hospitals.Add(New HospitalDto With {.HospitalDecimal = CInt(row("hoc_decimal"))})
            Next
            Return hospitals
        End Function
    End Class
End Namespace
