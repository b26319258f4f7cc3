' Reads the regex classes out of a compiled library assembly and compiles a set of regexes back
' into a new assembly. Loading checks the path, then a RegexLibraryLoader in a temporary
' application domain reflects over the library. Its results are stored in _regexs and
' _assemblyName before the domain is unloaded and LibraryLoaded is raised. Saving passes those two
' fields, optionally replaced through the overloads or properties, to Regex.CompileToAssembly.
Imports System
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports Selvomex.RegexLibraryBuilder.Collections

Public NotInheritable Class cls_RegexLibraryBuilder
    Private _assemblyLocation As String
    ''' <summary>
    ''' Starts as an empty collection, so Regexs is never Nothing even before any load, while the
    ''' setter refuses Nothing and empty collections.
    ''' </summary>
    Private _regexs As New cls_RegexCompilationInfoCollection
    Private _assemblyName As AssemblyName

    Public Event LibraryLoaded As LibraryLoadedDelegate

    Public Property Regexs As cls_RegexCompilationInfoCollection
        Get
            Return _regexs
        End Get
        Set(value As cls_RegexCompilationInfoCollection)
            If value Is Nothing OrElse value.Count = 0 Then
                Throw New ArgumentException("RegexCompilationInfoCollection cannot be null or empty!")
            End If
            _regexs = value
        End Set
    End Property

    Public Property AssemblyName As AssemblyName
        Get
            ' Creating an empty name on first read lets callers fill in Name or Version on the
            ' returned object, and after any read the null check in SaveRegexLibrary passes.
            If _assemblyName Is Nothing Then _assemblyName = New AssemblyName
            Return _assemblyName
        End Get
        Set(value As AssemblyName)
            If value Is Nothing Then

                Throw New ArgumentException("AssemblyName cannot be null!")
            End If
            _assemblyName = value
        End Set
    End Property

    Public Sub LoadRegexLibrary(ByVal assemblyLocation As String)
        'Check empty or invalid path
        If Object.Equals(assemblyLocation, Nothing) Then
            Throw New ArgumentException("Argument cannot be null", "assemblyLocation")
        End If
        If (assemblyLocation.IndexOfAny(Path.InvalidPathChars) > -1) Then
            Throw New ArgumentException("Assembly location contains invalid path characters", "assemblyLocation")
        End If

        'Save to internal
        _assemblyLocation = assemblyLocation

        'Load assembly
        LoadRegexLibrary()

        ' Listeners get an empty collection when the library holds no Regex-derived type.
        RaiseEvent LibraryLoaded(_regexs, _assemblyName)
    End Sub

    Public Sub SaveRegexLibrary(ByVal regexs As cls_RegexCompilationInfoCollection)
        Me.Regexs = regexs
        SaveRegexLibrary()
    End Sub

    Public Sub SaveRegexLibrary(ByVal assemblyName As AssemblyName)
        Me.AssemblyName = assemblyName
        SaveRegexLibrary()
    End Sub

    ''' <summary>
    ''' The name is set first, so an invalid regexs argument throws after AssemblyName has already
    ''' been replaced.
    ''' </summary>
    Public Sub SaveRegexLibrary(ByVal regexs As cls_RegexCompilationInfoCollection, ByVal assemblyName As AssemblyName)
        Me.AssemblyName = assemblyName
        Me.Regexs = regexs
        SaveRegexLibrary()
    End Sub

    Public Sub SaveRegexLibrary()
        ' Checks the field, not the property: with no library loaded and AssemblyName never read
        ' or set, saving throws here.
        If _assemblyName Is Nothing Then
            Throw New InvalidOperationException("Cannot create regex library if AssemblyName is null!")
        End If

        Try
            'Compile
            Regex.CompileToAssembly(_regexs.ToArray(), _assemblyName)
        Catch ex As PlatformNotSupportedException
            ' Retries with RegexCompiler when the runtime reports the Regex method unsupported; an
            ' exception from this retry is not caught by the next Catch and propagates unchanged.
            RegexCompiler.CompileToAssembly(_regexs.ToArray(), _assemblyName)
        Catch ex As Exception
            Throw New InvalidOperationException(ex.Message)
        End Try
    End Sub

    Public Sub New()
        'Initialisation code (not needed)
    End Sub

    Private Sub LoadRegexLibrary()
        If Not File.Exists(_assemblyLocation) Then
            Throw New InvalidOperationException("Cannot load '" & _assemblyLocation & "' as it does not exist!")
        End If

        'Create a new temporary application domain
        Dim newAppDomain As AppDomain = AppDomain.CreateDomain("TempDomain")

        'Load the regex library loader in the new app domain, passing it the library assembly location
        'Reference: http://www.theserverside.net/articles/showarticle.tss?id=Dynamically-Configured-AppDomains
        Dim loader As RegexLibraryLoader = TryCast(newAppDomain.CreateInstanceFromAndUnwrap(Assembly.GetExecutingAssembly.Location,
                                                                                            GetType(RegexLibraryLoader).FullName), RegexLibraryLoader)
        'Loader executed in new app domain so that the library assembly does not lock out other processes
        Try
            loader.LoadRegexLibrary(_assemblyLocation)
        Catch ex As Exception
            ' A file that is no assembly, or whose types fail to load, still unloads the domain.
            AppDomain.Unload(newAppDomain)
            Throw
        End Try

        'Now that the assembly details have been loaded, store them
        _regexs = If(loader.Regexs, New cls_RegexCompilationInfoCollection)
        _assemblyName = loader.AssemblyName

        'Unload the application domain (and therefore the assembly dependency)
        AppDomain.Unload(newAppDomain)
    End Sub

    ''' <summary>
    ''' Lives in the temporary domain; the library assembly is loaded only there, and results come
    ''' back through the two read-only properties.
    ''' </summary>
    Private Class RegexLibraryLoader
        Inherits MarshalByRefObject
        Private _regexs As cls_RegexCompilationInfoCollection
        Private _assemblyName As AssemblyName

        Public ReadOnly Property Regexs As cls_RegexCompilationInfoCollection
            Get
                Return _regexs
            End Get
        End Property

        Public ReadOnly Property AssemblyName As AssemblyName
            Get
                Return _assemblyName
            End Get
        End Property

        Public Sub New()
            'Initialisation code (not needed)
        End Sub

        Public Sub LoadRegexLibrary(ByVal assemblyLocation As String)
            'Load the assembly
            Dim assembly As Assembly = System.Reflection.Assembly.LoadFrom(assemblyLocation)

            'Extract the individual regexs
            _regexs = ExtractRegexs(assembly)

            'Extract the assembly name details
            _assemblyName = ExtractAssemblyDetails(assembly)
        End Sub

        Private Function ExtractRegexs(ByVal regexLibrary As Assembly) As cls_RegexCompilationInfoCollection
            Dim regexs As cls_RegexCompilationInfoCollection = Nothing

            ' Only types whose immediate base type is Regex are taken, so a class deriving from
            ' such a type is skipped, and the collection is created on the first match.
            For Each regexType As Type In regexLibrary.GetTypes
                If regexType.BaseType Is GetType(Regex) Then
                    If regexs Is Nothing Then
                        regexs = New cls_RegexCompilationInfoCollection
                    End If

                    ' An instance is needed because pattern and options are read from instance
                    ' fields; CreateInstance uses the type's parameterless constructor.
                    Dim instance As Regex = TryCast(regexLibrary.CreateInstance(regexType.FullName), Regex)

                    Dim pattern As String = regexType.GetField("pattern", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(instance).ToString
                    Dim regexOptions As Object = regexType.GetField("roptions", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(instance)

                    ' The options field must hold a boxed RegexOptions and the pattern must not be
                    ' Nothing, otherwise the type is left out; each entry keeps the type's name,
                    ' namespace and visibility so compiling the collection again names the classes
                    ' the same way.
                    If Not regexOptions Is Nothing AndAlso TypeOf (regexOptions) Is RegexOptions Then
                        If Not Object.Equals(pattern, Nothing) Then
                            'Add the regex info to the output collection
                            regexs.Add(New RegexCompilationInfo(pattern, CType(CInt(regexOptions), RegexOptions), regexType.Name, regexType.Namespace, regexType.IsPublic))
                        End If
                    End If
                End If
            Next

            Return regexs
        End Function

        Private Function ExtractAssemblyDetails(ByVal regexLibrary As Assembly) As AssemblyName
            Return regexLibrary.GetName()
        End Function
    End Class

    ''' <summary>
    ''' Signature of LibraryLoaded, receiving the stored collection and assembly name after a
    ''' successful load.
    ''' </summary>
    Public Delegate Sub LibraryLoadedDelegate(ByVal regexs As cls_RegexCompilationInfoCollection,
                                              ByVal assemblyName As AssemblyName)

End Class
