' Runs ROI checks for three callers: a single claim, a batch, and a result-detail view. Each
' public function copies the user record into shared susrR, calls ROIBaseSetting with the Saup
' code and returns False if it fails, calls ROITableCheck, and then hands off to one worker.
' susrR, nonMessage and myCRLF are set here but are not fields of this class, so each call
' overwrites the values the previous caller left.
Imports cspVarSetup.clsVarSetup

Public Class clsROICheck

    '청구검토에서 ROI 조회창에서 조회 및 총진료비 일천원 단위 절삭 비교 Form 호출 청구서 작성 데이터 생성 [진료내역 탭dp HMS845TD] ''

    Public Function ROICheckFromChung(ByVal tusrR As userRecord, ByVal pHandle As Integer, ByVal gdbName As String, ByVal dbGFile As String,
                                      ByVal dbGubun As String, ByVal Ym As String, ByVal Week As String, ByVal Saup As String,
                                      ByVal Weibgu As String, ByVal Chart As String, ByVal Yuhyung As String,
                                      ByVal ackGubun As String, ByVal Inymd As String, ByVal giDup As Integer,
                                      Optional ByVal mIlyun As String = "",
                                      Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        ' Setup must succeed before any table check or data work; if it fails, nothing further
        ' runs.
        If ROIBaseSetting(Saup) = False Then Return False

        ROITableCheck()

        ' This is set only after setup, so ROIChungDataMake builds text with CRLF line breaks.
        ' nonMessage is left as an earlier call set it.
        myCRLF = vbCrLf

        Return ROIChungDataMake(pHandle, gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup, "", mIlyun)

    End Function

    '청구검토에서 근거 DB 생성 ROI 점검 Batch 후 [진료내역 탭dp HMS845TD]  ''

    Public Function ROICheckFromBatch(ByVal tusrR As userRecord, ByVal pHandle As Integer, ByVal gdbName As String, ByVal dbGFile As String,
                                      ByVal dbGubun As String, ByVal Ym As String, ByVal Week As String, ByVal Saup As String,
                                      ByVal Weibgu As String, ByVal Yuhyung As String,
                                      Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        ' Batch runs set this to True before setup; ROICheckResultDetail sets it back to False.
        nonMessage = True

        If ROIBaseSetting(Saup) = False Then Return False

        ROITableCheck()

        myCRLF = vbCrLf

        Return ROICheckBatchStart(pHandle, gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Yuhyung)

    End Function

    '청구검토 ROI  결과 조회 및 표시
    Public Function ROICheckResultDetail(ByVal tusrR As userRecord, ByVal msgCode As String, ByVal msgName As String, ByVal Ymd As String, ByVal Saup As String, Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        nonMessage = False

        If ROIBaseSetting(Saup) = False Then Return False

        ROITableCheck()

        roiResultDetailFormShow(msgCode, msgName, Ymd)

        ' True is returned whenever setup succeeds, whatever the form does.
        Return True

    End Function

End Class
