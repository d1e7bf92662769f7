<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets its own empty folder for the databases and logs, as if beside a new exe.
''' </summary>
Public MustInherit Class DataFolderTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "DriveMapperTest" & Guid.NewGuid.ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        gsDatabasePath = Folder & "\data.db"
        gsTransaltionDatabasePath = Folder & "\translation.db"
        gsErrorLogPath = Folder & "\ErrorLog.txt"
        gsLogPath = Folder & "\Log.txt"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Default instances outlive a test on the same thread: dispose them for the next one.
        With Global.DriveMapper.My.MyProject.Forms
            .frmMain = Nothing
            .frmMap = Nothing
            .frmLocations = Nothing
            .frmLocation = Nothing
        End With
        If db IsNot Nothing Then db.Dispose()
        If dbTransaltion IsNot Nothing Then dbTransaltion.Dispose()
        db = Nothing
        dbTransaltion = Nothing
        Directory.Delete(Folder, True)
    End Sub

    Protected Shared Function AddSite(name As String, ip As String) As Long
        Dim site As New frmLocation
        site.lblID.Text = "0"
        site.txtSiteName.Text = name
        site.txtValidation.Text = ip
        Assert.True(site.SaveTheRecord())
        Return Rows("tblSites").Last()("ID")
    End Function

    ''' <summary>
    ''' Stores a mapping through frmMap's own save, with the site list filled as LoadTheForm fills it.
    ''' </summary>
    Protected Shared Sub AddMapping(drive As String, siteName As String)
        Dim map As New frmMap
        map.lblID.Text = "0"
        map.cboDriveToMap.Text = drive
        map.txtPath.Text = "\\server\" & drive.TrimEnd(":"c)
        PopulateComboBox(map.cboSiteName, "tblSites", "SiteName")
        map.cboSiteName.Text = siteName
        Assert.True(map.SaveTheRecord())
    End Sub

    Protected Shared Function Rows(table As String) As DataRow()
        Dim dt As New DataTable
        Assert.True(EntriesToDataTable(dt, table))
        Return dt.Rows.Cast(Of DataRow).ToArray()
    End Function

    Protected Shared Function IsMessageBox(f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>
    ''' Runs open, which shows a modal dialog, and calls act on the first visible form that
    ''' isDialog picks; a dialog that act leaves open is then closed.
    ''' </summary>
    Protected Shared Sub WhileShown(isDialog As Func(Of Form, Boolean), act As Action(Of Form), open As Action)
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso isDialog(f))
                If dialog Is Nothing Then Return
                timer.Stop()
                Try
                    act(dialog)
                Catch ex As Exception
                    failure = ex
                End Try
                If dialog.Visible Then dialog.Close()
            End Sub
        timer.Start()
        open()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("In the dialog: " & failure.Message, failure)
    End Sub
End Class
