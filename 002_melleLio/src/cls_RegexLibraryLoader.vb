Imports System.Text.RegularExpressions
Imports System.Reflection

Public Class cls_RegexLibraryLoader

    Public Function LoadRegexLibrary(ByVal assemblyLocation As String, ByRef _regexs As cls_RegexCompilationInfoCollection, _
    ByRef _assemblyName As AssemblyName) As Boolean


        Dim assembly As Assembly = Assembly.LoadFrom(assemblyLocation)
        _regexs = ExtractRegexs(assembly)
        _assemblyName = ExtractAssemblyDetails(assembly)

        Return True
    End Function

    Private Function ExtractRegexs(ByVal regexLibrary As Assembly) As cls_RegexCompilationInfoCollection

        Dim regexInfo As cls_RegexCompilationInfoCollection = Nothing

        For Each type As Type In regexLibrary.GetTypes()
            If type.BaseType Is GetType(Regex) Then
                If regexInfo Is Nothing Then
                    regexInfo = New cls_RegexCompilationInfoCollection()
                End If

                'Learn about the regex by CreateInstancing it
                Dim regex As Regex = TryCast(regexLibrary.CreateInstance(type.FullName), Regex)

                'Now suck the pattern and options out what we want from the regex
                Dim pattern As String = type.GetField("pattern", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(regex).ToString()
                Dim [option] As Object = type.GetField("roptions", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(regex)

                'If sucking was successful, create a RegexCompilationInfo for this type
                'and add it to our list of RegexCompilationInfos
                If ([option] IsNot Nothing) AndAlso (TypeOf [option] Is RegexOptions) AndAlso (Not Equals(pattern, Nothing)) Then
                    Dim rci As New RegexCompilationInfo(pattern, CType([option], RegexOptions), type.Name, type.Namespace, type.IsPublic)
                    regexInfo.Add(rci)
                End If
            End If
        Next


        Return regexInfo
    End Function

    Private Function ExtractAssemblyDetails(ByVal regexLibrary As Assembly) As AssemblyName
        Return regexLibrary.GetName()
    End Function
End Class
