Imports Microsoft.Win32

''' <summary>Registry hives by their Windows handle values. Global, as 002's mdl_Selfmade names it without Imports.</summary>
Public Enum HkeyEnum
    HKEY_CLASSES_ROOT = &H80000000
    HKEY_CURRENT_USER = &H80000001
    HKEY_LOCAL_MACHINE = &H80000002
    HKEY_USERS = &H80000003
    HKEY_CURRENT_CONFIG = &H80000005
End Enum

Namespace btRegistyHandler

    Public Class RegistyHandler

        ''' <summary>Value valueName of key path\entry in hive hKey (a HkeyEnum value), or "" when the key or value is missing.</summary>
        Public Function readValue(hKey As Integer, path As String, entry As String, valueName As String) As String
            Using key As RegistryKey = RegistryKey.OpenBaseKey(CType(hKey, RegistryHive), RegistryView.Default).OpenSubKey(path & "\" & entry)
                If key Is Nothing Then Return ""
                Return CStr(key.GetValue(valueName, ""))
            End Using
        End Function

    End Class

End Namespace
