' Stands in for the agency's agent program and service behind DynamicRequest: it answers only while the agent
' folder c:\hira\hiraiea exists and keeps what it receives there as DataSet XML files (one per kind).
Imports System.IO
Imports System.Linq
Imports HIRA.DynamicEntry.Model
Imports HIRA.DynamicEntry.ResponseModel
Imports DT = System.Data.DataTable

Namespace HIRA.DynamicEntry

    Friend Module HiraAgent
        Friend Const AgentDir As String = "c:\hira\hiraiea"
        Private ReadOnly gate As New Object

        Private ReadOnly ChunaCols As String() = {"YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "MAIDCL_CD", "OINJ_TP_CD", "ACDT_RCV_NO",
            "DR_LCS_NO", "SUPL_DATA_FOM_CD", "FOM_VER", "SICK_SYM", "MDFEE_CD", "DEL_YN", "CRE_DT", "DEL_DT"}
        Private ReadOnly PcmdCols As String() = {"YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO", "IPAT_OPAT_TP_CD", "TEC_AMT_REG_YN",
            "MDCT_DDCNT", "SICK_SYM", "MSICK_SSICK_TP_CD", "MDS_CD", "PCMD_CPMD_EQP_DIV_CD", "SLF_BRDN_RT_TP_CD", "FNCT_VER", "CHK_LIST_SMIT_YN",
            "DEL_YN", "CRE_DT", "DEL_DT"}
        Private ReadOnly CarCols As String() = {"YKIHO", "PAT_NM", "PAT_JNO", "PAT_BTH", "DIAG_DD", "INSUP_TP_CD", "ACDT_RCV_NO", "SNO", "MDCT_DDCNT",
            "PCMD_DS_NM", "SICK_SYM", "SICK_SYM_NM", "MSICK_SSICK_TP_CD", "PCMD_CPMD_EQP_DIV_CD", "PCMD_TGT_DS_CD", "PTID_ETC_DTL_TXT",
            "PTNT_AGRMT_CFR_YN", "RS_TXT", "RMK_TXT", "WRTP_NM", "MDHR_PRD_CD", "MDHR_PRD_NM", "USE_QTY", "FOM_ID", "FNCT_VER", "USE_YN",
            "DEL_YN", "CRE_DT", "DEL_DT"}
        Private ReadOnly BirthCols As String() = {"YKIHO", "SNO", "PPD_NM", "PPD_JNO", "NBY_CNT", "NBY_BTH", "NBY_ORD", "NBY_BIRTH_HM", "NBY_SEX",
            "SMIT_YN", "SMIT_DT", "CRE_DT", "DEL_YN", "BIRTH_DEL_RS_TXT", "FOM_ID", "FNCT_VER"}

        Friend Function Simple(fnctNm As String) As DynamicResponse
            If Not Directory.Exists(AgentDir) Then Return NoAgent()
            If fnctNm = "getServerType" Then Return Ok()
            Return Fail("E0009", "지원하지 않는 기능입니다: " & fnctNm)
        End Function

        Friend Function Request(req As DynamicRequest, ykiho As String, fnctNm As String) As DynamicResponse
            If Not Directory.Exists(AgentDir) Then Return NoAgent()
            If E(req, "YKIHO") <> "" AndAlso Trim(ykiho & "") <> "" AndAlso E(req, "YKIHO") <> Trim(ykiho) Then
                Return Fail("E0005", "요청 요양기관기호가 로그인한 요양기관기호와 다릅니다.")
            End If
            SyncLock gate
                Try
                    Select Case fnctNm
                        Case "createChunaData" : Return CreateChuna(req)
                        Case "deleteChunaData" : Return DeleteRows(req, "chuna", ChunaCols, "추나요법 제출내역", 3, "YKIHO", "PAT_JNO", "DIAG_DD", "ACDT_RCV_NO")
                        Case "selectPatChunaCnt" : Return ChunaCount(req)
                        Case "selectYadmChunaList" : Return ChunaList(req)
                        Case "selectDiagDdPatChunaHist" : Return ChunaHist(req)
                        Case "createPcmdData" : Return CreatePcmd(req)
                        Case "deletePcmdData" : Return DeleteRows(req, "pcmd", PcmdCols, "첩약 제출내역", 3, "YKIHO", "PAT_JNO", "DIAG_DD")
                        Case "selectPcmdList" : Return PcmdList(req)
                        Case "selectPatPcmdList" : Return PcmdDays(req)
                        Case "insertCarPcmdPrscCpmdDesc" : Return CreateCar(req)
                        Case "deleteCarPcmd" : Return DeleteRows(req, "carpcmd", CarCols, "자보 첩약 처방내역", 5, "YKIHO", "PAT_JNO", "DIAG_DD", "ACDT_RCV_NO", "SNO")
                        Case "selectCarPcmdAcdtRcvNoList" : Return CarPatList(req, True)
                        Case "selectCarPcmdDiagDdList" : Return CarPatList(req, False)
                        Case "selectCarPcmd" : Return CarList(req)
                        Case "insertBirthData" : Return CreateBirth(req)
                        Case "updateBirthDataStat" : Return BirthStat(req)
                        Case "deleteBirthData" : Return DeleteBirth(req)
                        Case "selectBirthDataList" : Return BirthList(req)
                        Case "selectTgtpList" : Return TgtpList(req)
                        Case "selectLink" : Return SelectLink(req)
                        Case Else : Return Fail("E0009", "지원하지 않는 기능입니다: " & fnctNm)
                    End Select
                Catch ex As Exception
                    Return Fail("E0099", "서비스 처리 중 오류: " & ex.Message)
                End Try
            End SyncLock
        End Function

        ' ---- 공통 ----
        Private Function Ok() As DynamicResponse
            Return New DynamicResponse With {.Result = True}
        End Function

        Private Function Fail(code As String, msg As String) As DynamicResponse
            Return New DynamicResponse With {.Result = False, .ErrorCode = code, .ErrorMessage = msg}
        End Function

        Private Function NoAgent() As DynamicResponse
            Return Fail("E0001", "심평원 Agent가 설치되어 있지 않습니다. (" & AgentDir & ")")
        End Function

        Private Function E(req As DynamicRequest, key As String) As String
            Return Trim(If(req.Elements.GetValueByKey(key), ""))
        End Function

        Private Function Need(req As DynamicRequest, ParamArray keys() As String) As DynamicResponse
            For Each k In keys
                If E(req, k) = "" Then Return Fail("E0002", "필수항목 [" & k & "]이(가) 없습니다.")
            Next
            Return Nothing
        End Function

        Private Function S(r As DataRow, col As String) As String
            If Not r.Table.Columns.Contains(col) OrElse IsDBNull(r(col)) Then Return ""
            Return CStr(r(col))
        End Function

        Private Function Stamp() As String
            Return Now.ToString("yyyy-MM-dd HH:mm:ss")
        End Function

        Private Function FileOf(kind As String) As String
            Return Path.Combine(AgentDir, kind & ".xml")
        End Function

        ' Loads <kind>.xml (a DataSet whose table <kind> holds the kind's rows) and makes sure every column exists.
        Private Function Load(kind As String, cols As String()) As DT
            Dim ds = ReadSet(kind)
            If Not ds.Tables.Contains(kind) Then ds.Tables.Add(kind)
            Dim t = ds.Tables(kind)
            For Each c In cols
                If Not t.Columns.Contains(c) Then t.Columns.Add(c, GetType(String)).DefaultValue = ""
            Next
            Return t
        End Function

        ' Through streams: DataSet.ReadXml(path) takes the path as a URI, which breaks the Windows-style folder name under Mono.
        Private Function ReadSet(kind As String) As DataSet
            Dim ds As New DataSet(kind)
            If File.Exists(FileOf(kind)) Then
                Using fs = File.OpenRead(FileOf(kind))
                    ds.ReadXml(fs)
                End Using
            End If
            Return ds
        End Function

        Private Sub Save(t As DT)
            Using fs = File.Create(FileOf(t.TableName))
                t.DataSet.WriteXml(fs, XmlWriteMode.WriteSchema)
            End Using
        End Sub

        ' A new row filled with the elements whose names match its columns.
        Private Function NewRow(t As DT, req As DynamicRequest) As DataRow
            Dim r = t.NewRow()
            For Each c As DataColumn In t.Columns
                r(c) = E(req, c.ColumnName)
            Next
            r("DEL_YN") = "N"
            r("CRE_DT") = Stamp()
            Return r
        End Function

        ' Rows whose columns equal the given (non-blank) elements; live = not DEL_YN Y; extra = further condition.
        Private Function Find(t As DT, req As DynamicRequest, live As Boolean, extra As Func(Of DataRow, Boolean), ParamArray keys() As String) As List(Of DataRow)
            Dim l As New List(Of DataRow)
            For Each r As DataRow In t.Rows
                If live AndAlso S(r, "DEL_YN") = "Y" Then Continue For
                If keys.Any(Function(k) E(req, k) <> "" AndAlso S(r, k) <> E(req, k)) Then Continue For
                If extra IsNot Nothing AndAlso Not extra(r) Then Continue For
                l.Add(r)
            Next
            Return l
        End Function

        Private Function InRange(v As String, from As String, [to] As String) As Boolean
            Return (from = "" OrElse v >= from) AndAlso ([to] = "" OrElse v <= [to])
        End Function

        ' Answers rows in ListDatas, paged by CURRENT_PAGE/RECORD_COUNT_PER_PAGE or FIRST_INDEX, with ROW_NO and TOT_CNT.
        Private Function ListOut(rows As List(Of DataRow), req As DynamicRequest, cols As String(), Optional calc As Func(Of DataRow, String, String) = Nothing) As DynamicResponse
            Dim res = Ok()
            Dim per = CInt(Val(E(req, "RECORD_COUNT_PER_PAGE")))
            Dim page = CInt(Val(E(req, "CURRENT_PAGE")))
            Dim first = If(page > 0 AndAlso per > 0, (page - 1) * per, Math.Max(0, CInt(Val(E(req, "FIRST_INDEX")))))
            If per <= 0 Then per = rows.Count
            res.ListDatas.Columns.AddRange(cols)
            res.ListDatas.Columns.AddRange({"ROW_NO", "TOT_CNT"})
            For i = first To Math.Min(rows.Count, first + per) - 1
                Dim o = res.ListDatas.AddRow()
                For Each c In cols
                    o(c).Value = If(If(calc Is Nothing, Nothing, calc(rows(i), c)), S(rows(i), c))
                Next
                o("ROW_NO").Value = CStr(i + 1)
                o("TOT_CNT").Value = CStr(rows.Count)
            Next
            Return res
        End Function

        Private Function TableValues(req As DynamicRequest, table As String, col As String) As List(Of String)
            Return req.Tables(table).Rows.Select(Function(r) Trim(CStr(If(r(col).Value, "")))).Where(Function(v) v <> "").ToList()
        End Function

        ' Marks the live rows matching the keys as deleted; the first nNeed keys are required.
        Private Function DeleteRows(req As DynamicRequest, kind As String, cols As String(), what As String, nNeed As Integer, ParamArray keys() As String) As DynamicResponse
            Dim f = Need(req, keys.Take(nNeed).ToArray())
            If f IsNot Nothing Then Return f
            Dim t = Load(kind, cols)
            Dim rows = Find(t, req, True, Nothing, keys)
            If rows.Count = 0 Then Return Fail("E0004", "삭제할 " & what & "이 없습니다.")
            For Each r In rows
                r("DEL_YN") = "Y" : r("DEL_DT") = Stamp()
                If kind = "carpcmd" Then r("USE_YN") = "N"
            Next
            Save(t)
            Return Ok()
        End Function

        ' ---- 추나요법 ----
        Private Function CreateChuna(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO")
            If f Is Nothing AndAlso E(req, "INSUP_TP_CD") = "8" Then f = Need(req, "ACDT_RCV_NO")
            If f IsNot Nothing Then Return f
            Dim fees = TableValues(req, "TBL_MDFEE_CD", "MDFEE_CD")
            If fees.Count = 0 Then Return Fail("E0002", "필수항목 [TBL_MDFEE_CD.MDFEE_CD]이(가) 없습니다.")
            Dim t = Load("chuna", ChunaCols)
            If Find(t, req, True, Nothing, "PAT_JNO", "DIAG_DD").Count > 0 Then
                Return Fail("E0003", "같은 환자의 같은 진료일자 추나요법 제출내역이 이미 있습니다.")
            End If
            Dim r = NewRow(t, req)
            r("SICK_SYM") = String.Join(",", TableValues(req, "TBL_SICK_SYM", "SICK_SYM"))
            r("MDFEE_CD") = String.Join(",", fees)
            t.Rows.Add(r)
            Save(t)
            Return Ok()
        End Function

        Private Function ChunaCount(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_JNO")
            If f Is Nothing AndAlso E(req, "ACDT_RCV_NO") = "" Then f = Need(req, "DIAG_YR")
            If f IsNot Nothing Then Return f
            Dim acdt = E(req, "ACDT_RCV_NO"), yr = E(req, "DIAG_YR")
            Dim rows = Find(Load("chuna", ChunaCols), req, True,
                Function(r) If(acdt <> "", S(r, "ACDT_RCV_NO") = acdt, Left(S(r, "DIAG_DD"), 4) = yr AndAlso S(r, "INSUP_TP_CD") <> "8"), "PAT_JNO")
            Dim res = Ok()
            res.Datas.Add("chunaCnt", CStr(rows.Count))
            Return res
        End Function

        Private Function ChunaList(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO")
            If f IsNot Nothing Then Return f
            Dim yr = E(req, "DIAG_YR")
            Dim rows = Find(Load("chuna", ChunaCols), req, False,
                Function(r) (yr = "" OrElse Left(S(r, "DIAG_DD"), 4) = yr) AndAlso InRange(S(r, "DIAG_DD"), E(req, "DIAG_DD_FROM"), E(req, "DIAG_DD_TO")),
                "YKIHO", "PAT_JNO", "INSUP_TP_CD", "ACDT_RCV_NO")
            Return ListOut(rows.OrderBy(Function(r) S(r, "DIAG_DD")).ToList(), req,
                {"YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "ACDT_RCV_NO", "DR_LCS_NO", "SICK_SYM", "MDFEE_CD", "DEL_YN"})
        End Function

        Private Function ChunaHist(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_JNO", "DIAG_DD")
            If f IsNot Nothing Then Return f
            Dim rows = Find(Load("chuna", ChunaCols), req, True, Nothing, "PAT_JNO", "DIAG_DD")
            Return ListOut(rows, req, {"YKIHO", "DIAG_DD", "INSUP_TP_CD", "ACDT_RCV_NO", "MDFEE_CD"})
        End Function

        ' ---- 한방첩약 시범사업 ----
        Private Function CreatePcmd(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO", "MDCT_DDCNT", "SICK_SYM")
            If f IsNot Nothing Then Return f
            If Val(E(req, "MDCT_DDCNT")) <= 0 Then Return Fail("E0005", "총투약일수 [MDCT_DDCNT]가 올바르지 않습니다.")
            Dim t = Load("pcmd", PcmdCols)
            If Find(t, req, True, Nothing, "YKIHO", "PAT_JNO", "DIAG_DD").Count > 0 Then
                Return Fail("E0003", "같은 환자의 같은 진료일자 첩약 제출내역이 이미 있습니다.")
            End If
            Dim r = NewRow(t, req)
            r("CHK_LIST_SMIT_YN") = "N"
            t.Rows.Add(r)
            Save(t)
            Return Ok()
        End Function

        Private Function PcmdList(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO")
            If f IsNot Nothing Then Return f
            Dim rows = Find(Load("pcmd", PcmdCols), req, True, Function(r) InRange(S(r, "DIAG_DD"), E(req, "DIAG_DD_FROM"), E(req, "DIAG_DD_TO")),
                "YKIHO", "PAT_JNO", "INSUP_TP_CD", "DR_LCS_NO", "IPAT_OPAT_TP_CD")
            Return ListOut(rows.OrderBy(Function(r) S(r, "DIAG_DD")).ToList(), req, PcmdCols.Take(PcmdCols.Length - 2).ToArray())
        End Function

        Private Function PcmdDays(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_JNO", "DIAG_YR", "PCMD_SICK_TP_CD")
            If f IsNot Nothing Then Return f
            Dim rows = Find(Load("pcmd", PcmdCols), req, True, Function(r) Left(S(r, "DIAG_DD"), 4) = E(req, "DIAG_YR"), "PAT_JNO")
            Dim res = Ok()
            res.ListDatas.Columns.AddRange({"PAT_JNO", "DIAG_YR", "MDCT_DDCNT"})
            Dim o = res.ListDatas.AddRow()
            o("PAT_JNO").Value = E(req, "PAT_JNO")
            o("DIAG_YR").Value = E(req, "DIAG_YR")
            o("MDCT_DDCNT").Value = CStr(rows.Sum(Function(r) CInt(Val(S(r, "MDCT_DDCNT")))))
            Return res
        End Function

        ' ---- 자동차보험 한방첩약 (one stored row per ingredient of TBL_MDFEE_CD) ----
        Private Function CreateCar(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "ACDT_RCV_NO", "MDCT_DDCNT", "SICK_SYM")
            If f IsNot Nothing Then Return f
            If E(req, "INSUP_TP_CD") <> "8" Then Return Fail("E0005", "자동차보험 [INSUP_TP_CD]는 8이어야 합니다.")
            If Val(E(req, "MDCT_DDCNT")) <= 0 Then Return Fail("E0005", "총투약일수 [MDCT_DDCNT]가 올바르지 않습니다.")
            Dim items = req.Tables("TBL_MDFEE_CD").Rows
            If items.Count = 0 Then Return Fail("E0002", "필수항목 [TBL_MDFEE_CD]이(가) 없습니다.")
            If items.Any(Function(i) Trim(CStr(If(i("MDHR_PRD_CD").Value, ""))) = "" OrElse Val(i("USE_QTY").Value) <= 0) Then
                Return Fail("E0002", "약재 [MDHR_PRD_CD, USE_QTY]가 올바르지 않습니다.")
            End If
            Dim t = Load("carpcmd", CarCols)
            Dim sno = 1 + Find(t, req, False, Nothing, "YKIHO", "PAT_JNO", "DIAG_DD", "ACDT_RCV_NO").Select(Function(r) CInt(Val(S(r, "SNO")))).DefaultIfEmpty(0).Max()
            For Each i In items
                Dim r = NewRow(t, req)
                r("SNO") = CStr(sno) : r("USE_YN") = "Y"
                For Each c In {"USE_QTY", "MDHR_PRD_CD", "MDHR_PRD_NM"}
                    r(c) = Trim(CStr(If(i(c).Value, "")))
                Next
                t.Rows.Add(r)
            Next
            Save(t)
            Dim res = Ok()
            res.Datas.Add("ACDT_RCV_NO", E(req, "ACDT_RCV_NO"))
            res.Datas.Add("SNO", CStr(sno))
            Return res
        End Function

        ' The patient's prescriptions (one row each): by receipt number, or up to the asked date.
        Private Function CarPatList(req As DynamicRequest, byAcdt As Boolean) As DynamicResponse
            Dim f = If(byAcdt, Need(req, "YKIHO", "PAT_JNO", "ACDT_RCV_NO"), Need(req, "YKIHO", "PAT_JNO", "DIAG_DD"))
            If f IsNot Nothing Then Return f
            Dim dd = E(req, "DIAG_DD")
            Dim rows = Find(Load("carpcmd", CarCols), req, True, Function(r) byAcdt OrElse S(r, "DIAG_DD") <= dd, If(byAcdt, {"PAT_JNO", "ACDT_RCV_NO"}, {"PAT_JNO"}))
            rows = rows.GroupBy(Function(r) S(r, "YKIHO") & "|" & S(r, "DIAG_DD") & "|" & S(r, "ACDT_RCV_NO") & "|" & S(r, "SNO")).Select(Function(g) g.First()).
                OrderBy(Function(r) S(r, "DIAG_DD")).ToList()
            Return ListOut(rows, req, {"DIAG_DD", "MDCT_DDCNT", "YKIHO_YN", "DIAG_DD_YN", "ACDT_RCV_NO", "SNO"},
                Function(r, c) If(c = "YKIHO_YN", If(S(r, "YKIHO") = E(req, "YKIHO"), "Y", "N"),
                               If(c = "DIAG_DD_YN", If(S(r, "DIAG_DD") = dd, "Y", "N"), Nothing)))
        End Function

        Private Function CarList(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "DIAG_DD_STD", "DIAG_DD_END")
            If f IsNot Nothing Then Return f
            Dim rows = Find(Load("carpcmd", CarCols), req, False, Function(r) InRange(S(r, "DIAG_DD"), E(req, "DIAG_DD_STD"), E(req, "DIAG_DD_END")),
                "YKIHO", "PAT_BTH", "PAT_NM", "ACDT_RCV_NO", "PAT_JNO")
            Return ListOut(rows.OrderBy(Function(r) S(r, "DIAG_DD")).ToList(), req, CarCols)
        End Function

        ' ---- 출생통보 ----
        Private ReadOnly BirthKey As String() = {"YKIHO", "PPD_JNO", "NBY_BTH", "NBY_ORD"}

        Private Function CreateBirth(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "PPD_NM", "PPD_JNO", "NBY_BTH", "NBY_BIRTH_HM", "NBY_SEX")
            If f IsNot Nothing Then Return f
            Dim jno = E(req, "PPD_JNO")
            If jno.Length <> 13 OrElse Not jno.All(AddressOf Char.IsDigit) Then Return Fail("E0005", "임부주민등록번호 [PPD_JNO]가 올바르지 않습니다.")
            If Not {"1", "2", "9"}.Contains(E(req, "NBY_SEX")) Then Return Fail("E0005", "신생아성별코드 [NBY_SEX]가 올바르지 않습니다.")
            If Val(E(req, "NBY_ORD")) < 1 OrElse Val(E(req, "NBY_CNT")) < Val(E(req, "NBY_ORD")) Then
                Return Fail("E0005", "신생아수 [NBY_CNT]와 신생아순번 [NBY_ORD]가 맞지 않습니다.")
            End If
            Dim t = Load("birth", BirthCols)
            If Find(t, req, True, Nothing, BirthKey).Count > 0 Then Return Fail("E0003", "같은 신생아의 출생통보가 이미 있습니다.")
            Dim r = NewRow(t, req)
            r("SNO") = CStr(1 + t.Rows.Cast(Of DataRow).Select(Function(x) CInt(Val(S(x, "SNO")))).DefaultIfEmpty(0).Max())
            r("SMIT_YN") = If(E(req, "SMIT_YN") = "Y", "Y", "N")
            r("SMIT_DT") = If(E(req, "SMIT_YN") = "Y", Stamp(), "")
            t.Rows.Add(r)
            Save(t)
            Return Ok()
        End Function

        Private Function BirthStat(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, BirthKey)
            If f IsNot Nothing Then Return f
            Dim t = Load("birth", BirthCols)
            Dim rows = Find(t, req, True, Nothing, BirthKey)
            If rows.Count = 0 Then Return Fail("E0004", "송신할 출생통보 자료가 없습니다.")
            If S(rows(0), "SMIT_YN") = "Y" Then Return Fail("E0003", "이미 송신된 출생통보 자료입니다.")
            rows(0)("SMIT_YN") = "Y" : rows(0)("SMIT_DT") = Stamp()
            Save(t)
            Return Ok()
        End Function

        Private Function DeleteBirth(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, BirthKey)
            If f IsNot Nothing Then Return f
            Dim t = Load("birth", BirthCols)
            Dim rows = Find(t, req, True, Nothing, BirthKey)
            If rows.Count = 0 Then Return Fail("E0004", "삭제할 출생통보 자료가 없습니다.")
            If S(rows(0), "SMIT_YN") = "Y" AndAlso E(req, "BIRTH_DEL_RS_TXT") = "" Then Return Need(req, "BIRTH_DEL_RS_TXT")
            rows(0)("DEL_YN") = "Y" : rows(0)("BIRTH_DEL_RS_TXT") = E(req, "BIRTH_DEL_RS_TXT")
            Save(t)
            Return Ok()
        End Function

        Private Function BirthList(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO")
            If f IsNot Nothing Then Return f
            Dim rows = Find(Load("birth", BirthCols), req, False,
                Function(r) InRange(Left(S(r, "CRE_DT").Replace("-", ""), 8), E(req, "WRT_STA_DD"), E(req, "WRT_END_DD")), "YKIHO", "DEL_YN", "SMIT_YN")
            Return ListOut(rows, req, {"PPD_NM", "PPD_BTH", "NBY_BTH", "NBY_BIRTH_HM", "NBY_CNT", "NBY_ORD", "NBY_SEX", "SNO", "SMIT_YN", "SMIT_DT",
                "CRE_DT", "DEL_YN", "BIRTH_DEL_RS_TXT", "currentPage", "recordCountPerPage"},
                Function(r, c) If(c = "PPD_BTH", Bth(S(r, "PPD_JNO")),
                               If(c = "currentPage", E(req, "CURRENT_PAGE"), If(c = "recordCountPerPage", E(req, "RECORD_COUNT_PER_PAGE"), Nothing))))
        End Function

        ' yyyyMMdd from a resident number: the 7th digit gives the century.
        Private Function Bth(jno As String) As String
            If jno.Length < 7 Then Return ""
            Return If("3478".Contains(jno(6)), "20", If("90".Contains(jno(6)), "18", "19")) & Left(jno, 6)
        End Function

        ' ---- 일차의료 만성질환: register tgtp.xml, written by whoever sets up the agency's data ----
        Private Function TgtpList(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO")
            If f IsNot Nothing Then Return f
            Dim ds = ReadSet("tgtp")
            If ds.Tables.Count = 0 Then Return ListOut(New List(Of DataRow), req, New String() {})
            Dim t = ds.Tables(0)
            Dim rows = t.Rows.Cast(Of DataRow).Where(Function(r) S(r, "ykiho") = E(req, "YKIHO") AndAlso
                (E(req, "PAT_NM") = "" OrElse S(r, "patNm") = E(req, "PAT_NM")) AndAlso
                (E(req, "PAT_BTH") = "" OrElse S(r, "patBth") = E(req, "PAT_BTH"))).ToList()
            Return ListOut(rows, req, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        End Function

        ' ---- 화면연동: the agent would open the agency's screen; here each call is kept in link.xml ----
        Private Function SelectLink(req As DynamicRequest) As DynamicResponse
            Dim f = Need(req, "YKIHO", "MENUID")
            If f IsNot Nothing Then Return f
            Dim t = Load("link", {"REQ_DT"})
            Dim r = t.NewRow()
            r("REQ_DT") = Stamp()
            For i = 0 To req.Elements.Count - 1
                Dim k = req.Elements(i).Key
                If Not t.Columns.Contains(k) Then t.Columns.Add(k, GetType(String)).DefaultValue = ""
                r(k) = E(req, k)
            Next
            t.Rows.Add(r)
            Save(t)
            Return Ok()
        End Function
    End Module

End Namespace
