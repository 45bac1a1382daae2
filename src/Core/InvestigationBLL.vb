Namespace Cylaza.Mediware.CAS.Core
    Public Class InvestigationBLL
    End Class
End Namespace
