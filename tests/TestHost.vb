Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports cspModCommon

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does what the host program does before it calls the library, and drives the library's screens from a timer of the
''' window loop that a modal screen runs.
''' </summary>
Public Module TestHost

    Public ReadOnly DBName As String = ConfigurationManager.AppSettings("database")
    Public ReadOnly User As New cspVarSetup.clsVarSetup.userRecord With {.ID = "tester"}

    ''' <summary>
    ''' The texts of the message boxes answered since the last Reset, oldest first.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)

    Private ReadOnly steps As New Queue(Of Func(Of Boolean))
    Private driver As Windows.Forms.Timer
    Private deadline As Date

    ''' <summary>
    ''' Opens the connection and sets the host's globals, then creates every table of db/schema.sql empty.
    ''' </summary>
    Public Sub Reset(Optional ByVal ykiho As String = "12345678")
        If modCommon.myCon Is Nothing Then modCommon.myCon = New MySqlConnection(ConfigurationManager.AppSettings("connection"))
        WSREC = New modCommon.wsRecord With {.DBDir = DBName, .EdiDir = "", .Setup77 = "", .Setup113 = "", .Setup127 = "", .Yewe = "", .preCheckMethod = "N"}
        WKSREC(1) = New modCommon.wksRecord With {.Yoyangno = ykiho, .SangHo = "테스트의원", .PostNo = "123-456", .Address = "서울시 중구",
            .Daepyo = "홍길동", .TelNo = "02-123-4567", .FaxNo = "02-123-4568", .Boho = "", .ChungName = "김청구", .ChungJuminNo = "7001011234567",
            .kSetup1 = "", .kSetup10 = ""}
        APPPATH = Path.Combine(Path.GetTempPath(), "valneZoTests-" & DBName)
        USERNAME = User.ID
        gsWsdlFile = "SmartCheck.wsdl"
        msgTitle = "valneZo"
        ' The engine stand-in keeps its exclusion lists in this folder; the check result goes beside the program.
        If Directory.Exists(APPPATH) Then Directory.Delete(APPPATH, True)
        Directory.CreateDirectory(Path.Combine(APPPATH, "temp"))
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "temp"))
        Environment.SetEnvironmentVariable("SCHECK_STATE_DIR", APPPATH)
        valneZo.modSmartCheck.nonMessage = False

        For Each statement As String In File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")).Split({";" & vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim name As Match = Regex.Match(statement, "CREATE TABLE IF NOT EXISTS (\w+)")
            If Not name.Success Then Continue For
            Exec("DROP TABLE IF EXISTS " & name.Groups(1).Value)
            Exec(statement)
        Next

        Messages.Clear()
        steps.Clear()
        ' The last test's driver may still be running (its last step ended the test); two would run steps twice as fast.
        If driver IsNot Nothing Then driver.Dispose()
        driver = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler driver.Tick, AddressOf driverTick
        deadline = Now.AddSeconds(60)
    End Sub

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cmd As New MySqlCommand(sql, modCommon.myCon)
            If modCommon.myCon.State <> ConnectionState.Open Then modCommon.myCon.Open()
            modCommon.myCon.ChangeDatabase(DBName)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Return modCommon.My_SELECT(modCommon.myCon, sql, DBName, values)
    End Function

    ''' <summary>
    ''' Queues an action on the open form of type T; it runs once that form is shown.
    ''' </summary>
    Public Sub OnForm(Of T As Form)(ByVal action As Action(Of T))
        steps.Enqueue(Function()
                          Dim frm As T = Application.OpenForms.OfType(Of T).LastOrDefault()
                          If frm Is Nothing OrElse Not frm.Visible Then Return False
                          action(frm)
                          Return True
                      End Function)
        driver.Start()
    End Sub

    ''' <summary>
    ''' Queues the answer to the next message box (the button's text: OK, Yes or No), keeping its text in Messages.
    ''' </summary>
    Public Sub Answer(ByVal button As String)
        steps.Enqueue(Function()
                          Dim box As Form = openForms().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                          If box Is Nothing Then Return False
                          Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                          box.Controls.OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
                          Return True
                      End Function)
        driver.Start()
    End Sub

    ''' <summary>
    ''' Runs the window loop until every queued step has run (for screens that are shown modeless).
    ''' </summary>
    Public Sub Pump()
        driver.Start()
        Do While steps.Count > 0 AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Assert.Empty(steps)
    End Sub

    Private Function openForms() As Form()
        Return Application.OpenForms.Cast(Of Form).ToArray()
    End Function

    ''' <summary>
    ''' Runs the first queued step once it can act; past the deadline it closes the open forms, the newest first and one a
    ''' tick (a form under a message box closes only once the box has), so that no modal loop keeps a failed test waiting.
    ''' </summary>
    Private Sub driverTick(sender As Object, e As EventArgs)
        If Now > deadline Then
            If openForms().Length = 0 Then driver.Stop() Else openForms().Last().Close()
            Return
        End If
        If steps.Count = 0 Then
            If openForms().Length = 0 Then driver.Stop()
        ElseIf steps.Peek()() Then
            steps.Dequeue()
        End If
    End Sub

End Module

Public Module SheetReader

    ''' <summary>
    ''' The value of a grid cell, found by the column's header text as the screens find it.
    ''' </summary>
    Public Function Cell(ByVal spr As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal label As String) As Object
        With spr.Sheets(0)
            Return .Cells(row, .Columns(label).Index).Value
        End With
    End Function

End Module
