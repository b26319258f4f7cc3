Imports System.Reflection

''' <summary>
''' Product, description, version and copyright of the running program (its entry assembly). In the
''' global namespace: 003 reaches it through Imports btAbout, 002 names it bare in files without it.
''' </summary>
Public Class AssemblyInfo
    Private ReadOnly mAssembly As Assembly

    Public Sub New()
        mAssembly = If(Assembly.GetEntryAssembly(), Assembly.GetCallingAssembly())
    End Sub

    Public ReadOnly Property Product As String
        Get
            Return Attr(Of AssemblyProductAttribute)()?.Product
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return Attr(Of AssemblyDescriptionAttribute)()?.Description
        End Get
    End Property

    Public ReadOnly Property Version As String
        Get
            Return mAssembly.GetName().Version.ToString()
        End Get
    End Property

    Public ReadOnly Property Copyright As String
        Get
            Return Attr(Of AssemblyCopyrightAttribute)()?.Copyright
        End Get
    End Property

    Private Function Attr(Of T As Attribute)() As T
        Return CType(Attribute.GetCustomAttribute(mAssembly, GetType(T)), T)
    End Function
End Class
