Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Configuracion.FrmConfiguracion
        End Sub
    End Class
End Namespace
