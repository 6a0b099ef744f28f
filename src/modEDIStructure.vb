''' <summary>
''' The record layouts of the fixed-width claim text. Every field is text; the callers cut or pad each one to its width
''' (the number after each field) with HLeft and join them in the order given here.
''' </summary>
Public Module modEDIStructure

    ''' <summary>
    ''' Header record of the claim text (one per file).
    ''' </summary>
    Public Structure H010V087
        ''' <summary>
        ''' At the widths noted, the header comes to 2096 characters: 346 for the fields before
        ''' Chamgo and 1750 for Chamgo. ChungguNO therefore starts at character 7, after the 3-wide
        ''' Version and MVersion.
        ''' </summary>
        Public Version As String ' 3
        Public MVersion As String ' 3
        Public ChungguNO As String ' 10
        Public Seosikno As String ' 4
        Public Yoyangkiho As String ' 8
        Public SusinSite As String ' 1
        Public BohumGubun As String ' 1
        Public Chunggu As String ' 1
        Public WeekDanwi As String ' 1
        Public JinryoGu As String ' 1
        Public Jinryobunya As String ' 1
        Public HyungTae As String ' 1
        Public Jinym As String ' 6
        Public Gensu As String ' 6
        ''' <summary>
        ''' The fourteen amount fields from Chong to pBChungKumak are each 12 wide here. The amounts
        ''' in AV087 and H0401V085 are 10 wide, so the same value padded for the header is two
        ''' characters longer than in a line.
        ''' </summary>
        Public Chong As String ' 12
        Public Bon As String ' 12
        Public Sang As String ' 12
        Public Chung As String ' 12
        Public Jiwon As String ' 12
        Public Kikum As String ' 12
        Public chongKumak As String ' 12
        Public BChung As String ' 12
        Public aChongKumak As String ' 12
        Public bhBonKumak As String ' 12
        Public pChongKumak As String ' 12
        Public pBonKumak As String ' 12
        Public pChungKumak As String ' 12
        Public pBChungKumak As String ' 12
        Public Sililsu As String ' 6
        Public Doctorcnt As String ' 4
        Public Chajisu As String ' 8
        Public Chachung As String ' 12
        Public Chungymd As String ' 8
        Public Chungname As String ' 20
        Public Damdang As String ' 20
        Public Damdangjumin As String ' 13
        Public SeunginNo As String ' 35
        Public Daehang As String ' 5
        ''' <summary>
        ''' Chamgo is the last field. If it is left short, only the end of the record shrinks and no
        ''' other field moves.
        ''' </summary>
        Public Chamgo As String ' 1750
    End Structure

    ''' <summary>
    ''' Claim line (every kind except T).
    ''' </summary>
    Public Structure AV087
        ''' <summary>
        ''' At the widths noted, the line is 348 characters: 178 up to and including Result, then
        ''' seventeen amount fields of 10. ChungguNO and Ilyun lead this and every line structure
        ''' below, so the first 15 characters of each line hold the same two fields.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public Seosikno As String ' 4
        Public Yoyangkiho As String ' 8
        ''' <summary>
        ''' saupKiho is 11 wide here but only 8 in H0401V085. A value longer than 8 fits only this
        ''' layout.
        ''' </summary>
        Public saupKiho As String ' 11
        Public Jongbl As String ' 1
        Public Gongsang As String ' 1
        Public Jy As String ' 1
        Public Chunggu As String ' 1
        Public Jupsuno As String ' 7
        Public Myungilyun As String ' 5
        Public Sayu As String ' 2
        Public FirstIbymd As String ' 8
        Public Piboname As String ' 20
        Public Jungno As String ' 20
        Public Suname As String ' 20
        Public Jumin As String ' 13
        Public Kigan As String ' 3
        Public Ilsu As String ' 3
        Public Nawonil As String ' 31
        Public Gyungro As String ' 2
        Public Result As String ' 1
        Public Chong As String ' 10
        Public Bon As String ' 10
        Public Sang As String ' 10
        Public Chung As String ' 10
        Public Jiwon As String ' 10
        Public Kikum As String ' 10
        Public Daebul As String ' 10
        Public chongKumak As String ' 10
        Public BChung As String ' 10
        Public drugMargin As String ' 10
        Public sChong As String ' 10
        Public aChongKumak As String ' 10
        Public bhBonKumak As String ' 10
        Public pChongKumak As String ' 10
        Public pBonKumak As String ' 10
        Public pChungKumak As String ' 10
        Public pBChungKumak As String ' 10
    End Structure

    ''' <summary>
    ''' Claim line of kind T.
    ''' </summary>
    Public Structure H0401V085
        ''' <summary>
        ''' A kind T line is 300 characters at the widths noted. Compared with AV087, it has no
        ''' Naeyokgu or Jy, a narrower saupKiho and a wider Result. It also adds Gaesiil, Sugagubun,
        ''' Bohoja, ToyakIlsu and Chogto, so fields of the two layouts do not line up by position.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Seosikno As String ' 4
        Public Yoyangkiho As String ' 8
        Public saupKiho As String ' 8
        Public Jongbl As String ' 1
        Public Gongsang As String ' 1
        Public Chunggu As String ' 1
        Public Jupsuno As String ' 7
        Public Myungilyun As String ' 5
        Public Sayu As String ' 2
        Public FirstIbymd As String ' 8
        Public Gaesiil As String ' 8
        Public Piboname As String ' 20
        Public Jungno As String ' 20
        Public Suname As String ' 20
        Public Jumin As String ' 13
        Public Kigan As String ' 3
        Public Ilsu As String ' 3
        Public Nawonil As String ' 31
        Public Gyungro As String ' 2
        Public Result As String ' 2
        Public Sugagubun As String ' 1
        Public Bohoja As String ' 1
        Public ToyakIlsu As String ' 3
        Public Chogto As String ' 3
        Public Chong As String ' 10
        Public Bon As String ' 10
        Public Chung As String ' 10
        Public Kikum As String ' 10
        Public Daebul As String ' 10
        Public BChong As String ' 10
        Public chongKumak As String ' 10
        Public BChung As String ' 10
        Public hChongKumak As String ' 10
        Public drugMargin As String ' 10
        Public bhBonKumak As String ' 10
    End Structure

    ''' <summary>
    ''' B line: one diagnosis.
    ''' </summary>
    Public Structure BV086
        ''' <summary>
        ''' The line is 78 characters at the widths noted. The four 8-wide fields DRT, DLT, DRB and
        ''' DLB close it, just as they close CV086.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public skGubun As String ' 1
        Public skCode As String ' 6
        Public Kwamok As String ' 2
        Public sebuKwamok As String ' 2
        Public Ymd As String ' 8
        Public docType As String ' 1
        ''' <summary>
        ''' docMeonheo is 10 wide here but 100 in CV086.
        ''' </summary>
        Public docMeonheo As String ' 10
        Public DRT As String ' 8
        Public DLT As String ' 8
        Public DRB As String ' 8
        Public DLB As String ' 8
    End Structure

    ''' <summary>
    ''' C line: one treatment code.
    ''' </summary>
    Public Structure CV086
        ''' <summary>
        ''' At the widths noted, the line is 234 characters, or 236 once Danga takes 12.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public hCode As String ' 2
        Public mCode As String ' 2
        Public LineNO As String ' 4
        Public Yakgu As String ' 1
        Public Code As String ' 9
        ''' <summary>
        ''' Danga is the only field in these layouts whose width depends on the version, and every
        ''' field after it moves with it. Ilto starts at character 45 before version 091 and at
        ''' character 47 from it.
        ''' </summary>
        Public Danga As String ' 10 (12 from version 091)
        Public Ilto As String ' 7
        Public Chongto As String ' 3
        Public hToyak As String ' 9
        Public Kumak As String ' 10
        Public mDanga As String ' 10
        Public drugMargin As String ' 10
        Public Ymd As String ' 8
        Public docType As String ' 1
        Public docMeonheo As String ' 100
        Public DRT As String ' 8
        Public DLT As String ' 8
        Public DRB As String ' 8
        Public DLB As String ' 8
    End Structure

    ''' <summary>
    ''' D line: one prescription line (versions before 090).
    ''' </summary>
    Public Structure DV082
        ''' <summary>
        ''' The line is 62 characters at the widths noted. Gyobu occupies characters 17 to 29, after
        ''' ChungguNO, Ilyun and Naeyokgu.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public Gyobu As String ' 13
        Public Ilsu As String ' 3
        Public Jojehaesu As String ' 2
        Public LineNO As String ' 4
        Public Yakgu As String ' 1
        Public Code As String ' 9
        Public hToyak As String ' 9
        Public Haesu As String ' 2
        Public Chongto As String ' 3
    End Structure

    ''' <summary>
    ''' D line: one prescription line (from version 090).
    ''' </summary>
    Public Structure DV090
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public Gyobu As String ' 13
        Public Ilsu As String ' 3
        Public Jojehaesu As String ' 2
        Public LineNO As String ' 4
        Public Yakgu As String ' 1
        Public Code As String ' 9
        Public hToyak As String ' 9
        Public Haesu As String ' 2
        Public Chongto As String ' 3
        ''' <summary>
        ''' bonGubun is appended after Chongto and is the only difference from DV082. The first 62
        ''' characters of the two layouts therefore line up, and a 090 line is 63 characters long.
        ''' </summary>
        Public bonGubun As String ' 1
    End Structure

    ''' <summary>
    ''' E line: one specific detail.
    ''' </summary>
    Public Structure EV065
        ''' <summary>
        ''' At the widths noted, the line is 739 characters, 700 of them Chamgo. The 39 characters
        ''' before Chamgo end with spCode at characters 35 to 39.
        ''' </summary>
        Public ChungguNO As String ' 10
        Public Ilyun As String ' 5
        Public Naeyokgu As String ' 1
        Public spGubun As String ' 1
        Public Gyobu As String ' 13
        Public LineNO As String ' 4
        Public spCode As String ' 5
        Public Chamgo As String ' 700
    End Structure

End Module
