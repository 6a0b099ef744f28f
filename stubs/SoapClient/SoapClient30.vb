' Stand-in for the SmartCheck membership web service, which the program reaches through the
' MSSOAP.SoapClient30 client: a plain stand-in that keeps signed-up hospitals and their users in
' memory, shared by every client in the process, and answers with the codes the program maps.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Security

<ProgId("MSSOAP.SoapClient30")>
Public Class SoapClient30

    ' The member key the service issued to the program's vendor. Any other key is refused.
    Private Const VendorKey As String = "406"

    Private Shared ReadOnly HospFields As String() = {"YKIHO", "ID", "PW", "HOSPNAME", "POSTCODE", "ADDRESS1", "ADDRESS2",
                                                      "DAMDANG", "TEL", "FAX", "SUBJECT", "EXCEPTIONPHAM", "PHYSICAL_CNT"}
    Private Shared ReadOnly UserFields As String() = {"USERID", "USERPW", "USERNAME", "USERTEL", "USERMAC", "USERIP", "USERCOMNAME"}
    Private Shared ReadOnly ListFields As String() = {"USERID", "USERPW", "USERNAME", "USERTEL"}

    Private Class Hospital
        Public Info As String()         ' values in HospFields order
        Public State As Integer = 2     ' 2: unpaid, until a payment is recorded
        Public ReadOnly Users As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)  ' values in UserFields order
    End Class

    Private Shared ReadOnly Hospitals As New Dictionary(Of String, Hospital)
    Private Shared ReadOnly Gate As New Object

    Private wsdl As String
    Private fault As String = ""

    Public Sub MSSoapInit(ByVal sWsdlFile As String)
        If String.IsNullOrEmpty(sWsdlFile) Then Throw New ArgumentException("MSSoapInit: no WSDL given.")
        wsdl = sWsdlFile
    End Sub

    Public ReadOnly Property FaultString As String
        Get
            Return fault
        End Get
    End Property

    ''' <summary>
    ''' Records that the hospital has paid. For tests only: nothing in the program calls it, and it
    ''' is the only way a hospital becomes paid. False when the hospital is not signed up.
    ''' </summary>
    Public Shared Function MarkPaid(ByVal sYkiho As String) As Boolean
        SyncLock Gate
            Dim h As Hospital = Find(sYkiho)
            If h Is Nothing Then Return False
            h.State = 0
            Return True
        End SyncLock
    End Function

    ''' <summary>0 paid member, 1 not signed up, 2 unpaid (and 4 to 6 as set by Hosp_State_Change); -3 wrong key.</summary>
    Public Function Hospital_Member(ByVal sMemberKey As String, ByVal sYkiho As String) As Integer
        Return Answer(sMemberKey, -3, Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          Return If(h Is Nothing, 1, h.State)
                                      End Function)
    End Function

    ''' <summary>Signs a hospital up (unpaid) or updates its record. 0 saved, 1 ID taken, 2 field missing, -3 wrong key.</summary>
    Public Function Save_HospInfo(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String,
                                  ByVal sHospName As String, ByVal sPostCode As String, ByVal sAddress1 As String,
                                  ByVal sAddress2 As String, ByVal sDamdang As String, ByVal sTel As String, ByVal sFax As String,
                                  ByVal sSubject As String, ByVal bExceptionPham As Boolean, ByVal iPhysical_CNT As Integer) As Integer
        Return Answer(sMemberKey, -3, Function()
                                          If Blank(sYkiho) OrElse Blank(sID) OrElse Blank(sPW) Then Return 2
                                          Dim h As Hospital = Find(sYkiho)
                                          Dim asAdmin As Boolean
                                          Dim holder As Hospital = IdHolder(sID, asAdmin)
                                          If holder IsNot Nothing AndAlso Not (holder Is h AndAlso asAdmin) Then Return 1
                                          If h Is Nothing Then
                                              h = New Hospital
                                              Hospitals.Add(sYkiho, h)
                                          End If
                                          h.Info = {sYkiho, sID, sPW, sHospName, sPostCode, sAddress1, sAddress2, sDamdang, sTel, sFax,
                                                    sSubject, If(bExceptionPham, "Y", "N"), CStr(iPhysical_CNT)}
                                          Return 0
                                      End Function)
    End Function

    ''' <summary>Cancels the membership with all its users. 0 done, 1 not signed up, -3 wrong key.</summary>
    Public Function Delete_Hosp(ByVal sMemberKey As String, ByVal sYkiho As String) As Integer
        Return Answer(sMemberKey, -3, Function() If(Find(sYkiho) IsNot Nothing AndAlso Hospitals.Remove(sYkiho), 0, 1))
    End Function

    ''' <summary>The hospital's record as XML, or "" when it is not signed up or the key is wrong.</summary>
    Public Function Get_HospInfo(ByVal sMemberKey As String, ByVal sYkiho As String) As String
        Return Answer(sMemberKey, "", Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          Return If(h Is Nothing, "", Element("HospInfo", HospFields, h.Info))
                                      End Function)
    End Function

    ''' <summary>The hospital's post code, or "null" with FaultString set.</summary>
    Public Function Get_PostCode(ByVal sMemberKey As String, ByVal sYkiho As String) As String
        fault = "sMemberKey error"
        Return Answer(sMemberKey, "null", Function()
                                              Dim h As Hospital = Find(sYkiho)
                                              fault = If(h Is Nothing, "Hospital " & sYkiho & " is not signed up", "")
                                              Return If(h Is Nothing, "null", h.Info(4))
                                          End Function)
    End Function

    ''' <summary>
    ''' Sets the state Hospital_Member answers: 2 unpaid, 4 withdrawn, 5 promotion, 6 signed up
    ''' elsewhere. The states the program lets pass (0 paid, 3 suspended) are refused with 996: only
    ''' MarkPaid records a payment. 999 no care-institution code, 998 wrong key, 997 bad date, 995
    ''' not signed up.
    ''' </summary>
    Public Function Hosp_State_Change(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sYYMMDD As String, ByVal iState As Integer) As Integer
        Return Answer(sMemberKey, 998, Function()
                                           Dim d As Date
                                           If Blank(sYkiho) Then Return 999
                                           If Not Date.TryParseExact(sYYMMDD, {"yyMMdd", "yyyyMMdd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return 997
                                           If Array.IndexOf({2, 4, 5, 6}, iState) < 0 Then Return 996
                                           Dim h As Hospital = Find(sYkiho)
                                           If h Is Nothing Then Return 995
                                           h.State = iState
                                           Return 0
                                       End Function)
    End Function

    ''' <summary>1 when the ID is a hospital's administrator ID or a user ID anywhere, 0 when free, -3 wrong key.</summary>
    Public Function ID_Duplication_Check(ByVal sMemberKey As String, ByVal sID As String) As Integer
        Return Answer(sMemberKey, -3, Function() If(IdHolder(sID, False) Is Nothing, 0, 1))
    End Function

    ''' <summary>Adds or updates a user of the hospital. 0 saved, 1 ID held by someone else, 2 field missing, 999 hospital not signed up, -3 wrong key.</summary>
    Public Function Save_UserInfo(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sUserID As String, ByVal sUserPW As String,
                                  ByVal sUserName As String, ByVal sUserTel As String, ByVal sUserMac As String,
                                  ByVal sUserIp As String, ByVal sUserComName As String) As Integer
        Return Answer(sMemberKey, -3, Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          If h Is Nothing Then Return 999
                                          If Blank(sUserID) OrElse Blank(sUserPW) Then Return 2
                                          Dim asAdmin As Boolean
                                          Dim holder As Hospital = IdHolder(sUserID, asAdmin)
                                          If holder IsNot Nothing AndAlso Not (holder Is h AndAlso Not asAdmin) Then Return 1
                                          h.Users(sUserID) = {sUserID, sUserPW, sUserName, sUserTel, sUserMac, sUserIp, sUserComName}
                                          Return 0
                                      End Function)
    End Function

    ''' <summary>0 deleted, 1 no such user, 999 hospital not signed up, -3 wrong key.</summary>
    Public Function Delete_User(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sUserID As String) As Integer
        Return Answer(sMemberKey, -3, Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          If h Is Nothing Then Return 999
                                          Return If(Not Blank(sUserID) AndAlso h.Users.Remove(sUserID), 0, 1)
                                      End Function)
    End Function

    ''' <summary>
    ''' The hospital's users as &lt;UserLists&gt; of &lt;UserList&gt; elements (USERID, USERPW, USERNAME,
    ''' USERTEL); "" when the hospital is not signed up or the key is wrong.
    ''' </summary>
    Public Function Get_UserList(ByVal sMemberKey As String, ByVal sYkiho As String) As String
        Return Answer(sMemberKey, "", Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          If h Is Nothing Then Return ""
                                          Return "<UserLists>" & String.Concat(h.Users.Values.Select(Function(u) Element("UserList", ListFields, u))) & "</UserLists>"
                                      End Function)
    End Function

    ''' <summary>
    ''' The hospital's users registered with the computer of that name and MAC address, as
    ''' &lt;UserAccount&gt; elements with every field; "" when there is none.
    ''' </summary>
    Public Function Get_UserAccount_Detail(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sMac As String,
                                           ByVal sUserIp As String, ByVal sUserComName As String) As String
        Return Answer(sMemberKey, "", Function()
                                          Dim h As Hospital = Find(sYkiho)
                                          If h Is Nothing OrElse Blank(sMac) OrElse Blank(sUserComName) Then Return ""
                                          Return String.Concat(From u In h.Users.Values
                                                               Where String.Equals(u(6), sUserComName, StringComparison.OrdinalIgnoreCase) AndAlso
                                                                     String.Equals(u(4), sMac, StringComparison.OrdinalIgnoreCase)
                                                               Select Element("UserAccount", UserFields, u))
                                      End Function)
    End Function

    Public Function Get_UserAccount(ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sMac As String,
                                    ByVal sUserIp As String, ByVal sUserComName As String) As String
        Return Get_UserAccount_Detail(sMemberKey, sYkiho, sMac, sUserIp, sUserComName)
    End Function

    ' Every call needs MSSoapInit first, and a wrong member key gets wrongKey without touching the data.
    Private Function Answer(Of T)(ByVal sMemberKey As String, ByVal wrongKey As T, ByVal body As Func(Of T)) As T
        If wsdl Is Nothing Then Throw New InvalidOperationException("MSSoapInit was not called.")
        If sMemberKey <> VendorKey Then Return wrongKey
        SyncLock Gate
            Return body()
        End SyncLock
    End Function

    Private Shared Function Blank(ByVal s As String) As Boolean
        Return String.IsNullOrEmpty(s) OrElse s.Trim() = ""
    End Function

    Private Shared Function Find(ByVal sYkiho As String) As Hospital
        Dim h As Hospital = Nothing
        If Not Blank(sYkiho) Then Hospitals.TryGetValue(sYkiho, h)
        Return h
    End Function

    ' The hospital holding sID as its administrator ID (asAdmin True) or as a user ID, or Nothing.
    Private Shared Function IdHolder(ByVal sID As String, ByRef asAdmin As Boolean) As Hospital
        If Blank(sID) Then Return Nothing
        For Each h As Hospital In Hospitals.Values
            asAdmin = String.Equals(h.Info(1), sID, StringComparison.OrdinalIgnoreCase)
            If asAdmin OrElse h.Users.ContainsKey(sID) Then Return h
        Next
        Return Nothing
    End Function

    Private Shared Function Element(ByVal tag As String, ByVal names As String(), ByVal values As String()) As String
        Dim sb As New Text.StringBuilder("<" & tag & ">")
        For i As Integer = 0 To names.Length - 1
            sb.Append("<" & names(i) & ">" & SecurityElement.Escape(If(values(i), "")) & "</" & names(i) & ">")
        Next
        Return sb.Append("</" & tag & ">").ToString()
    End Function

End Class
