Public Class DatabaseTests
    Inherits DataFolderTest

    <Fact>
    Public Sub VerifyDatabase_MakesTheTablesTheJobsUse_AndASecondRunKeepsTheRows()
        Assert.True(VerifyDatabase())
        Assert.True(File.Exists(gsDatabasePath) AndAlso File.Exists(gsTransaltionDatabasePath))
        AddSite("Office", "127.0.0.1")
        AddMapping("F:", "Office")

        db.Dispose()
        db = Nothing
        Assert.True(VerifyDatabase())

        Assert.Equal({"ID", "SiteName", "Validation"}, Rows("tblSites").Single().Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal({"ID", "tblSites_ID", "DriveLetter", "Path", "Password", "Enabled", "UseCredentials", "UserName", "UserPassword", "Persistent"},
                     Rows("tblMappings").Single().Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
    End Sub

    <Fact>
    Public Sub Translation_RefusesASecondRowWithTheSameThreeNames()
        VerifyDatabase()
        ' The program has no insert of its own for tblTranslation; this is its OleDbCommand.
        Dim insert As Object = GetType(frmMain).Assembly.CreateInstance("System.Data.OleDb.OleDbCommand")
        insert.Connection = dbTransaltion
        insert.CommandText = "INSERT INTO tblTranslation (FormName, ParentName, ControlName, English) VALUES (@Form, @Parent, @Control, @English)"
        For Each value In {"frmMap", "GroupBox1", "cmdSave", "Save"}
            insert.Parameters.AddWithValue("@" & value, value)
        Next

        insert.ExecuteNonQuery()
        Assert.ThrowsAny(Of Exception)(Sub() insert.ExecuteNonQuery())
    End Sub

    <Fact>
    Public Sub FullSQLFromCommand_WritesADateParameterAsItsText()
        Dim command As Object = GetType(frmMain).Assembly.CreateInstance("System.Data.OleDb.OleDbCommand")
        command.CommandText = "SELECT * FROM tblSites WHERE Changed = @Changed"
        command.Parameters.AddWithValue("@Changed", #3/4/2026 5:06:07 AM#)

        Assert.Equal("SELECT * FROM tblSites WHERE Changed = 2026-03-04 05:06:07", ReturnFullSQLFromCommand(command))
    End Sub

    <Fact>
    Public Sub AFailingCall_WritesItsLineToTheErrorLog()
        Assert.False(XMLToDatatable(Folder & "\missing.xml", New DataTable))

        Assert.Contains("modXML" & vbTab & "XMLToDatatable", File.ReadAllText(gsErrorLogPath))
    End Sub
End Class
