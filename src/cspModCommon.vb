' The host program's shared module (connection, site settings, SQL and text helpers), as far as this library uses it.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

Namespace Global.cspModCommon

    Public Module modCommon

        ''' <summary>
        ''' The work-station settings the host reads at start.
        ''' </summary>
        Public Structure wsRecord
            Public DBDir As String
            Public EdiDir As String
            Public Setup77 As String
            Public Setup113 As String
            Public Setup127 As String
            Public Yewe As String
            Public preCheckMethod As String
        End Structure

        ''' <summary>
        ''' The settings of one site, indexed by its site code.
        ''' </summary>
        Public Structure wksRecord
            Public Yoyangno As String
            Public SangHo As String
            Public PostNo As String
            Public Address As String
            Public Daepyo As String
            Public TelNo As String
            Public FaxNo As String
            Public Boho As String
            Public ChungName As String
            Public ChungJuminNo As String
            Public kSetup1 As String
            Public kSetup10 As String
        End Structure

        Public myCon As MySqlConnection
        Public WSREC As wsRecord
        Public WKSREC(9) As wksRecord
        Public APPPATH As String = ""
        Public USERNAME As String = ""
        ' The WSDL that every SmartCheck SOAP client loads, and the title of the library's message boxes.
        Public gsWsdlFile As String = ""
        Public msgTitle As String = ""

        ''' <summary>
        ''' Runs a query in the named database and returns its rows; the values fill the parameters @p0, @p1, ...
        ''' </summary>
        Public Function My_SELECT(ByVal con As MySqlConnection, ByVal sql As String, ByVal dbName As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(sql, useDatabase(con, dbName))
                For i As Integer = 0 To values.Length - 1
                    da.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
                Next
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' Runs a statement in the named database and returns the number of rows it changed; the values fill the parameters
        ''' @p0, @p1, ...
        ''' </summary>
        Public Function My_EXECUTE(ByVal con As MySqlConnection, ByVal sql As String, ByVal dbName As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As New MySqlCommand(sql, useDatabase(con, dbName))
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function useDatabase(ByVal con As MySqlConnection, ByVal dbName As String) As MySqlConnection
            If con.State <> ConnectionState.Open Then con.Open()
            If Trim(dbName) <> "" AndAlso con.Database <> dbName Then con.ChangeDatabase(dbName)
            Return con
        End Function

        ''' <summary>
        ''' Creates the named table in the named database when it is missing, from the schema that ships with the library.
        ''' </summary>
        Public Sub TableCreate(ByVal con As MySqlConnection, ByVal sOption As String, ByVal dbName As String, ByVal tableName As String)
            Dim schema As String
            Using sr As New StreamReader(GetType(modCommon).Assembly.GetManifestResourceStream("schema.sql"), Encoding.UTF8)
                schema = sr.ReadToEnd()
            End Using
            Dim m As Match = Regex.Match(schema, "CREATE TABLE IF NOT EXISTS " & tableName & "\s*\(.*?\);", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            If m.Success Then My_EXECUTE(con, m.Value, dbName)
        End Sub

        ''' <summary>
        ''' The value of one setup row of a site ("" when there is none).
        ''' </summary>
        Public Function ServerSetupRead(ByVal suKwamok As String, ByVal suNO As String) As String
            Dim dt As DataTable = My_SELECT(myCon, "SELECT su_value FROM setup WHERE su_kwamok = @p0 AND su_no = @p1", WSREC.DBDir, suKwamok, suNO)
            If dt.Rows.Count < 1 Then Return ""
            Return Trim(dt.Rows(0)!su_value & "")
        End Function

        ''' <summary>
        ''' The value escaped for use between single quotes in SQL.
        ''' </summary>
        Public Function SqlStr(ByVal value As String, ByVal sOption As Integer) As String
            If value Is Nothing Then Return ""
            Return MySqlHelper.EscapeString(value)
        End Function

        Public Function GetStr(ByVal value As Object) As String
            Return Trim(value & "")
        End Function

        Public Function myVal(ByVal value As Object) As Double
            Return Val(Replace(Trim(value & ""), ",", ""))
        End Function

        Public Function Msg(ByVal text As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal kind As Integer = 0, Optional ByVal title As String = "") As DialogResult
            Return MessageBox.Show(text, title, buttons, If(kind = 1, MessageBoxIcon.Information, MessageBoxIcon.None))
        End Function

        ''' <summary>
        ''' The value cut or padded to exactly width bytes of code page 949 (the claim file's code page), never splitting a
        ''' character; padded on the left when rightAlign is True.
        ''' </summary>
        Public Function HLeft(ByVal value As String, ByVal width As Integer, Optional ByVal rightAlign As Boolean = False) As String
            Dim enc As Encoding = Encoding.GetEncoding(949)
            Dim sb As New StringBuilder
            Dim used As Integer = 0
            For Each ch As Char In If(value, "")
                Dim n As Integer = enc.GetByteCount(ch.ToString)
                If used + n > width Then Exit For
                sb.Append(ch)
                used += n
            Next
            If rightAlign Then Return Space(width - used) & sb.ToString
            Return sb.ToString & Space(width - used)
        End Function

        ''' <summary>
        ''' The select fragment that yields the stored resident number under the alias.
        ''' </summary>
        Public Function Decryptsql(ByVal column As String, ByVal aliasName As String) As String
            Return column & " AS " & aliasName
        End Function

        ''' <summary>
        ''' The resident number as stored (no encryption kind is in use here).
        ''' </summary>
        Public Function DecryptValue(ByVal value As String, ByVal encType As String) As String
            Return value
        End Function

    End Module

    ''' <summary>
    ''' Combo items that keep a value beside their text.
    ''' </summary>
    Public Class csCombo

        Private Class comboItem
            Public Text As String
            Public Value As String
            Public Flag As Boolean
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        Public Shared Sub ItemsAdd(ByVal cmb As ComboBox, ByVal text As String, ByVal value As String, Optional ByVal flag As Boolean = False)
            cmb.Items.Add(New comboItem With {.Text = text, .Value = value, .Flag = flag})
        End Sub

        ''' <summary>
        ''' The selected item's value ("" when none); setting it selects the item with that value (spaces around it aside, as in a
        ''' code cut from an item's text), Nothing clears the selection.
        ''' </summary>
        Public Shared Property SelectedValue(ByVal cmb As ComboBox, ByVal index As Integer) As String
            Get
                Dim item As comboItem = TryCast(cmb.SelectedItem, comboItem)
                If item Is Nothing Then Return ""
                Return item.Value
            End Get
            Set(ByVal value As String)
                cmb.SelectedIndex = -1
                If value Is Nothing Then Return
                For i As Integer = 0 To cmb.Items.Count - 1
                    Dim item As comboItem = TryCast(cmb.Items(i), comboItem)
                    If item IsNot Nothing AndAlso item.Value = Trim(value) Then
                        cmb.SelectedIndex = i
                        Return
                    End If
                Next
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A small progress window.
    ''' </summary>
    Public Class csBar
        Inherits Form

        Private lblText As New Label With {.Dock = DockStyle.Top, .Height = 24}
        Private pgbBar As New ProgressBar With {.Dock = DockStyle.Top}

        Public Sub New(ByVal title As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(360, 56)
            ControlBox = False
            Controls.Add(pgbBar)
            Controls.Add(lblText)
        End Sub

        Public Sub Progress(ByVal current As Integer, ByVal total As Integer, ByVal message As String, ByVal doEvents As Boolean)
            pgbBar.Maximum = Math.Max(total, 1)
            pgbBar.Value = Math.Min(Math.Max(current, 0), pgbBar.Maximum)
            lblText.Text = If(message, current & " / " & total)
            If doEvents Then Application.DoEvents()
        End Sub

    End Class

End Namespace
