Namespace Cylaza.Mediware.CAS.Core
    Public Class PAssessmentBLL
    End Class
End Namespace
