' Models and data classes over the clinic's tables (database WSREC.DBDir). The where-clauses callers pass
' (" AND ...", possibly with ORDER BY / LIMIT) are run as they are after "WHERE 1=1".
Namespace Global.pelnodexModCommon
    ''' <summary>A hcheopdata row (car-insurance herbal prescription); auto 0 means none.</summary>
    Public Class HCheopDataModel
        ''' <summary>
        ''' The cd_ fields come from hcheopdata. The jr_ fields are filled only when the caller's
        ''' field list returns columns with those names. Any column that is not returned leaves its
        ''' field at "" or 0.
        ''' </summary>
        Public auto, chongto, cheop As Double
        Public saup, chart, ymd, user, suname, acceptNO, myung, chcode, skCode, skGubun, skName As String
        Public 탕전유형, 처방방제분류, 변증코드, 환자동의여부, Reason, chamgo, Status, acDate, Etc1 As String
        Public Weibgu, Yuhyung, Jinchal, Sex, birthDay, Age As String

        ''' <summary>
        ''' With r Nothing, Col gives "" for every column and Val("") is 0, which produces the empty
        ''' model that GetModel returns when no row matches.
        ''' </summary>
        Public Sub New(Optional r As DataRow = Nothing)
            auto = Val(Col(r, "cd_auto")) : chongto = Val(Col(r, "cd_chongto")) : cheop = Val(Col(r, "cd_cheop"))
            saup = Col(r, "cd_saup") : chart = Col(r, "cd_chart") : ymd = Col(r, "cd_ymd") : user = Col(r, "cd_inuser")
            suname = Col(r, "jr_suname") : acceptNO = Col(r, "cd_acceptno") : myung = Col(r, "cd_myung") : chcode = Col(r, "cd_chcode")
            skCode = Col(r, "cd_skcode") : skGubun = Col(r, "cd_skgubun") : skName = Col(r, "cd_skname")
            탕전유형 = Col(r, "cd_tangjeon") : 처방방제분류 = Col(r, "cd_bangje") : 변증코드 = Col(r, "cd_byeonjeung")
            환자동의여부 = Col(r, "cd_agree") : Reason = Col(r, "cd_reason") : chamgo = Col(r, "cd_chamgo")
            Status = Col(r, "cd_status") : acDate = Col(r, "cd_acdate") : Etc1 = Col(r, "cd_etc1")
            Weibgu = Col(r, "jr_weibgu") : Yuhyung = Col(r, "jr_yuhyung") : Jinchal = Col(r, "jr_jinchal")
            Sex = Col(r, "jr_sex") : birthDay = Col(r, "jr_birthday") : Age = Col(r, "jr_age")
        End Sub
    End Class

    Public Class HCheopDataData
        ''' <summary>The first matching row, or an empty model (auto 0).</summary>
        Public Shared Function GetModel(fields As String, where As String) As HCheopDataModel
            ' fields and where are written straight into the SQL text. where must therefore begin
            ' with AND, ORDER BY or LIMIT, because it follows "WHERE 1=1". An empty where matches
            ' every row, and only the first row returned is used.
            Dim dt = Query(myCon, $"SELECT {fields} FROM hcheopdata WHERE 1=1 {where}", WSREC.DBDir)
            Return New HCheopDataModel(If(dt.Rows.Count > 0, dt.Rows(0), Nothing))
        End Function
    End Class

    Public Class HCheopDataListModel
        Public Volumn As Double
        Public Sungbun, Yakje As String
    End Class

    Public Class HCheopDataListData
        Public Shared Function GetList(fields As String, where As String) As List(Of HCheopDataListModel)
            Dim res As New List(Of HCheopDataListModel)
            ' One model per row. cdl_volumn goes through Val, so a missing or non-numeric value
            ' becomes 0. A failed query gives an empty list, because Query returns an empty table.
            For Each r As DataRow In Query(myCon, $"SELECT {fields} FROM hcheopdatalist WHERE 1=1 {where}", WSREC.DBDir).Rows
                res.Add(New HCheopDataListModel With {.Volumn = Val(Col(r, "cdl_volumn")), .Sungbun = Col(r, "cdl_sungbun"), .Yakje = Col(r, "cdl_yakje")})
            Next
            Return res
        End Function
    End Class

    Public Class WjModel
        Public chart, jumin, suname, birthday As String
    End Class

    Public Class WjData
        ''' <summary>The patient's wj row with the given fields (empty model when none); con Nothing means myCon.</summary>
        Public Shared Function GetModel(chart As String, fields As String, Optional con As Object = Nothing, Optional forUpdate As Boolean = False) As WjModel
            ' chart is bound as @p0, and con Nothing falls back to myCon inside NewCmd. FOR UPDATE
            ' is only appended when forUpdate is set; in MySQL it locks the row only within an
            ' open transaction on that connection.
            Dim dt = Query(con, $"SELECT {fields} FROM wj WHERE wj_chart = @p0 LIMIT 1" & If(forUpdate, " FOR UPDATE", ""), WSREC.DBDir, chart)
            Dim r = If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
            ' chart is taken from the argument, not the row, so even the empty model carries the
            ' requested chart while its other fields are "".
            Return New WjModel With {.chart = chart, .jumin = Col(r, "wj_jumin"), .suname = Col(r, "wj_suname"), .birthday = Col(r, "wj_birthday")}
        End Function
    End Class

    Public Class ItModel
        Public chart, ibymd, teymd As String
    End Class

    Public Class ItData
        ''' <summary>The first matching admission (it), or an empty model.</summary>
        Public Shared Function GetModel(fields As String, where As String) As ItModel
            ' The same where rules as HCheopDataData apply. An empty where returns the first row
            ' of the whole table.
            Dim dt = Query(myCon, $"SELECT {fields} FROM it WHERE 1=1 {where}", WSREC.DBDir)
            Dim r = If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
            ' The three columns are always looked up by name. If fields leaves one out, its field
            ' is "".
            Return New ItModel With {.chart = Col(r, "it_chart"), .ibymd = Col(r, "it_ibymd"), .teymd = Col(r, "it_teymd")}
        End Function
    End Class

    ''' <summary>A herbal-pilot prescription (table herbsrx).</summary>
    Public Class HerbsRxModel
        Public Auto, Chongto As Double
        Public Chart, Yuhyung, Gongsang, Ymd, Yoyangkiho, Pr_meonheo, Weibgu, Sim, Skcode, Skgubun, Code, Gubun, Gu As String
    End Class

    Public Class HerbsRxRepository
        Public Shared Function GetModel(rxAuto As Long) As HerbsRxModel
            ' Unlike the other GetModel methods, a missing row gives Nothing rather than an empty
            ' model, so callers must test for Nothing before using the result.
            Dim dt = Query(myCon, "SELECT * FROM herbsrx WHERE rx_auto = @p0", WSREC.DBDir, rxAuto)
            If dt.Rows.Count < 1 Then Return Nothing
            Dim r = dt.Rows(0)
            Return New HerbsRxModel With {.Auto = rxAuto, .Chongto = Val(Col(r, "rx_chongto")), .Chart = Col(r, "rx_chart"),
                .Yuhyung = Col(r, "rx_yuhyung"), .Gongsang = Col(r, "rx_gongsang"), .Ymd = Col(r, "rx_ymd"),
                .Yoyangkiho = Col(r, "rx_yoyangkiho"), .Pr_meonheo = Col(r, "rx_pr_meonheo"), .Weibgu = Col(r, "rx_weibgu"),
                .Sim = Col(r, "rx_sim"), .Skcode = Col(r, "rx_skcode"), .Skgubun = Col(r, "rx_skgubun"), .Code = Col(r, "rx_code"),
                .Gubun = Col(r, "rx_gubun"), .Gu = Col(r, "rx_gu")}
        End Function
    End Class

    ''' <summary>A prescription line of a monthly jyYYYYMM table.</summary>
    Public Class JyModel
        Public Auto, Ilto As Double
        Public Yscode, Myung As String

        ''' <summary>
        ''' Appending "" turns DBNull into "", so NULL columns become 0 through Val or "" through
        ''' Trim. The record can be any IDataRecord, such as a reader returned by MyReader.
        ''' </summary>
        Public Sub New(r As IDataRecord)
            Auto = Val(r("jy_auto") & "") : Ilto = Val(r("jy_ilto") & "")
            Yscode = Trim(r("jy_yscode") & "") : Myung = Trim(r("jy_myung") & "")
        End Sub
    End Class

    ''' <summary>Fee codes (table jk): the agency code jk_ycode of a clinic code, newest jk_ymd first.</summary>
    Public Class JkData
        Public Shared Function GetYCode(ysCode As String, ymd As String, Optional byDate As Boolean = True) As String
            ' With byDate, the result is the newest code dated on or before ymd. Without it, the
            ' newest code overall is returned, and ymd is still bound as @p1 but is not
            ' referenced. Scalar returns "" when no row matches or the query fails.
            Return Scalar("SELECT jk_ycode FROM jk WHERE jk_yscode = @p0" & If(byDate, " AND jk_ymd <= @p1", "") &
                          " ORDER BY jk_ymd DESC LIMIT 1", WSREC.DBDir, ysCode, ymd)
        End Function
    End Class

    ''' <summary>A birthinfolist row (birth notification).</summary>
    Public Class birthInfoListModel
        Public Auto As Double
        Public Saup, yoyangKiho, motherJumin, motherName, babyJumin, babyName, babyBirthDay, babySex, babyGubun, babySeq As String
        Public birthTime, encType, Status, cancelReason, makeDate, submitDate, inDate, upDate As String

        Public Sub New()
            ' Starting from Initialize means a new model never holds Nothing in the fields that
            ' dataReadFromDr reads or that Initialize clears.
            Initialize()
        End Sub

        Public Sub Initialize()
            ' Reading a Nothing row blanks every field that dataReadFromDr sets. makeDate and
            ' submitDate are not read from the row, so they are cleared separately here.
            dataReadFromDr(Nothing)
            makeDate = "" : submitDate = ""
        End Sub

        ''' <summary>Same fields and order as birthInfoSubmitListRecord.Key (mother's name and birth date, baby's birth date, count, order, sex).</summary>
        Public ReadOnly Property Key As String
            Get
                ' A blank or short motherJumin leaves the birth-date segment empty, because
                ' birthDaySeek returns "". The separators stay in place, so the field positions
                ' still line up.
                Return motherName & "|" & clsCalcModule.birthDaySeek(motherJumin) & "|" & babyBirthDay & "|" & babyGubun & "|" & babySeq & "|" & babySex
            End Get
        End Property

        Public Sub dataReadFromDr(r As DataRow)
            Auto = Val(Col(r, "bil_auto")) : Saup = Col(r, "bil_saup") : yoyangKiho = Col(r, "bil_yoyangkiho")
            ' Col takes the first of the two column names that the row actually has, so either
            ' spelling of the column fills the field.
            motherJumin = Col(r, "bilmotherjumin", "bil_motherjumin") : motherName = Col(r, "bil_mothername")
            babyJumin = Col(r, "bilbabyjumin", "bil_babyjumin") : babyName = Col(r, "bil_babyname")
            babyBirthDay = Col(r, "bil_babybirthday") : babySex = Col(r, "bil_babysex") : babyGubun = Col(r, "bil_babygubun")
            babySeq = Col(r, "bil_babyseq") : birthTime = Col(r, "bil_birthtime") : encType = Col(r, "bil_enctype")
            Status = Col(r, "bil_status") : cancelReason = Col(r, "bil_cancelreason") : inDate = Col(r, "bil_indate") : upDate = Col(r, "bil_update")
        End Sub
    End Class

    Public Class birthInfoListProcedure
        ''' <summary>
        ''' This is SQL text evaluated by the server, not a parameter. It stamps the server's
        ''' current time as a yyyyMMddHHmmss string.
        ''' </summary>
        Private Const Stamp = "DATE_FORMAT(now(),'%Y%m%d%H%i%s')"

        Public Shared Sub bilTableInsert(m As birthInfoListModel, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing)
            ' The row is inserted with bil_dc '0', which bilReadFromAuto treats as live. A blank
            ' Status is stored as "0". When ousrR is omitted its ID is Nothing, and NewCmd binds
            ' that as "".
            Exec(myCon, "INSERT INTO birthinfolist (bil_saup, bil_yoyangkiho, bil_motherjumin, bil_mothername, bil_babyjumin, bil_babyname, " &
                 "bil_babybirthday, bil_babysex, bil_babygubun, bil_babyseq, bil_birthtime, bil_enctype, bil_status, bil_dc, bil_inuser, bil_indate) " &
                 $"VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, '0', @p13, {Stamp})", WSREC.DBDir,
                 m.Saup, m.yoyangKiho, m.motherJumin, m.motherName, m.babyJumin, m.babyName, m.babyBirthDay, m.babySex,
                 m.babyGubun, m.babySeq, m.birthTime, m.encType, If(Trim(m.Status) = "", "0", m.Status), ousrR.ID)
        End Sub

        ''' <summary>Fills m from the live row bil_auto = bilAuto; False when there is none.</summary>
        Public Shared Function bilReadFromAuto(m As birthInfoListModel, bilAuto As Double) As Boolean
            ' bil_dc '1' marks rows removed by bilTableDelete, so soft-deleted rows read as absent
            ' here.
            Dim dt = Query(myCon, "SELECT * FROM birthinfolist WHERE bil_auto = @p0 AND bil_dc <> '1'", WSREC.DBDir, bilAuto)
            If dt.Rows.Count < 1 Then Return False
            ' Initialize runs first to clear makeDate and submitDate, which dataReadFromDr does
            ' not touch. Without it, values from a previously loaded record would remain.
            m.Initialize()
            m.dataReadFromDr(dt.Rows(0))
            Return True
        End Function

        Public Shared Sub bilTableStatusUpdate(m As birthInfoListModel, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing)
            ' Only the status and its audit columns change. The row is found by m.Auto, so m must
            ' come from a read such as bilReadFromAuto.
            Exec(myCon, $"UPDATE birthinfolist SET bil_status = @p0, bil_upuser = @p1, bil_update = {Stamp} WHERE bil_auto = @p2",
                 WSREC.DBDir, m.Status, ousrR.ID, m.Auto)
        End Sub

        ''' <summary>Soft delete (bil_dc '1') keeping the cancel reason.</summary>
        Public Shared Sub bilTableDelete(m As birthInfoListModel, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing)
            ' The row is kept and only flagged. After this, bilReadFromAuto returns False for the
            ' same bil_auto.
            Exec(myCon, $"UPDATE birthinfolist SET bil_dc = '1', bil_cancelreason = @p0, bil_dcuser = @p1, bil_dcdate = {Stamp} WHERE bil_auto = @p2",
                 WSREC.DBDir, m.cancelReason, ousrR.ID, m.Auto)
        End Sub
    End Class
End Namespace
