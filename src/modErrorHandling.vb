Imports System.IO

Module modErrorHandling
    'PURPOSE: WRITE ERRORS AND PROGRESS LINES TO TEXT FILES BESIDE THE EXECUTABLE

    Private msModuleName As String = "modErrorHandling"
    Public gsErrorLogPath As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
    Public gsLogPath As String = My.Application.Info.DirectoryPath & "\Log.txt"

    Public Sub WriteToErrorLog(ByVal sModule As String, ByVal sProcedure As String, ByVal sMessage As String, ByVal iLine As Integer)
        WriteTextToFile(Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & sModule & vbTab & sProcedure & vbTab & "Line " & iLine & vbTab & sMessage & vbCrLf, gsErrorLogPath, False)
    End Sub

    Public Sub WriteToLog(ByVal sText As String, ByVal bOverwrite As Boolean)
        WriteTextToFile(Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & sText & vbCrLf, gsLogPath, bOverwrite)
    End Sub

    ''' <summary>
    ''' Appends the text to the file, or with bOverwrite starts the file anew. A missing file is
    ''' created either way.
    ''' </summary>
    Public Function WriteTextToFile(ByVal sText As String, ByVal sFile As String, ByVal bOverwrite As Boolean) As Boolean
        Dim bReturn As Boolean = False
        Try
            If bOverwrite Then
                File.WriteAllText(sFile, sText)
            Else
                File.AppendAllText(sFile, sText)
            End If
            bReturn = True
        Catch ex As Exception
            Debug.Print(msModuleName & " WriteTextToFile: " & ex.Message)
        End Try
        Return bReturn
    End Function
End Module
