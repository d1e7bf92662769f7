' STAND-IN for System.Data.OleDb with the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which are
' Windows components that Mono lacks. It holds only the members DriveMapper calls, and hands the
' work on to SQLite through Mono.Data.Sqlite. The Jet SQL that DriveMapper sends is read as Jet
' reads it: COUNTER gives a counter key, "Delete * From" deletes, parameters bind by position, and
' a FOREIGN KEY constraint's cascades are carried out by triggers.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>
        ''' The Data Source of the connection string opens, and when missing creates, a SQLite
        ''' file. Backslashes become slashes, as MONO_IOMAP maps them for File.Exists.
        ''' </summary>
        Public Sub Open()
            Dim sPath As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            Sqlite = New SqliteConnection("Data Source=" & sPath.Replace("\", "/"))
            Sqlite.Open()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal sName As String, ByVal oValue As Object) As OleDbParameter
            Dim MyParameter As New OleDbParameter With {.ParameterName = sName, .Value = oValue}
            Add(MyParameter)
            Return MyParameter
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sText As String, ByVal MyConnection As OleDbConnection)
            CommandText = sText
            Connection = MyConnection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Using MyCommand As SqliteCommand = ToSqlite()
                Return MyCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Using MyCommand As SqliteCommand = ToSqlite(), MyReader As SqliteDataReader = MyCommand.ExecuteReader()
                Return New OleDbDataReader(MyReader)
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using MyCommand As SqliteCommand = ToSqlite()
                Return MyCommand.ExecuteScalar()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' The SQLite command for this Jet text, its parameters bound in the order they were added.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim MyCommand As New SqliteCommand(JetToSqlite(CommandText), Connection.Sqlite)
            For Each MyParameter As OleDbParameter In Parameters
                MyCommand.Parameters.Add(New SqliteParameter With {.Value = MyParameter.Value})
            Next
            Return MyCommand
        End Function

        Private Shared Function JetToSqlite(ByVal sSQL As String) As String
            sSQL = Regex.Replace(sSQL, "COUNTER\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            sSQL = Regex.Replace(sSQL, "DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            sSQL = Regex.Replace(sSQL, "@\w+", "?")

            ' ALTER TABLE Foreign ADD CONSTRAINT Name FOREIGN KEY (Key) REFERENCES Reference (Field)
            Dim MyMatch As Match = Regex.Match(sSQL, "ALTER\s+TABLE\s+(\w+)\s+ADD\s+CONSTRAINT\s+(\w+)\s+FOREIGN\s+KEY\s*\((\w+)\)\s*REFERENCES\s+(\w+)\s*\((\w+)\)(.*)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If MyMatch.Success Then
                Dim sForeign As String = MyMatch.Groups(1).Value
                Dim sName As String = MyMatch.Groups(2).Value
                Dim sKey As String = MyMatch.Groups(3).Value
                Dim sReference As String = MyMatch.Groups(4).Value
                Dim sField As String = MyMatch.Groups(5).Value
                Dim sRest As String = MyMatch.Groups(6).Value.ToUpper
                sSQL = ""
                If sRest.Contains("ON DELETE CASCADE") Then
                    sSQL &= " CREATE TRIGGER " & sName & "_Delete AFTER DELETE ON " & sReference &
                            " BEGIN DELETE FROM " & sForeign & " WHERE " & sKey & " = OLD." & sField & "; END; "
                End If
                If sRest.Contains("ON UPDATE CASCADE") Then
                    sSQL &= " CREATE TRIGGER " & sName & "_Update AFTER UPDATE OF " & sField & " ON " & sReference &
                            " BEGIN UPDATE " & sForeign & " SET " & sKey & " = NEW." & sField & " WHERE " & sKey & " = OLD." & sField & "; END; "
                End If
            End If
            Return sSQL
        End Function
    End Class

    ''' <summary>
    ''' Holds the rows it was given, so that the SQLite reader is closed at once; Close lets them go.
    ''' </summary>
    Public Class OleDbDataReader
        Private mNames As New List(Of String)
        Private mRows As New List(Of Object())
        Private miRow As Integer = -1

        Friend Sub New(ByVal MyReader As SqliteDataReader)
            For i As Integer = 0 To MyReader.FieldCount - 1
                mNames.Add(MyReader.GetName(i))
            Next
            While MyReader.Read()
                Dim aValues(MyReader.FieldCount - 1) As Object
                MyReader.GetValues(aValues)
                mRows.Add(aValues)
            End While
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mRows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            miRow += 1
            Return miRow < mRows.Count
        End Function

        Public Sub Close()
            mRows.Clear()
        End Sub

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As Object
            Get
                Return mRows(miRow)(iIndex)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal sName As String) As Object
            Get
                Dim iIndex As Integer = mNames.FindIndex(Function(s) String.Equals(s, sName, StringComparison.OrdinalIgnoreCase))
                If iIndex < 0 Then Throw New IndexOutOfRangeException(sName)
                Return Item(iIndex)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private mCommand As OleDbCommand

        Public Sub New(ByVal MyCommand As OleDbCommand)
            mCommand = MyCommand
        End Sub

        Public Function Fill(ByVal MyTable As DataTable) As Integer
            Using MyCommand As SqliteCommand = mCommand.ToSqlite(), MyAdapter As New SqliteDataAdapter(MyCommand)
                Return MyAdapter.Fill(MyTable)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
