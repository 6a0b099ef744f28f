''' <summary>
''' Calls a remote SOAP service through the late-bound MSSOAP.SoapClient30 COM object to check,
''' register, change and remove hospitals and their users. Every function builds its own client,
''' loads it from the WSDL path in gsWsdlFile, makes one remote call, then drops the client, so the
''' functions share no client state and need no set call order. Status calls turn the reply into an
''' integer code and map it to a Boolean, showing a box titled msgTitle unless the module-level
''' nonMessage flag is set. The account and user-list functions hand the reply string back
''' untouched.
''' </summary>
Module modSmartCheckWebService

#Region "스마트첵 웹서버 서비스"

#Region "스마트첵 연동"

    ''' <summary>
    ''' Asks the service to remove hospital sYkiho under sMemberKey. Only code 0 gives True; -3
    ''' reports the member key, and any other code gets the general service message.
    ''' </summary>
    Function smartCheck_Delete_Hosp(sMemberKey As String, sYkiho As String) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        ' A new client is made on each call. CreateObject binds late, so the remote method names
        ' below are resolved only at run time, and a misspelt one fails when it is called, not
        ' when the code is compiled.
        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        ' MSSoapInit must come before the remote call, since it loads the WSDL that tells the
        ' client which operations exist and where to send them.
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Delete_Hosp(sMemberKey, sYkiho)
        ' CInt accepts the reply whether it arrives as a number or as numeric text, for example
        ' "-3" becomes -3. A non-numeric reply throws InvalidCastException instead of reaching the
        ' Select.
        resCode = CInt(ResObject)

        ' Releasing the client here leaves the result intact, because resCode already holds a
        ' plain Integer copy of the reply.
        oSoapClient = Nothing

        Select Case resCode
            Case 0
                Return True
            Case -3
                If Not nonMessage Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Checks the hospital's membership status. Codes 0 and 3 return True, while codes 1, 2, 4, 5
    ''' and 6 return False, each with its own message.
    ''' </summary>
    Function smartCheck_Hospital_Member(sMemberKey As String, sYkiho As String) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Hospital_Member(sMemberKey, sYkiho)
        resCode = CInt(ResObject)

        oSoapClient = Nothing

        Select Case resCode
            Case 0          '   가입된 회원병원
                Return True
            Case 1          '	미 가입된 회원 병원
                If Not nonMessage Then MsgBox("미 가입된 회원 병원", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 2          '	요금미납
                If Not nonMessage Then MsgBox("요금미납", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 3          '	사용중지 병원
                If Not nonMessage Then MsgBox("사용중지 병원", MsgBoxStyle.Information, msgTitle)
                ' Code 3 is the one non-zero code that still returns True after its message, so
                ' callers treat this status as passing the check.
                Return True
            Case 4          '	탈회병원
                If Not nonMessage Then MsgBox("탈회병원", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 5          '	Promotion 기관
                If Not nonMessage Then MsgBox("Promotion 기관", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 6          '	다른 업체를 통한 기가입 된 회원병원
                If Not nonMessage Then MsgBox("다른 업체를 통한 기가입 된 회원병원", MsgBoxStyle.Information, msgTitle)
                Return False

            Case -3
                If Not nonMessage Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False

            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Sends the hospital-info request and returns True once the call comes back. A failure in
    ''' creating, loading or calling the client raises an exception rather than returning False.
    ''' </summary>
    Function smartCheck_Get_HospInfo(sMemberKey As String, sYkiho As String) As Boolean
        Dim oSoapClient As Object
        Dim ResObject As Object
        Dim sGetHospInfo As String

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Get_HospInfo(sMemberKey, sYkiho)
        sGetHospInfo = CStr(ResObject)

        oSoapClient = Nothing

        Return True

    End Function

    ''' <summary>
    ''' notMessage silences messages for this call only. A box appears only when both notMessage and
    ''' nonMessage are False. Code 1 means the ID is already taken, and 0 means it is free. retValue
    ''' receives the service's answer code.
    ''' </summary>
    Function smartCheck_ID_Duplication_Check(sMemberKey As String, sID As String, Optional notMessage As Boolean = False, Optional ByRef retValue As Integer = 0) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.ID_Duplication_Check(sMemberKey, sID)
        resCode = CInt(ResObject)
        ' retValue is set before the Select, so the caller gets the raw code on every path. For
        ' example, a reply of -3 leaves retValue = -3 while the function returns False, which lets
        ' the caller tell a taken ID (1) from a key error.
        retValue = resCode

        oSoapClient = Nothing

        Select Case resCode
            Case 0
                Return True
            Case 1
                '   아이디 중복
                If notMessage = False And nonMessage = False Then MsgBox("아이디 중복", MsgBoxStyle.Information, msgTitle)
                Return False
            Case -3
                If notMessage = False And nonMessage = False Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If notMessage = False And nonMessage = False Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Requests postal code data for the hospital. It returns False only when the trimmed reply is
    ''' the literal text "null", and any other reply counts as success.
    ''' </summary>
    Function smartCheck_Get_PostCode(sMemberKey As String, sYkiho As String) As Boolean
        Dim oSoapSource As Object
        Dim oSoapClient As Object
        Dim ResObject As Object
        Dim sResult As String

        oSoapSource = CreateObject("MSSOAP.SoapClient30")
        ' oSoapSource and oSoapClient point to the same COM object. Setting oSoapClient to Nothing
        ' below clears only that variable, so oSoapSource still holds the client and its
        ' FaultString can be read in the "null" branch.
        oSoapClient = oSoapSource
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Get_PostCode(sMemberKey, sYkiho)
        sResult = CStr(ResObject)

        oSoapClient = Nothing

        ' Trim makes a padded reply such as " null " take the error branch as well.
        Select Case Trim(sResult)
            Case "null"
                '   오류
                If Not nonMessage Then MsgBox(oSoapSource.FaultString, MsgBoxStyle.Information, msgTitle)
                Return False

            Case Else
                Return True

        End Select

    End Function

    ''' <summary>
    ''' Asks the service to set hospital sYkiho to state iState from the date in sYYMMDD, both
    ''' passed as given with no local check. This operation signals errors with codes 995 to 999
    ''' rather than -3, so a -3 here falls into the general message.
    ''' </summary>
    Function smartCheck_Hosp_State_Change(sMemberKey As String, sYkiho As String, sYYMMDD As String, iState As Integer) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Hosp_State_Change(sMemberKey, sYkiho, sYYMMDD, iState)
        resCode = CInt(ResObject)

        oSoapClient = Nothing

        Select Case resCode
            Case 0
                Return True
            Case 999
                '   요양기관 기호 오류
                If Not nonMessage Then MsgBox("요양기관 기호 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 998
                '   Member Key 오류
                If Not nonMessage Then MsgBox("Member Key 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 997
                '   요청일자(sYYMMDD) 오류
                If Not nonMessage Then MsgBox("요청일자(sYYMMDD) 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 996
                '   사용상태 (iState) 오류
                If Not nonMessage Then MsgBox("사용상태 (iState) 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case 995
                '   가입된 요양기관 정보가 존재하지 않음
                If Not nonMessage Then MsgBox("가입된 요양기관 정보가 존재하지 않음", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Signs the hospital up with the service, or updates its record. Code 1 means the
    ''' administrator ID is already taken.
    ''' </summary>
    Function smartCheck_Save_HospInfo(ohospR As hospitalRecord) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        With ohospR
            ' The fourteen fields are passed by position, so their order must match the parameter
            ' order of the remote Save_HospInfo operation. Swapping two string fields would not be
            ' caught here.
            ResObject = oSoapClient.Save_HospInfo(.sMemberKey, .sYkiho, .sID, .sPW, .sHospName, .sPostCode, .sAddress1, .sAddress2,
                                                  .sDamdang, .sTel, .SFax, .sSubject, .sExceptionPham, .iPhysical_CNT)
        End With
        resCode = CInt(ResObject)

        oSoapClient = Nothing

        ' Only 0 succeeds. Code 1 reports a duplicate ID, -3 the member key, and anything else the
        ' general service message.
        Select Case resCode
            Case 0
                Return True
            Case 1
                '   아이디 중복
                If Not nonMessage Then MsgBox("아이디 중복", MsgBoxStyle.Information, msgTitle)
                Return False
            Case -3
                If Not nonMessage Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Registers a user of the hospital with the computer it runs on, or updates the user. Code 1
    ''' means the ID belongs to someone else, and 999 that the hospital is not registered.
    ''' </summary>
    Function smartCheck_Save_UserInfo(ousrR As userStructure) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        With ousrR
            ' The nine user fields, including MAC, IP and computer name, are likewise positional
            ' and must follow the remote operation's parameter order.
            ResObject = oSoapClient.Save_UserInfo(.sMemberKey, .sYkiho, .sUserID, .sUserPW, .sUserName, .sUserTel,
                                                  .sUserMac, .sUserIp, .sUserComName)
        End With
        resCode = CInt(ResObject)

        oSoapClient = Nothing

        Select Case resCode
            Case 0
                Return True
            Case 1
                '   아이디 중복
                If Not nonMessage Then MsgBox("아이디 중복", MsgBoxStyle.Information, msgTitle)
                Return False
            ' Code 999 is checked before -3 and tells the user that the hospital itself is not a
            ' registered member, so no user can be saved for it.
            Case 999
                If Not nonMessage Then MsgBox("가입되지 않은 회원병원", MsgBoxStyle.Information, msgTitle)
                Return False
            Case -3
                If Not nonMessage Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Removes user sUserID from hospital sYkiho. Code 999 means the hospital is not a registered
    ''' member, -3 a member key problem, and only 0 gives True.
    ''' </summary>
    Function smartCheck_Delete_User(sMemberKey As String, sYkiho As String, sUserID As String) As Boolean
        Dim oSoapClient, ResObject As Object
        Dim resCode As Integer

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Delete_User(sMemberKey, sYkiho, sUserID)
        resCode = CInt(ResObject)

        oSoapClient = Nothing

        Select Case resCode
            Case 0
                Return True
            Case 999
                If Not nonMessage Then MsgBox("가입되지 않은 회원병원", MsgBoxStyle.Information, msgTitle)
                Return False
            Case -3
                If Not nonMessage Then MsgBox("sMemberKey 오류", MsgBoxStyle.Information, msgTitle)
                Return False
            Case Else
                If Not nonMessage Then MsgBox("SmartCheck WebService 오류", MsgBoxStyle.Information, msgTitle)
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Identifies the caller's computer by MAC, IP and computer name and returns the reply text as
    ''' is. No code is mapped and no box is shown, even when nonMessage is False, so the caller must
    ''' interpret the string.
    ''' </summary>
    Function smartCheck_Get_UserAccount(sMemberKey As String, sYkiho As String, sMac As String, sUserIp As String, sUserComName As String) As String
        Dim oSoapClient As Object
        Dim ResObject As Object
        Dim sGetUserAccount As String

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Get_UserAccount(sMemberKey, sYkiho, sMac, sUserIp, sUserComName)
        sGetUserAccount = CStr(ResObject)

        oSoapClient = Nothing

        Return sGetUserAccount

    End Function


    ''' <summary>
    ''' Takes the same arguments as smartCheck_Get_UserAccount but calls Get_UserAccount_Detail, and
    ''' it also returns the reply string unchanged.
    ''' </summary>
    Function smartCheck_Get_UserAccount_Detail(sMemberKey As String, sYkiho As String, sMac As String, sUserIp As String, sUserComName As String) As String
        Dim oSoapClient, ResObject As Object
        Dim sGetUserAccount As String

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Get_UserAccount_Detail(sMemberKey, sYkiho, sMac, sUserIp, sUserComName)
        sGetUserAccount = CStr(ResObject)

        oSoapClient = Nothing

        Return sGetUserAccount

    End Function

    ''' <summary>
    ''' Returns the hospital's user list exactly as the service sends it, leaving any parsing to the
    ''' caller.
    ''' </summary>
    Function smartCheck_Get_UserList(sMemberKey As String, sYkiho As String) As String
        Dim oSoapClient, ResObject As Object
        Dim sGetUserList As String

        oSoapClient = CreateObject("MSSOAP.SoapClient30")
        oSoapClient.MSSoapInit(gsWsdlFile)

        ResObject = oSoapClient.Get_UserList(sMemberKey, sYkiho)
        sGetUserList = CStr(ResObject)

        oSoapClient = Nothing

        Return sGetUserList

    End Function


#End Region


#End Region


End Module
