Namespace Cylaza.Mediware.CAS.Domain
    Public Class InsuranceDto
    End Class
End Namespace
