Imports System.Text.RegularExpressions

''' <summary>
''' Typed list of RegexCompilationInfo built on CollectionBase's internal list.
''' </summary>
Public Class cls_RegexCompilationInfoCollection

    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the index at which the item was stored.
    ''' </summary>
    Public Function Add(ByVal value As RegexCompilationInfo) As Integer
        Return Me.List.Add(value)
    End Function

    Public Sub Remove(ByVal value As RegexCompilationInfo)
        Me.List.Remove(value)
    End Sub

    Public Sub Insert(ByVal index As Integer, ByVal value As RegexCompilationInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Function Contains(ByVal value As RegexCompilationInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As RegexCompilationInfo
        Get
            ' TryCast yields Nothing instead of throwing if the stored element is of another type.
            Return TryCast(Me.List(index), RegexCompilationInfo)
        End Get
    End Property

    Public Function ToArray() As RegexCompilationInfo()
        ' Builds a new typed array in list order, so changing the array leaves the collection
        ' unchanged.
        Return CType(InnerList.ToArray(GetType(RegexCompilationInfo)), RegexCompilationInfo())
    End Function

End Class
