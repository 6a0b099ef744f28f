' The host program's part, as far as valneZo needs it: sets the globals the host sets from App.config, calls the entry
' point named by the first argument with the remaining arguments, prints its answer and runs the window loop while a
' screen is open.
Module Program

    Sub Main(ByVal args() As String)
        Dim cfg As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        myCon = New MySql.Data.MySqlClient.MySqlConnection(cfg("connection"))
        WSREC = fromSettings(Of modCommon.wsRecord)("WSREC.")
        WKSREC(1) = fromSettings(Of modCommon.wksRecord)("WKSREC1.")
        APPPATH = Path.Combine(Application.StartupPath, cfg("APPPATH"))
        USERNAME = cfg("userID")
        msgTitle = cfg("msgTitle")
        gsWsdlFile = cfg("gsWsdlFile")
        ' valneZo writes its files into APPPATH\temp and, for the engine's check result, into this program's temp.
        Directory.CreateDirectory(Path.Combine(APPPATH, "temp"))
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "temp"))
        Dim user As New cspVarSetup.clsVarSetup.userRecord With {.ID = USERNAME}

        ' The entry point's parameters: the user and the claim database come from the host, the rest from the command line.
        Dim entries As Type() = {GetType(valneZo.clsSmartCheck), GetType(valneZo.clsROICheck)}
        Dim entry As MethodInfo = entries.Select(Function(t) t.GetMethod(If(args.FirstOrDefault(), ""))).FirstOrDefault(Function(m) m IsNot Nothing)
        Dim values As New List(Of Object)
        Dim n As Integer = 1
        For Each p As ParameterInfo In If(entry?.GetParameters(), {})
            If p.ParameterType Is user.GetType() Then
                values.Add(user)
            ElseIf p.Name = "gdbName" Then
                values.Add(cfg("claimDatabase"))
            ElseIf n < args.Length Then
                values.Add(Convert.ChangeType(args(n), p.ParameterType))
                n += 1
            ElseIf p.IsOptional Then
                values.Add(p.DefaultValue)
            Else
                entry = Nothing
                Exit For
            End If
        Next
        If entry Is Nothing Then
            Console.WriteLine("usage: valneZo.Example.exe <entry point> <its arguments>, one of:")
            For Each m As MethodInfo In entries.SelectMany(Function(t) t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly))
                Console.WriteLine("  " & m.Name & " " & String.Join(" ", m.GetParameters().Where(Function(p) p.Name <> "gdbName").Skip(1).Select(Function(p) If(p.IsOptional, "[" & p.Name & "]", p.Name))))
            Next
            Return
        End If

        Console.WriteLine(entry.Name & ": " & entry.Invoke(Activator.CreateInstance(entry.DeclaringType), values.ToArray()))
        Do While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' A record of the host's settings: each field from the key prefix & field name ("" when there is none). Held As
    ' ValueType, not Object, which VB would copy when passing it to SetValue.
    Private Function fromSettings(Of T As Structure)(ByVal prefix As String) As T
        Dim record As ValueType = New T
        For Each f As FieldInfo In GetType(T).GetFields()
            f.SetValue(record, If(ConfigurationManager.AppSettings(prefix & f.Name), ""))
        Next
        Return record
    End Function

End Module
