Namespace Cylaza.Mediware.CAS.Core
    Public Class InsuranceBLL
    End Class
End Namespace
