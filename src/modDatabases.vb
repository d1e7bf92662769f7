' Builds, opens and queries two Jet database files kept in the application folder: one for
' application data and one for form translation text. VerifyDatabase drives the setup.
' CreateDatabase makes a missing file through ADOX, and ConnectToDatabase opens a module-level
' OleDbConnection. CreateAccessTable, AddColumnToTable, AddIndexToTable and
' AddRelationshipToDatabase then issue DDL on that open connection. When no connection is passed,
' the helpers fall back to the global db, so db must already be open before the calls that never
' connect on their own. Every method wraps its work in a Try whose Catch discards the exception,
' so failure shows only in the returned value.
Option Explicit On
Imports System.Data.OleDb


Public Module modDatabases
    '============================================================================
    'Globals
    '============================================================================
    Private msModuleName As String = "modDatabases"
    ''' <summary>
    ''' Both paths are built once, when the module is first used, from the folder of the running
    ''' executable.
    ''' </summary>
    Public gsDatabasePath As String = My.Application.Info.DirectoryPath & "\data.db"
    Public gsTransaltionDatabasePath As String = My.Application.Info.DirectoryPath & "\translation.db"
    ''' <summary>
    ''' Starts as Nothing. ConnectToDatabase receives it ByRef, creates the connection and assigns
    ''' it back here, and the helpers use this field whenever no connection is passed to them.
    ''' </summary>
    Public db As OleDb.OleDbConnection
    ''' <summary>
    ''' Created at declaration, so ConnectToDatabase only has to set its connection string and open
    ''' it.
    ''' </summary>
    Public dbTransaltion As New OleDb.OleDbConnection
    ''' <summary>
    ''' Turned into Jet DDL type keywords by DataTypeName when columns are added or renamed.
    ''' </summary>
    Public Enum AccessDataType_e
        AUTONUMBER_e
        BYTE_e
        CURRENCY_e
        DATETIME_e
        INTEGER_e
        LONG_e
        MEMO_e
        SINGLE_e
        TEXT_e
        YESNO_e
    End Enum

    ''' <summary>
    ''' Holds one track row; tblAlbums_ID follows the same tblName_ID pattern this module uses for
    ''' the tblSites_ID foreign key.
    ''' </summary>
    Public Structure Track_struc
        Dim ID As Long
        Dim tblAlbums_ID As Long
        Dim Track_Position As String
        Dim Track_Title As String
        Dim Track_Duration As String
    End Structure

    '----------------------------------------------------------------------------
    ' Name: VerifyDatabase
    ' Parameters: Nothing
    ' Returns: Boolean
    '----------------------------------------------------------------------------
    Public Function VerifyDatabase() As Boolean
        ' Nothing assigned to a Boolean is False, so the function reports failure unless it
        ' reaches the end of the Try.
        Dim bSuccess As Boolean = Nothing
        Try
            'verify Main Database
            CreateDatabase()
            Dim MyTable As String = Nothing
            ' CreateDatabase must run before this, because ConnectToDatabase returns False without
            ' opening anything when the file does not exist. The result of every step below is
            ' ignored, so an existing table, column or index makes only that step fail while the
            ' rest still run.
            If ConnectToDatabase(db, gsDatabasePath) = True Then
                'Sites Table
                '------------------------------------------------------------------------------
                MyTable = "tblSites"
                ' The table is created with only an ID COUNTER PRIMARY KEY column, so the ID
                ' column added next fails on a new table and is simply skipped.
                CreateAccessTable(MyTable, db)
                AddColumnToTable(MyTable, "ID", AccessDataType_e.AUTONUMBER_e, , db)
                AddColumnToTable(MyTable, "SiteName", AccessDataType_e.TEXT_e, , db)
                AddColumnToTable(MyTable, "Validation", AccessDataType_e.TEXT_e, , db)
                AddIndexToTable(MyTable, "ID", True, "tblSites_ID_AutoNumber")
                'Mappings Table
                MyTable = "tblMappings"
                ' No connection is passed here or to several calls below, but every helper falls
                ' back to the global db, so all of them target the main database.
                CreateAccessTable(MyTable)
                AddColumnToTable(MyTable, "ID", AccessDataType_e.AUTONUMBER_e, , db)
                AddColumnToTable(MyTable, "tblSites_ID", AccessDataType_e.LONG_e, , db)
                AddColumnToTable(MyTable, "DriveLetter", AccessDataType_e.TEXT_e)
                AddColumnToTable(MyTable, "Path", AccessDataType_e.TEXT_e)
                AddColumnToTable(MyTable, "Password", AccessDataType_e.TEXT_e)
                AddColumnToTable(MyTable, "Enabled", AccessDataType_e.YESNO_e)
                AddColumnToTable(MyTable, "UseCredentials", AccessDataType_e.YESNO_e)
                AddColumnToTable(MyTable, "UserName", AccessDataType_e.TEXT_e)
                AddColumnToTable(MyTable, "UserPassword", AccessDataType_e.TEXT_e)
                AddColumnToTable(MyTable, "Persistent", AccessDataType_e.YESNO_e)
                AddIndexToTable(MyTable, "ID", True, "tblMappings_ID_AutoNumber")
                AddIndexToTable(MyTable, "tblSites_ID", False, "tblSites_ID_index")
                ' Links tblMappings.tblSites_ID to tblSites.ID with cascading delete and update,
                ' so deleting a site also deletes its mappings.
                AddRelationshipToDatabase("tblMappings", "tblSites", "SitesToMapping", "tblSites_ID", "ID", True, True)
            End If

            'verify translation database and tables
            CreateDatabase(gsTransaltionDatabasePath)
            MyTable = "tblTranslation"
            ' Uses its own connection field, so the main and translation databases stay open side
            ' by side.
            If ConnectToDatabase(dbTransaltion, gsTransaltionDatabasePath) = True Then
                CreateAccessTable(MyTable, dbTransaltion)
                ' The sExtra argument "(50)" is appended after the type, giving TEXT (50), a text
                ' column limited to 50 characters.
                AddColumnToTable(MyTable, "FormName", AccessDataType_e.TEXT_e, "(50)", dbTransaltion)
                AddColumnToTable(MyTable, "ParentName", AccessDataType_e.TEXT_e, "(50)", dbTransaltion)
                AddColumnToTable(MyTable, "ControlName", AccessDataType_e.TEXT_e, "(50)", dbTransaltion)
                AddColumnToTable(MyTable, "English", AccessDataType_e.TEXT_e, "(255)", dbTransaltion)
                AddColumnToTable(MyTable, "French", AccessDataType_e.TEXT_e, "(255)", dbTransaltion)
                AddColumnToTable(MyTable, "InUse", AccessDataType_e.YESNO_e, , dbTransaltion)
                ' A comma-separated field list makes AddIndexToTable build one composite unique
                ' index, so each FormName, ParentName and ControlName combination can appear only
                ' once.
                AddIndexToTable(MyTable, "FormName,ParentName,ControlName", True, "NoDupes_index", dbTransaltion)
            End If

            ' Only an exception escaping a helper skips this line. The helpers report their own
            ' failures through return values that are ignored here, so True means the sequence
            ' ran, not that every step succeeded.
            bSuccess = True
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function


    '----------------------------------------------------------------------------
    ' Name: RenameFieldInTable
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function RenameFieldInTable(ByVal TableName As String, ByVal OldFieldName As String, ByVal NewFieldName As String, ByVal MyDataType As AccessDataType_e, Optional ByVal sExtra As String = "") As Object
        ' Returned boxed as an Object, so callers read False unless all three statements
        ' completed.
        Dim bSuccess As Boolean = False
        Try
            ' Always runs on the global db and never calls ConnectToDatabase, so that connection
            ' must already be open.
            Using MyCommand As New OleDbCommand
                MyCommand.Connection = db

                'Add New Column
                MyCommand.CommandText = "ALTER TABLE [" & TableName & "] ADD COLUMN " & NewFieldName & " " & DataTypeName(MyDataType) & " " & sExtra
                MyCommand.ExecuteNonQuery()

                'update new column with data from prev
                MyCommand.CommandText = "UPDATE [" & TableName & "] SET [" & TableName & "].[" & NewFieldName & "] = [" & TableName & "].[" & OldFieldName & "]"
                MyCommand.ExecuteNonQuery()

                'drop old row
                MyCommand.CommandText = "ALTER TABLE [" & TableName & "] DROP COLUMN [" & OldFieldName & "]"
                MyCommand.ExecuteNonQuery()

                bSuccess = True
            End Using
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function


    '----------------------------------------------------------------------------
    ' Name: DataTypeName
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function DataTypeName(ByVal MyType As AccessDataType_e) As String
        ' An enum value without a Case below returns this empty string, which leaves a column
        ' definition without a type.
        Dim sReturn As String = ""
        Try
            Select Case MyType
                Case AccessDataType_e.AUTONUMBER_e
                    ' The AUTONUMBER choice also carries PRIMARY KEY, so any column added with it
                    ' becomes the table key as well.
                    sReturn = "COUNTER PRIMARY KEY"
                Case AccessDataType_e.BYTE_e
                    sReturn = "BYTE"
                Case AccessDataType_e.CURRENCY_e
                    sReturn = "CURRENCY"
                Case AccessDataType_e.DATETIME_e
                    sReturn = "DATETIME"
                Case AccessDataType_e.INTEGER_e
                    sReturn = "INTEGER"
                Case AccessDataType_e.LONG_e
                    sReturn = "LONG"
                Case AccessDataType_e.MEMO_e
                    sReturn = "MEMO"
                Case AccessDataType_e.SINGLE_e
                    sReturn = "SINGLE"
                Case AccessDataType_e.TEXT_e
                    sReturn = "TEXT"
                Case AccessDataType_e.YESNO_e
                    sReturn = "YESNO"
            End Select
        Catch ex As Exception
        End Try
        Return sReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: ReturnFullSQLFromCommand
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function ReturnFullSQLFromCommand(ByVal MyCommand As OleDb.OleDbCommand) As String
        Dim sReturn As String = ""
        Dim sFullText As String = ""
        Try
            'replace parameters with values
            sFullText = MyCommand.CommandText
            For Each MyParameter As System.Data.OleDb.OleDbParameter In MyCommand.Parameters
                ' Plain text replacement. If one parameter name is the start of another (such as
                ' @Entry and @Entry_Date), the longer name is also changed, so the result depends
                ' on parameter order. Values pass through ObjectToDatabase with
                ' DoubleQuoteStrings, so text appears wrapped in double quotes.
                sFullText = sFullText.Replace(MyParameter.ParameterName, ObjectToDatabase(MyParameter.Value, False, True, False))
            Next MyParameter

            ' Collapses every pair of adjacent double-quote characters anywhere in the text into
            ' one.
            sReturn = sFullText.Replace("""""", """")
        Catch ex As Exception
        End Try
        Return sReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: ObjectToDatabase
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function ObjectToDatabase(ByVal oValue As Object, Optional ByVal AddSingleQuotesIfString As Boolean = False, Optional ByVal DoubleQuoteStrings As Boolean = False, Optional ByVal DoubleQuoteBlanks As Boolean = False) As Object
        ' Stays Nothing if an exception occurs, so callers get Nothing rather than text on
        ' failure.
        Dim oReturn As Object = Nothing
        Try
            ' Both the missing-value branch and the blank branch below return either an empty
            ' string or three double-quote characters, depending on DoubleQuoteBlanks.
            If oValue Is Nothing = True Then
                If DoubleQuoteBlanks = True Then
                    oReturn = """" & """" & """"
                Else
                    oReturn = ""
                End If
            Else
                'figure out the type of value
                If IsNumeric(oValue) = True Then
                    'no special formatting is needed for this type of data
                    oReturn = oValue
                Else
                    'String, date, boolean
                    If oValue.ToString = "" Then
                        If DoubleQuoteBlanks = True Then
                            oReturn = """" & """" & """"
                        Else
                            oReturn = ""
                        End If
                    Else
                        ' Values that IsDate accepts come out as text in year-month-day 24-hour
                        ' order, whatever the current culture's date format.
                        If IsDate(oValue) = True Then
                            oReturn = Format(oValue, "yyyy-MM-dd HH:mm:ss")
                        Else
                            'String
                            If AddSingleQuotesIfString = True Then
                                oReturn = "'" & oValue.ToString.Replace("'", "''") & "'"
                            Else
                                If DoubleQuoteStrings = True Then
                                    oReturn = """" & oValue.ToString.Replace("'", "''") & """"
                                Else
                                    oReturn = oValue.ToString.Replace("'", "''")
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return oReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: StringToDB
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function StringToDB(ByVal sString As String) As Object
        ' This DBNull is also what comes back when sString is Nothing, because the Trim call below
        ' throws and the Catch keeps this initial value.
        Dim oReturn As Object = DBNull.Value

        Try
            ' The comparison is case-sensitive after trimming, so "  NULL " gives DBNull while
            ' "null" is stored as text. Non-blank input is returned untrimmed.
            If sString.Trim = "" Or sString.Trim = "NULL" Then
                oReturn = DBNull.Value
            Else
                oReturn = sString
            End If
        Catch ex As Exception
        End Try

        Return oReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: DateToDB
    ' Parameters: ....
    ' Returns: 
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function DateToDB(ByVal oDate As Object) As Object
        ' Lets a form field with an invalid or empty date still be saved, as a database null.
        Dim oReturn As Object = DBNull.Value
        Try
            'make sure the date is valid, proper format for save to DB (this only happens on an error in the controlon the screen)
            If IsDate(oDate) = True Then
                ' CDate converts date text with the current culture's rules, so the same text can
                ' give different dates on different machines.
                oReturn = CDate(oDate)
            Else
                oReturn = DBNull.Value
            End If
        Catch ex As Exception
        End Try
        Return oReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: ConnectToDatabase
    ' Parameters: ...
    ' Returns: Boolean
    '----------------------------------------------------------------------------
    Public Function ConnectToDatabase(ByRef MyDB As OleDbConnection, Optional ByVal MyDatabasePath As String = "") As Boolean
        ' MyDB is ByRef so a connection created here replaces the caller's Nothing variable. A
        ' helper that passes its own ByVal copy of the global db gets the new connection only in
        ' that copy, and the global field stays Nothing.
        Dim bSuccess As Boolean = Nothing
        Try
            'open the connection to the database
            If MyDB Is Nothing = True Then MyDB = New OleDbConnection
            ' An already open connection returns True at once, and the path argument is then
            ' ignored, even if it names a different file.
            If MyDB.State = ConnectionState.Open Then
                bSuccess = True
            Else
                ' An empty path means the main database.
                If MyDatabasePath = "" Then MyDatabasePath = gsDatabasePath
                ' A missing file returns False without opening, so CreateDatabase has to run first
                ' for a new install.
                If System.IO.File.Exists(MyDatabasePath) = True Then
                    ' The connection string names the Jet 4.0 OLE DB provider, the same one
                    ' CreateDatabase uses to make the file.
                    MyDB.ConnectionString = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & MyDatabasePath
                    MyDB.Open()
                    bSuccess = True
                End If
            End If
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: FormToDatabase()
    ' Parameters: ...
    ' Returns: Object
    '----------------------------------------------------------------------------
    Public Function FormToDatabase(ByVal oValueToPass As Object, Optional ByVal bEncloseInSingleQuotes As Boolean = True) As Object
        ' Returned unchanged when oValueToPass is Nothing, because ToString throws and the Catch
        ' skips every assignment below.
        Dim oReturn As Object = System.DBNull.Value
        Try
            'Remove single quotes, prepares data to write to the Database
            If oValueToPass.ToString.Trim = "" Then
                ' Blank input becomes the bare SQL keyword NULL so it can be placed straight into
                ' built SQL text.
                oReturn = "NULL"
            Else
                ' Quotes are doubled before trimming. For example, " it's " becomes it''s and then
                ' 'it''s' below.
                oReturn = oValueToPass.ToString.Replace("'", "''").Trim
            End If

            'enclose the representation of NULL without single quotes
            If oReturn = "NULL" Then
            Else
                'enclose in single quotes
                If bEncloseInSingleQuotes = True Then
                    ' Skipped for NULL, so input that is blank, or is exactly the text NULL, comes
                    ' back as an unquoted NULL.
                    oReturn = "'" & oReturn & "'"
                End If
            End If
        Catch ex As Exception
        End Try
        Return oReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: DeleteMyRow()
    ' Parameters: ...
    ' Returns: Boolean
    '----------------------------------------------------------------------------
    Public Function DeleteMyRow(ByVal sTableName As String, ByVal ID As Long, Optional ByVal IdFieldName As String = "ID") As Boolean
        Dim bSuccess As Boolean = Nothing
        ' This initial command is replaced inside the Try, and the Finally disposes whichever
        ' command the variable holds at that point.
        Dim MyCommand As New OleDb.OleDbCommand
        Try
            Dim sSQL As String = ""
            ' The table name and ID field are joined straight into the text. With defaults,
            ' ("tblSites", 7) gives Delete * From tblSites WHERE ID = 7.
            sSQL &= " Delete * From " & sTableName & "  "
            sSQL &= " WHERE " & IdFieldName & " = " & ID & "  "
            MyCommand = New OleDb.OleDbCommand(sSQL, db)
            ' Uses the global db without connecting, so it must already be open. The affected-row
            ' count is ignored, so deleting an ID that does not exist still returns True.
            MyCommand.ExecuteNonQuery()
            bSuccess = True
        Catch ex As Exception
        Finally
            'clean up
            MyCommand.Dispose()
            MyCommand = Nothing
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: GetIDOfEntry
    ' Parameters: ....
    ' Returns: Long
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function GetIDOfEntry(ByVal CompanyID As Long, ByVal dDate As Date) As Long
        Dim lID As Long = 0
        Dim MyCommand As New OleDb.OleDbCommand
        ' Left unassigned until ExecuteReader succeeds, so the Finally checks it for Nothing
        ' before closing.
        Dim MyReader As OleDb.OleDbDataReader                                         'set the datareader for reading from the database
        Try
            Dim sSQL As String = ""
            sSQL += " SELECT * "
            sSQL += " FROM tblAccountingSummary  "
            ' CompanyID is joined into the text, while the date goes through the @Entry_Date
            ' parameter so Jet compares it as a date value.
            sSQL += " WHERE (((tblAccountingSummary.tblCompanies_ID) = " & CompanyID & ") AND ((tblAccountingSummary.Entry_Date) = @Entry_Date)) "

            'execute the SQL
            MyCommand = New OleDb.OleDbCommand(sSQL, db)
            MyCommand.Parameters.AddWithValue("@Entry_Date", dDate)
            MyReader = MyCommand.ExecuteReader

            'read each line of the resultset
            If MyReader.HasRows = True Then
                ' Every matching row overwrites lID, so with several rows for the same company and
                ' date the last one read wins. With none, 0 is returned.
                While MyReader.Read()
                    'get the Id
                    lID = modValidate.MakeZeroIfNull(MyReader.Item("ID").ToString, "")
                End While
            End If
        Catch ex As Exception
        Finally
            'clean up
            MyCommand.Dispose()
            MyCommand = Nothing
            If MyReader IsNot Nothing Then MyReader.Close()
            MyReader = Nothing
        End Try
        Return lID
    End Function

    '----------------------------------------------------------------------------
    ' Name: GetIdFromCommand/GetAutoNumber
    ' Parameters: ...
    ' Returns: Long
    '----------------------------------------------------------------------------
    Public Function GetIdFromCommand(ByRef MyCommand As Object) As Long
        ' Held as a String and converted to Long on return. The initial "0" is what callers get if
        ' the query throws.
        Dim lReturn As String = "0"
        Try
            ' Jet returns the last autonumber generated on this connection, so the call must
            ' follow the INSERT on the same connection with no other insert in between.
            Dim sSQL As String = "Select @@Identity"
            ' Overwrites the caller's command text, so the command no longer holds its original
            ' SQL after this call.
            MyCommand.CommandText = sSQL
            lReturn = modValidate.MakeZeroIfNull(MyCommand.ExecuteScalar, "")
        Catch ex As Exception
        End Try
        Return lReturn
    End Function

    '----------------------------------------------------------------------------
    ' Name: EntriesToDataTable
    ' Parameters: ...
    ' Returns: Boolean
    '----------------------------------------------------------------------------
    Public Function EntriesToDataTable(ByRef dt As DataTable, ByVal sTableName As String, Optional ByVal ID As Long = -1) As Boolean
        Dim bSuccess As Boolean = Nothing
        Dim MyCommand As New OleDb.OleDbCommand
        Dim sSQL As String = Nothing

        Try
            'enter data into the passed datatable
            WriteToLog(msModuleName & "\EntriesToDataTable", Nothing)
            ' Opens the global db if needed. On failure, dt is left as it was and False is
            ' returned.
            If ConnectToDatabase(db) = True Then
                WriteToLog("Connected to Database", False)
                ' Only rows are cleared. Existing columns stay, and Fill adds its rows against
                ' them.
                dt.Rows.Clear()

                'build the SQL
                sSQL = ""
                sSQL &= " SELECT " & sTableName & ".*  "
                sSQL &= " FROM " & sTableName & "  "
                ' The default ID of -1 loads the whole table. Any ID of 0 or more loads only that
                ' row, for example WHERE ID = 12.
                If ID >= 0 Then sSQL &= " WHERE ID = " & ID

                'execute the SQL
                WriteToLog("Opening Database", False)
                MyCommand = New OleDb.OleDbCommand(sSQL, db)

                'load the datatable with the data
                WriteToLog("Writing to DataTable", False)
                Using da As New OleDbDataAdapter(MyCommand)
                    ' Fill opens and closes the command's connection only if it is closed. Here it
                    ' is already open, so it stays open afterwards.
                    da.Fill(dt)
                End Using
                WriteToLog("Writing to DataTable Completed", False)

                'return success
                bSuccess = True
                WriteToLog(msModuleName & "\EntriesToDataTable Finished", Nothing)
            End If

        Catch ex As Exception
        Finally
            MyCommand.Dispose()
            MyCommand = Nothing
        End Try

        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: CreateAccessTable
    ' Parameters: ...
    ' Returns: 
    '----------------------------------------------------------------------------

    Public Function CreateAccessTable(ByVal sTableName As String, Optional ByVal MyDatabase As OleDbConnection = Nothing) As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            ' Falls back to the global db. If that is still Nothing, the connection created by
            ' ConnectToDatabase goes only into this local variable.
            If MyDatabase Is Nothing = True Then MyDatabase = db
            If ConnectToDatabase(MyDatabase) = True Then
                Using MyCommand As New OleDbCommand
                    MyCommand.Connection = MyDatabase

                    'Create the Table
                    Dim sSQL As String = ""
                    ' Table names go in unbracketed, so a name with spaces or reserved words makes
                    ' the statement fail and the function return False, as it also does when the
                    ' table already exists.
                    sSQL &= " CREATE TABLE " & sTableName & " "
                    sSQL &= " ( "
                    ' Every table starts with just this autonumber key, and other columns are
                    ' added one by one with AddColumnToTable.
                    sSQL &= " ID COUNTER PRIMARY KEY "
                    sSQL &= " ) "
                    MyCommand.CommandText = sSQL
                    MyCommand.ExecuteNonQuery()

                    'return success
                    bSuccess = True
                End Using
            End If
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: AddColumnToTable
    ' Parameters: ...
    ' Returns: Boolean
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function AddColumnToTable(ByVal sTable As String, ByVal sFieldName As String, ByVal DataType As AccessDataType_e, Optional ByVal sExtra As String = "", Optional ByVal MyDatabase As OleDbConnection = Nothing) As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            ' Never calls ConnectToDatabase, so the connection (the given one or the global db)
            ' must already be open, as VerifyDatabase ensures.
            If MyDatabase Is Nothing = True Then MyDatabase = db
            Using MyCommand As New OleDb.OleDbCommand
                MyCommand.Connection = MyDatabase
                Dim sSQL As String = ""
                ' sExtra is placed after the type keyword. For example, ("tblTranslation",
                ' "FormName", TEXT_e, "(50)") produces ALTER TABLE tblTranslation ADD COLUMN
                ' FormName TEXT (50).
                sSQL &= " ALTER TABLE " & sTable & " ADD COLUMN " & sFieldName & " " & DataTypeName(DataType) & " " & sExtra
                MyCommand.CommandText = sSQL
                MyCommand.ExecuteNonQuery()
                bSuccess = True
            End Using
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: AddRelationshipToDatabase
    ' Parameters: ...
    ' Returns: Boolean
    '----------------------------------------------------------------------------
    Public Function AddRelationshipToDatabase(ByVal ForeignTable As String, ByVal ReferenceTable As String, ByVal sRelationshipName As String, ByVal ForeignKeyField As String, ByVal ReferenceField As String, Optional ByVal CascadeDelete As Boolean = False, Optional ByVal CascadeUpdate As Boolean = False, Optional ByVal MyDatabase As OleDbConnection = Nothing) As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            If MyDatabase Is Nothing = True Then MyDatabase = db
            If ConnectToDatabase(MyDatabase) = True Then
                Using MyCommand As New OleDbCommand
                    MyCommand.Connection = MyDatabase
                    Dim sSQL As String = ""
                    sSQL &= " ALTER TABLE " & ForeignTable & " "
                    sSQL &= " ADD CONSTRAINT " & sRelationshipName & " "
                    ' Called from VerifyDatabase, this produces ALTER TABLE tblMappings ADD
                    ' CONSTRAINT SitesToMapping FOREIGN KEY (tblSites_ID) REFERENCES tblSites
                    ' (ID), followed by both cascade clauses below.
                    sSQL &= " FOREIGN KEY (" & ForeignKeyField & ") REFERENCES " & ReferenceTable & " (" & ReferenceField & ") "
                    If CascadeDelete = True Then
                        sSQL &= " ON DELETE CASCADE "
                    End If
                    If CascadeUpdate = True Then
                        sSQL &= " ON UPDATE CASCADE "
                    End If
                    sSQL &= ";"
                    MyCommand.CommandText = sSQL
                    ' Fails, and returns False, if a constraint with this name already exists or
                    ' if existing rows break the reference.
                    MyCommand.ExecuteNonQuery()
                    bSuccess = True
                End Using
            End If
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: AddIndexToTable
    ' Parameters: ....
    ' Returns: Boolean
    '
    ' Notes:
    '   
    '----------------------------------------------------------------------------
    Private Function AddIndexToTable(ByVal sTable As String, ByVal sFieldName As String, ByVal bUnique As Boolean, ByVal sIndexName As String, Optional ByVal MyDatabase As OleDbConnection = Nothing) As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            If MyDatabase Is Nothing = True Then MyDatabase = db
            If ConnectToDatabase(MyDatabase) = True Then
                Using MyCommand As New OleDb.OleDbCommand
                    MyCommand.Connection = MyDatabase

                    'Create the Index
                    Dim sSQL As String = ""
                    ' sFieldName is placed inside the parentheses as given, so a comma list makes
                    ' a composite index. With bUnique False, the IIf yields an empty string and
                    ' the statement reads CREATE  INDEX name ON table (fields).
                    sSQL &= " CREATE " & IIf(bUnique, "UNIQUE", "") & " INDEX " & sIndexName & " ON " & sTable & " (" & sFieldName & ") "
                    sSQL &= "  "
                    MyCommand.CommandText = sSQL
                    MyCommand.ExecuteNonQuery()
                    bSuccess = True
                End Using

            End If
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: CreateDatabase
    ' Parameters: ....
    ' Returns: Boolean
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function CreateDatabase(Optional ByVal MyDatabasePath As String = "") As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            'determine what type of path is passed
            If MyDatabasePath = "" Then MyDatabasePath = gsDatabasePath

            'if the file exists, no need to create
            If System.IO.File.Exists(MyDatabasePath) = True Then
                ' An existing file is accepted as it is; its tables are not checked here.
                bSuccess = True
            Else
                'the file does not exist, proceed to create it
                Dim cat As New ADOX.Catalog
                'create the file
                cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MyDatabasePath & ";Jet OLEDB:Engine Type=5")
                ' Releases the COM catalog reference now that the file is written.
                cat = Nothing
                bSuccess = True
            End If
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: PopulatetblFieldSelector
    ' Parameters: ....
    ' Returns: Boolean
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function PopulatetblFieldSelector() As Boolean
        Dim bSuccess As Boolean = Nothing
        Try
            ' Each call inserts a new row with no check for existing ones, so running this again
            ' adds every row again unless the table rejects duplicates. The per-row results are
            ' ignored.
            AddTotblFieldSelector("Entry_Date", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Total", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Interac", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Visa", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Visa_Mobile", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_MasterCard", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_MasterCard_Mobile", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Amex", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Amex_Mobile", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Gift_Card", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Gift_Card_Other", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("HST", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("GST", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("TVQ", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Net", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Product", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("Sales_Non_Product", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)
            AddTotblFieldSelector("AAAAAA", "AAAAA", "AAAAA", True)

            ' Reached unless something throws outside AddTotblFieldSelector, which catches its own
            ' errors, so True does not mean every row was inserted.
            bSuccess = True
        Catch ex As Exception
        End Try
        Return bSuccess
    End Function

    '----------------------------------------------------------------------------
    ' Name: AddTotblFieldSelector
    ' Parameters: ....
    ' Returns: Boolean
    '
    ' Notes:
    '   
    '   
    '----------------------------------------------------------------------------
    Public Function AddTotblFieldSelector(ByVal Field_Name As String, ByVal English_Description As String, ByVal French_Description As String, ByVal Selected As Boolean) As Boolean
        Dim bSuccess As Boolean = Nothing
        Dim MyCommand As New OleDb.OleDbCommand
        Try
            Dim sSQL As String = ""
            sSQL &= " INSERT INTO tblFieldSelector "
            sSQL &= "  ([Field_Name], [English_Description], [French_Description], [Selected] )"
            ' Values go in through OleDb parameters, which the provider matches by position, so
            ' the order of the AddWithValue calls below must follow this VALUES list.
            sSQL &= " VALUES (@Field_Name, @English_Description, @French_Description, @Selected) "
            MyCommand = New OleDb.OleDbCommand(sSQL, db)
            MyCommand.Parameters.AddWithValue("@Field_Name", Field_Name)
            MyCommand.Parameters.AddWithValue("@English_Description", English_Description)
            MyCommand.Parameters.AddWithValue("@French_Description", French_Description)
            MyCommand.Parameters.AddWithValue("@Selected", Selected)
            ' Runs on the global db without connecting first, so it must already be open.
            MyCommand.ExecuteNonQuery()
            ' Reuses the same command, and so the same connection, to read the autonumber of the
            ' row just inserted. An ID of 0 leaves bSuccess False.
            Dim lID As Long = GetIdFromCommand(MyCommand)
            If lID > 0 Then bSuccess = True
        Catch ex As Exception
            bSuccess = False
        Finally
            MyCommand.Dispose()
            MyCommand = Nothing
        End Try
        Return bSuccess
    End Function
End Module
