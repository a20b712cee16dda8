' Reads and writes string values by section and key in an ini file through the ANSI profile-string
' functions in kernel32. Reading fills a 256-character buffer and trims it at the first null
' character. Writing passes the arguments straight through. The class keeps no state between
' calls.
Imports System.Runtime.InteropServices
Namespace General
    Public Class IniFile
        ' GetPrivateProfileString APIの定義
        Protected Declare Function GetPrivateProfileString Lib "kernel32" Alias _
        "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As String, _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) As Integer
        ' WritePrivateProfileString APIの定義
        Protected Declare Function WritePrivateProfileString Lib "kernel32" Alias _
        "WritePrivateProfileStringA" _
                         (lpApplicationName As String, _
                          lpKeyName As String, _
                          ByVal lpString As String, _
                          ByVal lpFileName As String) As Integer
        ' iniファイルからの読込み
        Public Function ReadValueFromIniFile(ByVal sectionName As String, ByVal keyName As String, _
                                             ByVal defaultValue As String, ByVal iniFileName As String) As String
            Dim iStrLen As Integer
            ' The API fills this pre-sized buffer in place, and the 256 passed as nSize caps the
            ' value at 255 characters plus the terminator.
            Dim sRetStr As String = Space$(256)
            ' If the section or key is absent, the API copies defaultValue into the buffer
            ' instead.
            iStrLen = GetPrivateProfileString(sectionName, keyName, defaultValue, sRetStr, 256, iniFileName)
            ' The buffer ends in spaces after the null, so it is cut at the first Chr(0). For
            ' example, "abc" puts the null at position 4, which leaves Substring(0, 3).
            sRetStr = sRetStr.Substring(0, InStr(sRetStr, Chr(0)) - 1)

            ReadValueFromIniFile = sRetStr
        End Function

        ' iniファイルへの書込み
        Public Sub WriteValueToIniFile(ByVal sectionName As String, _
                                       ByVal keyName As String, _
                                       ByVal value As String, ByVal iniFileName As String)
            Dim ret As Integer

            ret = WritePrivateProfileString(sectionName, _
                                            keyName, _
                                            value, iniFileName)
        End Sub
    End Class
End Namespace
