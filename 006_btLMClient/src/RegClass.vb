Imports Microsoft.Win32

''' <summary>
''' Registry access of the licence check (LMC). Its own keys (section "Internal", key "ExecLimit": the count
''' of failed checks) lie under HKEY_CURRENT_USER\Software\btLMClient\&lt;section&gt;: the user running the
''' program may write there without administrator rights, and the library's name keeps them apart.
''' </summary>
Friend Class RegClass
    Private Const AppKey As String = "Software\btLMClient\"

    ''' <summary>SuchKeyValue(1) = value KName of section sName, or DefaultValue when it is missing.</summary>
    Public Sub SucheKeyInRegDirect(ByVal sName As String, ByVal KName As String, ByVal DefaultValue As Integer, ByRef SuchKeyValue() As String)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(AppKey & sName)
            SuchKeyValue(1) = If(key Is Nothing, CStr(DefaultValue), CStr(key.GetValue(KName, DefaultValue)))
        End Using
    End Sub

    Public Sub PutKeyInRegDirect(ByVal sName As String, ByVal KName As String, ByVal Value As String)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(AppKey & sName)
            key.SetValue(KName, Value)
        End Using
    End Sub

    ''' <summary>Value = value ValueName of SubKey in hive hKey (an HKEY_* handle value); unchanged when it is missing.</summary>
    Public Sub GetKeyValue(ByVal hKey As Integer, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As String)
        Using key As RegistryKey = RegistryKey.OpenBaseKey(CType(hKey, RegistryHive), RegistryView.Default).OpenSubKey(SubKey)
            If key IsNot Nothing AndAlso key.GetValue(ValueName) IsNot Nothing Then Value = CStr(key.GetValue(ValueName))
        End Using
    End Sub

End Class
