Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Management
Imports System.Security.Principal
Imports System.Net.Sockets
Imports System.Reflection

Module modWindows
    ' * PURPOSE: Declare data and enumerations for the module
    ' * CREATED: 1.0.0
    ' * MODIFIED: 
    ' * INPUT: 
    ' * RETURNED: Booleans

    Private msModuleName As String = "modWindows"

#Region "Last Boot"
    Public Function SecondsSinceLastBoot() As Long

        Dim lSeconds As Long = 0
        Try
            Dim query As New SelectQuery("SELECT LastBootUpTime FROM Win32_OperatingSystem WHERE Primary='true'")

            Dim searcher As New ManagementObjectSearcher(query)
            For Each mo As ManagementObject In searcher.Get
                Dim dDate As DateTime = ManagementDateTimeConverter.ToDateTime(mo.Properties("LastBootUpTime").Value.ToString)
                lSeconds = DateDiff(DateInterval.Second, dDate, Now)
            Next 'oBject in searcher.Get

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "SecondsSinceLastBoot", ex.Message, Erl)
        End Try
        Return lSeconds
    End Function
#End Region 'Last Boot


#Region "Directory Functions"
    Private msPath As String
    Private mbRecursive As Boolean
    Private mSize As Long = 0

    Public Function DirectorySize(ByVal sPath As String, ByVal bRecursive As Boolean) As Long
        Try
            msPath = sPath
            mbRecursive = bRecursive
            mSize = 0

            Dim th As Thread = New Thread(AddressOf GetTheSizeOfMyFolder)
            th.Start()
            While th.IsAlive
                My.Application.DoEvents()
            End While
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "DirectorySize", ex.Message, Erl())
            Return 0
        End Try
        Return mSize
    End Function
    Private Sub GetTheSizeOfMyFolder()
        mSize = SizeOfFolder(msPath, mbRecursive)
    End Sub
    Private Function SizeOfFolder(ByVal sPath As String, ByVal bRecursive As Boolean) As Long
        Dim lSize As Long = 0
        Dim di As New IO.DirectoryInfo(sPath)
        Try

            Dim diar1 As IO.FileInfo() = di.GetFiles
            Dim dra As IO.FileInfo
            'list the files/s all files in the directory
            For Each dra In diar1
                lSize = lSize + dra.Length
            Next

            If bRecursive = True Then
                Dim drc As IO.DirectoryInfo
                Dim diar2 As IO.DirectoryInfo() = di.GetDirectories
                'list all the directories
                For Each drc In diar2
                    lSize = lSize + SizeOfFolder(drc.FullName, True)
                Next
            End If
        Catch ex As FileNotFoundException
            'This can be ignored
            'it is caused by IncrediMail's cache
        Catch ex As Exception
            'Do nothing
        End Try 'ex As Exception
        Return lSize
    End Function
    Public Function DeleteAllFilesInFolderAndSubFolders(ByVal Folder As String) As Boolean
        Dim bReturn As Boolean = False
        Try
            If IO.Directory.Exists(Folder) = True Then

                For Each sFile As String In System.IO.Directory.GetFiles(Folder)
                    System.IO.File.Delete(sFile)
                Next

                For Each subFolder As String In IO.Directory.GetDirectories(Folder)
                    DeleteAllFilesInFolderAndSubFolders(subFolder)
                    IO.Directory.Delete(subFolder)
                Next
                bReturn = True
            End If


        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "DeleteAllFilesInFolderAndSubFolders", ex.Message, Erl())
        End Try
        Return bReturn
    End Function


