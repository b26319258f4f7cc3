' Keeps RegexCompilationInfo objects in a CollectionBase list with typed add, remove, insert and
' lookup, and ToArray turns them into the typed array that Regex.CompileToAssembly takes.
Imports System.Collections
Imports System.Text.RegularExpressions

Namespace Collections
    <Serializable>
    Public Class cls_RegexCompilationInfoCollection
        Inherits CollectionBase

        Default Public ReadOnly Property Item(index As Integer) As RegexCompilationInfo
            Get
                ' TryCast returns Nothing rather than throwing if an element of another type is
                ' stored, but an index out of range still throws.
                Return TryCast(List(index), RegexCompilationInfo)
            End Get
        End Property

        Public Function Add(ByVal value As RegexCompilationInfo) As Integer
            Return List.Add(value)
        End Function

        Public Sub Remove(ByVal value As RegexCompilationInfo)
            List.Remove(value)
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal value As RegexCompilationInfo)
            List.Insert(index, value)
        End Sub

        Public Function Contains(ByVal value As RegexCompilationInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function ToArray() As RegexCompilationInfo()
            Return CType(InnerList.ToArray(GetType(RegexCompilationInfo)), RegexCompilationInfo())
        End Function
    End Class
End Namespace
