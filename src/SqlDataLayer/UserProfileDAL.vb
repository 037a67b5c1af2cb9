Namespace Cylaza.Mediware.CAS.SqlDataLayer
    Public Class UserProfileDAL
    End Class
End Namespace
