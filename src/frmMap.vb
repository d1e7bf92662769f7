' Edits one drive-mapping record in a modal dialog. LoadTheForm fills the drive and site combos,
' copies the stored row into the controls through LoadTheRecord, then shows the form. On Save,
' ValidateControls checks the inputs and SaveTheRecord writes them back. The shared flag mbOK
' tells the caller whether a save succeeded. A form ID of zero creates a new row; any other ID
' updates that row.
Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Cryptography
Imports Microsoft.Win32

Public Class frmMap

    ''' <summary>
    ''' Passed as the module tag to every WriteToErrorLog call, so logged errors can be traced back
    ''' to this form.
    ''' </summary>
    Private msModuleName As String = "frmMap"
    ''' <summary>
    ''' Stays False from the start of each LoadTheForm call until cmdSave_Click saves successfully.
    ''' Closing the dialog any other way leaves it False.
    ''' </summary>
    Private mbOK As Boolean = False

    ''' <summary>
    ''' Counts the failing inputs rather than stopping at the first one. Each failing input is
    ''' colored LightPink and each passing one is reset to SystemColors.Control, so every problem is
    ''' shown together. If an exception occurs, the function keeps its initial False.
    ''' </summary>
    Private Function ValidateControls() As Boolean
        ValidateControls = False

        Try
            Dim tnError As Integer = 0

            '-- Drive To Map
            If cboDriveToMap.SelectedIndex = -1 Then
                tnError += 1
                LabelDriveToMap.BackColor = Color.LightPink
            Else
                '-- Check if the drive letter is in use first
                If LetterIsAlreadyUsed() Then
                    tnError += 1
                    LabelDriveToMap.BackColor = Color.LightPink
                Else
                    LabelDriveToMap.BackColor = SystemColors.Control
                End If

            End If

            '-- Share path validation
            If txtPath.Text.Trim = "" Then
                tnError += 1
                txtPath.BackColor = Color.LightPink
            Else
                txtPath.BackColor = SystemColors.Control
            End If

            '-- Site name validation
            If cboSiteName.SelectedIndex = -1 Then
                tnError += 1
                LabelSiteName.BackColor = Color.LightPink
            Else
                LabelSiteName.BackColor = SystemColors.Control
            End If

            ValidateControls = (tnError = 0)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ValidateControls", ex.Message, Erl())
        End Try
    End Function

    Private Function LetterIsAlreadyUsed()
        LetterIsAlreadyUsed = False

        Try
            For Each m As ListViewItem In frmMain.ListView1.Items
                If m.Text = cboDriveToMap.Text And m.SubItems(6).Text = cboSiteName.Text Then

                End If
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LetterIsAlreadyUsed", ex.Message, Erl())
        End Try
    End Function

    Private Sub PopulateLocationCombo()
        Try
            Dim oValueTable As New DataTable

            ' The combo is cleared only when the conversion succeeds. If it fails, the existing
            ' items stay.
            If XMLToDatatable(gsXmlLocations, oValueTable) Then
                '-- Clear the combo
                cboSiteName.Items.Clear()

                For Each oDataRow As DataRow In oValueTable.Rows
                    cboSiteName.Items.Add(oDataRow(0).ToString)
                Next
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "PopulateLocationCombo", ex.Message, Erl())
        End Try
    End Sub

    Private Sub frmMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Control flows in this order: fill the combos, load the record, then block in ShowDialog
    ''' until the form closes. The combos must be filled before LoadTheRecord so the stored drive
    ''' and site text can match existing items. Returns True only if the user saved.
    ''' </summary>
    Public Function LoadTheForm(ByRef ID As Long, ByRef CallingForm As Form) As Boolean
        LoadTheForm = False

        Try
            ' The ID is kept in lblID because SaveTheRecord reads it back later to choose between
            ' INSERT and UPDATE.
            lblID.Text = ID
            ' Reset here so that a reused form instance does not report an earlier save.
            mbOK = False

            '-- Load up the combos
            PopulateDriveCombo()
            PopulateComboBox(cboSiteName, "tblSites", "SiteName")

            ' The string result of LoadTheRecord is not used here.
            Call LoadTheRecord(ID)

            Me.ShowDialog(CallingForm)

            If mbOK Then
                LoadTheForm = True
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl())
        End Try
    End Function

    Public Function LoadTheRecord(ByVal ID As Long) As String
        LoadTheRecord = ""

        Dim oCommand As New OleDbCommand
        Dim oData As OleDb.OleDbDataReader
        Dim sSQL As String

        Try
            sSQL = ""
            sSQL = sSQL & " SELECT tblSites.SiteName, tblMappings.tblSites_ID, tblMappings.DriveLetter, tblMappings.Path, tblMappings.Enabled, tblMappings.UseCredentials, tblMappings.UserName, tblMappings.UserPassword, tblMappings.Persistent  "
            sSQL = sSQL & " FROM tblSites INNER JOIN tblMappings ON tblSites.ID = tblMappings.tblSites_ID  "
            sSQL = sSQL & " WHERE (((tblMappings.ID)=" & ID & ")); "

            oCommand = New OleDb.OleDbCommand(sSQL, db)
            oData = oCommand.ExecuteReader()

            ' If no row matches the ID, the controls keep whatever they already hold. If several
            ' rows match, the last one read wins.
            If oData.HasRows Then
                While oData.Read()
                    cboDriveToMap.Text = oData.Item("DriveLetter").ToString()
                    txtPath.Text = oData.Item("Path").ToString
                    txtUser.Text = oData.Item("UserName").ToString
                    ' DecryptString undoes the EncryptString applied in SaveTheRecord.
                    txtPassword.Text = DecryptString(oData.Item("UserPassword").ToString)
                    ' CBool accepts text such as "True" or "False". An empty value throws, which
                    ' jumps to the Catch and leaves the controls after this line unfilled.
                    chkEnable.Checked = CBool(oData.Item("Enabled").ToString)
                    chkUseCrednetials.Checked = CBool(oData.Item("UseCredentials").ToString)
                    cboSiteName.Text = oData.Item("SiteName").ToString
                    chkPersistent.Checked = CBool(oData.Item("Persistent").ToString)
                End While
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheRecord", ex.Message, Erl())
        Finally
            oCommand.Dispose()
            oCommand = Nothing
            ' oData is still Nothing if ExecuteReader threw, so it is checked before Close. The
            ' reader is closed even when reading fails.
            If oData IsNot Nothing Then oData.Close()
            oData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tries letters D through Z in alphabetical order and adds only those for which
    ''' DriveLetterAvailable returns True. A, B and C are never offered.
    ''' </summary>
    Private Sub PopulateDriveCombo()
        '-- Add the drives
        Try
            If DriveLetterAvailable("d:\") Then cboDriveToMap.Items.Add("D:")
            If DriveLetterAvailable("e:\") Then cboDriveToMap.Items.Add("E:")
            If DriveLetterAvailable("f:\") Then cboDriveToMap.Items.Add("F:")
            If DriveLetterAvailable("g:\") Then cboDriveToMap.Items.Add("G:")
            If DriveLetterAvailable("h:\") Then cboDriveToMap.Items.Add("H:")
            If DriveLetterAvailable("i:\") Then cboDriveToMap.Items.Add("I:")
            If DriveLetterAvailable("j:\") Then cboDriveToMap.Items.Add("J:")
            If DriveLetterAvailable("k:\") Then cboDriveToMap.Items.Add("K:")
            If DriveLetterAvailable("l:\") Then cboDriveToMap.Items.Add("L:")
            If DriveLetterAvailable("m:\") Then cboDriveToMap.Items.Add("M:")
            If DriveLetterAvailable("n:\") Then cboDriveToMap.Items.Add("N:")
            If DriveLetterAvailable("o:\") Then cboDriveToMap.Items.Add("O:")
            If DriveLetterAvailable("p:\") Then cboDriveToMap.Items.Add("P:")
            If DriveLetterAvailable("q:\") Then cboDriveToMap.Items.Add("Q:")
            If DriveLetterAvailable("r:\") Then cboDriveToMap.Items.Add("R:")
            If DriveLetterAvailable("s:\") Then cboDriveToMap.Items.Add("S:")
            If DriveLetterAvailable("t:\") Then cboDriveToMap.Items.Add("T:")
            If DriveLetterAvailable("u:\") Then cboDriveToMap.Items.Add("U:")
            If DriveLetterAvailable("v:\") Then cboDriveToMap.Items.Add("V:")
            If DriveLetterAvailable("w:\") Then cboDriveToMap.Items.Add("W:")
            If DriveLetterAvailable("x:\") Then cboDriveToMap.Items.Add("X:")
            If DriveLetterAvailable("y:\") Then cboDriveToMap.Items.Add("Y:")
            If DriveLetterAvailable("z:\") Then cboDriveToMap.Items.Add("Z:")
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "PopulateDriveCombo", ex.Message, Erl())
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' The form closes only after both validation and the save pass. Otherwise it stays
            ' open with the pink highlights visible.
            If ValidateControls() Then
                If SaveTheRecord() Then
                    mbOK = True
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSave_Click", ex.Message, Erl())
        End Try
    End Sub

    Public Function SaveTheRecord() As Boolean
        SaveTheRecord = False
        Dim oCommand As New OleDbCommand
        Dim sSQL As String

        Try
            sSQL = ""
            ' A zero ID means a new record, which uses INSERT. For example, ID 0 leads to INSERT,
            ' while ID 42 leads to UPDATE with @ID bound to 42.
            Dim UpdateMode As Boolean = (CDbl(lblID.Text) <> 0)
            If Not UpdateMode Then
                sSQL = sSQL & " INSERT INTO tblMappings "
                sSQL = sSQL & "  ([DriveLetter], [Path], [UserName], [UserPassword], [Enabled], [UseCredentials], [tblSites_ID], [Persistent] )"
                sSQL = sSQL & " VALUES (@DriveLetter, @Path, @UserName, @UserPassword, @Enabled, @UseCredentials, @tblSites_ID, @Persistent ) "
            Else
                sSQL = sSQL & " Update tblMappings Set "
                sSQL = sSQL & "  [DriveLetter] = @DriveLetter "
                sSQL = sSQL & " , [Path] = @Path "
                sSQL = sSQL & " , [UserName] = @UserName "
                sSQL = sSQL & " , [UserPassword] = @UserPassword "
                sSQL = sSQL & " , [Enabled] = @Enabled "
                sSQL = sSQL & " , [UseCredentials] = @UseCredentials "
                sSQL = sSQL & " , [tblSites_ID] = @tblSites_ID "
                sSQL = sSQL & " , [Persistent] = @Persistent "
                sSQL = sSQL & " Where ID = @ID "
            End If

            oCommand = New OleDb.OleDbCommand(sSQL, db)

            ' OleDb binds parameters by position, not by name. These additions must follow the
            ' placeholder order in sSQL, which is why @ID, the last placeholder in the UPDATE, is
            ' added last.
            oCommand.Parameters.AddWithValue("@DriveLetter", cboDriveToMap.Text)
            oCommand.Parameters.AddWithValue("@Path", txtPath.Text)
            oCommand.Parameters.AddWithValue("@UserName", txtUser.Text)
            ' The password is stored in encrypted form, and LoadTheRecord decrypts it with
            ' DecryptString.
            oCommand.Parameters.AddWithValue("@UserPassword", EncryptString(txtPassword.Text))
            oCommand.Parameters.AddWithValue("@Enabled", chkEnable.Checked)
            oCommand.Parameters.AddWithValue("@UseCredentials", chkUseCrednetials.Checked)
            ' The site key is read late-bound from the value member of the selected item. It
            ' depends on the items that PopulateComboBox put in cboSiteName.
            oCommand.Parameters.AddWithValue("@tblSites_ID", cboSiteName.SelectedItem.value)
            oCommand.Parameters.AddWithValue("@Persistent", chkPersistent.Checked)
            If UpdateMode Then
                oCommand.Parameters.AddWithValue("@ID", CInt(lblID.Text))
            End If

            oCommand.ExecuteNonQuery()
            SaveTheRecord = True
        Catch ex As Exception
            ' Errors here go only to the debug output, not to WriteToErrorLog. The False result
            ' keeps the dialog open.
            Debug.Print(ex.Message)
            SaveTheRecord = False
        Finally
            oCommand.Dispose()
            oCommand = Nothing
        End Try
    End Function

    Private Sub cboDriveToMap_DropDown(sender As Object, e As EventArgs) Handles cboDriveToMap.DropDown
        ' Restores the normal background whenever the drive list is opened.
        cboDriveToMap.BackColor = SystemColors.Window
    End Sub

    Private Sub cboDriveToMap_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDriveToMap.SelectedIndexChanged
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        ' Passes the current path text to BrowseMyFolder along with the dialog.
        BrowseMyFolder(FolderBrowserDialog1, txtPath.Text)
    End Sub

    Private Sub chkUseCrednetials_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseCrednetials.CheckedChanged
        ' Only the color of the user name and password boxes changes. They remain editable either
        ' way, and SaveTheRecord writes their contents regardless of this box.
        If chkUseCrednetials.Checked Then
            txtUser.BackColor = SystemColors.Window
            txtPassword.BackColor = SystemColors.Window
        Else
            txtUser.BackColor = Color.WhiteSmoke
            txtPassword.BackColor = Color.WhiteSmoke
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking this label calls ShowHidePassword on the password box.
    ''' </summary>
    Private Sub Label4_DoubleClick(sender As Object, e As EventArgs) Handles Label4.DoubleClick
        ShowHidePassword(txtPassword)
    End Sub

    Private Sub chkEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnable.CheckedChanged
        ' Unchecking Enable disables the whole details group box. The checkbox state is still
        ' saved as the Enabled column.
        GroupBoxDetails.Enabled = chkEnable.Checked
    End Sub
End Class
