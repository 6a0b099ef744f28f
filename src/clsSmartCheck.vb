' Sequential-check entry points called from several screens: hospital-info selection, direct
' checks, single-claim and batch claim review, and result lookup. Each one first copies the user
' record into shared susrR. Every one except the hospital-info dialog then calls baseTableCreate
' before delegating to a single worker routine. Shared flags differ by path: the batch path sets
' nonMessage to True and the detail view sets it to False, and the claim paths set myCRLF to "^".
' Paths that don't set a flag inherit whatever the previous call left.
Imports cspVarSetup.clsVarSetup

Public Class clsSmartCheck

    '갱신관리 기관정보 선택 Form 호출함수 
    Public Function smartCheckHospInfo(ByVal tusrR As userRecord) As Boolean

        susrR = tusrR

        Dim tfrm As frmSmartCheckUserInfo = New frmSmartCheckUserInfo
        ' The dialog opens only when firstSetting returns True. The function returns True either
        ' way, so callers cannot tell whether it was shown.
        If tfrm.firstSetting Then

            tfrm.ShowDialog()

        End If
        tfrm = Nothing

        Return True

    End Function

    '진료열람에서 호출 순차점검 함수
    Public Function smartCheckFromJinryo(ByVal tusrR As userRecord, ByVal pHandle As Integer, ByVal preCheckMessage As String,
                                        ByVal Saup As String, ByVal Weibgu As String, ByVal Chart As String, ByVal Yuhyung As String,
                                        ByVal Jinchal As String, ByVal Ibymd As String, ByVal Symd As String, ByVal Eymd As String,
                                        Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        ' The handle is stored in shared rHandle before table setup and is also passed directly to
        ' smartCheckStart.
        rHandle = pHandle
        baseTableCreate()

        ' This path always passes "0" as Section; the caller cannot supply it.
        Dim Section As String = "0"
        ' The trailing arguments are fixed: four empty strings, 0 and two False values. nonMessage
        ' and myCRLF are left unchanged on this path.
        Return smartCheckStart(pHandle, preCheckMessage, Saup, Weibgu, Chart, Yuhyung, Jinchal, Ibymd, Symd, Eymd,
                               Section, "", "", "", "", 0, False, False)

    End Function

    '청구검토 단일청구서 순차점검중 메지지 표시
    Public Function smartCheckFromChung(ByVal tusrR As userRecord, ByVal gdbName As String, ByVal dbGFile As String, ByVal dbGubun As String,
                                        ByVal Ym As String, ByVal Week As String, ByVal Saup As String, ByVal Weibgu As String,
                                        ByVal Chart As String, ByVal Yuhyung As String, ByVal ackGubun As String, ByVal Inymd As String,
                                        ByVal giDup As Integer,
                                        Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        baseTableCreate()

        ' The single-claim and batch paths set myCRLF to "^" as the line break, while the ROI
        ' paths set vbCrLf.
        myCRLF = "^"

        Return chungDataMake(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup, "", "")

    End Function

    '청구검토에서 호출 순차점검 함수
    Public Function smartCheckFromBatch(ByVal tusrR As userRecord, ByVal gdbName As String, ByVal dbGFile As String, ByVal dbGubun As String,
                                        ByVal Ym As String, ByVal Week As String, ByVal Saup As String, ByVal Weibgu As String,
                                        ByVal Yuhyung As String,
                                        Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        ' This is set to True before any setup runs; smartCheckResultDetail resets it to False.
        nonMessage = True
        baseTableCreate()

        myCRLF = "^"

        Return smartCheckBatchStart(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Yuhyung)

    End Function

    '청구검토에서 결과 점검중 결과 조회 및 표시 사용자 부담금 약제부담 조제료불인정 조회후 진료내역부담 합산
    Public Function smartCheckResult(ByVal tusrR As userRecord, ByVal Ym As String, ByVal Week As String, ByVal Saup As String,
                                        ByVal Weibgu As String, ByVal Chart As String, ByVal Yuhyung As String,
                                        ByVal ackGubun As String, ByVal Inymd As String, ByVal giDup As Long,
                                        Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        baseTableCreate()

        ' giDup is a Long here but an Integer in the other claim entry points. This path sets
        ' neither nonMessage nor myCRLF.
        Return checkResultSeek(Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup)

    End Function

    '청구검토 순차점검 결과내역 조회 및 표시
    Public Function smartCheckResultDetail(ByVal tusrR As userRecord, ByVal sTaskID As String,
                                            Optional ByVal tHanbang As Boolean = False) As Boolean

        susrR = tusrR

        nonMessage = False
        baseTableCreate()

        resultDetailFormShow(sTaskID)

        ' The function always returns True once the form call returns.
        Return True

    End Function

End Class
