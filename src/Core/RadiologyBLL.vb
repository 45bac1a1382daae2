Namespace Cylaza.Mediware.CAS.Core
    Public Class RadiologyBLL
        Public Function GetListOfTestForOrderAcceptance(ByVal outlet As String, ByVal groupCodes As String, ByVal fromDate As DateTime, ByVal toDate As DateTime, ByVal ho As String, ByVal filter As String, ByVal filterText As String) As DataTable
            ' Selects bill lines with no order number yet, for one outlet and HO, whose procedure
            ' is in one of the given groups and whose bill date is in range. filter is SQL text
            ' appended as written, so it must start with " AND".
            Dim strSql As String = "SELECT billmast.PT_NO, billmast.PTC_NAME, billmast.PTC_PATIENTIMAGENAME, billmast.PTC_SEX, billmast.bm_no, billdetl.bmc_Slno, billdetl.bmc_cnt," &
                " billmast.bmd_date, billmast.bmc_cacr, procmast.pdc_desc, billdetl.PRODESC, procgroup.pgc_Radordstartchar, billdetl.pd_code, billdetl.TECHINSTNS," &
                " doctor.doc_name, outlet.Outletname, billmast.bmc_ipop, billmast.bmc_ptcode AS PTC_PTTYPE, billmast.BMC_ER, billmast.BMC_PRIORITY, billdetl.Remarks, billmast.BillingRemark" &
                " FROM billmast JOIN billdetl ON billdetl.bmc_slno = billmast.bmc_slno" &
                " JOIN procmast ON procmast.pd_code = billdetl.pd_code JOIN procgroup ON procgroup.pg_code = procmast.pg_code" &
                " LEFT JOIN doctor ON doctor.do_code = billmast.do_code LEFT JOIN outlet ON outlet.ou_code = billmast.ou_code" &
                " WHERE billmast.ou_code = @p0 AND billmast.ho_code = @p1 AND billdetl.bmc_ordno IS NULL AND procmast.pg_code = ANY(@p2)" &
                " AND billmast.bmd_date >= @p3 AND billmast.bmd_date < @p4 " & filter
            ' filterText adds at most one counter condition. Any other value, such as "total" or
            ' an unknown word, adds nothing, so the full pending list is returned.
            Select Case filterText
                Case "ip"
                    strSql = strSql & " AND billmast.bmc_ipop = 'I'"
                Case "op"
                    strSql = strSql & " AND billmast.bmc_ipop = 'O'"
                Case "hp"
                    strSql = strSql & " AND billmast.bmc_priority = 'Y'"
                Case "vip"
                    strSql = strSql & " AND billmast.bmc_ptcode = 'VI'"
                Case "vvip"
                    strSql = strSql & " AND billmast.bmc_ptcode = 'VV'"
                Case "emergency"
                    strSql = strSql & " AND billmast.bmc_er = 'Y'"
            End Select
            ' Rows are sorted by bill date, then bill serial, then line count, so the lines of one
            ' bill stay together.
            strSql = strSql & " ORDER BY billmast.bmd_date, billdetl.bmc_slno, billdetl.bmc_cnt"
            ' groupCodes "CT,XR" becomes an array bound to ANY(@p2), and both dates lose their
            ' time. For example, 10 Mar 15:00 to 11 Mar 09:00 becomes bmd_date >= 10 Mar 00:00 and
            ' < 12 Mar 00:00, so both whole days count.
            Return DataAccess.GetTable(strSql, outlet, ho, groupCodes.Split(","c), fromDate.Date, toDate.Date.AddDays(1))
        End Function

        Public Function GetFilmSize() As DataTable
            Return DataAccess.GetTable("SELECT fl_Code, flc_desc FROM filmsize ORDER BY fl_code")
        End Function

        Public Function GetNextOrderNo(ByVal year As Integer, ByVal ho As String) As DataTable
            ' Returns one more than the stored last serial for that year and HO. When no row
            ' exists, MAX gives NULL, COALESCE turns it into 0, and the result is 1. Nothing is
            ' reserved here; UpdateOrderAcceptance later stores whatever lastSerial it is given.
            Return DataAccess.GetTable("SELECT COALESCE(MAX(lastserial), 0) + 1 AS RadSerial FROM radserial WHERE yr = @p0 AND ho_code = @p1", year, ho)
        End Function

        Public Function UpdateOrderAcceptance(ByVal list As List(Of Domain.RadiologyOrderAcceptanceDTO), ByVal lastSerial As Integer, ByVal year As Integer, ByVal ho As String) As Boolean
            ' All line updates and the serial upsert share one connection and transaction. A
            ' failure on any line therefore also undoes the earlier lines and the serial.
            Using objCon = DataAccess.Connect(), objTran = objCon.BeginTransaction()
                Try
                    For Each objDto As Domain.RadiologyOrderAcceptanceDTO In list
                        ' An empty FilimCode becomes Nothing and is stored as NULL through
                        ' Command. bmd_accdate takes the database's now().
                        DataAccess.Command(objCon, "UPDATE billdetl SET bmc_ordno = @p0, fl_code = @p1, bmn_films = @p2, bmc_accuser = @p3, bmd_accdate = now() WHERE bmc_slno = @p4 AND bmc_cnt = @p5",
                            objDto.SerialNo, If(objDto.FilimCode = "", Nothing, objDto.FilimCode), objDto.NoOfFilims, objDto.User, objDto.BmcSlno, objDto.BmcCnt).ExecuteNonQuery()
                    Next
                    ' Keeps one radserial row per HO and year and overwrites lastserial with the
                    ' passed value, even if that value is smaller.
                    DataAccess.Command(objCon, "INSERT INTO radserial (ho_code, yr, lastserial) VALUES (@p0, @p1, @p2) ON CONFLICT (ho_code, yr) DO UPDATE SET lastserial = EXCLUDED.lastserial",
                        ho, year, lastSerial).ExecuteNonQuery()
                    objTran.Commit()
                    Return True
                Catch ex As Exception
                    ' On any error the transaction is rolled back, the exception is logged and
                    ' False is returned, so callers never see the exception.
                    objTran.Rollback()
                    Dim objGenFun As New GenFunction
                    objGenFun.AddToLogFile("Method : UpdateOrderAcceptance , Exception: " & ex.Message, ex, "", "")
                    Return False
                End Try
            End Using
        End Function

        Public Function GetRADBackdaysParameter(ByVal ho As String) As Integer
            ' COALESCE over MAX always yields exactly one row, so an HO without a value reads as
            ' 0. The Object is converted to Integer implicitly.
            Return DataAccess.GetTable("SELECT COALESCE(MAX(radbackdays), 0) AS radbackdays FROM hoparam WHERE ho_code = @p0", ho).Rows(0)("radbackdays")
        End Function

        Public Function GetPatientTypes(ByVal filter As String) As DataTable
            ' Matches filter as a substring of the description with LIKE, which is case-sensitive
            ' in PostgreSQL. A "%" or "_" inside filter acts as a wildcard.
            Return DataAccess.GetTable("SELECT pt_code, ptc_desc FROM pattype WHERE ptc_desc LIKE '%' || @p0 || '%' ORDER BY ptc_desc", filter)
        End Function

        Public Function GetInvestigations(ByVal outlet As String, ByVal ho As String, ByVal filter As String) As DataTable
            ' Only procedures whose group belongs to module 'RAD' are returned.
            Return DataAccess.GetTable("SELECT procmast.pd_code, procmast.PDC_DESC FROM procmast JOIN procgroup ON procgroup.pg_code = procmast.pg_code" &
                " WHERE procgroup.pgc_module = 'RAD' AND procmast.pdc_desc LIKE '%' || @p0 || '%' ORDER BY procmast.pdc_desc", filter)
        End Function
    End Class
End Namespace
