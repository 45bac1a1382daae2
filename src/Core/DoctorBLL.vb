Namespace Cylaza.Mediware.CAS.Core
    Public Class DoctorBLL
        ' condition is SQL written by the caller; the other arguments are passed empty.
        Public Function GetDatatable(ByVal condition As String, ByVal arg2 As String, ByVal arg3 As String, ByVal arg4 As String) As DataTable
            Return DataAccess.GetTable("SELECT do_code AS DoCode, doc_name AS DocName FROM doctor WHERE " & condition & " ORDER BY doc_name")
        End Function
    End Class
End Namespace
