<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs against the PostgreSQL database of App.config; each test starts from db/schema.sql and the rows below.
Public Class DbTests
    ''' <summary>
    ''' xUnit creates a new instance for every test, so this field and the constructor below are
    ''' fresh each time.
    ''' </summary>
    Private objRad As New RadiologyBLL

    Public Sub New()
        ' Because the constructor runs before every test, schema.sql and the seed rows are
        ' reloaded each time. Parallel runs are turned off above so tests do not overwrite each
        ' other's tables.
        DataAccess.GetTable(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
        DataAccess.GetTable("INSERT INTO outlet VALUES (@p0, @p1)", "OUT1", "MAIN")
        DataAccess.GetTable("INSERT INTO doctor VALUES (@p0, @p1), (@p2, @p3)", "D01", "ANITA RAO", "D02", "JOHN MATHEW")
        ' The parameters are reused, so each group repeats its code in the first, second and
        ' fourth columns. CT, XR and MR belong to module RAD, and LB belongs to LAB.
        DataAccess.GetTable("INSERT INTO procgroup VALUES (@p0, @p0, @p1, @p0), (@p2, @p2, @p1, @p2), (@p3, @p3, @p1, @p3), (@p4, @p4, @p5, @p4)", "CT", "RAD", "XR", "MR", "LB", "LAB")
        DataAccess.GetTable("INSERT INTO procmast VALUES (@p0, @p1, @p2), (@p3, @p4, @p5), (@p6, @p7, @p8), (@p9, @p10, @p11)",
            "CT01", "CT BRAIN", "CT", "XR01", "X-RAY CHEST", "XR", "MR01", "MRI BRAIN", "MR", "LB01", "BRAIN NATRIURETIC PEPTIDE", "LB")
        ' ADMIN sees CT, XR and LB, and only OTHER sees MR, so ADMIN's RAD groups are CT and XR.
        DataAccess.GetTable("INSERT INTO usergroup VALUES (@p0, @p1), (@p0, @p2), (@p0, @p3), (@p4, @p5)", "ADMIN", "CT", "XR", "LB", "OTHER", "MR")
        Dim dtAt As DateTime = Today.AddHours(10)
        ' Bills 1 to 3 are the pending OUT1/HO1 rows. Bill 1 is an OP CT line. Bill 2 is a VIP
        ' priority X-ray with doctor D02. Bill 3 is a VVIP emergency IP CT. Bills 4 and 5 differ
        ' only in outlet or HO, and bill 6 already has order number CT9, so those three never
        ' appear in the list.
        Bill(1, dtAt, "OUT1", "HO1", "P000012", "RAVI KUMAR", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(2, dtAt, "OUT1", "HO1", "P000013", "MARY JOSEPH", "VI", "R", "O", "D02", "N", "Y", "XR01", Nothing)
        Bill(3, dtAt, "OUT1", "HO1", "P000014", "AHMED ALI", "VV", "I", "I", "D01", "Y", "N", "CT01", Nothing)
        Bill(4, dtAt, "OUT2", "HO1", "P000015", "OTHER OUTLET", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(5, dtAt, "OUT1", "HO2", "P000016", "OTHER HO", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(6, dtAt, "OUT1", "HO1", "P000017", "ACCEPTED", "GN", "C", "O", "D01", "N", "N", "CT01", "CT9")
    End Sub

    ' slno, date, outlet, HO, patient no, name, patient type, payment type, OP/IP, doctor, emergency, priority, procedure, order no
    Private Sub Bill(ParamArray v() As Object)
        ' Each bill is a billmast row whose bm_no is the slno padded to six digits (3 becomes
        ' "000003"), plus one billdetl line with count 1. Both statements run in one command and
        ' share the parameters.
        DataAccess.GetTable("INSERT INTO billmast (bmc_slno, bm_no, bmd_date, ou_code, ho_code, pt_no, ptc_name, bmc_ptcode, bmc_cacr, bmc_ipop, do_code, bmc_er, bmc_priority)" &
            " VALUES (@p0, lpad(@p0::text, 6, '0'), @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11);" &
            " INSERT INTO billdetl (bmc_slno, bmc_cnt, pd_code, bmc_ordno) VALUES (@p0, 1, @p12, @p13)", v)
    End Sub

    Private Shared Function Column(ByVal objTable As DataTable, ByVal name As String) As String
        ' Joins one column's values in row order with commas, for example "000001,000003".
        Return String.Join(",", objTable.Rows.Cast(Of DataRow)().Select(Function(r) r(name).ToString()))
    End Function

    Private Function List(ByVal groups As String, ByVal fromDate As DateTime, ByVal toDate As DateTime, Optional ByVal filter As String = "", Optional ByVal filterText As String = "") As String
        ' Always lists outlet OUT1 and HO HO1 and reports bm_no, so bills 4 and 5 check the outlet
        ' and HO conditions.
        Return Column(objRad.GetListOfTestForOrderAcceptance("OUT1", groups, fromDate, toDate, "HO1", filter, filterText), "bm_no")
    End Function

    Private Shared Function Line(ByVal slno As Integer, ByVal orderNo As String, ByVal film As String, ByVal count As Integer) As RadiologyOrderAcceptanceDTO
        ' The line count is fixed at 1 to match the single billdetl line that each seeded bill
        ' has.
        Return New RadiologyOrderAcceptanceDTO With {.BmcSlno = slno, .BmcCnt = 1, .SerialNo = orderNo, .FilimCode = film, .NoOfFilims = count, .User = "ADMIN"}
    End Function

    ''' <summary>
    ''' Each counter word keeps only its own bills, for example "ip" keeps bill 3 and "hp" keeps
    ''' bill 2. The long filter is SQL appended after the date condition, and it narrows the list to
    ''' bill 2 through every column.
    ''' </summary>
    <Theory>
    <InlineData("", "", "000001,000002,000003")>
    <InlineData("", "total", "000001,000002,000003")>
    <InlineData("", "ip", "000003")>
    <InlineData("", "op", "000001,000002")>
    <InlineData("", "hp", "000002")>
    <InlineData("", "vip", "000002")>
    <InlineData("", "vvip", "000003")>
    <InlineData("", "emergency", "000003")>
    <InlineData(" AND billmast.bm_no = '000002' AND billmast.PT_NO = 'P000013' AND billmast.PTC_NAME like '%JOSE%' AND billmast.bmc_cacr = 'R' " &
                " AND billmast.bmc_ipop = 'O' AND billmast.do_code = 'D02' AND billmast.bmc_ptcode = 'VI' AND billdetl.pd_code = 'XR01' ", "", "000002")>
    Public Sub ListKeepsPendingLinesOfOutletAndHoThatMatchTheFilters(ByVal filter As String, ByVal filterText As String, ByVal expected As String)
        Assert.Equal(expected, List("CT,XR", Today, Today, filter, filterText))
    End Sub

    <Fact>
    Public Sub ListRunsFromStartOfFromDayToEndOfToDay()
        ' Bills 11 to 14 are one second either side of each edge. The range 10 Mar 15:00 to 11 Mar
        ' 09:00 widens to [10 Mar 00:00, 12 Mar 00:00), so bill 12 (exactly 10 Mar 00:00) and bill
        ' 13 (11 Mar 23:59:59) are in, and bills 11 and 14 are out.
        Dim dtFrom As New DateTime(2024, 3, 10)
        Bill(11, dtFrom.AddSeconds(-1), "OUT1", "HO1", "P000011", "A", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(12, dtFrom, "OUT1", "HO1", "P000011", "A", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(13, dtFrom.AddDays(2).AddSeconds(-1), "OUT1", "HO1", "P000011", "A", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Bill(14, dtFrom.AddDays(2), "OUT1", "HO1", "P000011", "A", "GN", "C", "O", "D01", "N", "N", "CT01", Nothing)
        Assert.Equal("000012,000013", List("CT", dtFrom.AddHours(15), dtFrom.AddDays(1).AddHours(9)))
    End Sub

    <Fact>
    Public Sub ListKeepsOnlyTheGivenProcedureGroups()
        ' Group CT covers bills 1 and 3 through CT01, and XR covers only bill 2.
        Assert.Equal("000001,000003", List("CT", Today, Today))
        Assert.Equal("000002", List("XR", Today, Today))
    End Sub

    <Fact>
    Public Sub UpdateStoresLinesAndSerialPerHoAndYear()
        Assert.Equal(1, objRad.GetNextOrderNo(2025, "HO1").Rows(0)("RadSerial"))
        Assert.True(objRad.UpdateOrderAcceptance(New List(Of RadiologyOrderAcceptanceDTO) From {Line(1, "CT1", "F1", 2)}, 1, 2025, "HO1"))
        ' The empty film code is stored as NULL. lastserial is overwritten with 7, so the next
        ' serial is 8, while another year or another HO still starts at 1.
        Assert.True(objRad.UpdateOrderAcceptance(New List(Of RadiologyOrderAcceptanceDTO) From {Line(2, "XR7", "", 0)}, 7, 2025, "HO1"))
        Assert.Equal(8, objRad.GetNextOrderNo(2025, "HO1").Rows(0)("RadSerial"))
        Assert.Equal(1, objRad.GetNextOrderNo(2026, "HO1").Rows(0)("RadSerial"))
        Assert.Equal(1, objRad.GetNextOrderNo(2025, "HO2").Rows(0)("RadSerial"))
        ' The dated column confirms that bmd_accdate was set. The NULL film code shows as an empty
        ' field in the joined text.
        Dim objLines As DataTable = DataAccess.GetTable("SELECT bmc_ordno, fl_code, bmn_films, bmc_accuser, bmd_accdate IS NOT NULL AS dated FROM billdetl WHERE bmc_slno IN (1, 2) ORDER BY bmc_slno")
        Assert.Equal("CT1|F1|2|ADMIN|True", String.Join("|", objLines.Rows(0).ItemArray))
        Assert.Equal("XR7||0|ADMIN|True", String.Join("|", objLines.Rows(1).ItemArray))
        ' Bills 1 and 2 now have order numbers, so only bill 3 is still pending.
        Assert.Equal("000003", List("CT,XR", Today, Today))
    End Sub

    <Fact>
    Public Sub FailedUpdateSavesNothing()
        ' The second line's film code NOSUCH makes the call return False. The rollback also undoes
        ' the first line and the serial, so the list is unchanged and the next serial is still 1.
        Assert.False(objRad.UpdateOrderAcceptance(New List(Of RadiologyOrderAcceptanceDTO) From {Line(1, "CT1", "F1", 1), Line(2, "XR2", "NOSUCH", 1)}, 2, 2025, "HO1"))
        Assert.Equal("000001,000002,000003", List("CT,XR", Today, Today))
        Assert.Equal(1, objRad.GetNextOrderNo(2025, "HO1").Rows(0)("RadSerial"))
    End Sub

    <Fact>
    Public Sub LookUps()
        ' The substring "VI" matches the descriptions of both the VI and VV types.
        Assert.Equal("VI,VV", Column(objRad.GetPatientTypes("VI"), "pt_code"))
        ' The doctor condition is SQL text, and the fragment in it matches only D02.
        Assert.Equal("D02", Column(New DoctorBLL().GetDatatable(" DOC_NAME like '%MATH%' ", "", "", ""), "DoCode"))
        ' "BRAIN" matches both RAD procedures but not LB01, because LB01's group belongs to LAB.
        Assert.Equal("CT01,MR01", Column(objRad.GetInvestigations("OUT1", "HO1", "BRAIN"), "pd_code"))
        Assert.Equal("CT,XR", Column(New LabResultBLL().GetProcedureGroups("RAD", "ADMIN"), "PG_CODE"))
    End Sub

    <Fact>
    Public Sub SettingsRows()
        ' These rows come from schema.sql. HO2 reads 0, which is the value COALESCE gives when no
        ' backdays value is found.
        Assert.Equal(7, objRad.GetRADBackdaysParameter("HO1"))
        Assert.Equal(0, objRad.GetRADBackdaysParameter("HO2"))
        Assert.Equal("../Img", New SettingsBLL().GetHospitalSettings().WebImagePath)
        Assert.Equal("F1,F2,F3", Column(objRad.GetFilmSize(), "fl_Code"))
    End Sub
End Class
