<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfiguracion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkNoSolicitarPfx = New System.Windows.Forms.CheckBox()
        Me.ChkMetodosDePagoFijos = New System.Windows.Forms.CheckBox()
        Me.ChkConfiguracionSDI = New System.Windows.Forms.CheckBox()
        Me.BtnSalir = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.ChkSeguridadIntegrada = New System.Windows.Forms.CheckBox()
        Me.TxtNombreServidor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ChkSqlExpress = New System.Windows.Forms.CheckBox()
        Me.ChkAccess = New System.Windows.Forms.CheckBox()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.TxtUsuario = New System.Windows.Forms.TextBox()
        Me.TxtNombreBaseDatosSql = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkIvaXProducto = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkIvaXProducto)
        Me.GroupBox1.Controls.Add(Me.ChkNoSolicitarPfx)
        Me.GroupBox1.Controls.Add(Me.ChkMetodosDePagoFijos)
        Me.GroupBox1.Controls.Add(Me.ChkConfiguracionSDI)
        Me.GroupBox1.Controls.Add(Me.BtnSalir)
        Me.GroupBox1.Controls.Add(Me.BtnGuardar)
        Me.GroupBox1.Controls.Add(Me.ChkSeguridadIntegrada)
        Me.GroupBox1.Controls.Add(Me.TxtNombreServidor)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ChkSqlExpress)
        Me.GroupBox1.Controls.Add(Me.ChkAccess)
        Me.GroupBox1.Controls.Add(Me.TxtPassword)
        Me.GroupBox1.Controls.Add(Me.TxtUsuario)
        Me.GroupBox1.Controls.Add(Me.TxtNombreBaseDatosSql)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 289)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'ChkNoSolicitarPfx
        '
        Me.ChkNoSolicitarPfx.AutoSize = True
        Me.ChkNoSolicitarPfx.Location = New System.Drawing.Point(148, 212)
        Me.ChkNoSolicitarPfx.Name = "ChkNoSolicitarPfx"
        Me.ChkNoSolicitarPfx.Size = New System.Drawing.Size(133, 17)
        Me.ChkNoSolicitarPfx.TabIndex = 23
        Me.ChkNoSolicitarPfx.Text = "No solicitar archivo pfx"
        Me.ChkNoSolicitarPfx.UseVisualStyleBackColor = True
        '
        'ChkMetodosDePagoFijos
        '
        Me.ChkMetodosDePagoFijos.AutoSize = True
        Me.ChkMetodosDePagoFijos.Location = New System.Drawing.Point(148, 189)
        Me.ChkMetodosDePagoFijos.Name = "ChkMetodosDePagoFijos"
        Me.ChkMetodosDePagoFijos.Size = New System.Drawing.Size(130, 17)
        Me.ChkMetodosDePagoFijos.TabIndex = 22
        Me.ChkMetodosDePagoFijos.Text = "Metodos de pago fijos"
        Me.ChkMetodosDePagoFijos.UseVisualStyleBackColor = True
        '
        'ChkConfiguracionSDI
        '
        Me.ChkConfiguracionSDI.AutoSize = True
        Me.ChkConfiguracionSDI.Location = New System.Drawing.Point(148, 166)
        Me.ChkConfiguracionSDI.Name = "ChkConfiguracionSDI"
        Me.ChkConfiguracionSDI.Size = New System.Drawing.Size(107, 17)
        Me.ChkConfiguracionSDI.TabIndex = 20
        Me.ChkConfiguracionSDI.Text = "Configuracion sdi"
        Me.ChkConfiguracionSDI.UseVisualStyleBackColor = True
        '
        'BtnSalir
        '
        Me.BtnSalir.Location = New System.Drawing.Point(252, 257)
        Me.BtnSalir.Name = "BtnSalir"
        Me.BtnSalir.Size = New System.Drawing.Size(75, 23)
        Me.BtnSalir.TabIndex = 17
        Me.BtnSalir.Text = "Salir"
        Me.BtnSalir.UseVisualStyleBackColor = True
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Location = New System.Drawing.Point(171, 257)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(75, 23)
        Me.BtnGuardar.TabIndex = 16
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'ChkSeguridadIntegrada
        '
        Me.ChkSeguridadIntegrada.AutoSize = True
        Me.ChkSeguridadIntegrada.Enabled = False
        Me.ChkSeguridadIntegrada.Location = New System.Drawing.Point(148, 145)
        Me.ChkSeguridadIntegrada.Name = "ChkSeguridadIntegrada"
        Me.ChkSeguridadIntegrada.Size = New System.Drawing.Size(121, 17)
        Me.ChkSeguridadIntegrada.TabIndex = 14
        Me.ChkSeguridadIntegrada.Text = "Seguridad integrada"
        Me.ChkSeguridadIntegrada.UseVisualStyleBackColor = True
        '
        'TxtNombreServidor
        '
        Me.TxtNombreServidor.Location = New System.Drawing.Point(148, 46)
        Me.TxtNombreServidor.Name = "TxtNombreServidor"
        Me.TxtNombreServidor.ReadOnly = True
        Me.TxtNombreServidor.Size = New System.Drawing.Size(179, 20)
        Me.TxtNombreServidor.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(97, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Servidor"
        '
        'ChkSqlExpress
        '
        Me.ChkSqlExpress.AutoSize = True
        Me.ChkSqlExpress.Location = New System.Drawing.Point(215, 23)
        Me.ChkSqlExpress.Name = "ChkSqlExpress"
        Me.ChkSqlExpress.Size = New System.Drawing.Size(112, 17)
        Me.ChkSqlExpress.TabIndex = 11
        Me.ChkSqlExpress.Text = "Sql express server"
        Me.ChkSqlExpress.UseVisualStyleBackColor = True
        '
        'ChkAccess
        '
        Me.ChkAccess.AutoSize = True
        Me.ChkAccess.Location = New System.Drawing.Point(148, 23)
        Me.ChkAccess.Name = "ChkAccess"
        Me.ChkAccess.Size = New System.Drawing.Size(61, 17)
        Me.ChkAccess.TabIndex = 10
        Me.ChkAccess.Text = "Access"
        Me.ChkAccess.UseVisualStyleBackColor = True
        '
        'TxtPassword
        '
        Me.TxtPassword.Location = New System.Drawing.Point(148, 119)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.ReadOnly = True
        Me.TxtPassword.Size = New System.Drawing.Size(110, 20)
        Me.TxtPassword.TabIndex = 9
        '
        'TxtUsuario
        '
        Me.TxtUsuario.Location = New System.Drawing.Point(148, 95)
        Me.TxtUsuario.Name = "TxtUsuario"
        Me.TxtUsuario.ReadOnly = True
        Me.TxtUsuario.Size = New System.Drawing.Size(110, 20)
        Me.TxtUsuario.TabIndex = 8
        '
        'TxtNombreBaseDatosSql
        '
        Me.TxtNombreBaseDatosSql.Location = New System.Drawing.Point(148, 70)
        Me.TxtNombreBaseDatosSql.Name = "TxtNombreBaseDatosSql"
        Me.TxtNombreBaseDatosSql.ReadOnly = True
        Me.TxtNombreBaseDatosSql.Size = New System.Drawing.Size(179, 20)
        Me.TxtNombreBaseDatosSql.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(90, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(100, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Usuario"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nombre base de datos sql"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Base de datos"
        '
        'ChkIvaXProducto
        '
        Me.ChkIvaXProducto.AutoSize = True
        Me.ChkIvaXProducto.Location = New System.Drawing.Point(148, 235)
        Me.ChkIvaXProducto.Name = "ChkIvaXProducto"
        Me.ChkIvaXProducto.Size = New System.Drawing.Size(104, 17)
        Me.ChkIvaXProducto.TabIndex = 24
        Me.ChkIvaXProducto.Text = "Iva por producto"
        Me.ChkIvaXProducto.UseVisualStyleBackColor = True
        '
        'FrmConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(439, 292)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmConfiguracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuracion"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents TxtNombreBaseDatosSql As System.Windows.Forms.TextBox
    Friend WithEvents TxtNombreServidor As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ChkSqlExpress As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAccess As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSeguridadIntegrada As System.Windows.Forms.CheckBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnSalir As System.Windows.Forms.Button
    Friend WithEvents ChkConfiguracionSDI As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMetodosDePagoFijos As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoSolicitarPfx As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIvaXProducto As System.Windows.Forms.CheckBox
End Class
