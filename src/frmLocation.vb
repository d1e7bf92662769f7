Imports System.Data.OleDb

Public Class frmLocation

    Private msModuleName As String = "frmLocation"
    Private mbOK As Boolean = False

    ''' <summary>
    ''' ID 0 opens an empty form for a new site. True only when Save stored the record.
    ''' </summary>
    Public Function LoadTheForm(ByRef ID As Long, ByRef CallingForm As Form) As Boolean
        LoadTheForm = False

        Try
            lblID.Text = ID
            mbOK = False

            Call LoadTheRecord(ID)

            ' Blocks until Save or Cancel closes the dialog.
            Me.ShowDialog(CallingForm)

            LoadTheForm = mbOK

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl())
        End Try
    End Function

    Public Function LoadTheRecord(ByVal ID As Long) As Boolean
        LoadTheRecord = False

        Try
            Dim dtSite As New DataTable

            txtSiteName.Text = ""
            txtValidation.Text = ""
            txtSiteName.BackColor = SystemColors.Window

            If EntriesToDataTable(dtSite, "tblSites", ID) Then
                For Each oDataRow As DataRow In dtSite.Rows
                    txtSiteName.Text = oDataRow("SiteName").ToString
                    txtValidation.Text = oDataRow("Validation").ToString
                Next
                LoadTheRecord = True
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadTheRecord", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' An empty site name is highlighted and the dialog stays open.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If txtSiteName.Text.Trim = "" Then
                txtSiteName.BackColor = Color.LightPink
            ElseIf SaveTheRecord() Then
                mbOK = True
                Me.Close()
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
            ' Zero in lblID means a new row.
            Dim UpdateMode As Boolean = (CLng(lblID.Text) <> 0)
            If Not UpdateMode Then
                sSQL = " INSERT INTO tblSites ([SiteName], [Validation]) VALUES (@SiteName, @Validation) "
            Else
                sSQL = " Update tblSites Set [SiteName] = @SiteName, [Validation] = @Validation Where ID = @ID "
            End If

            oCommand = New OleDbCommand(sSQL, db)

            ' OleDb binds by position: the same order as the placeholders.
            oCommand.Parameters.AddWithValue("@SiteName", txtSiteName.Text)
            oCommand.Parameters.AddWithValue("@Validation", txtValidation.Text)
            If UpdateMode Then
                oCommand.Parameters.AddWithValue("@ID", CLng(lblID.Text))
            End If

            oCommand.ExecuteNonQuery()
            SaveTheRecord = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "SaveTheRecord", ex.Message, Erl())
        Finally
            oCommand.Dispose()
            oCommand = Nothing
        End Try
    End Function
End Class
