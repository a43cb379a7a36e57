' Edits the single stored configuration row that chooses between an Access file and a SQL Server
' database, holds the SQL connection details and sets four on/off options. Load reads the
' CONFIGURACION table into a DataSet and CargarDatos copies its first row into the controls. The
' checkbox Click handlers keep the connection fields in step with the chosen database.
' BtnGuardar_Click checks the fields, writes them back into that same row and pushes it through
' the adapter that Load built, so Load must succeed before a save can work.
Imports System.Data.OleDb
Public Class FrmConfiguracion
    ''' <summary>
    ''' Created in Load with a command builder attached. BtnGuardar_Click reuses it, so the
    ''' generated update command writes to the same table that was read.
    ''' </summary>
    Dim oDataAdapter As OleDbDataAdapter
    Dim oDataAdapterTimbradores As OleDbDataAdapter
    ''' <summary>
    ''' Holds the "Configuracion" table filled at load. Its first row is the one the form reads and
    ''' writes.
    ''' </summary>
    Dim oDataset As DataSet

    Private Sub ChkAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAccess.CheckedChanged

    End Sub

    ''' <summary>
    ''' Click fires only on user input, not when code sets Checked, so values set by CargarDatos do
    ''' not change the read-only states. When checked, "NOAPLICA" goes into each SQL field, the SQL
    ''' options are cleared and the fields are locked.
    ''' </summary>
    Private Sub ChkAccess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAccess.Click
        If ChkAccess.Checked Then
            TxtNombreServidor.Text = "NOAPLICA"
            TxtNombreBaseDatosSql.Text = "NOAPLICA"
            TxtUsuario.Text = "NOAPLICA"
            TxtPassword.Text = "NOAPLICA"
            ChkSeguridadIntegrada.Checked = False
            ChkSqlExpress.Checked = False
            TxtNombreServidor.ReadOnly = True
            TxtNombreBaseDatosSql.ReadOnly = True
            TxtUsuario.ReadOnly = True
            TxtPassword.ReadOnly = True
            ChkSeguridadIntegrada.Enabled = False
        End If
    End Sub

    Private Sub ChkSqlExpress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSqlExpress.CheckedChanged
    End Sub

    ''' <summary>
    ''' Unlocks the fields that the Access handler locked and unchecks Access, so at most one
    ''' database type stays checked after user clicks.
    ''' </summary>
    Private Sub ChkSqlExpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSqlExpress.Click
        If ChkSqlExpress.Checked Then
            ChkAccess.Checked = False

            TxtNombreServidor.ReadOnly = False
            TxtNombreBaseDatosSql.ReadOnly = False
            TxtUsuario.ReadOnly = False
            TxtPassword.ReadOnly = False
            ChkSeguridadIntegrada.Enabled = True

        End If
    End Sub

    Private Sub ChkSeguridadIntegrada_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSeguridadIntegrada.CheckedChanged

    End Sub

    ''' <summary>
    ''' With integrated security, the user name and password get the "NOAPLICA" marker so the save
    ''' checks accept them. Unchecking unlocks both fields but keeps whatever text they hold.
    ''' </summary>
    Private Sub ChkSeguridadIntegrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSeguridadIntegrada.Click
        If ChkSeguridadIntegrada.Checked Then
            TxtUsuario.ReadOnly = True
            TxtPassword.ReadOnly = True
            TxtUsuario.Text = "NOAPLICA"
            TxtPassword.Text = "NOAPLICA"
        Else
            TxtUsuario.ReadOnly = False
            TxtPassword.ReadOnly = False
        End If

    End Sub

    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        Dim row As DataRow

        ' The checks run in order and show only the first failure. For example, with SQL checked,
        ' server "NOAPLICA" and database "NOAPLICA", only the server message appears. The user and
        ' password checks apply only when integrated security is off.
        If ChkSqlExpress.Checked = True And TxtNombreServidor.Text = "NOAPLICA" Then
            MsgBox("El nombre del servidor debe ser un valor diferente a no aplica!!")
        ElseIf ChkSqlExpress.Checked = True And TxtNombreBaseDatosSql.Text = "NOAPLICA" Then
            MsgBox("El nombre de la base de datos debe ser un valor diferente a no aplica!!")
        ElseIf ChkSqlExpress.Checked = True And ChkSeguridadIntegrada.Checked = False And TxtUsuario.Text = "NOAPLICA" Then
            MsgBox("El nombre del usuario debe ser un valor diferente a no aplica!!")
        ElseIf ChkSqlExpress.Checked = True And ChkSeguridadIntegrada.Checked = False And TxtPassword.Text = "NOAPLICA" Then
            MsgBox("El password debe ser un valor diferente a no aplica!!")
        Else
            Try
                ' Only the first row is written. Without the table or its row, as when the file could
                ' not be read at load, the error is shown and nothing is saved.
                row = oDataset.Tables("Configuracion").Rows(0)
                ' If neither database type is checked, BASEDEDATOS keeps its stored value.
                If ChkAccess.Checked Then
                    row("BASEDEDATOS") = "ACCESS"
                ElseIf ChkSqlExpress.Checked Then
                    row("BASEDEDATOS") = "SQL"
                End If

                row("NOMBRESERVIDORSQL") = TxtNombreServidor.Text
                row("NOMBREBASESQL") = TxtNombreBaseDatosSql.Text
                row("USUARIO") = TxtUsuario.Text
                row("CONTRASEÑA") = TxtPassword.Text
                ' Flags are stored as text: "S"/"N" for integrated security and "1"/"0" for the
                ' options below, the same values CargarDatos reads.
                If ChkSeguridadIntegrada.Checked Then
                    row("SEGURIDADINTEGRADA") = "S"
                ElseIf ChkSeguridadIntegrada.Checked = False Then
                    row("SEGURIDADINTEGRADA") = "N"
                End If

                If ChkConfiguracionSDI.Checked Then
                    row("CONFIGURACIONSDI") = "1"
                ElseIf ChkConfiguracionSDI.Checked = False Then
                    row("CONFIGURACIONSDI") = "0"
                End If

                If ChkMetodosDePagoFijos.Checked Then
                    row("METODOSDEPAGOFIJOS") = "1"
                ElseIf ChkMetodosDePagoFijos.Checked = False Then
                    row("METODOSDEPAGOFIJOS") = "0"
                End If

                If ChkNoSolicitarPfx.Checked Then
                    row("NOSOLICITARARCHIVOPFX") = "1"
                ElseIf ChkNoSolicitarPfx.Checked = False Then
                    row("NOSOLICITARARCHIVOPFX") = "0"
                End If

                If ChkIvaXProducto.Checked Then
                    row("IVAXPRODUCTO") = "1"
                ElseIf ChkIvaXProducto.Checked = False Then
                    row("IVAXPRODUCTO") = "0"
                End If
                ' Update sends the changed row using the command the builder generated.
                ' AcceptChanges then marks it unchanged, so a later save sends only new edits.
                oDataAdapter.Update(oDataset, "Configuracion")
                oDataset.Tables("Configuracion").AcceptChanges()

                MsgBox("Guardado exitoso!!")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    Private Sub FrmConfiguracion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' When a child control has focus, the form gets this key only if KeyPreview is on. Escape
        ' closes just this form, and only while the exit button is enabled.
        If e.KeyCode = Keys.Escape And BtnSalir.Enabled Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmConfiguracion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sConn As OleDbConnection = Nothing
        Try
            Dim oCommandBuilder As OleDbCommandBuilder

            ' The Access file holding the configuration has a fixed path, so the form cannot load
            ' or save without it.
            sConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\FacturaElectronica\CONFIGURACION.MDB;")

            oDataAdapter = New OleDbDataAdapter("SELECT * FROM CONFIGURACION", sConn)

            ' The builder derives the update command from the SELECT and hooks it to the adapter,
            ' which Update in BtnGuardar_Click needs.
            oCommandBuilder = New OleDbCommandBuilder(oDataAdapter)

            oDataset = New DataSet()

            sConn.Open()
            oDataAdapter.Fill(oDataset, "Configuracion")
            ' The table is cleared between the two Fill calls, so it ends up holding the rows from
            ' the second read only.
            oDataset.Tables("Configuracion").Clear()
            oDataAdapter.Fill(oDataset, "Configuracion")

            sConn.Close()

            ' With an empty table the controls keep their designer values, and a later save fails
            ' at Rows(0).
            If oDataset.Tables("Configuracion").Rows.Count() > 0 Then
                Call CargarDatos()
            End If
        Catch ex As Exception
            ' Fill can throw after Open; the connection is closed before the error is shown.
            If sConn IsNot Nothing Then sConn.Close()
            MsgBox(ex.Message)

        Finally

        End Try


    End Sub


    ''' <summary>
    ''' Reads only the first row. A column that is DBNull clears its control. A value the code does
    ''' not recognise, such as BASEDEDATOS being neither "ACCESS" nor "SQL", leaves the control as
    ''' it was.
    ''' </summary>
    Private Sub CargarDatos()

        Dim row As DataRow

        Try
            row = oDataset.Tables("Configuracion").Rows(0)

            ' A null database type unchecks both boxes, so no database is selected until the user
            ' clicks one.
            If row("BASEDEDATOS") Is DBNull.Value Then
                ChkAccess.Checked = False
                ChkSqlExpress.Checked = False
            ElseIf row("BASEDEDATOS") = "ACCESS" Then
                ChkAccess.Checked = True
            ElseIf row("BASEDEDATOS") = "SQL" Then
                ChkSqlExpress.Checked = True
            End If

            If row("NOMBRESERVIDORSQL") Is DBNull.Value Then
                TxtNombreServidor.Text = ""
            Else
                TxtNombreServidor.Text = row("NOMBRESERVIDORSQL")
            End If

            If row("NOMBREBASESQL") Is DBNull.Value Then
                TxtNombreBaseDatosSql.Text = ""
            Else
                TxtNombreBaseDatosSql.Text = row("NOMBREBASESQL")
            End If

            If row("USUARIO") Is DBNull.Value Then
                TxtUsuario.Text = ""
            Else
                TxtUsuario.Text = row("USUARIO")
            End If

            If row("CONTRASEÑA") Is DBNull.Value Then
                TxtPassword.Text = ""
            Else
                TxtPassword.Text = row("CONTRASEÑA")
            End If

            If row("SEGURIDADINTEGRADA") Is DBNull.Value Then
                ChkSeguridadIntegrada.Checked = False

            ElseIf row("SEGURIDADINTEGRADA") = "S" Then
                ChkSeguridadIntegrada.Checked = True

            ElseIf row("SEGURIDADINTEGRADA") = "N" Then
                ChkSeguridadIntegrada.Checked = False

            End If

            If row("CONFIGURACIONSDI") Is DBNull.Value Then
                ChkConfiguracionSDI.Checked = False

            ElseIf row("CONFIGURACIONSDI") = "1" Then
                ChkConfiguracionSDI.Checked = True

            ElseIf row("CONFIGURACIONSDI") = "0" Then
                ChkConfiguracionSDI.Checked = False
            End If

            If row("METODOSDEPAGOFIJOS") Is DBNull.Value Then
                ChkMetodosDePagoFijos.Checked = False

            ElseIf row("METODOSDEPAGOFIJOS") = "1" Then
                ChkMetodosDePagoFijos.Checked = True

            ElseIf row("METODOSDEPAGOFIJOS") = "0" Then
                ChkMetodosDePagoFijos.Checked = False

            End If

            If row("NOSOLICITARARCHIVOPFX") Is DBNull.Value Then
                ChkNoSolicitarPfx.Checked = False

            ElseIf row("NOSOLICITARARCHIVOPFX") = "1" Then
                ChkNoSolicitarPfx.Checked = True

            ElseIf row("NOSOLICITARARCHIVOPFX") = "0" Then
                ChkNoSolicitarPfx.Checked = False

            End If


            If row("IVAXPRODUCTO") Is DBNull.Value Then
                ChkIvaXProducto.Checked = False

            ElseIf row("IVAXPRODUCTO") = "1" Then
                ChkIvaXProducto.Checked = True

            ElseIf row("IVAXPRODUCTO") = "0" Then
                ChkIvaXProducto.Checked = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' End ends the whole application at once, not just this form, unlike Escape, which only closes
    ''' the form.
    ''' </summary>
    Private Sub BtnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalir.Click
        End
    End Sub
End Class
