' Stand-in for the Jet 4.0 OLE DB provider, which Mono lacks: the three OLE DB classes that
' FrmConfiguracion uses, with only the members it calls, handing the work to Mono.Data.Sqlite.
' The Data Source's drive letter is dropped and the rest taken under the working directory.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As New Global.Mono.Data.Sqlite.SqliteConnection()

        Public Sub New(ByVal connectionString As String)
            Dim source As String = Global.System.Text.RegularExpressions.Regex.Match(connectionString, "Data Source=(?:[A-Za-z]:)?\\?([^;]*)").Groups(1).Value
            source = Global.System.IO.Path.Combine(Global.System.IO.Directory.GetCurrentDirectory(), source.Replace("\"c, "/"c))
            ' As with Jet, a missing file is an error: opening creates nothing.
            Connection.ConnectionString = "Data Source=" & source & ";FailIfMissing=True"
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Adapter As Global.Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Adapter = New Global.Mono.Data.Sqlite.SqliteDataAdapter(selectCommandText, selectConnection.Connection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Adapter.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Adapter.Update(dataSet, srcTable)
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly Builder As Global.Mono.Data.Sqlite.SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Builder = New Global.Mono.Data.Sqlite.SqliteCommandBuilder(adapter.Adapter)
        End Sub
    End Class
End Namespace
