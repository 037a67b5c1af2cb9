Namespace Cylaza.Mediware.CAS.Domain
    ' Filter for the Retrieve methods; empty, the callers ask for every row.
    Public Class Criteria
    End Class
End Namespace
