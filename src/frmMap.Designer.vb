<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMap
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap))
        Me.cboDriveToMap = New System.Windows.Forms.ComboBox()
        Me.LabelDriveToMap = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.chkUseCrednetials = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblID = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBoxDetails = New System.Windows.Forms.GroupBox()
        Me.cboSiteName = New System.Windows.Forms.ComboBox()
        Me.LabelSiteName = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkPersistent = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxDetails.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboDriveToMap
        '
        Me.cboDriveToMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDriveToMap.FormattingEnabled = True
        Me.cboDriveToMap.Items.AddRange(New Object() {"B:", "D:", "E:", "F:", "G:", "H:", "I:", "J:", "K:", "L:", "M:", "N:", "O:", "P:", "Q:", "R:", "S:", "T:", "U:", "V:", "W:", "X:", "Y:", "Z:"})
        Me.cboDriveToMap.Location = New System.Drawing.Point(95, 29)
        Me.cboDriveToMap.Margin = New System.Windows.Forms.Padding(2)
        Me.cboDriveToMap.Name = "cboDriveToMap"
        Me.cboDriveToMap.Size = New System.Drawing.Size(92, 21)
        Me.cboDriveToMap.TabIndex = 1
        '
        'LabelDriveToMap
        '
        Me.LabelDriveToMap.AutoSize = True
        Me.LabelDriveToMap.Location = New System.Drawing.Point(20, 30)
        Me.LabelDriveToMap.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelDriveToMap.Name = "LabelDriveToMap"
        Me.LabelDriveToMap.Size = New System.Drawing.Size(68, 13)
        Me.LabelDriveToMap.TabIndex = 0
        Me.LabelDriveToMap.Text = "Drive to Map"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 59)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Path To Share"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(95, 58)
        Me.txtPath.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(202, 20)
        Me.txtPath.TabIndex = 2
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(95, 111)
        Me.txtUser.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(226, 20)
        Me.txtUser.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 113)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "User Name"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(95, 140)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(226, 20)
        Me.txtPassword.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 144)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Password"
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.Location = New System.Drawing.Point(95, 28)
        Me.chkEnable.Margin = New System.Windows.Forms.Padding(2)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(106, 17)
        Me.chkEnable.TabIndex = 1
        Me.chkEnable.Text = "Do The Mapping"
        Me.chkEnable.UseVisualStyleBackColor = True
        '
        'chkUseCrednetials
        '
        Me.chkUseCrednetials.AutoSize = True
        Me.chkUseCrednetials.Location = New System.Drawing.Point(95, 84)
        Me.chkUseCrednetials.Margin = New System.Windows.Forms.Padding(2)
        Me.chkUseCrednetials.Name = "chkUseCrednetials"
        Me.chkUseCrednetials.Size = New System.Drawing.Size(189, 17)
        Me.chkUseCrednetials.TabIndex = 5
        Me.chkUseCrednetials.Text = "Use the User Name and Password"
        Me.chkUseCrednetials.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 28)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Map"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(243, 17)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(67, 21)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(166, 17)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblID)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.cmdCancel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 340)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(338, 51)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Commands"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.lblID.Location = New System.Drawing.Point(32, 24)
        Me.lblID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(13, 13)
        Me.lblID.TabIndex = 1
        Me.lblID.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label7.Location = New System.Drawing.Point(10, 24)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "ID:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(301, 58)
        Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(20, 20)
        Me.cmdBrowse.TabIndex = 3
        Me.cmdBrowse.Text = "<"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'GroupBoxDetails
        '
        Me.GroupBoxDetails.Controls.Add(Me.Label1)
        Me.GroupBoxDetails.Controls.Add(Me.chkPersistent)
        Me.GroupBoxDetails.Controls.Add(Me.cboSiteName)
        Me.GroupBoxDetails.Controls.Add(Me.LabelSiteName)
        Me.GroupBoxDetails.Controls.Add(Me.Label6)
        Me.GroupBoxDetails.Controls.Add(Me.cboDriveToMap)
        Me.GroupBoxDetails.Controls.Add(Me.LabelDriveToMap)
        Me.GroupBoxDetails.Controls.Add(Me.chkUseCrednetials)
        Me.GroupBoxDetails.Controls.Add(Me.Label2)
        Me.GroupBoxDetails.Controls.Add(Me.cmdBrowse)
        Me.GroupBoxDetails.Controls.Add(Me.txtPath)
        Me.GroupBoxDetails.Controls.Add(Me.Label3)
        Me.GroupBoxDetails.Controls.Add(Me.txtUser)
        Me.GroupBoxDetails.Controls.Add(Me.Label4)
        Me.GroupBoxDetails.Controls.Add(Me.txtPassword)
        Me.GroupBoxDetails.Location = New System.Drawing.Point(8, 76)
        Me.GroupBoxDetails.Name = "GroupBoxDetails"
        Me.GroupBoxDetails.Size = New System.Drawing.Size(338, 242)
        Me.GroupBoxDetails.TabIndex = 1
        Me.GroupBoxDetails.TabStop = False
        Me.GroupBoxDetails.Text = "Location and Credentials"
        '
        'cboSiteName
        '
        Me.cboSiteName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiteName.FormattingEnabled = True
        Me.cboSiteName.Items.AddRange(New Object() {"Home", "Work"})
        Me.cboSiteName.Location = New System.Drawing.Point(95, 167)
        Me.cboSiteName.Name = "cboSiteName"
        Me.cboSiteName.Size = New System.Drawing.Size(226, 21)
        Me.cboSiteName.Sorted = True
        Me.cboSiteName.TabIndex = 11
        '
        'LabelSiteName
        '
        Me.LabelSiteName.AutoSize = True
        Me.LabelSiteName.Location = New System.Drawing.Point(25, 170)
        Me.LabelSiteName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSiteName.Name = "LabelSiteName"
        Me.LabelSiteName.Size = New System.Drawing.Size(56, 13)
        Me.LabelSiteName.TabIndex = 10
        Me.LabelSiteName.Text = "Site Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 85)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Use Credentials"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkEnable)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(338, 62)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Enable or Disable Mapping"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 203)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Make Persistent"
        '
        'chkPersistent
        '
        Me.chkPersistent.AutoSize = True
        Me.chkPersistent.Location = New System.Drawing.Point(95, 202)
        Me.chkPersistent.Margin = New System.Windows.Forms.Padding(2)
        Me.chkPersistent.Name = "chkPersistent"
        Me.chkPersistent.Size = New System.Drawing.Size(162, 17)
        Me.chkPersistent.TabIndex = 13
        Me.chkPersistent.Text = "Will Be Mapped Permanently"
        Me.chkPersistent.UseVisualStyleBackColor = True
        '
        'frmMap
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(354, 402)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBoxDetails)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Map a Drive"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxDetails.ResumeLayout(False)
        Me.GroupBoxDetails.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
	Friend WithEvents cboDriveToMap As ComboBox
	Friend WithEvents LabelDriveToMap As Label
	Friend WithEvents Label2 As Label
	Friend WithEvents txtPath As TextBox
	Friend WithEvents txtUser As TextBox
	Friend WithEvents Label3 As Label
	Friend WithEvents txtPassword As TextBox
	Friend WithEvents Label4 As Label
	Friend WithEvents chkEnable As CheckBox
	Friend WithEvents chkUseCrednetials As CheckBox
	Friend WithEvents Label5 As Label
	Friend WithEvents cmdSave As Button
	Friend WithEvents cmdCancel As Button
	Friend WithEvents GroupBox1 As GroupBox
	Friend WithEvents cmdBrowse As Button
	Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents GroupBoxDetails As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cboSiteName As ComboBox
    Friend WithEvents LabelSiteName As Label
    Friend WithEvents lblID As Label
    Friend WithEvents Label7 As Label
	Friend WithEvents Label1 As Label
	Friend WithEvents chkPersistent As CheckBox
End Class
