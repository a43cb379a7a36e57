' The jobs of FrmConfiguracion, each on a database made from src/CONFIGURACION.sql in a folder
' of its own. The start and Salir run the built program as a child process under the display.
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class FrmConfiguracionTests
    ''' <summary>
    ''' Temporary folder made fresh for each test. It is the working directory while the test runs,
    ''' so the relative database paths in Execute, Stored and the form resolve inside it, and
    ''' TearDown deletes it whole.
    ''' </summary>
    Private Folder As String
    Private Form As FrmConfiguracion

    <SetUp>
    Public Sub MakeDatabase()
        ' A random name under the temp path keeps each test's database apart from every other run.
        Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The FacturaElectronica subfolder must exist because every connection here names
        ' FacturaElectronica/CONFIGURACION.MDB, and SQLite creates the file but not its folder.
        Directory.CreateDirectory(Path.Combine(Folder, "FacturaElectronica"))
        ' The OleDbConnection class drops the drive letter and resolves the rest under this
        ' directory, so the form opens this test's copy.
        Directory.SetCurrentDirectory(Folder)
        ' The script sits beside the test assembly and is run with no parameters, which creates
        ' the file and the row that the tests read.
        Execute(File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory, "CONFIGURACION.sql")))
    End Sub

    <TearDown>
    Public Sub RemoveDatabase()
        If Form IsNot Nothing Then Form.Dispose()
        ' Lets pending window messages from the disposed form run before the folder is removed.
        Application.DoEvents()
        ' Moves the working directory out of the folder before the recursive delete.
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(Folder, True)
    End Sub

    Private Sub Execute(ByVal sql As String, ByVal ParamArray values As String())
        Using connection As New SqliteConnection("Data Source=FacturaElectronica/CONFIGURACION.MDB")
            connection.Open()
            Dim command As New SqliteCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Reads the whole table and returns row 0. Tests compare its ItemArray, so the script's column
    ''' order matters, and an empty table throws here.
    ''' </summary>
    Private Function Stored() As DataRow
        Dim table As New DataTable()
        Using adapter As New SqliteDataAdapter("SELECT * FROM CONFIGURACION", "Data Source=FacturaElectronica/CONFIGURACION.MDB")
            adapter.Fill(table)
        End Using
        Return table.Rows(0)
    End Function

    ' Runs the action and answers the message box that it shows; returns its text, or Nothing.
    Private Function Answer(ByVal action As Action) As String
        Dim text As String = Nothing
        ' A Windows Forms timer ticks on this thread every 50 ms, but only while a message loop
        ' pumps, such as the modal loop of a message box that the action opens.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms
                                           If Not TypeOf open Is FrmConfiguracion Then
                                               ' Reads the box's private msgbox_text field by
                                               ' reflection. Closing the box ends its modal loop so
                                               ' the action can return.
                                               text = CStr(open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(open))
                                               open.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ' Runs synchronously. If it shows no box, text stays Nothing, and disposing the timer
            ' at End Using stops it.
            action()
        End Using
        Return text
    End Function

    Private Function Show() As String
        ' Load runs during Show, so an error box raised while loading is answered, and its text is
        ' returned.
        Form = New FrmConfiguracion()
        Return Answer(AddressOf Form.Show)
    End Function

    ' What a user's click or key press raises, as the control itself handles it.
    Private Shared Sub Raise(ByVal target As Control, ByVal handler As String, ByVal e As Object)
        ' Protected Control methods such as OnClick and WndProc are called by name through
        ' reflection. A check box then toggles and raises its events as it would under a real
        ' click, unlike setting Checked directly.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    Private Shared Sub Click(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Private Sub StoreSql()
        ' Stores a SQL Server choice. Load_ShowsTheStoredRow expects SEGURIDADINTEGRADA "S" as
        ' checked, and each "1" or "0" as checked or unchecked.
        Execute("UPDATE CONFIGURACION SET BASEDEDATOS = @p0, NOMBRESERVIDORSQL = @p1, NOMBREBASESQL = @p2, USUARIO = @p3, CONTRASEÑA = @p4, SEGURIDADINTEGRADA = @p5, CONFIGURACIONSDI = @p6, METODOSDEPAGOFIJOS = @p7, NOSOLICITARARCHIVOPFX = @p8, IVAXPRODUCTO = @p9",
                "SQL", "SRV", "BD", "usr", "pw", "S", "1", "0", "0", "1")
    End Sub

    ' Starts the built program as a user does, in the test's folder, and waits for its window.
    Private Function Start(ByRef window As String) As Process
        ' The path is quoted so spaces survive. The working directory is the test's folder, so the
        ' program opens that folder's database.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(FrmConfiguracion).Assembly.Location & """") With {.UseShellExecute = False, .WorkingDirectory = Folder})
        ' The --sync option waits until a visible window titled exactly Configuracion exists. The
        ' search prints one id per line and the first is taken. On timeout the output is empty,
        ' which Start_OpensTheWindow detects.
        window = XDoTool("search --sync --onlyvisible --name ^Configuracion$").Split(vbLf.ToCharArray())(0)
        Return program
    End Function

    Private Shared Function XDoTool(ByVal arguments As String) As String
        ' Wrapping the tool in timeout 30 ends a search that never succeeds. Output is read to the
        ' end before WaitForExit so a full pipe cannot stall the tool.
        Using tool As Process = Process.Start(New ProcessStartInfo("timeout", "30 xdotool " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function

    <Test>
    Public Sub Start_OpensTheWindow()
        Dim window As String = Nothing
        Using program As Process = Start(window)
            Assert.That(window, [Is].Not.Empty)
            Assert.That(program.HasExited, [Is].False)
            ' The program is still running here, so it is killed rather than left behind.
            program.Kill()
        End Using
    End Sub

    <Test>
    Public Sub Salir_EndsTheProgram()
        Dim window As String = Nothing
        Using program As Process = Start(window)
            ' Salir's centre, in the designer's coordinates scaled to the window's size.
            Dim size As String() = XDoTool("getwindowgeometry --shell " & window).Split({"WIDTH=", "HEIGHT=", vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' With --shell, the split leaves WINDOW, X, Y, width, height and SCREEN, so indexes 3
            ' and 4 are the width and height. For a width of 878, 298*878\439 gives 596.
            XDoTool(String.Format("mousemove --window {0} {1} {2} click 1", window, 298 * CInt(size(3)) \ 439, 269 * CInt(size(4)) \ 292))
            ' Waits up to 20 seconds for a clean exit with code 0.
            Assert.That(program.WaitForExit(20000), [Is].True)
            Assert.That(program.ExitCode, [Is].EqualTo(0))
        End Using
    End Sub

    <Test>
    Public Sub Load_ShowsTheStoredRow()
        StoreSql()
        Assert.That(Show(), [Is].Null)
        ' BASEDEDATOS "SQL" checks SqlExpress and leaves Access unchecked.
        Assert.That({Form.ChkAccess.Checked, Form.ChkSqlExpress.Checked, Form.ChkSeguridadIntegrada.Checked}, [Is].EqualTo({False, True, True}))
        Assert.That({Form.TxtNombreServidor.Text, Form.TxtNombreBaseDatosSql.Text, Form.TxtUsuario.Text, Form.TxtPassword.Text}, [Is].EqualTo({"SRV", "BD", "usr", "pw"}))
        Assert.That({Form.ChkConfiguracionSDI.Checked, Form.ChkMetodosDePagoFijos.Checked, Form.ChkNoSolicitarPfx.Checked, Form.ChkIvaXProducto.Checked}, [Is].EqualTo({True, False, False, True}))
    End Sub

    <Test>
    Public Sub Load_WithoutDatabase_ShowsTheErrorAndKeepsTheDefaults()
        ' The form's connection sets FailIfMissing, so opening fails, Load shows the error, and
        ' the controls keep their designer values.
        File.Delete("FacturaElectronica/CONFIGURACION.MDB")
        Assert.That(Show(), [Is].Not.Empty)
        Assert.That({Form.ChkAccess.Checked, Form.ChkSqlExpress.Checked, Form.ChkSeguridadIntegrada.Enabled}, [Is].EqualTo({False, False, False}))
        Assert.That({Form.TxtNombreServidor.Text, Form.TxtUsuario.Text}, [Is].EqualTo({"", ""}))
    End Sub

    <Test>
    Public Sub ChooseAccess_PutsNoAplicaInTheSqlFields()
        StoreSql()
        Show()
        ' Choosing Access unchecks SqlExpress and integrated security, and fills and locks the
        ' four SQL fields.
        Click(Form.ChkAccess)
        Assert.That({Form.ChkAccess.Checked, Form.ChkSqlExpress.Checked, Form.ChkSeguridadIntegrada.Checked, Form.ChkSeguridadIntegrada.Enabled}, [Is].EqualTo({True, False, False, False}))
        For Each box As TextBox In {Form.TxtNombreServidor, Form.TxtNombreBaseDatosSql, Form.TxtUsuario, Form.TxtPassword}
            Assert.That({box.Text, box.ReadOnly}, [Is].EqualTo({"NOAPLICA", True}), box.Name)
        Next
    End Sub

    <Test>
    Public Sub ChooseSqlExpress_OpensTheSqlFields()
        Show()
        Click(Form.ChkSqlExpress)
        Assert.That({Form.ChkAccess.Checked, Form.ChkSqlExpress.Checked, Form.ChkSeguridadIntegrada.Enabled}, [Is].EqualTo({False, True, True}))
        For Each box As TextBox In {Form.TxtNombreServidor, Form.TxtNombreBaseDatosSql, Form.TxtUsuario, Form.TxtPassword}
            Assert.That({box.Text, box.ReadOnly}, [Is].EqualTo({"NOAPLICA", False}), box.Name)
        Next
    End Sub

    <Test>
    Public Sub IntegratedSecurity_OnClosesUserAndPassword_OffOpensThem()
        Show()
        Click(Form.ChkSqlExpress)
        Form.TxtUsuario.Text = "usr"
        Form.TxtPassword.Text = "pw"
        ' Checking integrated security locks user and password. Unchecking it unlocks them but
        ' leaves NOAPLICA in place of the typed text.
        Click(Form.ChkSeguridadIntegrada)
        Assert.That({Form.TxtUsuario.Text, Form.TxtPassword.Text, Form.TxtUsuario.ReadOnly, Form.TxtPassword.ReadOnly}, [Is].EqualTo({"NOAPLICA", "NOAPLICA", True, True}))
        Click(Form.ChkSeguridadIntegrada)
        Assert.That({Form.TxtUsuario.Text, Form.TxtPassword.Text, Form.TxtUsuario.ReadOnly, Form.TxtPassword.ReadOnly}, [Is].EqualTo({"NOAPLICA", "NOAPLICA", False, False}))
    End Sub

    <Test>
    Public Sub Guardar_SavesWhatTheFormShows()
        Show()
        Click(Form.ChkSqlExpress)
        Form.TxtNombreServidor.Text = "SRV"
        Form.TxtNombreBaseDatosSql.Text = "BD"
        Form.TxtUsuario.Text = "usr"
        Form.TxtPassword.Text = "pw"
        Form.ChkConfiguracionSDI.Checked = True
        Form.ChkIvaXProducto.Checked = True
        ' Guardar reports success in a message box, so the click goes through Answer.
        Assert.That(Answer(AddressOf Form.BtnGuardar.PerformClick), [Is].EqualTo("Guardado exitoso!!"))
        ' Unchecked boxes store "N" or "0" and checked ones "S" or "1"; integrated security was
        ' never checked here, hence "N".
        Assert.That(Stored().ItemArray, [Is].EqualTo({1, "SQL", "SRV", "BD", "usr", "pw", "N", "1", "0", "0", "1"}))
    End Sub

    <Test>
    Public Sub Guardar_WithoutDatabase_ShowsTheError()
        File.Delete("FacturaElectronica/CONFIGURACION.MDB")
        Show()
        Assert.That(Answer(AddressOf Form.BtnGuardar.PerformClick), [Is].Not.Empty.And.Not.EqualTo("Guardado exitoso!!"))
    End Sub

    <TestCase(0, "El nombre del servidor debe ser un valor diferente a no aplica!!")>
    <TestCase(1, "El nombre de la base de datos debe ser un valor diferente a no aplica!!")>
    <TestCase(2, "El nombre del usuario debe ser un valor diferente a no aplica!!")>
    <TestCase(3, "El password debe ser un valor diferente a no aplica!!")>
    Public Sub Guardar_RefusesNoAplicaWithSql_AndLeavesTheRow(ByVal filled As Integer, ByVal refusal As String)
        ' The row is taken before the attempt so the refusal can be shown to leave it unchanged.
        Dim before As Object() = Stored().ItemArray
        Show()
        Click(Form.ChkSqlExpress)
        Dim boxes As TextBox() = {Form.TxtNombreServidor, Form.TxtNombreBaseDatosSql, Form.TxtUsuario, Form.TxtPassword}
        ' The first filled boxes get "X", so the next box still holds NOAPLICA. For filled = 2,
        ' the user check refuses, which shows that the checks run in the order server, base, user,
        ' password.
        For i As Integer = 0 To filled - 1
            boxes(i).Text = "X"
        Next
        Assert.That(Answer(AddressOf Form.BtnGuardar.PerformClick), [Is].EqualTo(refusal))
        Assert.That(Stored().ItemArray, [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub Escape_ClosesTheWindow()
        Show()
        ' The key down that the focused text box receives, which KeyPreview shows the form first.
        Raise(Form.TxtNombreServidor, "WndProc", Message.Create(Form.TxtNombreServidor.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero))
        ' Escape closes the shown modeless form, and that close disposes it.
        Assert.That(Form.IsDisposed, [Is].True)
    End Sub
End Class
