''' <summary>
''' Reads and writes INI-file string values through the ANSI Windows profile API; GetIni trims the
''' fixed buffer that the read call fills, and PutIni passes its arguments straight through.
''' </summary>
Module PrivateProfileString
    Public Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Function GetIni(ByVal ApName As String, ByVal KeyName As String, ByVal Defaults As String, ByVal Filename As String) As String
        ' The API fills this 255-character buffer with the value, or with Defaults if the key is
        ' absent, and ends it with a null character.
        Dim ReturnedString As String = Space(255)
        GetPrivateProfileString(ApName, KeyName, Defaults, ReturnedString, Len(ReturnedString), Filename)
        ' Keeps the text before the first null: for "abc", InStr returns 4, so Left takes 3
        ' characters.
        GetIni = Left(ReturnedString, InStr(ReturnedString, vbNullChar) - 1)
    End Function

    Sub PutIni(ByVal ApName As String, ByVal KeyName As String, ByVal Param As String, ByVal Filename As String)
        WritePrivateProfileString(ApName, KeyName, Param, Filename)
    End Sub
End Module
