' Stand-in for Regex.CompileToAssembly, which Mono refuses (PlatformNotSupportedException); 003's
' cls_RegexLibraryBuilder hands on to it there. Like CompileToAssembly it writes <AssemblyName.Name>.dll
' with the AssemblyName's version into the current directory: one class per RegexCompilationInfo,
' derived from Regex, with the info's name, namespace, visibility, pattern and options. The C# source
' is compiled by CodeDom's CSharpCodeProvider (mcs under Mono).
Imports System.CodeDom.Compiler
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions

Module RegexCompiler

    Public Sub CompileToAssembly(ByVal regexinfos As RegexCompilationInfo(), ByVal assemblyname As AssemblyName)
        Dim source As New StringBuilder
        ' Names and namespace parts that are C# keywords are written as verbatim identifiers (@int).
        Dim provider As New Microsoft.CSharp.CSharpCodeProvider()
        If assemblyname.Version IsNot Nothing Then
            source.AppendLine("[assembly: System.Reflection.AssemblyVersion(""" & assemblyname.Version.ToString() & """)]")
        End If
        For Each info As RegexCompilationInfo In regexinfos
            Dim regexClass As String = String.Format("{0} class {1} : System.Text.RegularExpressions.Regex {{ public {1}() : base(@""{2}"", (System.Text.RegularExpressions.RegexOptions){3}) {{ }} }}",
                                                     If(info.IsPublic, "public", "internal"), provider.CreateEscapedIdentifier(info.Name), info.Pattern.Replace("""", """"""), CInt(info.Options))
            If info.Namespace.Length > 0 Then regexClass = "namespace " & String.Join(".", info.Namespace.Split("."c).Select(AddressOf provider.CreateEscapedIdentifier)) & " { " & regexClass & " }"
            source.AppendLine(regexClass)
        Next

        Dim parameters As New CompilerParameters({"System.dll"}, Path.Combine(Directory.GetCurrentDirectory(), assemblyname.Name & ".dll"))
        Dim results As CompilerResults = provider.CompileAssemblyFromSource(parameters, source.ToString())
        If results.Errors.HasErrors Then
            Throw New ArgumentException(String.Join(vbLf, results.Errors.Cast(Of CompilerError)().Select(Function(e) e.ErrorText)))
        End If
    End Sub

End Module