#End Region 'Derectory Functions

    Public Function RunMyProcessAndReturnText(ByVal sProcToRun As String, ByVal sArgument As String,
                                              ByRef sTextReturned As String, Optional TimeOutInSeconds As Long = 5,
                                              Optional bUseShell As Boolean = False, Optional RunElevated As Boolean = False) As Boolean
        Dim bSuccess As Boolean = False
        Try
            Try
                TimeOutInSeconds = TimeOutInSeconds * 1000
                Dim iDelay As Double = 0
                Dim proc As Process
                Dim startInfo As New ProcessStartInfo
                startInfo.WindowStyle = ProcessWindowStyle.Minimized
                startInfo.FileName = sProcToRun
                startInfo.UseShellExecute = bUseShell
                startInfo.Arguments = sArgument
                startInfo.RedirectStandardOutput = True
                startInfo.RedirectStandardError = False
                If RunElevated Then
                    startInfo.Verb = "runas"
                Else
                    'The application should be NOT elevated
                    'The application is elevated, so run as limited user
                    '                   * run it in Explorer.exe

                    startInfo.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\explorer.exe"
                    startInfo.Verb = ""
                    startInfo.Arguments = (modWindows.DoubleQuoteMyPath(sProcToRun) & " " & sArgument).Trim
                    startInfo.UseShellExecute = False
                    iDelay = 1
                End If

                proc = Process.Start(startInfo)
                sTextReturned = proc.StandardOutput.ReadToEnd
                modProgram.Wait(iDelay)
                proc.WaitForExit(TimeOutInSeconds)
                proc = Nothing
                bSuccess = True
            Catch ex As Exception
                Call modErrorHandling.WriteToErrorLog(msModuleName, "RunMyProcessAndReturnText" & vbCrLf &
                                                      "FileName: " & sProcToRun & vbCrLf &
                                                      "Arguments: " & sArgument, ex.Message, Erl())
                bSuccess = False
            End Try 'ex As Exception
        Finally
        End Try
        Return bSuccess
    End Function
    Public Function CreateDesktopShortcut(ByVal sFullPathOfEXE As String, ByVal sNameOfSortcut As String) As Boolean
        Dim bReturn As Boolean = False
        Try
            'Create the WSh object

            Dim vWSHShell
            vWSHShell = CreateObject("WScript.Shell")

            vWSHShell = CreateObject("WScript.Shell")

            Dim sDesktopFolder = vWSHShell.SpecialFolders("Desktop")
            Dim oShellLink = vWSHShell.CreateShortcut(sDesktopFolder & "\" & sNameOfSortcut & ".lnk")
            'Description of using ExpandEnvironmentStrings:  http://msdn.microsoft.com/library/1080k3ee%28v=VS.85%29.aspx
            oShellLink.TargetPath = vWSHShell.ExpandEnvironmentStrings(sFullPathOfEXE)
            Dim MyEXE As New FileInfo(sFullPathOfEXE)
            If MyEXE.Exists = True Then
                oShellLink.WorkingDirectory = vWSHShell.ExpandEnvironmentStrings(MyEXE.Directory.ToString)
                oShellLink.WindowStyle = 4
                oShellLink.Save()
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "CreateDesktopShortcut", ex.Message, Erl())
            bReturn = False
        End Try
        Return bReturn
    End Function

    Public Function BrowseMyFolder(ByRef folderDlg As FolderBrowserDialog,
                                    ByRef sSelectedPath As String) As Boolean

        '     * CREATED: 1.0.0
        '     * MODIFIED: 
        '     * INPUT: FolderDialog
        '     *          TextBox to put folder path
        '     * RETURNED: Booleans

        Dim bReturn As Boolean = True
        Try
            'Properties
            Dim sPath As String = ""
            If sSelectedPath <> "" Then
                Dim MyOldPath As New IO.DirectoryInfo(sSelectedPath)
                If MyOldPath.Exists = True Then
                    sPath = MyOldPath.FullName
                End If
            End If
            With folderDlg
                .Reset()
                .RootFolder = System.Environment.SpecialFolder.Desktop
                If sPath <> "" Then
                    .SelectedPath = sPath
                End If
                .ShowNewFolderButton = True
                .Description = "Select a folder"
            End With


            'Launch it
            If folderDlg.ShowDialog() = DialogResult.OK Then
                sSelectedPath = folderDlg.SelectedPath
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "BrowseMyFolder", ex.Message, Erl)
        End Try
        Return bReturn
    End Function
    Public Function DriveLetterAvailable(ByVal sLetter As String) As Boolean

        Dim bReturn As Boolean = True
        Try
            Dim TestDriveLetter As New IO.DriveInfo(sLetter)

            Dim MyDrives As IO.DriveInfo() = IO.DriveInfo.GetDrives
            For Each drive As IO.DriveInfo In MyDrives
                If drive.Name.ToUpper = TestDriveLetter.Name.ToUpper Then
                    bReturn = False
                End If
            Next
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "DriveLetterAvailable", ex.Message, Erl)
        End Try
        Return bReturn
    End Function
    Public Function DoubleQuoteMyPath(ByVal sPath As Object) As String
        Try
            Dim sReturn As String = ""
            sReturn = sPath.ToString.Replace(ControlChars.Quote, "")
            If sReturn.ToString.Contains(" ") Then
                sReturn = ControlChars.Quote & sReturn & ControlChars.Quote
            End If

            Return sReturn
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return ""
        End Try
    End Function
    Public Function DoubleBackSlashMyPath(ByVal sPath As Object) As String
        Try
            Dim sReturn As String = ""
            sReturn = sPath.ToString.Replace("\", "\\")

            Return sReturn
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return ""
        End Try
    End Function
    Public Function BackSlashMyPath(ByVal sPath As String) As String
        Try
            Dim sReturn As String = ""
            If sPath.Substring(sPath.Length - 1, 1) = "\" Then
                sReturn = sPath
            Else
                sReturn = sPath & "\"
            End If

            Return sReturn
        Catch ex As Exception
            Debug.Print(ex.Message)
            Return ""
        End Try
    End Function


    Public Sub RunAsUser(ByVal myApp As String)
        Try
            Dim proc As New Process()
            proc.StartInfo.UseShellExecute = True
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proc.StartInfo.FileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "explorer.exe")
            proc.StartInfo.Verb = ""
            proc.StartInfo.Arguments = myApp
            proc.Start()

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "RunAsUser", ex.Message, Erl)
        End Try
    End Sub
    Public Function CreateShortcutInStartup() As Boolean
        Dim bReturn As Boolean = False
        Try
            'Create the WSh object

            Dim vWSHShell
            vWSHShell = CreateObject("WScript.Shell")
            Dim sFileToRun As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"
            vWSHShell = CreateObject("WScript.Shell")

            Dim mystartup As Object = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
            Dim oShellLink = vWSHShell.CreateShortcut(mystartup & "\Drive Mapper.lnk")
            'Description of using ExpandEnvironmentStrings:  http://msdn.microsoft.com/library/1080k3ee%28v=VS.85%29.aspx
            oShellLink.TargetPath = vWSHShell.ExpandEnvironmentStrings(sFileToRun)
            oShellLink.Arguments = "auto"
            Dim MyEXE As New FileInfo(sFileToRun)
            If MyEXE.Exists = True Then
                oShellLink.WorkingDirectory = vWSHShell.ExpandEnvironmentStrings(MyEXE.Directory.ToString)
                oShellLink.WindowStyle = 4
                oShellLink.Save()
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "CreateShortcutInStartup", ex.Message, Erl)
            bReturn = False
        End Try
        Return bReturn
    End Function

    Public Function RunProcessWithArgumentsAndReturnResults(ByVal FilePathToRun As String,
                                                            ByVal sArguments As String,
                                                            ByRef sReturnResult As String,
                                                            ByRef sReturnErrors As String,
                                                            Optional ByVal bShowWindow As Boolean = False) As Boolean
        Dim bProcessRanSuccessful As Boolean = False
        Try
            'By defaul show window = FALSE

            sReturnResult = ""
            Dim MyProc As New Process
            With MyProc
                'Set the file to run
                .StartInfo.FileName = FilePathToRun
                'Set the Arguments
                .StartInfo.Arguments = sArguments

                'V3.5-New to get results
                .StartInfo.RedirectStandardOutput = True
                .StartInfo.RedirectStandardError = True
                .StartInfo.UseShellExecute = False
                .StartInfo.CreateNoWindow = Not bShowWindow

                .Start()
                sReturnResult = .StandardOutput.ReadToEnd
                sReturnErrors = .StandardError.ReadToEnd
                If sReturnErrors = "" Then
                    bProcessRanSuccessful = True
                Else
                    bProcessRanSuccessful = False
                End If

                If sReturnResult = "" Then
                    sReturnResult = "None"
                End If

                If sReturnErrors = "" Then
                    sReturnErrors = "None"
                End If
            End With
        Catch ex As Exception
            Call modErrorHandling.WriteToErrorLog(msModuleName, "RunProcessWithArgumentsAndReturnResults", ex.Message, Erl)
        End Try
        Return bProcessRanSuccessful
    End Function
    Public Function GetIPv4Addresses() As String
        '     * RETURNED: the IPv4 addresses of this machine, one a line
        Dim sReturn As String = ""
        Try
            For Each MyInterface As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                For Each MyAddress As System.Net.NetworkInformation.UnicastIPAddressInformation In MyInterface.GetIPProperties.UnicastAddresses
                    If MyAddress.Address.AddressFamily = AddressFamily.InterNetwork Then
                        sReturn = sReturn & MyAddress.Address.ToString & vbCrLf
                    End If
                Next
            Next
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "GetIPv4Addresses", ex.Message, Erl)
        End Try
        Return sReturn
    End Function
End Module
