''' <summary>
''' The claim records read from the claim tables gi, gs, gn, ge and gc (each with the claim database's suffix), one
''' Structure per table. Text columns are String, amounts and counts are Double.
''' </summary>
Namespace Global.cspCalculateStructure

    ''' <summary>
    ''' Holds the five claim record Structures and declares no members of its own, so code names
    ''' them as clsCalculateStructure.giRecord and so on. Because they are Structures, assigning a
    ''' record to another variable or passing it ByVal copies every field, and a change made through
    ''' the copy never reaches the original.
    ''' </summary>
    Public Class clsCalculateStructure

        ''' <summary>
        ''' One claim (table gi), plus the context the claim text builders carry with it (Ym, dbGFile, dbGubun, gdbName, ChungguNO, Result, Gyungro, samVersion).
        ''' </summary>
        Public Structure giRecord
            ''' <summary>
            ''' The eight fields from Week to Inymd open each of the five records with the same
            ''' names, order and types. After them gi has Dup, while gs, ge, gn and gc each have
            ''' giDup and then their own Dup.
            ''' </summary>
            Public Week As String
            Public Section As String
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Yuhyung As String
            Public ackGubun As String
            Public Inymd As String
            ''' <summary>
            ''' Dup is a Double, like every count here. Whole numbers up to 2^53 are held exactly,
            ''' so comparing two such Dup values with = gives an exact match.
            ''' </summary>
            Public Dup As Double
            Public Jy As String
            Public yulAek As String
            Public Sutak As String
            Public Saupkiho As String
            Public Jungno As String
            Public Piboname As String
            Public Suname As String
            Public Jumin As String
            Public machiNo As String
            Public Ilsu As Double
            Public Kigan As Double
            Public Naewonil As String
            Public Hap1 As Double
            Public Hap2 As Double
            Public Gasanyul As Double
            Public Gasankum As Double
            Public Chong As Double
            Public Bon As Double
            Public Chung As Double
            Public Gongsangchk As String
            Public choHaesu As Double
            Public choSimHaesu As Double
            Public jaeHaesu As Double
            Public jaeSimHaesu As Double
            Public balhangHaesu As Double
            Public ctChong As Double
            Public mriChong As Double
            Public Jongbl As String
            Public Jangkikum As Double
            Public Daebulkum As Double
            Public machiName As String
            Public machiJumin As String
            Public Ibymd As String
            Public Chymd As String
            Public Teymd As String
            Public chojinTime As String
            Public teTime As String
            Public Gongjechk As String
            Public Gongjeno As String
            Public Ilyun As String
            Public beforeIlyun As String
            Public Chunggu As String
            Public simsaChasu As String
            Public Jupsuno As String
            Public nextIlyun As String
            Public Sayu As String
            Public Style As String
            Public jinchalHaesu As Double
            Public jinChongkum As Double
            Public chaChungkum As Double
            Public okChk As String
            Public Username As String
            Public chongKumak As Double
            Public bChung As Double
            Public bChong As Double
            Public aChong As Double
            ''' <summary>
            ''' Etc1 to Etc15 are spread between the named fields, not grouped together. Initialize
            ''' empties each of them along with the rest.
            ''' </summary>
            Public Etc1 As String
            Public Etc2 As String
            Public sjGubun As String
            Public Etc3 As String
            Public prevJupsuNO As String
            Public Etc4 As String
            Public FIbymd As String
            Public Etc5 As String
            Public hChongKumak As Double
            Public Etc6 As String
            Public Bohun As String
            Public Etc7 As String
            Public bohunNO As String
            Public Etc8 As String
            Public bohunKumak As Double
            Public Etc9 As String
            Public drgCode As String
            Public Etc10 As String
            Public drgSebu As String
            Public Jiwon As Double
            Public disChoSimHaesu As Double
            Public disJaeSimHaesu As Double
            Public disJinchalHaesu As Double
            Public disJinChongkum As Double
            Public sChong As Double
            Public drugMargin As Double
            Public achongKumak As Double
            Public bhbonKumak As Double
            Public acceptNO As String
            Public vouchNO As String
            Public jaboKiho As String
            Public pChongKumak As Double
            Public pBonKumak As Double
            Public pChungKumak As Double
            Public pbChungKumak As Double
            Public wfIbymd As String
            Public Etc11 As String
            Public Etc12 As String
            Public Etc13 As String
            Public Etc14 As String
            Public gajungIndex As String
            Public Etc15 As String
            ''' <summary>
            ''' The context fields start here and end the record. They are ordinary public fields,
            ''' so Initialize clears them like any claim column.
            ''' </summary>
            Public ChungguNO As String
            Public Ym As String
            Public dbGFile As String
            Public dbGubun As String
            Public Result As String
            Public Gyungro As String
            Public gdbName As String
            ''' <summary>
            ''' A field added to this structure needs a matching line in Initialize. Otherwise it
            ''' stays Nothing after Initialize on a new record and keeps its old value on a reused
            ''' one.
            ''' </summary>
            Public samVersion As String

            ''' <summary>
            ''' Every text field to "" and every number to 0.
            ''' </summary>
            Public Sub Initialize()
                ' A new giRecord starts with every String as Nothing and every Double as 0.
                ' Initialize replaces the Nothing strings with "", so instance calls such as
                ' .Length or .Trim() on them do not throw. On a variable reused for the next row,
                ' it also drops what the previous row left: a record read with Jiwon = 1500 shows
                ' 0 after Initialize, not 1500.
                Week = ""
                Section = ""
                Saup = ""
                Weibgu = ""
                Chart = ""
                Yuhyung = ""
                ackGubun = ""
                Inymd = ""
                ' Setting the Doubles to 0 only changes something on a reused record, because a
                ' fresh one already holds 0 in each.
                Dup = 0
                Jy = ""
                yulAek = ""
                Sutak = ""
                Saupkiho = ""
                Jungno = ""
                Piboname = ""
                Suname = ""
                Jumin = ""
                machiNo = ""
                Ilsu = 0
                Kigan = 0
                Naewonil = ""
                Hap1 = 0
                Hap2 = 0
                Gasanyul = 0
                Gasankum = 0
                Chong = 0
                Bon = 0
                Chung = 0
                Gongsangchk = ""
                choHaesu = 0
                choSimHaesu = 0
                jaeHaesu = 0
                jaeSimHaesu = 0
                balhangHaesu = 0
                ctChong = 0
                mriChong = 0
                Jongbl = ""
                Jangkikum = 0
                Daebulkum = 0
                machiName = ""
                machiJumin = ""
                Ibymd = ""
                Chymd = ""
                Teymd = ""
                chojinTime = ""
                teTime = ""
                Gongjechk = ""
                Gongjeno = ""
                Ilyun = ""
                beforeIlyun = ""
                Chunggu = ""
                simsaChasu = ""
                Jupsuno = ""
                nextIlyun = ""
                Sayu = ""
                Style = ""
                jinchalHaesu = 0
                jinChongkum = 0
                chaChungkum = 0
                okChk = ""
                Username = ""
                chongKumak = 0
                bChung = 0
                bChong = 0
                aChong = 0
                Etc1 = ""
                Etc2 = ""
                sjGubun = ""
                Etc3 = ""
                prevJupsuNO = ""
                Etc4 = ""
                FIbymd = ""
                Etc5 = ""
                hChongKumak = 0
                Etc6 = ""
                Bohun = ""
                Etc7 = ""
                bohunNO = ""
                Etc8 = ""
                bohunKumak = 0
                Etc9 = ""
                drgCode = ""
                Etc10 = ""
                drgSebu = ""
                Jiwon = 0
                disChoSimHaesu = 0
                disJaeSimHaesu = 0
                disJinchalHaesu = 0
                disJinChongkum = 0
                sChong = 0
                drugMargin = 0
                achongKumak = 0
                bhbonKumak = 0
                acceptNO = ""
                vouchNO = ""
                jaboKiho = ""
                pChongKumak = 0
                pBonKumak = 0
                pChungKumak = 0
                pbChungKumak = 0
                wfIbymd = ""
                Etc11 = ""
                Etc12 = ""
                Etc13 = ""
                Etc14 = ""
                gajungIndex = ""
                Etc15 = ""
                ' The context from ChungguNO to samVersion is emptied here too. A caller that
                ' keeps that context across rows must set it again after each Initialize.
                ChungguNO = ""
                Ym = ""
                dbGFile = ""
                dbGubun = ""
                Result = ""
                Gyungro = ""
                gdbName = ""
                ' The lines follow the declaration order of the fields, which makes a missing one
                ' easy to spot by comparing the two lists.
                samVersion = ""
            End Sub
        End Structure

        ''' <summary>
        ''' One diagnosis row of a claim (table gs).
        ''' </summary>
        Public Structure gsRecord
            ''' <summary>
            ''' These eight leading fields repeat gi's Week to Inymd with the same types.
            ''' </summary>
            Public Week As String
            Public Section As String
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Yuhyung As String
            Public ackGubun As String
            Public Inymd As String
            ''' <summary>
            ''' giDup sits before the row's own Dup. Both are Doubles and start at 0.
            ''' </summary>
            Public giDup As Double
            Public Dup As Double
            Public skCode As String
            Public specialCode As String
            Public Sanghae As String
            Public skGubun As String
            Public Susul As String
            Public Kwamok As String
            Public Ymd As String
            Public Chakgyungro As String
            Public Ibgyungro As String
            Public Result As String
            Public yulAek As String
            Public Sutak As String
            Public Etc1 As String
            Public docKind As String
            Public Etc2 As String
            Public docMeonheo As String
            Public Etc3 As String
            Public Etc4 As String
            Public Etc5 As String
            ''' <summary>
            ''' skMyung is the last field, and Initialize ends with it too.
            ''' </summary>
            Public skMyung As String

            ''' <summary>
            ''' Every text field to "" and every number to 0.
            ''' </summary>
            Public Sub Initialize()
                ' Same as gi's Initialize: the strings become "" and the two Doubles become 0.
                ' Called on a copy, such as an element read from a List(Of gsRecord), it clears
                ' only that copy.
                Week = ""
                Section = ""
                Saup = ""
                Weibgu = ""
                Chart = ""
                Yuhyung = ""
                ackGubun = ""
                Inymd = ""
                giDup = 0
                Dup = 0
                skCode = ""
                specialCode = ""
                Sanghae = ""
                skGubun = ""
                Susul = ""
                Kwamok = ""
                Ymd = ""
                Chakgyungro = ""
                Ibgyungro = ""
                Result = ""
                yulAek = ""
                Sutak = ""
                Etc1 = ""
                docKind = ""
                Etc2 = ""
                docMeonheo = ""
                Etc3 = ""
                Etc4 = ""
                Etc5 = ""
                ' A gs field added above needs its line here as well, or it escapes the reset.
                skMyung = ""
            End Sub
        End Structure

        ''' <summary>
        ''' One prescription line of a claim (table ge).
        ''' </summary>
        Public Structure geRecord
            ''' <summary>
            ''' Begins with the same eight fields as every other record.
            ''' </summary>
            Public Week As String
            Public Section As String
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Yuhyung As String
            Public ackGubun As String
            Public Inymd As String
            ''' <summary>
            ''' In ge, Ymd and Gyobu come between giDup and Dup, so the two Dup fields are not next
            ''' to each other as they are in gs, gn and gc.
            ''' </summary>
            Public giDup As Double
            Public Ymd As String
            Public Gyobu As String
            Public Dup As Double
            Public ysCode As String
            ''' <summary>
            ''' Ilsu, jojeHaesu, Ilto, Haesu and Chongto are the Doubles of this record. Every other
            ''' field is a String.
            ''' </summary>
            Public Ilsu As Double
            Public jojeHaesu As Double
            Public yCode As String
            Public Yewe As String
            Public ysMyung As String
            Public Yakgu As String
            Public Ilto As Double
            Public Haesu As Double
            Public Chongto As Double
            Public yulAek As String
            Public Sutak As String
            Public Etc1 As String
            Public Gu As String
            Public Etc2 As String
            Public bonGubun As String
            Public Etc3 As String
            Public Etc4 As String
            Public Etc5 As String

            ''' <summary>
            ''' Every text field to "" and every number to 0.
            ''' </summary>
            Public Sub Initialize()
                ' Resets all 31 fields in declaration order, giving the strings "" and the Doubles
                ' 0.
                Week = ""
                Section = ""
                Saup = ""
                Weibgu = ""
                Chart = ""
                Yuhyung = ""
                ackGubun = ""
                Inymd = ""
                giDup = 0
                Ymd = ""
                Gyobu = ""
                Dup = 0
                ysCode = ""
                Ilsu = 0
                jojeHaesu = 0
                yCode = ""
                Yewe = ""
                ysMyung = ""
                Yakgu = ""
                Ilto = 0
                Haesu = 0
                Chongto = 0
                yulAek = ""
                Sutak = ""
                Etc1 = ""
                Gu = ""
                Etc2 = ""
                bonGubun = ""
                Etc3 = ""
                Etc4 = ""
                ' This is the last reset line for ge; a field declared after Etc5 would need a
                ' line after it.
                Etc5 = ""
            End Sub
        End Structure

        ''' <summary>
        ''' One treatment line of a claim (table gn).
        ''' </summary>
        Public Structure gnRecord
            ''' <summary>
            ''' The same eight leading fields as in gi, followed by giDup and Dup like gs, ge and
            ''' gc.
            ''' </summary>
            Public Week As String
            Public Section As String
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Yuhyung As String
            Public ackGubun As String
            Public Inymd As String
            Public giDup As Double
            Public Dup As Double
            Public Saupkiho As String
            Public ysCode As String
            Public Myung As String
            Public hCode As String
            Public mCode As String
            Public Yakgu As String
            ''' <summary>
            ''' Kumak1, Kumak2, Danga, Ilto, Haesu, Chongto, Toyak, Kumak, mDanga and drugMargin are
            ''' the Doubles here, along with giDup and Dup.
            ''' </summary>
            Public Kumak1 As Double
            Public Kumak2 As Double
            Public yCode As String
            Public Gasangu As String
            Public Danga As Double
            Public Ilto As Double
            Public Haesu As Double
            Public Chongto As Double
            Public Toyak As Double
            Public Kumak As Double
            Public Ymd As String
            Public Wecode As String
            Public sutakGu As String
            Public Gumymd As String
            Public Yoyangno As String
            Public Yewe As String
            Public whakCode As String
            Public Junyong As String
            Public yulAek As String
            Public Sutak As String
            Public Symd As String
            Public Eymd As String
            Public shCode As String
            Public smCode As String
            Public ehCode As String
            Public emCode As String
            Public mDanga As Double
            ''' <summary>
            ''' drugMargin also appears in giRecord with the same Double type.
            ''' </summary>
            Public drugMargin As Double
            Public Etc1 As String
            Public Etc2 As String
            Public Etc3 As String
            Public Etc4 As String
            Public Etc5 As String
            Public Etc6 As String
            Public Etc7 As String
            Public Etc8 As String
            Public ohCode As String
            Public omCode As String
            ''' <summary>
            ''' docKind and docMeonheo also appear in gsRecord, as Strings in both.
            ''' </summary>
            Public docKind As String
            Public docMeonheo As String
            Public Gu As String

            ''' <summary>
            ''' Every text field to "" and every number to 0.
            ''' </summary>
            Public Sub Initialize()
                ' Clears every gn field. Without it, a reused gnRecord would carry the previous
                ' line's amounts, for example Kumak, into the next one.
                Week = ""
                Section = ""
                Saup = ""
                Weibgu = ""
                Chart = ""
                Yuhyung = ""
                ackGubun = ""
                Inymd = ""
                giDup = 0
                Dup = 0
                Saupkiho = ""
                ysCode = ""
                Myung = ""
                hCode = ""
                mCode = ""
                Yakgu = ""
                Kumak1 = 0
                Kumak2 = 0
                yCode = ""
                Gasangu = ""
                Danga = 0
                Ilto = 0
                Haesu = 0
                Chongto = 0
                Toyak = 0
                Kumak = 0
                Ymd = ""
                Wecode = ""
                sutakGu = ""
                Gumymd = ""
                Yoyangno = ""
                Yewe = ""
                whakCode = ""
                Junyong = ""
                yulAek = ""
                Sutak = ""
                Symd = ""
                Eymd = ""
                shCode = ""
                smCode = ""
                ehCode = ""
                emCode = ""
                mDanga = 0
                drugMargin = 0
                Etc1 = ""
                Etc2 = ""
                Etc3 = ""
                Etc4 = ""
                Etc5 = ""
                Etc6 = ""
                Etc7 = ""
                Etc8 = ""
                ohCode = ""
                omCode = ""
                docKind = ""
                docMeonheo = ""
                ' Gu is both the last declared field and the last one reset. ge also has a Gu
                ' field, declared as a String.
                Gu = ""
            End Sub
        End Structure

        ''' <summary>
        ''' One specific-detail row of a claim (table gc).
        ''' </summary>
        Public Structure gcRecord
            ''' <summary>
            ''' Leads with the same eight fields as the other records.
            ''' </summary>
            Public Week As String
            Public Section As String
            Public Saup As String
            Public Weibgu As String
            Public Chart As String
            Public Yuhyung As String
            Public ackGubun As String
            Public Inymd As String
            Public giDup As Double
            Public Dup As Double
            Public spGubun As String
            Public spCode As String
            ''' <summary>
            ''' gnDup makes gc the only record with three Dup-named Doubles: giDup, Dup and gnDup.
            ''' </summary>
            Public gnDup As Double
            Public Ymd As String
            ''' <summary>
            ''' Chamgo is a String, like every gc field except the three Dup-named ones.
            ''' </summary>
            Public Chamgo As String
            Public yulAek As String
            Public Sutak As String
            Public Etc1 As String
            Public Etc2 As String
            Public Etc3 As String
            Public Etc4 As String
            Public Etc5 As String

            ''' <summary>
            ''' Every text field to "" and every number to 0.
            ''' </summary>
            Public Sub Initialize()
                ' Resets the 22 gc fields: gnDup, giDup and Dup become 0, and the rest become "".
                Week = ""
                Section = ""
                Saup = ""
                Weibgu = ""
                Chart = ""
                Yuhyung = ""
                ackGubun = ""
                Inymd = ""
                giDup = 0
                Dup = 0
                spGubun = ""
                spCode = ""
                gnDup = 0
                Ymd = ""
                Chamgo = ""
                yulAek = ""
                Sutak = ""
                Etc1 = ""
                Etc2 = ""
                Etc3 = ""
                Etc4 = ""
                ' Etc5 closes the reset, matching the last declared field.
                Etc5 = ""
            End Sub
        End Structure

    End Class

End Namespace
