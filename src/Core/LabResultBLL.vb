Namespace Cylaza.Mediware.CAS.Core
    Public Class LabResultBLL
        Public Function GetProcedureGroups(ByVal moduleCode As String, ByVal user As String) As DataTable
            ' Returns only the groups of the given module that usergroup links to the user. With
            ' the test rows, module "RAD" and user "ADMIN" give CT and XR but not LB or MR.
            Return DataAccess.GetTable("SELECT procgroup.PG_CODE, procgroup.PGC_DESC FROM procgroup JOIN usergroup ON usergroup.pg_code = procgroup.pg_code" &
                " WHERE procgroup.pgc_module = @p0 AND usergroup.us_code = @p1", moduleCode, user)
        End Function
    End Class
End Namespace
