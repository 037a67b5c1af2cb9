Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Carries one hospital's hoc_decimal, as filled by HospitalBLL.Retrieve.
    ''' </summary>
    Public Class HospitalDto
        Public Property HospitalDecimal As Integer
    End Class
End Namespace
