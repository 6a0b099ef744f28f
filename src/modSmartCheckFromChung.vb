' Builds the fixed-width text for a pre-submission check of one chart, or of every chart in a
' week, runs the check, and stores the outcome. Rows come from the gi table and its gs, gn, ge and
' gc companion tables; each table name carries the dbGFile suffix. The rows are copied into record
' structures, and chungRecordMake turns them into lines in this order: one header line, one main
' line, then the gs, gn, ge and gc lines, all joined by myCRLF. smartCheckStartOne hands that text
' to the check routine, reads the result file it leaves, and stamps a status in gi_etc11 through
' giUpdate. chungDataMake drives one chart, smartCheckBatchStart drives a whole set under a single
' ChungguNO, and checkResultSeek and resultDetailFormShow reopen stored results.
Imports cspCalculateStructure
Imports cspCalculateStructure.clsCalculateStructure
Imports valneZo.modSmartCheckStructure
Imports cspModCommon
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Module modSmartCheckFromChung
    ''' <summary>
    ''' Separator placed between consecutive records in every multi-line string this module builds,
    ''' including between the header and main lines in chungRecordMake. It goes only between
    ''' records, never before the first one or after the last.
    ''' </summary>
    Public myCRLF As String

    ''' <summary>
    ''' Returns an empty string for Nothing; otherwise it escapes the value with the MySQL connector
    ''' helper. Every text value in this module goes through it before being placed inside a
    ''' single-quoted SQL literal. Numeric keys such as gsDup are Long and are concatenated
    ''' directly.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    ''' <summary>
    ''' Looks up the gs row with gs_dup = 1 for one gi row. It returns that row's gs_result trimmed,
    ''' and through the optional ByRef Gyungro it returns gs_chakgyungro followed by gs_ibgyungro,
    ''' each trimmed. For example "1" and "2" give "12". When no row matches, both outputs are empty
    ''' strings.
    ''' </summary>
    Public Function gsResultSeek(ByVal gdbName As String, ByVal dbGFile As String, _
                                 ByVal Week As String, ByVal Saup As String, _
                                 ByVal Weibgu As String, ByVal Chart As String, _
                                 ByVal Yuhyung As String, ByVal ackGubun As String, _
                                 ByVal Inymd As String, ByVal gsDup As Long, _
                                 Optional ByRef Gyungro As String = "") As String
        Dim SQL As String
        Dim RS As DataTable

        ' The table name is "gs" plus dbGFile, so the same query serves every table family the
        ' caller selects.
        SQL = " SELECT * FROM gs" & dbGFile & " "
        SQL = SQL & " WHERE gs_week = '" & SqlStr(Week) & "' "
        SQL = SQL & " AND gs_saup = '" & SqlStr(Saup) & "' "
        SQL = SQL & " AND gs_weibgu = '" & SqlStr(Weibgu) & "' "
        SQL = SQL & " AND gs_chart = '" & SqlStr(Chart) & "' "
        SQL = SQL & " AND gs_yuhyung = '" & SqlStr(Yuhyung) & "' "
        SQL = SQL & " AND gs_ackgubun = '" & SqlStr(ackGubun) & "' "
        SQL = SQL & " AND gs_inymd = '" & SqlStr(Inymd) & "' "
        ' Matches gs rows to their parent gi row through gs_gidup. gs_dup = 1 then narrows the
        ' match to a single row, whose values stand for the whole chart.
        SQL = SQL & " AND gs_gidup = " & gsDup & " "
        SQL = SQL & " AND gs_dup = 1 "

        RS = My_SELECT(myCon, SQL, gdbName)
        If RS.Rows.Count < 1 Then
            gsResultSeek = ""
            Gyungro = ""
        Else
            ' Appending "" turns a DBNull into an empty string before Trim, so a null column
            ' yields "" instead of an exception. The same idiom is used for every text column in
            ' this module.
            gsResultSeek = Trim(RS.Rows(0).Item("gs_result") & "")
            Gyungro = Trim(RS.Rows(0).Item("gs_chakgyungro") & "") & Trim(RS.Rows(0).Item("gs_ibgyungro") & "")
        End If
        Call RS.Dispose()
        RS = Nothing

    End Function

    ''' <summary>
    ''' Loads one gi row into giR and fills in the context fields that the row does not store:
    ''' ChungguNO, Ym, dbGFile, dbGubun, Ilyun and gdbName. It also fetches Result and Gyungro from
    ''' the gs table. It returns False and leaves giR initialised when no row matches. When several
    ''' rows match, only the first is used.
    ''' </summary>
    Public Function giReadFromChart(ByVal gdbName As String, ByVal dbGFile As String, ByVal dbGubun As String, _
                                    ByVal Ym As String, ByVal Week As String, ByVal Saup As String, _
                                    ByVal Weibgu As String, ByVal Chart As String, _
                                    ByVal Yuhyung As String, ByVal ackGubun As String, _
                                    ByVal Inymd As String, ByVal giDup As Long, _
                                    ByVal ChungguNO As String, ByRef giR As giRecord, _
                                    Optional ByVal mIlyun As String = "") As Boolean
        Dim SQL As String
        Dim RS As DataTable

        ' giR is ByRef. Resetting it first means a caller that gets False sees an initialised
        ' record rather than data left over from an earlier chart.
        Call giR.Initialize()
        giReadFromChart = False

        ' Decryptsql adds a decrypted copy of gi_jumin under the alias gijumin. giReadFromRs reads
        ' that alias, so any query whose rows go to giReadFromRs must select it.
        SQL = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        SQL = SQL & " WHERE gi_week = '" & SqlStr(Week) & "' "
        SQL = SQL & " AND gi_saup = '" & SqlStr(Saup) & "' "
        SQL = SQL & " AND gi_weibgu = '" & SqlStr(Weibgu) & "' "
        SQL = SQL & " AND gi_chart = '" & SqlStr(Chart) & "' "
        SQL = SQL & " AND gi_yuhyung = '" & SqlStr(Yuhyung) & "' "
        SQL = SQL & " AND gi_ackgubun = '" & SqlStr(ackGubun) & "' "
        SQL = SQL & " AND gi_inymd = '" & SqlStr(Inymd) & "' "
        SQL = SQL & " AND gi_dup = " & giDup & " "

        RS = My_SELECT(myCon, SQL, gdbName)
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If
        ' giReadFromRs rebuilds the record from scratch, which is why the context fields are
        ' assigned only after this line.
        giR = giReadFromRs(RS.Rows(0))
        Call RS.Dispose()
        RS = Nothing

        giR.ChungguNO = ChungguNO
        giR.Ym = Ym
        giR.dbGFile = dbGFile
        giR.dbGubun = dbGubun

        ' The key passed here comes from the row just read (giR.Dup), not from the giDup argument.
        ' They match because the query filtered on gi_dup = giDup.
        giR.Result = gsResultSeek(gdbName, dbGFile, giR.Week, giR.Saup, giR.Weibgu, giR.Chart, giR.Yuhyung, giR.ackGubun, giR.Inymd, giR.Dup, giR.Gyungro)
        ' This replaces the gi_ilyun value that giReadFromRs loaded with the caller's serial
        ' number. chungDataMake defaults that serial number to 00001.
        giR.Ilyun = mIlyun
        giR.gdbName = gdbName

        giReadFromChart = True

    End Function

    ''' <summary>
    ''' Copies one gi row into a new giRecord. Text columns are trimmed and turned from null into an
    ''' empty string. Numeric columns are assigned directly, so the row must hold a value in each of
    ''' them. Several Etc columns are also exposed under second names, and two of those are
    ''' converted to numbers.
    ''' </summary>
    Public Function giReadFromRs(ByVal dR As DataRow) As giRecord
        Dim giR As New giRecord

        Call giR.Initialize()

        giR.Week = Trim(dR.Item("gi_week") & "")
        giR.Section = Trim(dR.Item("gi_section") & "")
        giR.Saup = Trim(dR.Item("gi_saup") & "")
        giR.Weibgu = Trim(dR.Item("gi_weibgu") & "")
        giR.Chart = Trim(dR.Item("gi_chart") & "")
        giR.Yuhyung = Trim(dR.Item("gi_yuhyung") & "")
        giR.ackGubun = Trim(dR.Item("gi_ackgubun") & "")
        giR.Inymd = Trim(dR.Item("gi_inymd") & "")
        giR.Dup = dR.Item("gi_dup")
        giR.Jy = Trim(dR.Item("gi_jy") & "")
        giR.yulAek = Trim(dR.Item("gi_yulaek") & "")
        giR.Sutak = Trim(dR.Item("gi_sutak") & "")
        giR.Saupkiho = Trim(dR.Item("gi_saupkiho") & "")
        giR.Jungno = Trim(dR.Item("gi_jungno") & "")
        giR.Piboname = Trim(dR.Item("gi_piboname") & "")
        giR.Suname = Trim(dR.Item("gi_suname") & "")
        ' Uses the gijumin alias produced by Decryptsql, not the raw gi_jumin column. gi_enctype
        ' is passed along so DecryptValue can handle the value according to that type.
        giR.Jumin = DecryptValue(Trim(dR.Item("gijumin") & ""), Trim(dR.Item("gi_enctype") & ""))
        giR.machiNo = Trim(dR.Item("gi_machino") & "")
        giR.Ilsu = dR.Item("gi_ilsu")
        giR.Kigan = dR.Item("gi_kigan")
        giR.Naewonil = Trim(dR.Item("gi_naewonil") & "")
        giR.Hap1 = dR.Item("gi_1hap")
        giR.Hap2 = dR.Item("gi_2hap")
        giR.Gasanyul = dR.Item("gi_gasanyul")
        giR.Gasankum = dR.Item("gi_gasankum")
        giR.Chong = dR.Item("gi_chong")
        giR.Bon = dR.Item("gi_bon")
        giR.Chung = dR.Item("gi_chung")
        giR.Gongsangchk = Trim(dR.Item("gi_gongsangchk") & "")
        giR.choHaesu = dR.Item("gi_chohaesu")
        giR.choSimHaesu = dR.Item("gi_chosimhaesu")
        giR.jaeHaesu = dR.Item("gi_jaehaesu")
        giR.jaeSimHaesu = dR.Item("gi_jaesimhaesu")
        giR.balhangHaesu = dR.Item("gi_balhanghaesu")
        giR.ctChong = dR.Item("gi_ctchong")
        giR.mriChong = dR.Item("gi_mrichong")
        giR.Jongbl = Trim(dR.Item("gi_jongbl") & "")
        giR.Jangkikum = dR.Item("gi_jangkikum")
        giR.Daebulkum = dR.Item("gi_daebulkum")
        giR.machiName = Trim(dR.Item("gi_machiname") & "")
        giR.machiJumin = Trim(dR.Item("gi_machijumin") & "")
        giR.Ibymd = Trim(dR.Item("gi_ibymd") & "")
        giR.Chymd = Trim(dR.Item("gi_chymd") & "")
        giR.Teymd = Trim(dR.Item("gi_teymd") & "")
        giR.chojinTime = Trim(dR.Item("gi_chojintime") & "")
        giR.teTime = Trim(dR.Item("gi_tetime") & "")
        giR.Gongjechk = Trim(dR.Item("gi_gongjechk") & "")
        giR.Gongjeno = Trim(dR.Item("gi_gongjeno") & "")
        giR.Ilyun = Trim(dR.Item("gi_ilyun") & "")
        giR.beforeIlyun = Trim(dR.Item("gi_beforeilyun") & "")
        giR.Chunggu = Trim(dR.Item("gi_chunggu") & "")
        giR.simsaChasu = Trim(dR.Item("gi_simsachasu") & "")
        giR.Jupsuno = Trim(dR.Item("gi_jupsuno") & "")
        giR.nextIlyun = Trim(dR.Item("gi_nextilyun") & "")
        giR.Sayu = Trim(dR.Item("gi_sayu") & "")
        giR.Style = Trim(dR.Item("gi_style") & "")
        giR.jinchalHaesu = dR.Item("gi_jinchalhaesu")
        giR.jinChongkum = dR.Item("gi_jinchongkum")
        giR.chaChungkum = dR.Item("gi_chachungkum")
        giR.okChk = Trim(dR.Item("gi_okchk") & "")
        giR.Username = Trim(dR.Item("gi_username") & "")
        giR.chongKumak = dR.Item("gi_chongkumak")
        giR.bChung = dR.Item("gi_bchung")
        giR.bChong = dR.Item("gi_bchong")
        giR.aChong = dR.Item("gi_achong")
        giR.Etc1 = Trim(dR.Item("gi_etc1") & "")
        giR.Etc2 = Trim(dR.Item("gi_etc2") & "")
        ' sjGubun, prevJupsuNO, FIbymd, Bohun, bohunNO, drgCode and drgSebu below are plain copies
        ' of Etc2, Etc3, Etc4, Etc6, Etc7, Etc9 and Etc10. Both names hold the same text after
        ' this method.
        giR.sjGubun = giR.Etc2
        giR.Etc3 = Trim(dR.Item("gi_etc3") & "")
        giR.prevJupsuNO = giR.Etc3
        giR.Etc4 = Trim(dR.Item("gi_etc4") & "")
        giR.FIbymd = giR.Etc4
        giR.Etc5 = Trim(dR.Item("gi_etc5") & "")
        ' Etc5 and Etc8 are also converted with myVal into the numeric fields hChongKumak and
        ' bohunKumak. The text copies stay in Etc5 and Etc8, and giRecordMakeTypeT later reads the
        ' text copy of Etc5.
        giR.hChongKumak = myVal(giR.Etc5)
        giR.Etc6 = Trim(dR.Item("gi_etc6") & "")
        giR.Bohun = giR.Etc6
        giR.Etc7 = Trim(dR.Item("gi_etc7") & "")
        giR.bohunNO = giR.Etc7
        giR.Etc8 = Trim(dR.Item("gi_etc8") & "")
        giR.bohunKumak = myVal(giR.Etc8)
        giR.Etc9 = Trim(dR.Item("gi_etc9") & "")
        giR.drgCode = giR.Etc9
        giR.Etc10 = Trim(dR.Item("gi_etc10") & "")
        giR.drgSebu = giR.Etc10
        giR.Jiwon = dR.Item("gi_jiwon")
        giR.disChoSimHaesu = dR.Item("gi_dischosimhaesu")
        giR.disJaeSimHaesu = dR.Item("gi_disjaesimhaesu")
        giR.disJinchalHaesu = dR.Item("gi_disjinchalhaesu")
        giR.disJinChongkum = dR.Item("gi_disjinchongkum")
        giR.sChong = dR.Item("gi_schong")
        giR.drugMargin = dR.Item("gi_drugmargin")
        giR.achongKumak = dR.Item("gi_achongkumak")
        giR.bhbonKumak = dR.Item("gi_bhbonkumak")
        giR.acceptNO = Trim(dR.Item("gi_acceptno") & "")
        giR.vouchNO = Trim(dR.Item("gi_vouchno") & "")
        giR.jaboKiho = Trim(dR.Item("gi_jabokiho") & "")
        giR.pChongKumak = dR.Item("gi_pchongkumak")
        giR.pBonKumak = dR.Item("gi_pbonkumak")
        giR.pChungKumak = dR.Item("gi_pchungkumak")
        giR.pbChungKumak = dR.Item("gi_pbchungkumak")
        giR.wfIbymd = Trim(dR.Item("gi_wfibymd") & "")
        giR.Etc11 = Trim(dR.Item("gi_etc11") & "")
        giR.Etc12 = Trim(dR.Item("gi_etc12") & "")
        giR.Etc13 = Trim(dR.Item("gi_etc13") & "")
        giR.Etc14 = Trim(dR.Item("gi_etc14") & "")
        ' gajungIndex mirrors Etc14. Etc11, Etc12, Etc13 and Etc15 have no second name. Etc11 is
        ' the status column that smartCheckStartOne later overwrites.
        giR.gajungIndex = giR.Etc14
        giR.Etc15 = Trim(dR.Item("gi_etc15") & "")

        giReadFromRs = giR

    End Function

    ''' <summary>
    ''' Copies one gs row into a gsRecord using the same null-to-empty and trim rules as
    ''' giReadFromRs. docKind and docMeonheo mirror Etc1 and Etc2, and skMyung ends up equal to Etc3
    ''' after the fallback below.
    ''' </summary>
    Public Function gsReadFromRs(ByVal dR As DataRow) As gsRecord
        Dim gsR As New gsRecord

        Call gsR.Initialize()

        gsR.Week = Trim(dR.Item("gs_week") & "")
        gsR.Section = Trim(dR.Item("gs_section") & "")
        gsR.Saup = Trim(dR.Item("gs_saup") & "")
        gsR.Weibgu = Trim(dR.Item("gs_weibgu") & "")
        gsR.Chart = Trim(dR.Item("gs_chart") & "")
        gsR.Yuhyung = Trim(dR.Item("gs_yuhyung") & "")
        gsR.ackGubun = Trim(dR.Item("gs_ackgubun") & "")
        gsR.Inymd = Trim(dR.Item("gs_inymd") & "")
        gsR.giDup = dR.Item("gs_gidup")
        gsR.Dup = dR.Item("gs_dup")
        gsR.skCode = Trim(dR.Item("gs_skcode") & "")
        gsR.specialCode = Trim(dR.Item("gs_specialcode") & "")
        gsR.Sanghae = Trim(dR.Item("gs_sanghae") & "")
        gsR.skGubun = Trim(dR.Item("gs_skgubun") & "")
        gsR.Susul = Trim(dR.Item("gs_susul") & "")
        gsR.Kwamok = Trim(dR.Item("gs_kwamok") & "")
        gsR.Ymd = Trim(dR.Item("gs_ymd") & "")
        gsR.Chakgyungro = Trim(dR.Item("gs_chakgyungro") & "")
        gsR.Ibgyungro = Trim(dR.Item("gs_ibgyungro") & "")
        gsR.Result = Trim(dR.Item("gs_result") & "")
        gsR.yulAek = Trim(dR.Item("gs_yulaek") & "")
        gsR.Sutak = Trim(dR.Item("gs_sutak") & "")
        gsR.Etc1 = Trim(dR.Item("gs_etc1") & "")
        gsR.docKind = gsR.Etc1
        gsR.Etc2 = Trim(dR.Item("gs_etc2") & "")
        gsR.docMeonheo = gsR.Etc2
        gsR.Etc3 = Trim(dR.Item("gs_etc3") & "")
        gsR.Etc4 = Trim(dR.Item("gs_etc4") & "")
        gsR.Etc5 = Trim(dR.Item("gs_etc5") & "")

        ' When the row has no stored name in Etc3, the name is looked up by skCode and the row's
        ' date. The looked-up name lands in Etc3 as well as skMyung, so both stay equal.
        If Trim(gsR.Etc3) = "" Then
            gsR.Etc3 = skNameSeek(gsR.skCode, gsR.Ymd)
        End If

        gsR.skMyung = gsR.Etc3

        gsReadFromRs = gsR

    End Function

    ''' <summary>
    ''' Copies one ge row into a geRecord. Gu mirrors Etc1 and bonGubun mirrors Etc2.
    ''' geRecordMake090 writes Etc2 directly rather than bonGubun, and the two hold the same value.
    ''' </summary>
    Public Function geReadFromRs(ByVal dR As DataRow) As geRecord
        Dim geR As New geRecord

        Call geR.Initialize()

        geR.Week = Trim(dR.Item("ge_week") & "")
        geR.Section = Trim(dR.Item("ge_section") & "")
        geR.Saup = Trim(dR.Item("ge_saup") & "")
        geR.Weibgu = Trim(dR.Item("ge_weibgu") & "")
        geR.Chart = Trim(dR.Item("ge_chart") & "")
        geR.Yuhyung = Trim(dR.Item("ge_yuhyung") & "")
        geR.ackGubun = Trim(dR.Item("ge_ackgubun") & "")
        geR.Inymd = Trim(dR.Item("ge_inymd") & "")
        geR.giDup = dR.Item("ge_gidup")
        geR.Ymd = Trim(dR.Item("ge_ymd") & "")
        geR.Gyobu = Trim(dR.Item("ge_gyobu") & "")
        geR.Dup = dR.Item("ge_dup")
        geR.ysCode = Trim(dR.Item("ge_yscode") & "")
        geR.Ilsu = dR.Item("ge_ilsu")
        geR.jojeHaesu = dR.Item("ge_jojehaesu")
        geR.yCode = Trim(dR.Item("ge_ycode") & "")
        geR.Yewe = Trim(dR.Item("ge_yewe") & "")
        geR.ysMyung = Trim(dR.Item("ge_ysmyung") & "")
        geR.Yakgu = Trim(dR.Item("ge_yakgu") & "")
        geR.Ilto = dR.Item("ge_ilto")
        geR.Haesu = dR.Item("ge_haesu")
        geR.Chongto = dR.Item("ge_chongto")
        geR.yulAek = Trim(dR.Item("ge_yulaek") & "")
        geR.Sutak = Trim(dR.Item("ge_sutak") & "")
        geR.Etc1 = Trim(dR.Item("ge_etc1") & "")
        geR.Gu = geR.Etc1
        geR.Etc2 = Trim(dR.Item("ge_etc2") & "")
        geR.bonGubun = geR.Etc2
        geR.Etc3 = Trim(dR.Item("ge_etc3") & "")
        geR.Etc4 = Trim(dR.Item("ge_etc4") & "")
        geR.Etc5 = Trim(dR.Item("ge_etc5") & "")

        geReadFromRs = geR

    End Function

    ''' <summary>
    ''' Copies one gc row into a gcRecord field by field, with no derived fields. gcRecordMake later
    ''' reads Etc1, spGubun and gnDup from it.
    ''' </summary>
    Public Function gcReadFromRs(ByVal dR As DataRow) As gcRecord
        Dim gcR As New gcRecord

        Call gcR.Initialize()

        gcR.Week = Trim(dR.Item("gc_week") & "")
        gcR.Section = Trim(dR.Item("gc_section") & "")
        gcR.Saup = Trim(dR.Item("gc_saup") & "")
        gcR.Weibgu = Trim(dR.Item("gc_weibgu") & "")
        gcR.Chart = Trim(dR.Item("gc_chart") & "")
        gcR.Yuhyung = Trim(dR.Item("gc_yuhyung") & "")
        gcR.ackGubun = Trim(dR.Item("gc_ackgubun") & "")
        gcR.Inymd = Trim(dR.Item("gc_inymd") & "")
        gcR.giDup = dR.Item("gc_gidup")
        gcR.Dup = dR.Item("gc_dup")
        gcR.spGubun = Trim(dR.Item("gc_spgubun") & "")
        gcR.spCode = Trim(dR.Item("gc_spcode") & "")
        gcR.gnDup = dR.Item("gc_gndup")
        gcR.Ymd = Trim(dR.Item("gc_ymd") & "")
        gcR.Chamgo = Trim(dR.Item("gc_chamgo") & "")
        gcR.yulAek = Trim(dR.Item("gc_yulaek") & "")
        gcR.Sutak = Trim(dR.Item("gc_sutak") & "")
        gcR.Etc1 = Trim(dR.Item("gc_etc1") & "")
        gcR.Etc2 = Trim(dR.Item("gc_etc2") & "")
        gcR.Etc3 = Trim(dR.Item("gc_etc3") & "")
        gcR.Etc4 = Trim(dR.Item("gc_etc4") & "")
        gcR.Etc5 = Trim(dR.Item("gc_etc5") & "")

        gcReadFromRs = gcR

    End Function

    ''' <summary>
    ''' Copies one gn row into a gnRecord. ohCode, omCode, docKind, docMeonheo and Gu mirror Etc1,
    ''' Etc2, Etc4, Etc5 and Etc6. gnRecordMake uses ehCode and emCode, not hCode and mCode, and
    ''' reads docKind and docMeonheo through Etc4 and Etc5.
    ''' </summary>
    Public Function gnReadFromRs(ByVal dR As DataRow) As gnRecord
        Dim gnR As New gnRecord

        Call gnR.Initialize()

        gnR.Week = Trim(dR.Item("gn_week") & "")
        gnR.Section = Trim(dR.Item("gn_section") & "")
        gnR.Saup = Trim(dR.Item("gn_saup") & "")
        gnR.Weibgu = Trim(dR.Item("gn_weibgu") & "")
        gnR.Chart = Trim(dR.Item("gn_chart") & "")
        gnR.Yuhyung = Trim(dR.Item("gn_yuhyung") & "")
        gnR.ackGubun = Trim(dR.Item("gn_ackgubun") & "")
        gnR.Inymd = Trim(dR.Item("gn_inymd") & "")
        gnR.giDup = dR.Item("gn_gidup")
        gnR.Dup = dR.Item("gn_dup")
        gnR.Saupkiho = Trim(dR.Item("gn_saupkiho") & "")
        gnR.ysCode = Trim(dR.Item("gn_yscode") & "")
        gnR.Myung = Trim(dR.Item("gn_myung") & "")
        gnR.hCode = Trim(dR.Item("gn_hcode") & "")
        gnR.mCode = Trim(dR.Item("gn_mcode") & "")
        gnR.Yakgu = Trim(dR.Item("gn_yakgu") & "")
        gnR.Kumak1 = dR.Item("gn_kumak1")
        gnR.Kumak2 = dR.Item("gn_kumak2")
        gnR.yCode = Trim(dR.Item("gn_ycode") & "")
        gnR.Gasangu = Trim(dR.Item("gn_gasangu") & "")
        gnR.Danga = dR.Item("gn_danga")
        gnR.Ilto = dR.Item("gn_ilto")
        gnR.Haesu = dR.Item("gn_haesu")
        gnR.Chongto = dR.Item("gn_chongto")
        gnR.Toyak = dR.Item("gn_toyak")
        gnR.Kumak = dR.Item("gn_kumak")
        gnR.Ymd = Trim(dR.Item("gn_ymd") & "")
        gnR.Wecode = Trim(dR.Item("gn_wecode") & "")
        gnR.sutakGu = Trim(dR.Item("gn_sutakgu") & "")
        gnR.Gumymd = Trim(dR.Item("gn_gumymd") & "")
        gnR.Yoyangno = Trim(dR.Item("gn_yoyangno") & "")
        gnR.Yewe = Trim(dR.Item("gn_yewe") & "")
        gnR.whakCode = Trim(dR.Item("gn_whakcode") & "")
        gnR.Junyong = Trim(dR.Item("gn_junyong") & "")
        gnR.yulAek = Trim(dR.Item("gn_yulaek") & "")
        gnR.Sutak = Trim(dR.Item("gn_sutak") & "")
        gnR.Symd = Trim(dR.Item("gn_symd") & "")
        gnR.Eymd = Trim(dR.Item("gn_eymd") & "")
        gnR.shCode = Trim(dR.Item("gn_shcode") & "")
        gnR.smCode = Trim(dR.Item("gn_smcode") & "")
        gnR.ehCode = Trim(dR.Item("gn_ehcode") & "")
        gnR.emCode = Trim(dR.Item("gn_emcode") & "")
        gnR.mDanga = dR.Item("gn_mdanga")
        gnR.drugMargin = dR.Item("gn_drugmargin")
        gnR.Etc1 = Trim(dR.Item("gn_etc1") & "")
        gnR.Etc2 = Trim(dR.Item("gn_etc2") & "")
        gnR.Etc3 = Trim(dR.Item("gn_etc3") & "")
        gnR.Etc4 = Trim(dR.Item("gn_etc4") & "")
        gnR.Etc5 = Trim(dR.Item("gn_etc5") & "")
        gnR.Etc6 = Trim(dR.Item("gn_etc6") & "")
        gnR.Etc7 = Trim(dR.Item("gn_etc7") & "")
        gnR.Etc8 = Trim(dR.Item("gn_etc8") & "")
        gnR.ohCode = gnR.Etc1
        gnR.omCode = gnR.Etc2
        gnR.docKind = gnR.Etc4
        gnR.docMeonheo = gnR.Etc5
        gnR.Gu = gnR.Etc6

        gnReadFromRs = gnR

    End Function

    ''' <summary>
    ''' Returns the next unused number for Ym and Sde in the chasu table, which is the highest
    ''' stored chasu_chungno plus one. IFNULL turns "no rows" into 0, so the first number for a new
    ''' Ym is 1. For example, if the maximum is 41 the result is 42, and callers format it as 0042
    ''' after Ym to build ChungguNO. Nothing is written back here.
    ''' </summary>
    Public Function chungNoSeek(ByVal Ym As String, Optional ByVal Sde As String = "e") As Integer
        Dim SQL As String
        Dim RS As DataTable

        SQL = " SELECT IFNULL(MAX(chasu_chungno), 0) AS maxchungno FROM chasu "
        SQL = SQL & " WHERE chasu_ym = '" & SqlStr(Ym) & "' "
        SQL = SQL & " AND chasu_sde = '" & SqlStr(Sde) & "' "
        RS = My_SELECT(myCon, SQL, WSREC.DBDir)
        If RS.Rows.Count < 1 Then
            chungNoSeek = 1
        Else
            ' The alias is declared as maxchungno and read here as maxChungno. DataTable column
            ' lookup ignores case, so both spellings find the same column.
            chungNoSeek = RS.Rows(0).Item("maxChungno") + 1
        End If
        Call RS.Dispose()
        RS = Nothing

    End Function

    ''' <summary>
    ''' Runs the check for a single gi row. It prepares hospital and user settings for Saup,
    ''' supplies a default ChungguNO and serial number, loads the row, then calls
    ''' smartCheckStartOne. It returns True only when every step succeeds, and each step that fails
    ''' ends the function at that point with False.
    ''' </summary>
    Public Function chungDataMake(ByVal gdbName As String, ByVal dbGFile As String, ByVal dbGubun As String, _
                                   ByVal Ym As String, ByVal Week As String, ByVal Saup As String, _
                                   ByVal Weibgu As String, ByVal Chart As String, _
                                   ByVal Yuhyung As String, ByVal ackGubun As String, _
                                   ByVal Inymd As String, ByVal giDup As Long, _
                                   Optional ByVal ChungguNO As String = "", Optional ByVal mIlyun As String = "") As Boolean
        Dim ohospR As New hospitalRecord
        Dim ousrR As New userStructure
        Dim osclR As New smartCheckListRecord

        Dim giR As New giRecord

        chungDataMake = False

        ' smartCheckReady fills ohospR and ousrR. Those two records are passed to
        ' smartCheckStartOne, so this call must come first.
        If smartCheckReady(ohospR, ousrR, Saup) = False Then Exit Function

        If Trim(ChungguNO) = "" Then
            ' A blank ChungguNO becomes Ym followed by the next chasu number padded to four
            ' digits. Calling this twice with nothing stored in between yields the same number,
            ' because chungNoSeek only reads.
            ChungguNO = Ym & Format(chungNoSeek(Ym, "e"), "0000")
        End If
        If Trim(mIlyun) = "" Then
            mIlyun = "00001"
        End If
        If giReadFromChart(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup, ChungguNO, giR, mIlyun) = False Then Exit Function

        If smartCheckStartOne(ohospR, ousrR, giR, osclR) = False Then Exit Function

        Select Case Trim(giR.Etc11)
            Case "3"
        End Select

        chungDataMake = True

    End Function

    ''' <summary>
    ''' Runs the check for one loaded gi row and records the outcome. It fills the check-list
    ''' record, including sData built by chungRecordMake. It then clears results left from an
    ''' earlier run of the same list row, removes any stale result file, runs the check, inserts the
    ''' list row, reads the results, and sets gi_etc11. The status is 2 when no result file appears
    ''' and 3 on success. When the check itself fails, giR.Etc11 is saved as it stands.
    ''' </summary>
    Private Function smartCheckStartOne(ByRef ohospR As hospitalRecord, ByRef ousrR As userStructure, ByRef giR As giRecord, ByRef osclR As smartCheckListRecord) As Boolean
        Dim smartCheckResultPath As String
        Dim SQL As String

        Call osclR.Initialize()

        osclR.Section = "1"
        osclR.Ym = giR.Ym
        osclR.Week = giR.Week
        osclR.Saup = giR.Saup
        osclR.Weibgu = giR.Weibgu
        osclR.Chart = giR.Chart
        osclR.Yuhyung = giR.Yuhyung
        osclR.Jinchal = ""
        osclR.Symd = giR.Chymd
        osclR.Eymd = giR.Teymd
        osclR.ackGubun = giR.ackGubun
        osclR.Inymd = giR.Inymd
        osclR.giDup = giR.Dup
        osclR.Ibymd = giR.Ibymd
        osclR.Suname = giR.Suname
        ' chungRecordMake returns an empty string when the chart has no gs rows. In that case
        ' sData is empty but the check still runs on it.
        osclR.sData = chungRecordMake(giR)
        osclR.Check = "0"
        ' sclAutoSeek looks up the key of an existing list row matching these fields. A value
        ' above zero means the chart was checked before.
        osclR.Auto = sclAutoSeek(osclR.Section, osclR.Saup, osclR.Weibgu, osclR.Chart, osclR.Yuhyung, osclR.Jinchal, osclR.Symd, osclR.Eymd, osclR.Ym, osclR.Week, osclR.ackGubun, osclR.Inymd, osclR.giDup)

        If osclR.Auto > 0 Then
            ' Results of an earlier run are removed before the new run so that resultCheck does
            ' not mix old and new rows under the same scr_sclauto.
            SQL = " DELETE FROM smartcheckresult "
            SQL = SQL & " WHERE scr_sclauto = " & osclR.Auto & " "
            Call My_EXECUTE(myCon, SQL, WSREC.DBDir)
        End If

        smartCheckResultPath = Application.StartupPath & "\temp\smartcheckresult.txt"
        ' Deleting the file first means that a file found after the check was written by this run.
        ' The existence test below depends on that.
        If Dir(smartCheckResultPath) <> "" Then Call System.IO.File.Delete(smartCheckResultPath)

        ' giR.Etc11 is passed into the check, and giUpdate saves whatever Etc11 holds afterwards.
        ' That field is also the status column, so the stored status on this path comes from here.
        If smartCheckDataCheck(ousrR, osclR.sData, smartCheckResultPath, giR.Etc11) = False Then
            Call giUpdate(giR)
            Exit Function
        End If

        If Dir(smartCheckResultPath) = "" Then
            giR.Etc11 = "2"
            Call giUpdate(giR)
            Exit Function
        End If

        ' The list row is inserted only after a result file exists, so a chart with no result file
        ' has no new list row. Its status stays 2.
        Call sclTableInsert(osclR)
        Call resultCheck(osclR, ousrR, smartCheckResultPath, False, False)

        giR.Etc11 = "3"
        Call giUpdate(giR)

        smartCheckStartOne = True

    End Function

    ''' <summary>
    ''' Writes three columns back to the gi row identified by the same key fields used when it was
    ''' read. It stores ChungguNO in gi_machiname, the current Ilyun in gi_nextilyun, and Etc11 in
    ''' gi_etc11. gdbName and dbGFile must already be set on giR, because they choose the database
    ''' and the table.
    ''' </summary>
    Public Sub giUpdate(ByVal giR As giRecord)
        Dim SQL As String

        ' nextIlyun is set from Ilyun immediately before the UPDATE, so gi_nextilyun always
        ' receives the serial number used in the generated text.
        giR.nextIlyun = giR.Ilyun

        SQL = " UPDATE gi" & giR.dbGFile & " SET "
        SQL = SQL & " gi_machiname = '" & SqlStr(giR.ChungguNO) & "', "
        SQL = SQL & " gi_nextilyun = '" & SqlStr(giR.nextIlyun) & "', "
        SQL = SQL & " gi_etc11 = '" & SqlStr(giR.Etc11) & "' "
        SQL = SQL & " WHERE gi_week = '" & SqlStr(giR.Week) & "' "
        SQL = SQL & " AND gi_saup = '" & SqlStr(giR.Saup) & "' "
        SQL = SQL & " AND gi_weibgu = '" & SqlStr(giR.Weibgu) & "' "
        SQL = SQL & " AND gi_chart = '" & SqlStr(giR.Chart) & "' "
        SQL = SQL & " AND gi_yuhyung = '" & SqlStr(giR.Yuhyung) & "' "
        SQL = SQL & " AND gi_ackgubun = '" & SqlStr(giR.ackGubun) & "' "
        SQL = SQL & " AND gi_inymd = '" & SqlStr(giR.Inymd) & "' "
        SQL = SQL & " AND gi_dup = " & giR.Dup & " "
        Call My_EXECUTE(myCon, SQL, giR.gdbName)

    End Sub

    ''' <summary>
    ''' Checks every gi row for one week, Saup, Weibgu and Yuhyung. First it blanks the three status
    ''' columns for that whole set. Then it loads the rows in serial-number order and runs
    ''' smartCheckStartOne on each one under a single shared ChungguNO, showing progress as it goes.
    ''' It returns False when setup fails or no rows exist, and True after the loop, even when some
    ''' rows fail.
    ''' </summary>
    Public Function smartCheckBatchStart(ByVal gdbName As String, ByVal dbGFile As String, ByVal dbGubun As String, _
                                         ByVal Ym As String, ByVal Week As String, ByVal Saup As String, _
                                         ByVal Weibgu As String, ByVal Yuhyung As String) As Boolean
        Dim RS As DataTable
        Dim SQL As String
        Dim ChungguNO As String
        Dim ousrR As New userStructure
        Dim ohospR As New hospitalRecord
        Dim osclR As New smartCheckListRecord
        Dim giR As giRecord

        Dim Ilyun As String
        Dim iCnt As Integer = 0
        Dim totCnt As Integer = 0
        Dim Dup As Integer = 0
        Dim giSQL As String = ""
        Dim oBar As csBar

        smartCheckBatchStart = False

        If smartCheckReady(ohospR, ousrR, Saup) = False Then Exit Function

        ' Clearing gi_machiname, gi_nextilyun and gi_etc11 for the whole set first means that any
        ' row the loop does not finish keeps blank values rather than results from a previous
        ' batch.
        giSQL = " UPDATE gi" & dbGFile & " SET "
        giSQL = giSQL & " gi_machiname = '', "
        giSQL = giSQL & " gi_nextilyun = '', "
        giSQL = giSQL & " gi_etc11 = '' "
        giSQL = giSQL & " WHERE gi_week = '" & SqlStr(Week) & "' "
        giSQL = giSQL & " AND gi_saup = '" & SqlStr(Saup) & "' "
        giSQL = giSQL & " AND gi_weibgu = '" & SqlStr(Weibgu) & "' "
        giSQL = giSQL & " AND gi_yuhyung = '" & SqlStr(Yuhyung) & "' "
        Call My_EXECUTE(myCon, giSQL, gdbName)

        SQL = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        SQL = SQL & " WHERE gi_week = '" & SqlStr(Week) & "' "
        SQL = SQL & " AND gi_saup = '" & SqlStr(Saup) & "' "
        SQL = SQL & " AND gi_weibgu = '" & SqlStr(Weibgu) & "' "
        SQL = SQL & " AND gi_yuhyung = '" & SqlStr(Yuhyung) & "' "
        ' Sorting by gi_ilyun, then chart, then gi_dup fixes the order in which rows are checked.
        ' That order also sets the running counter used for blank serial numbers.
        SQL = SQL & " ORDER BY gi_ilyun ASC, gi_chart ASC, gi_dup ASC "

        RS = My_SELECT(myCon, SQL, gdbName)
        ' With no rows the function returns before the progress bar is created and before a
        ' ChungguNO is computed.
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If

        oBar = New csBar("청구사전점검(일괄점검)")
        Call oBar.Show()

        ' One ChungguNO is computed for the whole batch, so every row in the set carries the same
        ' number in its text and in gi_machiname.
        ChungguNO = Ym & Format(chungNoSeek(Ym, "e"), "0000")
        totCnt = RS.Rows.Count

        For Each dR As DataRow In RS.Rows
            ' DoEvents lets the window repaint and the progress bar update between rows during a
            ' long batch.
            Call Application.DoEvents()
            iCnt = iCnt + 1
            giR = giReadFromRs(dR)
            Dup = Dup + 1
            Ilyun = Trim(dR.Item("gi_ilyun") & "")
            ' A row without a stored serial number takes its one-based position in the loop,
            ' padded to five digits. For example, the third row gets 00003. Rows that do have a
            ' serial number keep it, and the counter still advances past them.
            If Trim(Ilyun) = "" Then Ilyun = Format(Dup, "00000")
            giR.ChungguNO = ChungguNO
            giR.Ym = Ym
            giR.dbGFile = dbGFile
            giR.dbGubun = dbGubun
            ' These assignments repeat what giReadFromChart does for a single chart, because the
            ' rows here come from one bulk query instead.
            giR.Result = gsResultSeek(gdbName, dbGFile, giR.Week, giR.Saup, giR.Weibgu, giR.Chart, giR.Yuhyung, giR.ackGubun, giR.Inymd, giR.Dup, giR.Gyungro)
            giR.Ilyun = Ilyun
            giR.gdbName = gdbName
            ' The result is not checked. A row that fails keeps the status set inside
            ' smartCheckStartOne, and the loop moves on to the next row.
            Call smartCheckStartOne(ohospR, ousrR, giR, osclR)
            Call oBar.Progress(iCnt, totCnt, Nothing, True)
        Next
        Call RS.Dispose()
        RS = Nothing
        Call oBar.Close()

        Call Msg("일괄점검작업이 완료되었습니다.!!", MessageBoxButtons.OK, 1, "")
        smartCheckBatchStart = True

    End Function

    ''' <summary>
    ''' Reopens the stored result for one chart. It loads the list row with Section "1", the same
    ''' section smartCheckStartOne writes, and shows the result form. It returns False without
    ''' showing anything when no list row exists or when setup for Saup fails.
    ''' </summary>
    Public Function checkResultSeek(ByVal Ym As String, ByVal Week As String, ByVal Saup As String, _
                                    ByVal Weibgu As String, ByVal Chart As String, _
                                    ByVal Yuhyung As String, ByVal ackGubun As String, _
                                    ByVal Inymd As String, ByVal giDup As Long) As Boolean
        Dim ohospR As New hospitalRecord
        Dim ousrR As New userStructure
        Dim osclR As New smartCheckListRecord

        checkResultSeek = False

        ' The three empty arguments fill the list-record fields that this lookup leaves open,
        ' including Jinchal, which smartCheckStartOne also stores as an empty string.
        If sclReadFromChart(osclR, "1", Ym, Week, Saup, Weibgu, Chart, Yuhyung, "", "", "", ackGubun, Inymd, giDup) = False Then
            Exit Function
        End If
        If smartCheckReady(ohospR, ousrR, Saup) = False Then Exit Function
        Call resultFormShow(ohospR, ousrR, osclR, False, False)

        checkResultSeek = True

    End Function

    ''' <summary>
    ''' Opens the detail form for one task id. The form is shown only when detailSetting reports
    ''' that it found data for that id, and the local reference is released either way.
    ''' </summary>
    Public Sub resultDetailFormShow(ByVal sTaskID As String)
        Dim oFrm As frmSmartCheckChartResult
        oFrm = New frmSmartCheckChartResult
        oFrm.notException = True
        oFrm.notResultAdd = False
        If oFrm.detailSetting(sTaskID) Then
            Call oFrm.Show()
        End If
        oFrm = Nothing
    End Sub

    ''' <summary>
    ''' Picks the version string for the record layout from configuration according to dbGubun,
    ''' compared without regard to case. Five codes take a three-character slice of Setup113 at
    ''' positions 1, 5, 9, 13 or 21. When the slice is blank, a fixed fallback is used. The
    ''' remaining codes read Setup77, Setup127 or EdiDir whole, with no fallback. gtRecordMake
    ''' stores the result in giR.samVersion.
    ''' </summary>
    Public Function samVersionSeek(ByVal dbGubun As String) As String
        Dim samVer As String
        Select Case UCase(dbGubun)
            Case "L"
                '요양기관종별코드(비급여)
                samVer = Left(WSREC.Setup113, 3)
                If Trim(samVer) = "" Then
                    samVer = "089"
                End If
            Case "N", "P"
                '요양기관종별코드(조산원)
                samVer = Mid(WSREC.Setup113, 5, 3)
                If Trim(samVer) = "" Then
                    samVer = "086"
                End If
            Case "D", "O"
                '요양기관종별코드(치과)
                samVer = Mid(WSREC.Setup113, 9, 3)
                If Trim(samVer) = "" Then
                    samVer = "087"
                End If
            Case "T"
                '요양기관종별코드(보철)
                samVer = Mid(WSREC.Setup113, 13, 3)
                If Trim(samVer) = "" Then
                    samVer = "087"
                End If
            Case "W"
                '요양기관종별코드(한방)
                samVer = Mid(WSREC.Setup113, 21, 3)
                If Trim(samVer) = "" Then
                    samVer = "089"
                End If
            Case "S", "F"
                '탄력점검
                samVer = Trim(WSREC.Setup77)
            Case "J", "K"
                samVer = Trim(WSREC.Setup127)
            Case Else
                samVer = Trim(WSREC.EdiDir)
        End Select

        samVersionSeek = samVer

    End Function

    ''' <summary>
    ''' Returns the pl_license value for the given program, location flag, dbGubun code and version,
    ''' or "" when no row matches. The location flag is normalised first: any value other than "M"
    ''' (in any case) is searched as "L".
    ''' </summary>
    Public Function licenseSeek(ByVal pYH As String, ByVal pLocal As String, _
                                 ByVal pGubun As String, ByVal pVersion As String) As String
        Dim RS As DataTable
        Dim SQL As String

        If UCase(pLocal) <> "M" Then
            pLocal = "L"
        End If

        SQL = " SELECT * FROM programlicense "
        SQL = SQL & " WHERE pl_yh = '" & SqlStr(pYH) & "' "
        SQL = SQL & " AND pl_local = '" & SqlStr(pLocal) & "' "
        SQL = SQL & " AND pl_gubun = '" & SqlStr(pGubun) & "' "
        SQL = SQL & " AND pl_version = '" & SqlStr(pVersion) & "' "

        RS = My_SELECT(myCon, SQL, WSREC.DBDir)
        If RS.Rows.Count < 1 Then
            licenseSeek = ""
        Else
            licenseSeek = Trim(RS.Rows(0).Item("pl_license") & "")
        End If
        Call RS.Dispose()
        RS = Nothing

    End Function

    ''' <summary>
    ''' Builds the header line of the data set as fixed-width fields appended through HLeft at the
    ''' widths shown. As a side effect it stores the layout version in giR.samVersion. The parameter
    ''' is ByRef so that later builders see that version: gnRecordMake reads it to pick the price
    ''' width, and geReadFromChart reads it to pick the ge layout.
    ''' </summary>
    Private Function gtRecordMake(ByRef giR As giRecord) As String
        Dim oH0101V074 As H010V087
        Dim sLicense As String

        gtRecordMake = ""

        giR.samVersion = samVersionSeek(giR.dbGubun)
        ' The license is looked up with the fixed program key "0", the Saup's kSetup10 as the
        ' location flag, and the version just chosen. A missing license leaves SeunginNo blank.
        sLicense = licenseSeek("0", WKSREC(giR.Saup).kSetup10, giR.dbGubun, giR.samVersion)

        oH0101V074.Version = Trim(giR.samVersion)
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Version, 3, False)
        oH0101V074.MVersion = Trim(giR.samVersion)
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.MVersion, 3, False)
        oH0101V074.ChungguNO = Trim(giR.ChungguNO)
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.ChungguNO, 10, False)
        ' Yuhyung "05" selects the alternate form code here. The same test picks the
        ' insurance-kind value below.
        If Trim(giR.Yuhyung) = "05" Then
            oH0101V074.Seosikno = "H011"
        Else
            oH0101V074.Seosikno = "H010"
        End If
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Seosikno, 4, False)
        oH0101V074.Yoyangkiho = WKSREC(giR.Saup).Yoyangno
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Yoyangkiho, 8, False)
        oH0101V074.SusinSite = "1"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.SusinSite, 1, False)
        ' For Yuhyung "05" the value is "9" when dbGubun is C, otherwise the Saup's Boho setting.
        ' For other Yuhyung values it is "7" when dbGubun is M, otherwise "4".
        If Trim(giR.Yuhyung) = "05" Then
            If UCase(giR.dbGubun) = "C" Then
                oH0101V074.BohumGubun = "9"
            Else
                oH0101V074.BohumGubun = WKSREC(giR.Saup).Boho
            End If
        Else
            If UCase(giR.dbGubun) = "M" Then
                oH0101V074.BohumGubun = "7"
            Else
                oH0101V074.BohumGubun = "4"
            End If
        End If
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.BohumGubun, 1, False)
        oH0101V074.Chunggu = "0"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chunggu, 1, False)
        oH0101V074.WeekDanwi = giR.Week
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.WeekDanwi, 1, False)
        oH0101V074.JinryoGu = "1"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.JinryoGu, 1, False)
        oH0101V074.Jinryobunya = ""
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Jinryobunya, 1, False)
        ' When Weibgu is "1" the form-type value is A for L, B for W, and otherwise 1. For any
        ' other Weibgu it is C for X and otherwise 2. dbGubun is compared without regard to case.
        If Trim(giR.Weibgu) = "1" Then
            If UCase(giR.dbGubun) = "L" Then
                oH0101V074.HyungTae = "A"
            ElseIf UCase(giR.dbGubun) = "W" Then
                oH0101V074.HyungTae = "B"
            Else
                oH0101V074.HyungTae = "1"
            End If
        Else
            If UCase(giR.dbGubun) = "X" Then
                oH0101V074.HyungTae = "C"
            Else
                oH0101V074.HyungTae = "2"
            End If
        End If
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.HyungTae, 1, False)
        oH0101V074.Jinym = giR.Ym
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Jinym, 6, False)
        ' The header always reports a count of one, because each data set built here covers a
        ' single gi row.
        oH0101V074.Gensu = "000001"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Gensu, 6, False)
        ' Amounts are written as whole numbers padded to twelve digits. A value with a fraction is
        ' rounded by the format string rather than truncated.
        oH0101V074.Chong = Format(giR.Chong, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chong, 12, False)
        oH0101V074.Bon = Format(giR.Bon, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Bon, 12, False)
        oH0101V074.Sang = Format(giR.Daebulkum, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Sang, 12, False)
        oH0101V074.Chung = Format(giR.Chung, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chung, 12, False)
        oH0101V074.Jiwon = Format(giR.Jiwon, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Jiwon, 12, False)
        oH0101V074.Kikum = Format(giR.Jangkikum, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Kikum, 12, False)
        oH0101V074.chongKumak = Format(giR.chongKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.chongKumak, 12, False)
        oH0101V074.BChung = Format(giR.bChung, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.BChung, 12, False)
        oH0101V074.aChongKumak = Format(giR.achongKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.aChongKumak, 12, False)
        oH0101V074.bhBonKumak = Format(giR.bhbonKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.bhBonKumak, 12, False)
        oH0101V074.pChongKumak = Format(giR.pChongKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.pChongKumak, 12, False)
        oH0101V074.pBonKumak = Format(giR.pBonKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.pBonKumak, 12, False)
        oH0101V074.pChungKumak = Format(giR.pChungKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.pChungKumak, 12, False)
        oH0101V074.pBChungKumak = Format(giR.pbChungKumak, "000000000000")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.pBChungKumak, 12, False)
        oH0101V074.Sililsu = "000000"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Sililsu, 6, False)
        oH0101V074.Doctorcnt = "0000"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Doctorcnt, 4, False)
        oH0101V074.Chajisu = "00000000"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chajisu, 8, False)
        oH0101V074.Chachung = "000000000000"
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chachung, 12, False)
        ' The date is taken from the clock when the text is built, so two runs on different days
        ' produce different headers for the same data.
        oH0101V074.Chungymd = Format(Now(), "yyyyMMdd")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chungymd, 8, False)
        oH0101V074.Chungname = WKSREC(giR.Saup).Daepyo
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chungname, 20, False)
        oH0101V074.Damdang = WKSREC(giR.Saup).ChungName
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Damdang, 20, False)
        ' Hyphens are removed before the 13-character field is written, so a value stored with a
        ' hyphen still fits the field.
        oH0101V074.Damdangjumin = Replace(WKSREC(giR.Saup).ChungJuminNo, "-", "")
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Damdangjumin, 13, False)
        oH0101V074.SeunginNo = sLicense
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.SeunginNo, 35, False)
        oH0101V074.Daehang = Trim(WKSREC(giR.Saup).kSetup1)
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Daehang, 5, False)
        oH0101V074.Chamgo = ""
        gtRecordMake = gtRecordMake & HLeft(oH0101V074.Chamgo, 1750, False)

    End Function

    ''' <summary>
    ''' Builds the main line for every dbGubun except T. It contains the key fields, the form code,
    ''' patient and insured fields, the first-admission date, the day counts, the route and result,
    ''' and ten-digit amounts. Some amounts are written only for certain Yuhyung values and are
    ''' zero-filled otherwise.
    ''' </summary>
    Public Function giRecordMakeTypeB(ByVal giR As giRecord) As String
        Dim AV074R As AV087

        giRecordMakeTypeB = ""

        AV074R.ChungguNO = giR.ChungguNO
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.ChungguNO, 10, False)
        AV074R.Ilyun = giR.Ilyun
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Ilyun, 5, False)
        AV074R.Naeyokgu = "A"
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Naeyokgu, 1, False)

        ' The form code depends on Weibgu, Yuhyung and dbGubun. With Weibgu "1" there are four
        ' outcomes, split by Yuhyung "05" and by whether dbGubun is L. With any other Weibgu, only
        ' Yuhyung decides.
        If Trim(giR.Weibgu) = "1" Then
            If Trim(giR.Yuhyung) = "05" Then
                If UCase(giR.dbGubun) = "L" Then
                    AV074R.Seosikno = "H130"
                Else
                    AV074R.Seosikno = "H030"
                End If
            Else
                If UCase(giR.dbGubun) = "L" Then
                    AV074R.Seosikno = "H120"
                Else
                    AV074R.Seosikno = "H020"
                End If
            End If
        Else
            If Trim(giR.Yuhyung) = "05" Then
                AV074R.Seosikno = "H031"
            Else
                AV074R.Seosikno = "H021"
            End If
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Seosikno, 4, False)
        AV074R.Yoyangkiho = WKSREC(giR.Saup).Yoyangno
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Yoyangkiho, 8, False)
        AV074R.saupKiho = Trim(giR.Saupkiho)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.saupKiho, 11, False)
        ' Val followed by Format "0" normalises the stored code. For example, "07" becomes "7",
        ' and "" or a non-numeric value becomes "0". A code of 7 is then turned into 6 or 8, and a
        ' code of 0 into a single space.
        AV074R.Jongbl = Format(Val(giR.Jongbl), "0")
        If Trim(AV074R.Jongbl) = "7" Then
            ' Code 7 becomes 6 when the Saup's kSetup10 is M or when Weibgu is "1", and 8
            ' otherwise. giRecordMakeTypeT applies the same mapping.
            If UCase(Trim(WKSREC(giR.Saup).kSetup10)) = "M" Then
                AV074R.Jongbl = "6"
            ElseIf Trim(giR.Weibgu) = "1" Then
                AV074R.Jongbl = "6"
            Else
                AV074R.Jongbl = "8"
            End If
        End If
        If Trim(AV074R.Jongbl) = "0" Then AV074R.Jongbl = " "
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jongbl, 1, False)
        AV074R.Gongsang = Trim(giR.Gongsangchk)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Gongsang, 1, False)
        ' For L the stored flag is turned into 1 when it equals "0" and into 2 for any other
        ' value. For W it is always 7. Other dbGubun values keep the stored flag as it is.
        AV074R.Jy = Trim(giR.yulAek)
        If UCase(giR.dbGubun) = "L" Then
            If Trim(AV074R.Jy) = "0" Then
                AV074R.Jy = "1"
            Else
                AV074R.Jy = "2"
            End If
        ElseIf UCase(giR.dbGubun) = "W" Then
            AV074R.Jy = "7"
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jy, 1, False)
        AV074R.Chunggu = ""
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Chunggu, 1, False)
        AV074R.Jupsuno = ""
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jupsuno, 7, False)
        AV074R.Myungilyun = ""
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Myungilyun, 5, False)
        AV074R.Sayu = ""
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Sayu, 2, False)
        AV074R.FirstIbymd = ""

        ' The first-admission date is filled only when Weibgu is "1" and the admission date
        ' differs from the start date. For admissions on or after the cut-off date literal, code W
        ' with a start date on or after a second cut-off uses wfIbymd instead. The comparisons are
        ' string comparisons, which order eight-digit dates correctly.
        If Trim(giR.Weibgu) = "1" Then
            If Trim(giR.Ibymd) >= "20080301" Then
                If Trim(giR.Ibymd) <> Trim(giR.Chymd) Then
                    If UCase(giR.dbGubun) = "W" And Trim(giR.Chymd) >= "20150715" Then
                        AV074R.FirstIbymd = Trim(giR.wfIbymd)
                    Else
                        AV074R.FirstIbymd = Trim(giR.Ibymd)
                    End If
                End If
            Else
                If Trim(giR.Ibymd) <> Trim(giR.Chymd) Then
                    AV074R.FirstIbymd = Trim(giR.Ibymd)
                End If
            End If
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.FirstIbymd, 8, False)
        AV074R.Piboname = Trim(giR.Piboname)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Piboname, 20, False)
        AV074R.Jungno = Trim(giR.Jungno)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jungno, 20, False)
        AV074R.Suname = Trim(giR.Suname)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Suname, 20, False)
        AV074R.Jumin = Trim(giR.Jumin)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jumin, 13, False)
        AV074R.Kigan = Format(giR.Kigan, "000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Kigan, 3, False)
        AV074R.Ilsu = Format(giR.Ilsu, "000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Ilsu, 3, False)
        AV074R.Nawonil = ""
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Nawonil, 31, False)
        AV074R.Gyungro = Trim(giR.Gyungro)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Gyungro, 2, False)
        AV074R.Result = Trim(giR.Result)
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Result, 1, False)
        AV074R.Chong = Format(giR.Chong, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Chong, 10, False)
        AV074R.Bon = Format(giR.Bon, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Bon, 10, False)
        AV074R.Sang = "0000000000"
        ' The Sang field carries Daebulkum only for Yuhyung "04". For "05" the same amount goes
        ' into the Daebul field further down. Each field is zero-filled in the other case.
        If Trim(giR.Yuhyung) = "04" Then
            AV074R.Sang = Format(giR.Daebulkum, "0000000000")
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Sang, 10, False)
        AV074R.Chung = Format(giR.Chung, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Chung, 10, False)
        AV074R.Jiwon = Format(giR.Jiwon, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Jiwon, 10, False)
        AV074R.Kikum = "0000000000"
        ' Jangkikum is written only in two cases. The first is Yuhyung "04" with Ym from the
        ' cut-off month onwards and Gongsang F. The second is Yuhyung "05" with Jongbl already
        ' mapped to 6 or 8, which is why the mapping above must run before this test.
        If (Trim(giR.Yuhyung) = "04" And Trim(giR.Ym) >= "200904" And UCase(AV074R.Gongsang) = "F") Or _
        (Trim(giR.Yuhyung) = "05" And (Trim(AV074R.Jongbl) = "6" Or Trim(AV074R.Jongbl) = "8")) Then
            AV074R.Kikum = Format(giR.Jangkikum, "0000000000")
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Kikum, 10, False)
        AV074R.Daebul = "0000000000"
        If Trim(giR.Yuhyung) = "05" Then
            AV074R.Daebul = Format(giR.Daebulkum, "0000000000")
        End If
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.Daebul, 10, False)
        AV074R.chongKumak = Format(giR.chongKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.chongKumak, 10, False)
        AV074R.BChung = Format(giR.bChung, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.BChung, 10, False)
        AV074R.drugMargin = Format(giR.drugMargin, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.drugMargin, 10, False)
        AV074R.sChong = Format(giR.sChong, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.sChong, 10, False)
        AV074R.aChongKumak = Format(giR.achongKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.aChongKumak, 10, False)
        AV074R.bhBonKumak = Format(giR.bhbonKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.bhBonKumak, 10, False)
        AV074R.pChongKumak = Format(giR.pChongKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.pChongKumak, 10, False)
        AV074R.pBonKumak = Format(giR.pBonKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.pBonKumak, 10, False)
        AV074R.pChungKumak = Format(giR.pChungKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.pChungKumak, 10, False)
        AV074R.pBChungKumak = Format(giR.pbChungKumak, "0000000000")
        giRecordMakeTypeB = giRecordMakeTypeB & HLeft(AV074R.pBChungKumak, 10, False)

    End Function

    ''' <summary>
    ''' Builds the main line for dbGubun T, which chungRecordMake selects explicitly. It has the
    ''' same key and patient fields as giRecordMakeTypeB, plus a start date, a visit-day field, a
    ''' two-character result field, fixed zero dosage fields, and a different set of amounts.
    ''' </summary>
    Public Function giRecordMakeTypeT(ByVal giR As giRecord) As String
        Dim AT04R As H0401V085

        giRecordMakeTypeT = ""

        AT04R.ChungguNO = giR.ChungguNO
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.ChungguNO, 10, False)
        AT04R.Ilyun = giR.Ilyun
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Ilyun, 5, False)

        ' The form code depends on Weibgu, then on dbGubun. With Weibgu "1", P gets one code and
        ' other values another. With any other Weibgu, T gets one code and other values another.
        If Trim(giR.Weibgu) = "1" Then
            If UCase(Trim(giR.dbGubun)) = "P" Then
                AT04R.Seosikno = "H042"
            Else
                AT04R.Seosikno = "H040"
            End If
        Else
            If UCase(giR.dbGubun) = "T" Then
                AT04R.Seosikno = "H043"
            Else
                AT04R.Seosikno = "H041"
            End If
        End If
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Seosikno, 4, False)
        AT04R.Yoyangkiho = Trim(WKSREC(giR.Saup).Yoyangno)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Yoyangkiho, 8, False)
        AT04R.saupKiho = Trim(giR.Saupkiho)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.saupKiho, 8, False)
        AT04R.Jongbl = ""
        ' Unlike giRecordMakeTypeB, a blank or non-numeric code stays blank here instead of
        ' becoming a space. A numeric value is normalised by Val, so "07" becomes 7 before the
        ' mapping below.
        If IsNumeric(giR.Jongbl) Then AT04R.Jongbl = Val(giR.Jongbl)
        If Trim(AT04R.Jongbl) = "7" Then
            If UCase(Trim(WKSREC(giR.Saup).kSetup10)) = "M" Then
                AT04R.Jongbl = "6"
            ElseIf Trim(giR.Weibgu) = "1" Then
                AT04R.Jongbl = "6"
            Else
                AT04R.Jongbl = "8"
            End If
        End If
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Jongbl, 1, False)
        ' Gongsangchk is used for code T, or from the cut-off month onwards. Earlier months of
        ' other codes take machiNo instead.
        If UCase(giR.dbGubun) = "T" Or Trim(giR.Ym) >= "201410" Then
            AT04R.Gongsang = Trim(giR.Gongsangchk)
        Else
            AT04R.Gongsang = Trim(giR.machiNo)
        End If
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Gongsang, 1, False)
        AT04R.Chunggu = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Chunggu, 1, False)
        AT04R.Jupsuno = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Jupsuno, 7, False)
        AT04R.Myungilyun = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Myungilyun, 5, False)
        AT04R.Sayu = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Sayu, 2, False)
        AT04R.FirstIbymd = ""
        If Trim(giR.Ibymd) <> Trim(giR.Chymd) Then
            AT04R.FirstIbymd = Trim(giR.Ibymd)
        End If
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.FirstIbymd, 8, False)
        AT04R.Gaesiil = Trim(giR.Chymd)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Gaesiil, 8, False)
        AT04R.Piboname = Trim(giR.Piboname)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Piboname, 20, False)
        AT04R.Jungno = Trim(giR.Jungno)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Jungno, 20, False)
        AT04R.Suname = Trim(giR.Suname)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Suname, 20, False)
        AT04R.Jumin = Replace(Trim(giR.Jumin), "-", "")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Jumin, 13, False)
        AT04R.Kigan = Format(giR.Kigan, "000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Kigan, 3, False)
        AT04R.Ilsu = Format(giR.Ilsu, "000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Ilsu, 3, False)
        ' Every "9" in the visit-day string is replaced by "1" before it is written into the
        ' 31-character field.
        AT04R.Nawonil = Replace(Trim(giR.Naewonil), "9", "1")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Nawonil, 31, False)
        AT04R.Gyungro = Trim(giR.Gyungro)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Gyungro, 2, False)
        AT04R.Result = Trim(giR.Result)
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Result, 2, False)
        AT04R.Sugagubun = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Sugagubun, 1, False)
        AT04R.Bohoja = ""
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Bohoja, 1, False)
        AT04R.ToyakIlsu = "000"
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.ToyakIlsu, 3, False)
        AT04R.Chogto = "000"
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Chogto, 3, False)
        AT04R.Chong = Format(giR.Chong, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Chong, 10, False)
        AT04R.Bon = Format(giR.Bon, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Bon, 10, False)
        AT04R.Chung = Format(giR.Chung, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Chung, 10, False)
        AT04R.Kikum = Format(giR.Jangkikum, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Kikum, 10, False)
        AT04R.Daebul = Format(giR.Daebulkum, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.Daebul, 10, False)
        AT04R.BChong = Format(giR.bChong, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.BChong, 10, False)
        AT04R.chongKumak = Format(giR.chongKumak, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.chongKumak, 10, False)
        AT04R.BChung = Format(giR.bChung, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.BChung, 10, False)
        AT04R.hChongKumak = "0000000000"
        ' Etc5 is written only when it is numeric. Otherwise the field stays zero-filled, so a
        ' blank or text Etc5 never reaches Format.
        If IsNumeric(Trim(giR.Etc5)) Then
            AT04R.hChongKumak = Format(giR.Etc5, "0000000000")
        End If
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.hChongKumak, 10, False)
        AT04R.drugMargin = Format(giR.drugMargin, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.drugMargin, 10, False)
        AT04R.bhBonKumak = Format(giR.bhbonKumak, "0000000000")
        giRecordMakeTypeT = giRecordMakeTypeT & HLeft(AT04R.bhBonKumak, 10, False)

    End Function

    ''' <summary>
    ''' Builds the gs lines for one gi row, one line per matching gs row. They are ordered by the
    ''' stored skGubun and then gs_dup, and joined by myCRLF. It returns "" when there are no rows,
    ''' and chungRecordMake treats that as "nothing to check".
    ''' </summary>
    Public Function gsReadFromChart(ByVal giR As giRecord) As String
        Dim gsSQL As String
        Dim RS As DataTable
        Dim gsR As gsRecord
        Dim gsRecord As String
        Dim cRecord As String

        gsReadFromChart = ""

        gsSQL = " SELECT * FROM gs" & giR.dbGFile & " "
        gsSQL = gsSQL & " WHERE gs_week = '" & SqlStr(giR.Week) & "' "
        gsSQL = gsSQL & " AND gs_saup = '" & SqlStr(giR.Saup) & "' "
        gsSQL = gsSQL & " AND gs_weibgu = '" & SqlStr(giR.Weibgu) & "' "
        gsSQL = gsSQL & " AND gs_chart = '" & SqlStr(giR.Chart) & "' "
        gsSQL = gsSQL & " AND gs_yuhyung = '" & SqlStr(giR.Yuhyung) & "' "
        gsSQL = gsSQL & " AND gs_ackgubun = '" & SqlStr(giR.ackGubun) & "' "
        gsSQL = gsSQL & " AND gs_inymd = '" & SqlStr(giR.Inymd) & "' "
        gsSQL = gsSQL & " AND gs_gidup = " & giR.Dup & " "
        ' The order uses the stored gs_skgubun, before the rewrite inside the loop. A row whose
        ' value changes keeps its original position.
        gsSQL = gsSQL & " ORDER BY gs_skgubun ASC, gs_dup ASC "

        RS = My_SELECT(myCon, gsSQL, giR.gdbName)
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If

        cRecord = ""

        For Each dR As DataRow In RS.Rows
            gsRecord = ""
            gsR = gsReadFromRs(dR)
            ' The row with gs_dup 1 is always written with kind 1. Other rows keep kind 3, and any
            ' other value becomes 2. For example, a second row stored as 1 is written as 2.
            If gsR.Dup = 1 Then
                gsR.skGubun = "1"
            Else
                If Trim(gsR.skGubun) <> "3" Then
                    gsR.skGubun = "2"
                End If
            End If
            gsRecord = gsRecordMake(gsR, giR)
            If Trim(cRecord) = "" Then
                cRecord = gsRecord
            Else
                cRecord = cRecord & myCRLF & gsRecord
            End If
        Next
        Call RS.Dispose()
        RS = Nothing

        gsReadFromChart = cRecord

    End Function

    ''' <summary>
    ''' Formats one gs row as a fixed-width line with record kind B. It uses ChungguNO and Ilyun
    ''' from the parent gi record and the code, subject, date and document fields from the gs row.
    ''' The sub-subject is always 00, and the four trailing eight-character fields are always blank.
    ''' </summary>
    Public Function gsRecordMake(ByVal gsR As gsRecord, ByVal giR As giRecord) As String
        Dim ABV074R As BV086

        gsRecordMake = ""

        ABV074R.ChungguNO = Trim(giR.ChungguNO)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.ChungguNO, 10, False)
        ABV074R.Ilyun = giR.Ilyun
        gsRecordMake = gsRecordMake & HLeft(ABV074R.Ilyun, 5, False)
        ABV074R.Naeyokgu = "B"
        gsRecordMake = gsRecordMake & HLeft(ABV074R.Naeyokgu, 1, False)
        ABV074R.skGubun = Trim(gsR.skGubun)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.skGubun, 1, False)
        ABV074R.skCode = Trim(gsR.skCode)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.skCode, 6, False)
        ABV074R.Kwamok = Trim(gsR.Kwamok)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.Kwamok, 2, False)
        ABV074R.sebuKwamok = "00"
        gsRecordMake = gsRecordMake & HLeft(ABV074R.sebuKwamok, 2, False)
        ABV074R.Ymd = Trim(gsR.Ymd)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.Ymd, 8, False)
        ' Etc1 and Etc2 are the same values giReadFromRs-style loading exposes as docKind and
        ' docMeonheo. Either pair may be used here.
        ABV074R.docType = Trim(gsR.Etc1)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.docType, 1, False)
        ABV074R.docMeonheo = Trim(gsR.Etc2)
        gsRecordMake = gsRecordMake & HLeft(ABV074R.docMeonheo, 10, False)
        ABV074R.DRT = ""
        gsRecordMake = gsRecordMake & HLeft(ABV074R.DRT, 8, False)
        ABV074R.DLT = ""
        gsRecordMake = gsRecordMake & HLeft(ABV074R.DLT, 8, False)
        ABV074R.DRB = ""
        gsRecordMake = gsRecordMake & HLeft(ABV074R.DRB, 8, False)
        ABV074R.DLB = ""
        gsRecordMake = gsRecordMake & HLeft(ABV074R.DLB, 8, False)

    End Function

    ''' <summary>
    ''' Builds the gn lines for one gi row, joined by myCRLF. Rows with gn_yakgu "0" are skipped,
    ''' and an upper bound is placed on gn_hcode. Both limits are string comparisons on the stored
    ''' text. It returns "" when no row passes the filter.
    ''' </summary>
    Public Function gnReadFromChart(ByVal giR As giRecord) As String
        Dim gnSQL As String
        Dim RS As DataTable
        Dim gnR As gnRecord
        Dim gnRecord As String
        Dim cRecord As String

        gnReadFromChart = ""
        cRecord = ""
        gnRecord = ""

        gnSQL = " SELECT * FROM gn" & giR.dbGFile & " "
        gnSQL = gnSQL & " WHERE gn_week = '" & SqlStr(giR.Week) & "' "
        gnSQL = gnSQL & " AND gn_saup = '" & SqlStr(giR.Saup) & "' "
        gnSQL = gnSQL & " AND gn_weibgu = '" & SqlStr(giR.Weibgu) & "' "
        gnSQL = gnSQL & " AND gn_chart = '" & SqlStr(giR.Chart) & "' "
        gnSQL = gnSQL & " AND gn_yuhyung = '" & SqlStr(giR.Yuhyung) & "' "
        gnSQL = gnSQL & " AND gn_ackgubun = '" & SqlStr(giR.ackGubun) & "' "
        gnSQL = gnSQL & " AND gn_inymd = '" & SqlStr(giR.Inymd) & "' "
        gnSQL = gnSQL & " AND gn_gidup = " & giR.Dup & " "
        gnSQL = gnSQL & " AND gn_yakgu <> '0' "
        ' The bound on gn_hcode is below 19 when Gongsangchk is 4 or 7 or Jongbl is 9. Otherwise L
        ' and W stop before 16, while other codes also include 16. For example, a row with hcode
        ' 16 is kept for code D but dropped for code L.
        If UCase(giR.dbGubun) = "L" Or UCase(giR.dbGubun) = "W" Then
            If Trim(giR.Gongsangchk) = "4" Or Trim(giR.Gongsangchk) = "7" Or Trim(giR.Jongbl) = "9" Then
                gnSQL = gnSQL & " AND gn_hcode < '19' "
            Else
                gnSQL = gnSQL & " AND gn_hcode < '16' "
            End If
        Else
            If Trim(giR.Gongsangchk) = "4" Or Trim(giR.Gongsangchk) = "7" Or Trim(giR.Jongbl) = "9" Then
                gnSQL = gnSQL & " AND gn_hcode < '19' "
            Else
                gnSQL = gnSQL & " AND gn_hcode <= '16' "
            End If
        End If

        RS = My_SELECT(myCon, gnSQL, giR.gdbName)
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If

        For Each dR As DataRow In RS.Rows
            gnRecord = ""
            gnR = gnReadFromRs(dR)
            gnRecord = gnRecordMake(gnR, giR)
            If Trim(cRecord) = "" Then
                cRecord = gnRecord
            Else
                cRecord = cRecord & myCRLF & gnRecord
            End If
        Next

        Call RS.Dispose()
        RS = Nothing

        gnReadFromChart = cRecord

    End Function

    ''' <summary>
    ''' Formats one gn row as a fixed-width line with record kind C. The price field gets two
    ''' implied decimals, and its width depends on giR.samVersion, so gtRecordMake must have run
    ''' first. The dose, count and total fields also depend on Yakgu.
    ''' </summary>
    Public Function gnRecordMake(ByVal gnR As gnRecord, ByVal giR As giRecord) As String
        Dim CV074R As CV086

        gnRecordMake = ""

        CV074R.ChungguNO = Trim(giR.ChungguNO)
        gnRecordMake = gnRecordMake & HLeft(CV074R.ChungguNO, 10, False)
        CV074R.Ilyun = giR.Ilyun
        gnRecordMake = gnRecordMake & HLeft(CV074R.Ilyun, 5, False)
        CV074R.Naeyokgu = "C"
        gnRecordMake = gnRecordMake & HLeft(CV074R.Naeyokgu, 1, False)
        CV074R.hCode = Trim(gnR.ehCode)
        gnRecordMake = gnRecordMake & HLeft(CV074R.hCode, 2, False)
        CV074R.mCode = Trim(gnR.emCode)
        gnRecordMake = gnRecordMake & HLeft(CV074R.mCode, 2, False)
        ' The line number comes from the gn row's own Dup. gcRecordMake writes gnDup into the same
        ' position so that its lines can refer back to these rows.
        CV074R.LineNO = Format(gnR.Dup, "0000")
        gnRecordMake = gnRecordMake & HLeft(CV074R.LineNO, 4, False)
        CV074R.Yakgu = Trim(gnR.Yakgu)
        gnRecordMake = gnRecordMake & HLeft(CV074R.Yakgu, 1, False)
        CV074R.Code = Trim(gnR.yCode)
        gnRecordMake = gnRecordMake & HLeft(CV074R.Code, 9, False)
        ' The version is compared as text. For example, "091" and above give twelve digits with
        ' the point removed, so 1234.5 becomes 000000123450. Lower versions give ten digits,
        ' 0000123450.
        If Trim(giR.samVersion) >= "091" Then
            CV074R.Danga = Replace(Format(gnR.Danga, "0000000000.00"), ".", "")
            gnRecordMake = gnRecordMake & HLeft(CV074R.Danga, 12, False)
        Else
            CV074R.Danga = Replace(Format(gnR.Danga, "00000000.00"), ".", "")
            gnRecordMake = gnRecordMake & HLeft(CV074R.Danga, 10, False)
        End If
        ' The defaults are 1.00 and 1.0000 with the points removed. They stay in place only when
        ' the branches below do not overwrite them.
        CV074R.Ilto = "0000100"
        CV074R.hToyak = "000010000"
        If Trim(CV074R.Yakgu) = "3" Or Trim(CV074R.Yakgu) = "4" Then
            ' For Yakgu 3 or 4, the comparison of Toyak times Haesu with Ilto picks the fields.
            ' For example, with Toyak 0.5, Haesu 3 and Ilto 2, 1.5 is below 2, so the second field
            ' becomes 000020000 and the first keeps its default. When the product is not smaller,
            ' Haesu and Toyak are written instead.
            If gnR.Toyak * gnR.Haesu < gnR.Ilto Then
                CV074R.hToyak = Replace(Format(gnR.Ilto, "00000.0000"), ".", "")
            Else
                CV074R.Ilto = Replace(Format(gnR.Haesu, "00000.00"), ".", "")
                CV074R.hToyak = Replace(Format(gnR.Toyak, "00000.0000"), ".", "")
            End If
        Else
            ' Any other Yakgu writes Ilto with two implied decimals, for example 1.5 as 0000150,
            ' and leaves the second field at its default.
            CV074R.Ilto = Replace(Format(gnR.Ilto, "00000.00"), ".", "")
        End If
        CV074R.Chongto = Format(gnR.Chongto, "000")
        gnRecordMake = gnRecordMake & HLeft(CV074R.Ilto, 7, False) & HLeft(CV074R.Chongto, 3, False) & _
                       HLeft(CV074R.hToyak, 9, False)
        CV074R.Kumak = Format(gnR.Kumak, "0000000000")
        gnRecordMake = gnRecordMake & HLeft(CV074R.Kumak, 10, False)
        CV074R.mDanga = Format(gnR.mDanga, "0000000000")
        gnRecordMake = gnRecordMake & HLeft(CV074R.mDanga, 10, False)
        CV074R.drugMargin = Format(gnR.drugMargin, "0000000000")
        gnRecordMake = gnRecordMake & HLeft(CV074R.drugMargin, 10, False)
        CV074R.Ymd = Trim(gnR.Ymd)
        gnRecordMake = gnRecordMake & HLeft(CV074R.Ymd, 8, False)
        CV074R.docType = Trim(gnR.Etc4)
        gnRecordMake = gnRecordMake & HLeft(CV074R.docType, 1, False)
        CV074R.docMeonheo = Trim(gnR.Etc5)
        ' The document-number field here is 100 characters wide, while the matching field in
        ' gsRecordMake is 10.
        gnRecordMake = gnRecordMake & HLeft(CV074R.docMeonheo, 100, False)
        CV074R.DRT = ""
        gnRecordMake = gnRecordMake & HLeft(CV074R.DRT, 8, False)
        CV074R.DLT = ""
        gnRecordMake = gnRecordMake & HLeft(CV074R.DLT, 8, False)
        CV074R.DRB = ""
        gnRecordMake = gnRecordMake & HLeft(CV074R.DRB, 8, False)
        CV074R.DLB = ""
        gnRecordMake = gnRecordMake & HLeft(CV074R.DLB, 8, False)

    End Function

    ''' <summary>
    ''' Builds the ge lines for one gi row, ordered by date, then Gyobu, then gs_dup, and joined by
    ''' myCRLF. It picks one of two layouts per row from giR.samVersion and returns "" when there
    ''' are no rows.
    ''' </summary>
    Public Function geReadFromChart(ByVal giR As giRecord) As String
        Dim geSQL As String
        Dim gecRecord As String
        Dim geRecord As String
        Dim RS As DataTable
        Dim geR As geRecord

        geReadFromChart = ""

        geSQL = " SELECT * FROM ge" & giR.dbGFile & " "
        geSQL = geSQL & " WHERE ge_week = '" & SqlStr(giR.Week) & "' "
        geSQL = geSQL & " AND ge_saup = '" & SqlStr(giR.Saup) & "' "
        geSQL = geSQL & " AND ge_weibgu = '" & SqlStr(giR.Weibgu) & "' "
        geSQL = geSQL & " AND ge_chart = '" & SqlStr(giR.Chart) & "' "
        geSQL = geSQL & " AND ge_yuhyung = '" & SqlStr(giR.Yuhyung) & "' "
        geSQL = geSQL & " AND ge_ackgubun = '" & SqlStr(giR.ackGubun) & "' "
        geSQL = geSQL & " AND ge_inymd = '" & SqlStr(giR.Inymd) & "' "
        geSQL = geSQL & " AND ge_gidup = " & giR.Dup & " "
        geSQL = geSQL & " ORDER BY ge_ymd ASC, ge_gyobu ASC, ge_dup ASC "

        RS = My_SELECT(myCon, geSQL, giR.gdbName)
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If

        gecRecord = ""

        For Each dR As DataRow In RS.Rows
            geRecord = ""
            geR = geReadFromRs(dR)
            ' The version is compared as text, so "089" selects the older layout and "090" or
            ' higher selects geRecordMake090. The newer layout differs only by one extra field at
            ' the end.
            If Trim(giR.samVersion) >= "090" Then
                geRecord = geRecordMake090(geR, giR)
            Else
                geRecord = geRecordMake(geR, giR)
            End If
            If Trim(gecRecord) = "" Then
                gecRecord = geRecord
            Else
                gecRecord = gecRecord & myCRLF & geRecord
            End If
        Next
        Call RS.Dispose()
        RS = Nothing

        geReadFromChart = gecRecord

    End Function

    ''' <summary>
    ''' Formats one ge row as a fixed-width line with record kind D. The 13-character Gyobu field is
    ''' the eight-character date followed by the stored Gyobu number padded to five digits. For
    ''' example, a Gyobu of "12" gives the date followed by 00012.
    ''' </summary>
    Public Function geRecordMake(ByVal geR As geRecord, ByVal giR As giRecord) As String
        Dim DV074R As DV082

        geRecordMake = ""

        DV074R.ChungguNO = Trim(giR.ChungguNO)
        geRecordMake = geRecordMake & HLeft(DV074R.ChungguNO, 10, False)
        DV074R.Ilyun = giR.Ilyun
        geRecordMake = geRecordMake & HLeft(DV074R.Ilyun, 5, False)
        DV074R.Naeyokgu = "D"
        geRecordMake = geRecordMake & HLeft(DV074R.Naeyokgu, 1, False)
        DV074R.Gyobu = geR.Ymd & Format(Val(geR.Gyobu), "00000")
        geRecordMake = geRecordMake & HLeft(DV074R.Gyobu, 13, False)
        DV074R.Ilsu = Format(geR.Ilsu, "000")
        geRecordMake = geRecordMake & HLeft(DV074R.Ilsu, 3, False)
        DV074R.Jojehaesu = Format(geR.jojeHaesu, "00")
        geRecordMake = geRecordMake & HLeft(DV074R.Jojehaesu, 2, False)
        DV074R.LineNO = Format(geR.Dup, "0000")
        geRecordMake = geRecordMake & HLeft(DV074R.LineNO, 4, False)
        DV074R.Yakgu = Trim(geR.Yakgu & "")
        geRecordMake = geRecordMake & HLeft(DV074R.Yakgu, 1, False)
        DV074R.Code = Trim(geR.yCode & "")
        geRecordMake = geRecordMake & HLeft(DV074R.Code, 9, False)
        ' Ilto is written with four implied decimals, so 1.5 becomes 000015000 in nine characters.
        DV074R.hToyak = Replace(Format(geR.Ilto, "00000.0000"), ".", "")
        geRecordMake = geRecordMake & HLeft(DV074R.hToyak, 9, False)
        DV074R.Haesu = Format(geR.Haesu, "00")
        geRecordMake = geRecordMake & HLeft(DV074R.Haesu, 2, False)
        DV074R.Chongto = Format(geR.Chongto, "000")
        geRecordMake = geRecordMake & HLeft(DV074R.Chongto, 3, False)

    End Function

    ''' <summary>
    ''' Writes the same fields, in the same order, as geRecordMake, then appends Etc2 as a
    ''' one-character field. geReadFromChart uses this layout when samVersion is 090 or higher.
    ''' </summary>
    Public Function geRecordMake090(ByVal geR As geRecord, ByVal giR As giRecord) As String
        Dim DV074R As DV090

        geRecordMake090 = ""

        DV074R.ChungguNO = Trim(giR.ChungguNO)
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.ChungguNO, 10, False)
        DV074R.Ilyun = giR.Ilyun
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Ilyun, 5, False)
        DV074R.Naeyokgu = "D"
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Naeyokgu, 1, False)
        DV074R.Gyobu = geR.Ymd & Format(Val(geR.Gyobu), "00000")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Gyobu, 13, False)
        DV074R.Ilsu = Format(geR.Ilsu, "000")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Ilsu, 3, False)
        DV074R.Jojehaesu = Format(geR.jojeHaesu, "00")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Jojehaesu, 2, False)
        DV074R.LineNO = Format(geR.Dup, "0000")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.LineNO, 4, False)
        DV074R.Yakgu = Trim(geR.Yakgu & "")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Yakgu, 1, False)
        DV074R.Code = Trim(geR.yCode & "")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Code, 9, False)
        DV074R.hToyak = Replace(Format(geR.Ilto, "00000.0000"), ".", "")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.hToyak, 9, False)
        DV074R.Haesu = Format(geR.Haesu, "00")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Haesu, 2, False)
        DV074R.Chongto = Format(geR.Chongto, "000")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.Chongto, 3, False)
        DV074R.bonGubun = Trim(geR.Etc2 & "")
        geRecordMake090 = geRecordMake090 & HLeft(DV074R.bonGubun, 1, False)

    End Function

    ''' <summary>
    ''' Builds the gc lines for one gi row, joined by myCRLF. It sorts by spGubun, then Etc1, gnDup,
    ''' spCode and Dup, so lines that refer to the same ge or gn entry stay together. It returns ""
    ''' when there are no rows.
    ''' </summary>
    Public Function gcReadFromChart(ByVal giR As giRecord) As String
        Dim gcSQL As String
        Dim RS As DataTable
        Dim gcRecord As String
        Dim cRecord As String
        Dim gcR As gcRecord

        gcReadFromChart = ""

        gcSQL = " SELECT * FROM gc" & giR.dbGFile & " "
        gcSQL = gcSQL & " WHERE gc_week = '" & SqlStr(giR.Week) & "' "
        gcSQL = gcSQL & " AND gc_saup = '" & SqlStr(giR.Saup) & "' "
        gcSQL = gcSQL & " AND gc_weibgu = '" & SqlStr(giR.Weibgu) & "' "
        gcSQL = gcSQL & " AND gc_chart = '" & SqlStr(giR.Chart) & "' "
        gcSQL = gcSQL & " AND gc_yuhyung = '" & SqlStr(giR.Yuhyung) & "' "
        gcSQL = gcSQL & " AND gc_ackgubun = '" & SqlStr(giR.ackGubun) & "' "
        gcSQL = gcSQL & " AND gc_inymd = '" & SqlStr(giR.Inymd) & "' "
        gcSQL = gcSQL & " AND gc_gidup = " & giR.Dup & " "
        gcSQL = gcSQL & " ORDER BY gc_spgubun ASC, gc_etc1 ASC, gc_gndup ASC, gc_spcode ASC, gc_dup ASC "
        RS = My_SELECT(myCon, gcSQL, giR.gdbName)
        If RS.Rows.Count < 1 Then
            Call RS.Dispose()
            RS = Nothing
            Exit Function
        End If

        cRecord = ""

        For Each dR As DataRow In RS.Rows
            gcRecord = ""
            gcR = gcReadFromRs(dR)
            gcRecord = gcRecordMake(gcR, giR)
            If Trim(cRecord) = "" Then
                cRecord = gcRecord
            Else
                cRecord = cRecord & myCRLF & gcRecord
            End If
        Next
        Call RS.Dispose()
        RS = Nothing

        gcReadFromChart = cRecord

    End Function

    ''' <summary>
    ''' Formats one gc row as a fixed-width line with record kind E. Which reference fields are
    ''' filled depends on spGubun. Kinds 3 and 4 carry the Gyobu key from Etc1. Kinds 2 and 3 carry
    ''' the gn line number. Other kinds leave both blank or zero.
    ''' </summary>
    Public Function gcRecordMake(ByVal gcR As gcRecord, ByVal giR As giRecord) As String
        Dim EV074R As EV065

        gcRecordMake = ""

        EV074R.ChungguNO = Trim(giR.ChungguNO)
        gcRecordMake = gcRecordMake & HLeft(EV074R.ChungguNO, 10, False)
        EV074R.Ilyun = giR.Ilyun
        gcRecordMake = gcRecordMake & HLeft(EV074R.Ilyun, 5, False)
        EV074R.Naeyokgu = "E"
        gcRecordMake = gcRecordMake & HLeft(EV074R.Naeyokgu, 1, False)
        EV074R.spGubun = Trim(gcR.spGubun)
        gcRecordMake = gcRecordMake & HLeft(EV074R.spGubun, 1, False)
        EV074R.Gyobu = ""
        If Trim(EV074R.spGubun) = "3" Or Trim(EV074R.spGubun) = "4" Then
            EV074R.Gyobu = Trim(gcR.Etc1)
        End If
        gcRecordMake = gcRecordMake & HLeft(EV074R.Gyobu, 13, False)
        EV074R.LineNO = "0000"
        If Trim(EV074R.spGubun) = "2" Or Trim(EV074R.spGubun) = "3" Then
            EV074R.LineNO = Format(gcR.gnDup, "0000")
        End If
        gcRecordMake = gcRecordMake & HLeft(EV074R.LineNO, 4, False)
        EV074R.spCode = Trim(gcR.spCode)
        gcRecordMake = gcRecordMake & HLeft(EV074R.spCode, 5, False)
        ' Each CR-LF pair in the note becomes a space, so a multi-line note stays on this one
        ' record.
        EV074R.Chamgo = Replace(Trim(gcR.Chamgo), vbCrLf, " ")
        gcRecordMake = gcRecordMake & HLeft(EV074R.Chamgo, 700, False)

    End Function

    ''' <summary>
    ''' Assembles the full text for one gi row. It builds the header, then the main line (the T
    ''' layout for code T, otherwise the B layout), then the gs, gn, ge and gc lines, joined by
    ''' myCRLF. Sections that are empty are left out. With no gs lines the whole result is "".
    ''' </summary>
    Public Function chungRecordMake(ByVal giR As giRecord) As String
        Dim T_Record As String
        Dim G_Record As String
        Dim gsRecord As String
        Dim gnRecord As String
        Dim geRecord As String
        Dim gcRecord As String

        chungRecordMake = ""

        ' The header must be built first, because it sets giR.samVersion on this method's copy of
        ' the record, and the gn and ge builders below read that version.
        T_Record = gtRecordMake(giR)
        Select Case UCase(giR.dbGubun)
            Case "T"
                G_Record = giRecordMakeTypeT(giR)
            Case Else
                G_Record = giRecordMakeTypeB(giR)
        End Select

        gsRecord = gsReadFromChart(giR)
        ' The gn, ge and gc queries run only after at least one gs line exists. A chart without gs
        ' rows produces no text at all, even though its header and main line were already built.
        If Trim(gsRecord) = "" Then
            Exit Function
        End If

        gnRecord = gnReadFromChart(giR)
        geRecord = geReadFromChart(giR)
        gcRecord = gcReadFromChart(giR)

        chungRecordMake = T_Record & myCRLF & G_Record

        If Trim(gsRecord) <> "" Then
            chungRecordMake = chungRecordMake & myCRLF & gsRecord
        End If
        If Trim(gnRecord) <> "" Then
            chungRecordMake = chungRecordMake & myCRLF & gnRecord
        End If
        If Trim(geRecord) <> "" Then
            chungRecordMake = chungRecordMake & myCRLF & geRecord
        End If
        If Trim(gcRecord) <> "" Then
            chungRecordMake = chungRecordMake & myCRLF & gcRecord
        End If

    End Function

End Module
