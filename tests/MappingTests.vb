Public Class MappingTests
    Inherits DataFolderTest

    Private ReadOnly Main As frmMain = Global.DriveMapper.My.MyProject.Forms.frmMain

    Public Sub New()
        ' Load runs VerifyDatabase on the empty folder, as at the program's start.
        Main.Show()
        AddSite("Office", "127.0.0.1")
    End Sub

    Private Sub NewMapping(path As String, Optional check As Action(Of frmMap) = Nothing)
        WhileShown(Function(f) TypeOf f Is frmMap,
            Sub(f)
                Dim map = DirectCast(f, frmMap)
                map.chkEnable.Checked = True
                map.cboDriveToMap.SelectedItem = "F:"
                map.txtPath.Text = path
                map.txtUser.Text = "bob"
                map.txtPassword.Text = "S3cret!"
                map.chkUseCrednetials.Checked = True
                map.chkPersistent.Checked = True
                map.cboSiteName.Text = "Office"
                map.cmdSave.PerformClick()
                If check IsNot Nothing Then check(map)
            End Sub,
            Sub() Main.cmdNew.PerformClick())
    End Sub

    <Fact>
    Public Sub AddMapping_ListsItAndStoresEveryFieldWithThePasswordEncrypted()
        NewMapping("\\server\share")

        Dim item = Main.ListView1.Items.Cast(Of ListViewItem).Single()
        Assert.Equal({"F:", "\\server\share", "bob", "True", "True", "True", "Office"},
                     item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(7).Select(Function(s) s.Text))
        Dim stored = Rows("tblMappings").Single()
        Assert.NotEqual("S3cret!", stored("UserPassword").ToString)
        Assert.NotEqual("", stored("UserPassword").ToString)

        ' A fresh form loads back what the dialog saved.
        Dim map As New frmMap
        PopulateComboBox(map.cboSiteName, "tblSites", "SiteName")
        map.LoadTheRecord(item.SubItems(7).Text)
        Assert.Equal({"F:", "\\server\share", "bob", "S3cret!", "Office"},
                     {map.cboDriveToMap.Text, map.txtPath.Text, map.txtUser.Text, map.txtPassword.Text, map.cboSiteName.Text})
        Assert.True(map.chkEnable.Checked AndAlso map.chkUseCrednetials.Checked AndAlso map.chkPersistent.Checked)
    End Sub

    <Fact>
    Public Sub AddMapping_WithAnEmptyPath_StaysOpenAndStoresNothing_AndCancelReportsNoChange()
        NewMapping("", Sub(map)
                           Assert.True(map.Visible)
                           Assert.Equal(Color.LightPink, map.txtPath.BackColor)
                       End Sub)

        Assert.Empty(Rows("tblMappings"))
        Assert.Equal(0, Main.ListView1.Items.Count)

        Dim dialog = Global.DriveMapper.My.MyProject.Forms.frmMap
        Dim changed = True
        WhileShown(Function(f) f Is dialog, Sub(f) dialog.cmdCancel.PerformClick(), Sub() changed = dialog.LoadTheForm(0, Main))
        Assert.False(changed)
    End Sub

    <Fact>
    Public Sub EditMapping_ShowsTheNewPath()
        NewMapping("\\server\share")
        Main.ListView1.Items(0).Selected = True

        WhileShown(Function(f) TypeOf f Is frmMap,
            Sub(f)
                Dim map = DirectCast(f, frmMap)
                Assert.Equal(Main.ListView1.Items(0).SubItems(7).Text, map.lblID.Text)
                map.txtPath.Text = "\\nas\public"
                map.cmdSave.PerformClick()
            End Sub,
            Sub() Main.cmdEdit.PerformClick())

        Assert.Equal("\\nas\public", Main.ListView1.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub DeleteMapping_KeepsItOnNo_RemovesItOnYes()
        NewMapping("\\server\share")

        For Each answer In {DialogResult.No, DialogResult.Yes}
            Main.ListView1.Items(0).Selected = True
            WhileShown(AddressOf IsMessageBox, Sub(f) f.DialogResult = answer, Sub() Main.cmdDelete.PerformClick())
            Assert.Equal(If(answer = DialogResult.No, 1, 0), Main.ListView1.Items.Count)
            Assert.Equal(Main.ListView1.Items.Count, Rows("tblMappings").Length)
        Next
    End Sub

    <Fact>
    Public Sub MapDialog_PasswordLabelCredentialsAndDoTheMapping()
        Dim map As New frmMap
        Dim doubleClick = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        doubleClick.Invoke(map.Label4, {EventArgs.Empty})
        Assert.Equal(ChrW(0), map.txtPassword.PasswordChar)
        doubleClick.Invoke(map.Label4, {EventArgs.Empty})
        Assert.Equal("*"c, map.txtPassword.PasswordChar)

        map.chkUseCrednetials.Checked = True
        map.chkUseCrednetials.Checked = False
        Assert.Equal(Color.WhiteSmoke, map.txtUser.BackColor)

        map.chkEnable.Checked = True
        map.chkEnable.Checked = False
        Assert.False(map.GroupBoxDetails.Enabled)
    End Sub
End Class
