Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Net.Mail
Imports System.Security.Cryptography

Module modValidate
    'PURPOSE: VALIDATE INPUT FROM USER
    'NOTE: * VbAlphaOnly
    '      * VbNumericOnly

    Private msModuleName As String = "modValidate"


    Public Function MakeZeroIfNull(ByVal oValue As Object, Optional ByVal ValueIfNull As Object = "") As Double
        Dim myValue As Double = 0
        Try
            If oValue Is Nothing Then
                'LEAVE AS  ZERO
            Else
                'GET RID OF COMMA
                oValue = oValue.ToString.Replace(",", "").Replace(" ", "")
            End If

            If IsNumeric(oValue) Then
                myValue = CDbl(oValue)
            Else
                If ValueIfNull <> "" Then
                    myValue = ValueIfNull
                End If
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "MakeZeroIfNull", ex.Message, Erl)
        End Try

        Return myValue
    End Function

    Public Function CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
        CountCharacter = 0
        For Each c As Char In value
            If c = ch Then CountCharacter += 1
        Next
        Return CountCharacter
    End Function
    Public Function GetRandomNumber(ByVal Min As Integer, ByVal Max As Integer) As Integer
        Static Generator As System.Random = New System.Random()
        Return Generator.Next(Min, Max)
    End Function
    Private Function ListItemExists(ByRef MyListView As ListView, ByVal sText As String, ByVal ColumnNumber As Integer, ByVal IndexToIgnore As Integer) As Boolean
        Dim bReturn As Boolean = False
        Try
            For Each lvItem As ListViewItem In MyListView.Items
                If lvItem.Index <> IndexToIgnore Then
                    If lvItem.SubItems(ColumnNumber).Text.ToUpper.Trim = sText.Trim.ToUpper Then
                        bReturn = True
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ListItemExists", ex.Message, Erl)
        End Try
        Return bReturn
    End Function

    Public Sub ShowOrHidePassword(ByVal MyControl As Object)
        Try
            If MyControl.PasswordChar = New Char() Then
                MyControl.PasswordChar = "*"
            Else
                MyControl.PasswordChar = ""
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ShowOrHidePassword", ex.Message, Erl)
        End Try
    End Sub

    Public Function ReturnString(ByVal oBoject As Object) As String
        Dim sReturn As String = ""
        '     * INPUT: Boject 
        '     * RETURNED: String

        Try
            If oBoject Is Nothing Then

            Else
                sReturn = oBoject.ToString
            End If

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ReturnString", ex.Message, Erl)
        End Try
        Return sReturn
    End Function
    Public Function SecondsToText(ByVal lSeconds As Long,
                                  ByVal ShowUpTo As UpToUnit) As String
        '     * INPUT: Optional ShowUpTo
        '     * RETURNED: String
        '    Week, Days, Hours, Minutes, Seconds

        Dim sReturn As String = ""
        Try

            Dim rtnWeeks As Long
            Dim rtnDays As Long
            Dim rtnHours As Long
            Dim rtnMinutes As Long
            Dim rtnSeconds As Long
            Dim timeLeft As Long

            'Populate timeLeft with the total number of seconds left
            timeLeft = lSeconds
            'Determine the total number of weeks represented by the seconds
            'Create the string

            If ShowUpTo <= UpToUnit.Weeks Then
                rtnWeeks = timeLeft \ 604800
                'Determine the number of seconds left over after the number of weeks
                timeLeft = timeLeft Mod 604800
                sReturn = sReturn & rtnWeeks & " w, "
            End If

            If ShowUpTo <= UpToUnit.Days Then
                'Determine the total number of days represented by the seconds
                rtnDays = timeLeft \ 86400

                'Determine the number of seconds left over after the number of days
                timeLeft = timeLeft Mod 86400
                'Create the string
                sReturn = sReturn & rtnDays & " d, "
            End If

            If ShowUpTo <= UpToUnit.Hours Then
                rtnHours = timeLeft \ 3600
                'Determine the number of seconds left over after the number of hours
                timeLeft = timeLeft Mod 3600
                'Create the string
                sReturn = sReturn & rtnHours & " h, "
            End If
            If ShowUpTo <= UpToUnit.Minutes Then
                'Determine the total number of minutes represented by the seconds
                rtnMinutes = timeLeft \ 60
                'Create the string
                sReturn = sReturn & rtnMinutes & " m, "

            End If

            rtnSeconds = timeLeft Mod 60

            sReturn = sReturn & rtnSeconds & " s"

        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "SecondsToText", ex.Message, Erl)
        End Try
        Return sReturn
    End Function
    '    ******************************************************************************
    '     * PURPOSE: Confirm the user wants to delete??
    '     * CREATED: 1.0.0
    '     * MODIFIED: 
    '     * INPUT: Optional message
    '     * RETURNED: Booleans
    Public Function ConfirmDeletion(Optional ByVal sMessage As String = "") As Boolean

        Dim bReturn As Boolean = False
        Try

            Dim sMsg As String = "Are you sure you want to delete" & vbCrLf
            sMsg = sMsg & "the selected records?"
            If sMessage <> "" Then
                sMsg = sMessage
            End If
            If MsgBox(sMsg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                bReturn = True
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ConfirmDeletion", ex.Message, Erl)
        End Try
        Return bReturn

    End Function

    Function ConvertToSecureString(str As String) As Security.SecureString
        Dim securedString As Security.SecureString = Nothing
        Try
            Dim newString As New Security.SecureString()
            Dim chrArr As Char() = str.ToCharArray()
            For Each c As Char In chrArr
                newString.AppendChar(c)
            Next c
            securedString = newString
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "ConvertToSecureString", ex.Message, Erl)
        End Try
        Return securedString
    End Function

    '    ******************************************************************************
    '     * PURPOSE: Reversible encryption of a stored password
    '     * INPUT: Plain text, or the Base64 text EncryptString returned
    '     * RETURNED: String, "" for ""
    Private Const msCryptPhrase As String = "DriveMapper.UserPassword"

    Public Function EncryptString(ByVal sText As String) As String
        Return CryptString(sText, True)
    End Function

    Public Function DecryptString(ByVal sText As String) As String
        Return CryptString(sText, False)
    End Function

    Private Function CryptString(ByVal sText As String, ByVal bEncrypt As Boolean) As String
        Dim sReturn As String = ""
        Try
            If sText <> "" Then
                Using MyAes As Aes = Aes.Create(), MyHash As SHA256 = SHA256.Create()
                    MyAes.Key = MyHash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(msCryptPhrase))
                    If bEncrypt Then
                        ' A new IV for each value, stored in front of the cipher text.
                        Dim aPlain As Byte() = System.Text.Encoding.UTF8.GetBytes(sText)
                        Dim aCipher As Byte() = MyAes.CreateEncryptor().TransformFinalBlock(aPlain, 0, aPlain.Length)
                        sReturn = Convert.ToBase64String(MyAes.IV.Concat(aCipher).ToArray())
                    Else
                        Dim aStored As Byte() = Convert.FromBase64String(sText)
                        MyAes.IV = aStored.Take(16).ToArray()
                        Dim aPlain As Byte() = MyAes.CreateDecryptor().TransformFinalBlock(aStored, 16, aStored.Length - 16)
                        sReturn = System.Text.Encoding.UTF8.GetString(aPlain)
                    End If
                End Using
            End If
        Catch ex As Exception
            modErrorHandling.WriteToErrorLog(msModuleName, "CryptString", ex.Message, Erl)
        End Try
        Return sReturn
    End Function

    Public Enum UpToUnit
        Weeks = 0
        Days = 1
        Hours = 2
        Minutes = 3
    End Enum
End Module
