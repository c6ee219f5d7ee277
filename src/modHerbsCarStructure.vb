''' <summary>
''' Declares three string-only structures that hold response data for the herbal (첩약) records. Each
''' structure has an Initialize method that sets every field to an empty string. String fields in a
''' new or default structure start as Nothing, so callers should run Initialize before
''' concatenating, trimming or comparing them. herbsCarListRecponseRecord repeats the three
''' ingredient fields of herbsCarListSubRecponseRecord, so one instance can carry its header values
''' together with a single ingredient line.
''' </summary>
Module modHerbsCarStructure
    Friend Structure herbsCarPatientRecponseRecord
        Public Ymd As String
        Public Ilsu As String
        Public myHospital As String
        Public todayData As String
        ''' <summary>
        ''' Sets all four fields to empty strings so they can be compared or concatenated without a
        ''' Nothing check.
        ''' </summary>
        Public Sub Initialize()
            Ymd = ""
            Ilsu = ""
            myHospital = ""
            todayData = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Holds one ingredient line: component code, herb name and quantity.
    ''' </summary>
    Friend Structure herbsCarListSubRecponseRecord
        Public Sungbun As String         '성분코드
        Public yakjaeName As String     '약재명
        Public useQty As String         '사용량

        Public Sub Initialize()
            Sungbun = ""
            yakjaeName = ""
            useQty = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Holds header fields plus one ingredient line, all as plain strings with no format checks.
    ''' </summary>
    Friend Structure herbsCarListRecponseRecord
        Public yoyangKiho As String
        Public Ymd As String
        Public SNO As String
        Public Suname As String
        Public birthDay As String
        Public Yuhyung As String
        Public Ilsu As String
        Public skGubun As String '상병구분
        Public skCode As String '상병코드
        Public skName As String '상병명
        Public acceptNO As String '약재승인번호
        Public herbsName As String '첩약 제품명
        Public 탕전유형 As String
        Public 처방방제분류 As String
        Public 변증코드 As String
        Public 환자동의여부 As String
        Public Chamgo As String
        Public Reason As String '환불사유
        Public Status As String  '상태 1'송신 9'삭제
        Public uName As String
        Public delYn As String
        Public Sungbun As String         '성분코드
        Public yakjaeName As String     '약재명
        Public useQty As String         '사용량

        ''' <summary>
        ''' Sets every field, including the Korean-named ones, to an empty string.
        ''' </summary>
        Public Sub Initialize()
            yoyangKiho = ""
            Ymd = ""
            SNO = ""
            Suname = ""
            birthDay = ""
            Yuhyung = ""
            Ilsu = ""
            skGubun = "" '상병구분
            skCode = "" '상병코드'
            skName = "" '상병명
            acceptNO = "" '약재승인번호
            herbsName = "" '첩약 제품명
            탕전유형 = ""
            처방방제분류 = ""
            변증코드 = ""
            환자동의여부 = ""
            Chamgo = ""
            Reason = "" '환불사유
            Status = ""  '상태 1'송신 9'삭제
            uName = ""
            delYn = ""
            Sungbun = "" '성분코드
            yakjaeName = ""     '약재명
            useQty = ""         '사용량

        End Sub
    End Structure
End Module
