' Lists the rows of tblSites, sorted by site name, in a modal dialog, and lets the user add, edit
' or delete a site. Adding and editing go through frmLocation, deleting goes through DeleteMyRow,
' and the list is reloaded after each change that succeeds. LoadTheForm fills the list, shows the
' dialog and returns mbOK, which reports whether anything changed during the session. The menu
' items and a double-click reuse the button handlers. A check action colours the selected site's
' third cell according to whether its text appears among the lines from GetIPv4Addresses.
Imports System.Data.OleDb

Public Class frmLocations
    Dim msModuleName As String = "frmLocations"

    ''' <summary>
    ''' Reset to False when the dialog opens and set True after any add, edit or delete succeeds, so
    ''' the caller learns whether the sites changed.
    ''' </summary>
    Dim mbOK As Boolean = False

    Private Sub frmLocations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' If an error occurs, it is logged and the function returns False.
    ''' </summary>
    Public Function LoadTheForm(ByRef CallingForm As Form) As Boolean
        LoadTheForm = False

        Try
            mbOK = False

            Call LoadTheList(ListView1)

            ' ShowDialog blocks until the form closes, so mbOK, read next, includes every change
            ' made while the form was open.
            Me.ShowDialog(CallingForm)

            LoadTheForm = mbOK

        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "LoadTheForm", ex.Message, Erl())
        End Try

    End Function
    Private Function LoadTheList(ByRef MyList As ListView) As Boolean
        LoadTheList = False

        Dim MyCommand As New OleDbCommand

        Me.Cursor = Cursors.WaitCursor

        Dim myResults As OleDbDataReader

        Try

            MyList.Items.Clear()

            Dim strSQL As String = ""
            strSQL += " SELECT *  "
            strSQL += " FROM tblSites "
            strSQL += " ORDER BY SiteName "

            MyCommand = New OleDbCommand(strSQL, db)

            myResults = MyCommand.ExecuteReader()

            If myResults.HasRows Then
                While myResults.Read
                    Dim lvi As New ListViewItem
                    ' This lets the check action colour one sub-item cell without restyling the
                    ' whole row.
                    lvi.UseItemStyleForSubItems = False
                    ' ID is read by name, but sub-items are read by field position starting at 1.
                    ' The list's columns must therefore follow the table's field order, with ID in
                    ' field 0. For example, with three columns, fields 1 and 2 become the
                    ' sub-items.
                    lvi.Text = myResults.Item("ID").ToString
                    For i As Integer = 1 To MyList.Columns.Count - 1
                        lvi.SubItems.Add(myResults.Item(i).ToString)
                    Next

                    MyList.Items.Add(lvi)
                End While
            End If

            ' The integer count is converted to text when assigned.
            lblListCount.Text = MyList.Items.Count
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "LoadTheList", ex.Message, Erl())
        Finally
            Me.Cursor = Cursors.Default
            ' The reader is Nothing if ExecuteReader threw, hence the check before closing it.
            If myResults IsNot Nothing Then myResults.Close()
            myResults = Nothing
            MyCommand.Dispose()
            MyCommand = Nothing
        End Try
    End Function

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Passing 0 opens frmLocation for a new site. A True return causes the list to be
            ' reloaded and mbOK to be marked.
            If frmLocation.LoadTheForm(0, Me) Then
                Call LoadTheList(ListView1)
                mbOK = True
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdNew_Click", ex.Message, Erl())
        Finally
            lblListCount.Text = ListView1.Items.Count
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                ' SubItems(0) is the item text, which is the ID loaded by LoadTheList.
                If frmLocation.LoadTheForm(ListView1.SelectedItems(0).SubItems(0).Text, Me) Then
                    Call LoadTheList(ListView1)
                    mbOK = True
                End If
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdEdit_Click", ex.Message, Erl())
        Finally
            lblListCount.Text = ListView1.Items.Count
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                If ConfirmDeletion("") Then
                    ' The row in tblSites is deleted only after the user confirms.
                    If DeleteMyRow("tblSites", MakeZeroIfNull(ListView1.SelectedItems(0).SubItems(0).Text, ""), "ID") Then
                        Call LoadTheList(ListView1)
                        mbOK = True
                    End If
                End If
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "cmdDelete_Click", ex.Message, Erl())
        Finally
            lblListCount.Text = ListView1.Items.Count
        End Try
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        ' Passing Nothing is harmless here, because the handlers read neither sender nor e.
        cmdNew_Click(Nothing, Nothing)
    End Sub
    Private Sub CheckToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckToolStripMenuItem.Click
        cmdEdit_Click(Nothing, Nothing)
    End Sub
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        cmdDelete_Click(Nothing, Nothing)
    End Sub

    Private Sub CheckNowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckNowToolStripMenuItem.Click
        Try
            If ListView1.SelectedItems.Count > 0 Then
                Me.Cursor = Cursors.WaitCursor

                ' The third cell holds field 2 of the site row.
                Dim strIPtoCheck As String = ListView1.SelectedItems(0).SubItems(2).Text
                Dim strIPsToday As String = GetIPv4Addresses()
                ' Matches when the site IP is one of the lines GetIPv4Addresses returns, whole.
                If (vbCrLf & strIPsToday).Contains(vbCrLf & strIPtoCheck & vbCrLf) Then
                    ListView1.SelectedItems(0).SubItems(2).BackColor = Color.LightGreen
                Else
                    ListView1.SelectedItems(0).SubItems(2).BackColor = Color.LightPink
                End If
            End If
        Catch ex As Exception
            Call WriteToErrorLog(msModuleName, "CheckNowToolStripMenuItem_Click", ex.Message, Erl())
        Finally
            Me.Cursor = Cursors.Default
            Call SelectUnselectListViewItems(ListView1, False)
        End Try

    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' A double-click opens the selected site for editing, the same as the Edit button.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        cmdEdit_Click(Nothing, Nothing)
    End Sub

End Class
