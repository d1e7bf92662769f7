' Windows Forms helpers for combo boxes and list views. Combo box entries pair an ID with display
' text. Rows from a DataTable or an OleDb query are copied into list views and combo boxes, and
' list view sorting flips direction on each call. A password mask can be switched on and off.
' Failures are written to the error log under msModuleName, except sorting, which only prints to
' the debug output. PopulateComboBox relies on the shared db object being usable after
' ConnectToDatabase returns True.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb

Module modControls
    ''' <summary>
    ''' Passed as the module name to each WriteToErrorLog call, so log entries show where the error
    ''' came from.
    ''' </summary>
    Private msModuleName As String = "modControls"

    ''' <summary>
    ''' Lets a combo box show mText while the caller reads the record ID from Value on the selected
    ''' item.
    ''' </summary>
    Public Class ComboBoxItem

        Private mText As String
        Private mValue As String

        Public Sub New(ByVal pValue As String, ByVal pText As String)

            mText = pText
            mValue = pValue

        End Sub

        Public ReadOnly Property Text() As String
            Get
                Return mText
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return mValue
            End Get
        End Property

        ''' <summary>
        ''' Combo boxes draw items through ToString, so returning mText keeps the ID out of what the
        ''' user sees.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mText
        End Function

    End Class

    ''' <summary>
    ''' Works like ComboBoxItem but also carries a Validation string for the caller; only Text is
    ''' displayed.
    ''' </summary>
    Public Class ComboBoxSiteItem

        Private mText As String
        Private mValue As String
        Private mValidation As String

        Public Sub New(ByVal pValue As String, ByVal pText As String, ByVal pValidation As String)

            mText = pText
            mValue = pValue
            mValidation = pValidation

        End Sub

        Public ReadOnly Property Text() As String
            Get
                Return mText
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                Return mValue
            End Get
        End Property

        Public ReadOnly Property Validation() As String
            Get
                Return mValidation
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return mText
        End Function

    End Class

    ''' <summary>
    ''' Sorts ListView rows by the text of one subitem column, in the direction fixed when the
    ''' comparer is built.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private col As Integer
        Private order As SortOrder

        Public Sub New()
            col = 0
            order = SortOrder.Ascending
        End Sub

        Public Sub New(ByVal column As Integer, ByVal order As SortOrder)

            col = column
            Me.order = order

        End Sub

        ''' <summary>
        ''' Compares as text, not as numbers: "10" sorts before "9" because "1" comes before "9".
        ''' Items with fewer subitems than col throw here.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim returnVal As Integer = -1

            returnVal = String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)

            ' Negating the result reverses the order without a second comparison path.
            If order = SortOrder.Descending _
            Then returnVal *= -1

            Return returnVal

        End Function

    End Class

    ''' <summary>
    ''' Sets Selected on every item in one pass. Any error is logged and the loop stops where it
    ''' failed.
    ''' </summary>
    Public Sub SelectUnselectListViewItems(ByRef MyListView As ListView, ByVal DoSelect As Boolean)

        Try

            Dim Cntr As Integer = 0

            For Cntr = 0 To MyListView.Items.Count - 1

                MyListView.Items(Cntr).Selected = DoSelect

            Next

        Catch ex As System.Exception

            WriteToErrorLog(msModuleName, "SelectUnselectListViewItems", ex.Message, Erl())

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the select helper, but sets the Checked state of each item.
    ''' </summary>
    Public Sub CheckUnCheckListViewItems(ByRef MyListView As ListView, ByVal DoCheck As Boolean)

        Try

            Dim Cntr As Integer = 0

            For Cntr = 0 To MyListView.Items.Count - 1

                MyListView.Items(Cntr).Checked = DoCheck

            Next

        Catch ex As System.Exception

            WriteToErrorLog(msModuleName, "CheckUnCheckListViewItems", ex.Message, Erl())

        End Try

    End Sub

    ''' <summary>
    ''' Each call on the same list flips between ascending and descending, unless ForceAscending
    ''' resets it to ascending.
    ''' </summary>
    Public Sub SortMyListViewByColumn(ByVal MyListView As ListView, ByVal SortColumn As Integer, Optional ByVal ForceAscending As Boolean = False)

        Try

            If ForceAscending Then
                MyListView.Sorting = SortOrder.Ascending
            Else
                ' A Sorting of None falls to the Else branch, so the first click on an unsorted
                ' list sorts ascending.
                If MyListView.Sorting = SortOrder.Ascending Then
                    MyListView.Sorting = SortOrder.Descending
                Else
                    MyListView.Sorting = SortOrder.Ascending
                End If
            End If

            ' The comparer takes the direction just stored in Sorting, so the view and the
            ' comparer always agree.
            MyListView.ListViewItemSorter = New ListViewItemComparer(SortColumn, MyListView.Sorting)

            MyListView.Sort()

        Catch ex As Exception

            System.Diagnostics.Debug.Print(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Column 0 of each row becomes the item text, and columns 1 and up become subitems in order.
    ''' An empty table leaves the list untouched and returns False.
    ''' </summary>
    Public Function DataTableToListView(ByRef MyList As ListView, ByRef MyDT As DataTable) As Boolean

        Dim ReturnVal As Boolean = False

        Try

            'NOTE: MyDT MUST contain ID in the first column

            If MyDT.Rows.Count > 0 Then

                'Clear the listview
                MyList.Items.Clear()

                Dim CntrR As Integer = 0

                'Populate the listview with the records from the DataTable
                For CntrR = 0 To MyDT.Rows.Count - 1

                    'Add each of the fields
                    Dim NewListViewItem As ListViewItem = MyList.Items.Add(MyDT.Rows(CntrR).Item(0).ToString)

                    Dim CntrC As Integer = 0

                    'Loop through and add each of the items to the Listview table,
                    'ignoring the first column, which is always our hidden IDs
                    'The ID column must always be first however
                    For CntrC = 1 To MyDT.Columns.Count - 1

                        NewListViewItem.SubItems.Add(MyDT.Rows(CntrR).Item(CntrC).ToString)

                        ' Only set inside the column loop, so a table with rows but just one
                        ' column still returns False.
                        ReturnVal = True

                    Next

                Next

            End If

        Catch ex As System.Exception

            WriteToErrorLog(msModuleName, "DataTableToListView", ex.Message, Erl())
            ReturnVal = False

        End Try

        Return ReturnVal

    End Function

    ''' <summary>
    ''' Toggles masking. With no mask (null char) it sets '*'. Otherwise assigning Nothing to the
    ''' Char gives the null char again, which shows plain text.
    ''' </summary>
    Public Sub ShowHidePassword(ByVal MyTextBox As TextBox)

        Try

            If MyTextBox.PasswordChar = vbNullChar Then
                MyTextBox.PasswordChar = "*"c
            Else
                MyTextBox.PasswordChar = Nothing
            End If

        Catch ex As Exception

            WriteToErrorLog(msModuleName, "ShowHidePassword", ex.Message, Erl())

        End Try

    End Sub

    ''' <summary>
    ''' MyComboBox is late bound, so any object with an Items collection works. Returns True once
    ''' the query has run, even if it returned no rows.
    ''' </summary>
    Public Function PopulateComboBox(ByRef MyComboBox As Object, ByVal sTableName As String, ByVal sField As String) As Boolean

        Dim ReturnVal As Boolean = False

        Dim MyCmd As New OleDbCommand
        Dim MyRdr As OleDbDataReader

        Try

            ' If the connection cannot be made, the box keeps its old items and the function
            ' returns False.
            If ConnectToDatabase(db, "") Then

                'Clear the existing list
                MyComboBox.Items.Clear()

                Dim sSql As String = ""

                sSql += " SELECT ID, " & sField
                sSql += " FROM  " & sTableName
                sSql += " ORDER BY " & sField

                MyCmd = New OleDbCommand(sSql, db)

                MyRdr = MyCmd.ExecuteReader

                If MyRdr.HasRows Then

                    Do While MyRdr.Read

                        Dim item As ComboBoxItem = New ComboBoxItem(MyRdr.Item("ID").ToString, MyRdr.Item(1).ToString)
                        MyComboBox.Items.Add(item)

                    Loop

                End If

                ReturnVal = True

            End If

        Catch ex As System.Exception

            WriteToErrorLog(msModuleName, "PopulateComboBox", ex.Message, Erl())

        Finally

            ' Runs on success and failure alike. The reader is only closed if ExecuteReader got
            ' far enough to assign it.
            If MyRdr IsNot Nothing Then MyRdr.Close()
            MyRdr = Nothing

            MyCmd.Dispose()
            MyCmd = Nothing

        End Try

        Return ReturnVal

    End Function

End Module
