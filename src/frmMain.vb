Imports System.Data.OleDb

Public Class frmMain
    Dim msModuleName As String = "frmMain"

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Creates data.db and translation.db beside the exe on the first start, and adds what
            ' is missing on later ones.
            VerifyDatabase()
            Call LoadTheList(ListView1)
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "frmMain_Load", ex.Message, Erl())
        End Try
    End Sub

    ''' <summary>
    ''' Column 0 holds the drive letter and column 6 the site name, where frmMap reads them; column 7
    ''' holds the mapping's ID with width 0, and Edit and Delete read it back from SubItems(7).
    ''' </summary>
    Private Function LoadTheList(ByRef MyList As ListView) As Boolean
        LoadTheList = False

        Me.Cursor = Cursors.WaitCursor

        Dim dtMappings As New DataTable

        Try
            Dim strSQL As String = ""
            strSQL += " SELECT tblMappings.DriveLetter, tblMappings.Path, tblMappings.UserName, tblMappings.Enabled, "
            strSQL += " tblMappings.UseCredentials, tblMappings.Persistent, tblSites.SiteName, tblMappings.ID "
            strSQL += " FROM tblSites INNER JOIN tblMappings ON tblSites.ID = tblMappings.tblSites_ID "
            strSQL += " ORDER BY tblMappings.DriveLetter "

            Using daMyList As New OleDbDataAdapter(New OleDbCommand(strSQL, db))
                daMyList.Fill(dtMappings)
            End Using

            ' DataTableToListView leaves the old items when the table is empty, so the list is
            ' cleared first.
            MyList.Items.Clear()
            LoadTheList = DataTableToListView(MyList, dtMappings)
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "LoadTheList", ex.Message, Erl())
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            If frmMap.LoadTheForm(0, Me) Then
                Call LoadTheList(ListView1)
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdNew_Click", ex.Message, Erl())
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                If frmMap.LoadTheForm(ListView1.SelectedItems(0).SubItems(7).Text, Me) Then
                    Call LoadTheList(ListView1)
                End If
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdEdit_Click", ex.Message, Erl())
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                If ConfirmDeletion("") Then
                    If DeleteMyRow("tblMappings", MakeZeroIfNull(ListView1.SelectedItems(0).SubItems(7).Text, ""), "ID") Then
                        Call LoadTheList(ListView1)
                    End If
                End If
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdDelete_Click", ex.Message, Erl())
        End Try
    End Sub
    Private Sub cmdSites_Click(sender As Object, e As EventArgs) Handles cmdSites.Click
        Try
            ' Deleting a site also deletes its mappings, so the list reloads after any change.
            If frmLocations.LoadTheForm(Me) Then
                Call LoadTheList(ListView1)
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdSites_Click", ex.Message, Erl())
        End Try
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        cmdEdit_Click(Nothing, Nothing)
    End Sub

End Class
