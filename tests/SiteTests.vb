Public Class SiteTests
    Inherits DataFolderTest

    Private ReadOnly Sites As frmLocations = Global.DriveMapper.My.MyProject.Forms.frmLocations

    Public Sub New()
        VerifyDatabase()
    End Sub

    ''' <summary>
    ''' Opens the site list as the main window's Sites item does, and acts while it shows.
    ''' </summary>
    Private Function WithSiteList(act As Action) As Boolean
        Dim changed As Boolean
        WhileShown(Function(f) f Is Sites, Sub(f) act(), Sub() changed = Sites.LoadTheForm(Nothing))
        Return changed
    End Function

    Private Function ListedSites() As String()
        Return Sites.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & "|" & i.SubItems(2).Text).ToArray()
    End Function

    Private Sub SelectSite(name As String)
        Sites.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = name).Selected = True
    End Sub

    Private Shared Sub InSiteForm(act As Action(Of frmLocation), open As Action)
        WhileShown(Function(f) TypeOf f Is frmLocation, Sub(f) act(DirectCast(f, frmLocation)), open)
    End Sub

    <Fact>
    Public Sub SiteList_IsSortedByName_WithItsCount()
        AddSite("Office", "127.0.0.1")
        AddSite("Branch", "192.0.2.44")

        WithSiteList(Sub()
                         Assert.Equal({"Branch|192.0.2.44", "Office|127.0.0.1"}, ListedSites())
                         Assert.Equal("2", Sites.lblListCount.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub NewSite_ShowsInTheListAndTheMapDialog_NotWithAnEmptyName()
        Dim changed = WithSiteList(
            Sub()
                InSiteForm(Sub(site)
                               site.cmdSave.PerformClick()
                               Assert.True(site.Visible)
                               Assert.Equal(Color.LightPink, site.txtSiteName.BackColor)
                           End Sub, Sub() Sites.cmdNew.PerformClick())
                Assert.Empty(ListedSites())

                InSiteForm(Sub(site)
                               site.txtSiteName.Text = "Office"
                               site.txtValidation.Text = "127.0.0.1"
                               site.cmdSave.PerformClick()
                           End Sub, Sub() Sites.NewToolStripMenuItem.PerformClick())
                Assert.Equal({"Office|127.0.0.1"}, ListedSites())
            End Sub)
        Assert.True(changed)

        Dim map = Global.DriveMapper.My.MyProject.Forms.frmMap
        WhileShown(Function(f) f Is map,
                   Sub(f) Assert.Equal({"Office"}, map.cboSiteName.Items.Cast(Of Object).Select(Function(i) i.ToString)),
                   Sub() map.LoadTheForm(0, Nothing))
    End Sub

    <Fact>
    Public Sub EditSite_ShowsStoredValuesAndSavesChanges()
        AddSite("Office", "127.0.0.1")

        WithSiteList(
            Sub()
                SelectSite("Office")
                InSiteForm(Sub(site)
                               Assert.Equal({"Office", "127.0.0.1"}, {site.txtSiteName.Text, site.txtValidation.Text})
                               site.txtSiteName.Text = "Head Office"
                               site.txtValidation.Text = "127.0.0.2"
                               site.cmdSave.PerformClick()
                           End Sub, Sub() Sites.CheckToolStripMenuItem.PerformClick())
                Assert.Equal({"Head Office|127.0.0.2"}, ListedSites())
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteSite_KeepsItOnNo_OnYesTakesItsMappingsFromTheMainList()
        Dim main = Global.DriveMapper.My.MyProject.Forms.frmMain
        Dim office = AddSite("Office", "127.0.0.1")
        AddSite("Branch", "192.0.2.44")
        AddMapping("F:", "Office")
        AddMapping("G:", "Branch")
        main.Show()

        WhileShown(Function(f) f Is Sites,
            Sub(f)
                For Each answer In {DialogResult.No, DialogResult.Yes}
                    SelectSite("Branch")
                    WhileShown(AddressOf IsMessageBox, Sub(box) box.DialogResult = answer, Sub() Sites.cmdDelete.PerformClick())
                    Assert.Equal(If(answer = DialogResult.No, 2, 1), ListedSites().Length)
                Next
            End Sub,
            Sub() main.cmdSites.PerformClick())

        Assert.Equal({"F:"}, main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal({office}, Rows("tblMappings").Select(Function(r) CLng(r("tblSites_ID"))))
    End Sub

    <Fact>
    Public Sub CheckNow_TurnsThisMachinesSiteGreen_AnotherAndAPartOfThisMachinesAddressPink()
        AddSite("Office", "127.0.0.1")
        AddSite("Branch", "192.0.2.44")
        AddSite("Near", "27.0.0.1")

        WithSiteList(
            Sub()
                For Each name In {"Office", "Branch", "Near"}
                    SelectSite(name)
                    Sites.CheckNowToolStripMenuItem.PerformClick()
                Next
                Dim colours = Sites.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).BackColor)
                Assert.Equal({Color.LightPink, Color.LightPink, Color.LightGreen}, colours)
            End Sub)
    End Sub
End Class
