<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdSites = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.DriveLetter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SharePath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MapEnabled = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UseCredentials = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Persistent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SiteName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdEdit, Me.cmdDelete, Me.cmdSites})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(3, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 25)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'cmdNew
        '
        Me.cmdNew.Image = My.Resources.Resources.AddNew
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(59, 23)
        Me.cmdNew.Text = "New"
        '
        'cmdEdit
        '
        Me.cmdEdit.Image = My.Resources.Resources.NOTE16
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(55, 23)
        Me.cmdEdit.Text = "Edit"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(68, 23)
        Me.cmdDelete.Text = "Delete"
        '
        'cmdSites
        '
        Me.cmdSites.Name = "cmdSites"
        Me.cmdSites.Size = New System.Drawing.Size(43, 23)
        Me.cmdSites.Text = "Sites"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DriveLetter, Me.SharePath, Me.UserName, Me.MapEnabled, Me.UseCredentials, Me.Persistent, Me.SiteName, Me.ID})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 25)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(640, 255)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'DriveLetter
        '
        Me.DriveLetter.Text = "Drive"
        Me.DriveLetter.Width = 45
        '
        'SharePath
        '
        Me.SharePath.Text = "Path To Share"
        Me.SharePath.Width = 190
        '
        'UserName
        '
        Me.UserName.Text = "User Name"
        Me.UserName.Width = 100
        '
        'MapEnabled
        '
        Me.MapEnabled.Text = "Enabled"
        Me.MapEnabled.Width = 55
        '
        'UseCredentials
        '
        Me.UseCredentials.Text = "Use Credentials"
        Me.UseCredentials.Width = 90
        '
        'Persistent
        '
        Me.Persistent.Text = "Persistent"
        Me.Persistent.Width = 60
        '
        'SiteName
        '
        Me.SiteName.Text = "Site Name"
        Me.SiteName.Width = 95
        '
        'ID
        '
        Me.ID.Text = "ID"
        Me.ID.Width = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 280)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drive Mapper"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents cmdNew As ToolStripMenuItem
    Friend WithEvents cmdEdit As ToolStripMenuItem
    Friend WithEvents cmdDelete As ToolStripMenuItem
    Friend WithEvents cmdSites As ToolStripMenuItem
    Friend WithEvents ListView1 As ListView
    Friend WithEvents DriveLetter As ColumnHeader
    Friend WithEvents SharePath As ColumnHeader
    Friend WithEvents UserName As ColumnHeader
    Friend WithEvents MapEnabled As ColumnHeader
    Friend WithEvents UseCredentials As ColumnHeader
    Friend WithEvents Persistent As ColumnHeader
    Friend WithEvents SiteName As ColumnHeader
    Friend WithEvents ID As ColumnHeader
End Class
