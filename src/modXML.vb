' Moves tabular data between XML files and ListView controls or DataTables, using a DataSet in
' each function. Reading goes through DataSet.ReadXml and uses only the first table of the file.
' Writing builds one named table from the ListView's column headers and item texts, then saves it
' with WriteXml. Each function catches any exception, logs it through WriteToErrorLog under this
' module's name, and returns False instead of throwing.
Option Explicit On
Imports System.IO

Module modXML

    Private msModuleName As String = "modXML"

    ''' <summary>
    ''' Fills MyList with one item per row of the file's first table: column 0 becomes the item text
    ''' and every later column a subitem. Returns True only when at least one item was added.
    ''' </summary>
    Public Function XMLToListView(ByVal MyList As ListView, ByVal XmlFile As String, Optional bShowReported As Boolean = True, Optional ByRef ds As DataSet = Nothing) As Boolean
        'function to load from a listview control from an xml file
        Dim lRow As Integer
        Dim lCol As Integer
        Dim LI As ListViewItem
        Dim bResult As Boolean = False
        ' Tracks ownership. A DataSet passed in by the caller is filled and handed back undisposed
        ' so it can be reused; only a DataSet created here is disposed in Finally.
        Dim bSelfCreated As Boolean = True
        If ds Is Nothing Then
            ds = New DataSet
        Else
            bSelfCreated = False
        End If

        Try
            ds.ReadXml(XmlFile)
            ' With zero rows the list keeps its old items and the result stays False. A file with
            ' no tables makes Tables(0) throw, which is logged as a failure.
            If ds.Tables(0).Rows.Count > 0 Then
                MyList.Items.Clear()
                For lRow = 0 To (ds.Tables(0).Rows.Count - 1)
                    If bShowReported Then
                        LI = New ListViewItem
                        LI.Text = ds.Tables(0).Rows(lRow)(0).ToString
                        For lCol = 1 To (ds.Tables(0).Columns.Count - 1)
                            LI.SubItems.Add(ds.Tables(0).Rows(lRow)(lCol).ToString)
                        Next
                        MyList.Items.Add(LI)
                        bResult = True
                    Else
                        ' This filter needs at least twelve columns. With fewer, the lookup throws
                        ' and the function returns False, but any items already added stay in the
                        ' list.
                        If ds.Tables(0).Rows(lRow)(11).ToString = "0" Then
                            LI = New ListViewItem
                            LI.Text = ds.Tables(0).Rows(lRow)(0).ToString
                            For lCol = 1 To (ds.Tables(0).Columns.Count - 1)
                                LI.SubItems.Add(ds.Tables(0).Rows(lRow)(lCol).ToString)
                            Next
                            MyList.Items.Add(LI)
                            bResult = True
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "XMLToListView", ex.Message, Erl)
            bResult = False
        Finally
            If bSelfCreated Then
                ds.Dispose()
                ds = Nothing
            End If
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Writes at most the first 50 ListView items as rows of a table named sTableName, with one
    ''' column per ListView column header. Returns True once any cell has been written.
    ''' </summary>
    Public Function ListViewToXML(ByVal MyList As ListView, ByVal XmlFile As String, ByVal sTableName As String) As Boolean
        Dim lCol As Integer
        Dim lRow As Integer
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim dr As DataRow
        Dim sValues() As String
        Dim bResult As Boolean = False
        Dim nRows As Integer
        Dim nCols As Integer

        Try
            dt = ds.Tables.Add(sTableName)
            ' only do the first 50 entries
            nRows = MyList.Items.Count - 1
            ' nRows is an upper index, so capping it at 49 covers indices 0 to 49, which is 50
            ' items.
            If nRows > 49 Then
                nRows = 49
            End If
            nCols = MyList.Columns.Count - 1

            For lCol = 0 To nCols
                dt.Columns.Add(MyList.Columns(lCol).Text)
            Next

            For lRow = 0 To nRows
                ' Items whose text is "-1" are left out but still count toward the 50-item limit.
                If MyList.Items(lRow).Text = "-1" Then
                    Continue For
                End If
                ' ReDim takes an upper bound, so an item with 3 subitems gets slots 0 to 3. The
                ' loop at 98 stops one short and copies only the 3 real values. SubItems(0) holds
                ' the item's own text.
                ReDim sValues(MyList.Items(lRow).SubItems.Count)
                With MyList.Items.Item(lRow)
                    For lCol = 0 To (MyList.Items(lRow).SubItems.Count - 1)
                        sValues(lCol) = .SubItems(lCol).Text
                    Next
                End With
                dr = dt.NewRow
                With dr
                    For lCol = sValues.GetLowerBound(0) To (sValues.GetUpperBound(0) - 1)
                        .Item(lCol) = sValues(lCol)
                        bResult = True
                    Next
                End With
                dt.Rows.Add(dr)
            Next lRow
            ' When the target file does not exist yet, WriteTextToFile is called with an empty
            ' string before WriteXml runs.
            If Not File.Exists(XmlFile) Then
                WriteTextToFile("", XmlFile, True)
            End If
            ds.WriteXml(XmlFile)
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ListViewToXML", ex.Message, Erl)
            bResult = False
        Finally
            ds.Dispose()
            ds = Nothing
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Loads a datatable from an xml file
    ''' </summary>
    ''' <param name="XmlFile">the file to load</param>
    ''' <param name="MyDataTable">The data table to load.  Pass be reference!</param>
    ''' <returns>Boolean - true/false for succes/failure</returns>
    Public Function XMLToDatatable(ByVal XmlFile As String, ByRef MyDataTable As DataTable) As Boolean
        'function to load datatable from an xml file
        Dim ds As New DataSet
        Dim bResult As Boolean = False

        Try
            ds.ReadXml(XmlFile)
            ' With zero rows, MyDataTable is left as the caller passed it, yet the function still
            ' returns True.
            If ds.Tables(0).Rows.Count > 0 Then
                'Should the user want to load into a dataset vs. a datatable, they could make their own function to do so.
                'Also, you can only pass BY REFERENCE to the datable, so a dataset would be loaded as well anyway as ds.tables(0)
                MyDataTable = ds.Tables(0)
            End If
            bResult = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "XMLToDatatable", ex.Message, Erl)
            bResult = False
        Finally
            ds.Dispose()
            ds = Nothing
        End Try

        Return bResult

    End Function

End Module
