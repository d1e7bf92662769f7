' STAND-IN for ADOX (Microsoft ADO Ext. for DDL and Security), a Windows COM component that Mono
' lacks. Catalog.Create makes the empty database file through the System.Data.OleDb stand-in,
' which hands it on to SQLite.
Namespace Global.ADOX

    Public Class Catalog
        Public Sub Create(ByVal sConnectString As String)
            Using MyConnection As New System.Data.OleDb.OleDbConnection With {.ConnectionString = sConnectString}
                MyConnection.Open()
            End Using
        End Sub
    End Class

End Namespace
