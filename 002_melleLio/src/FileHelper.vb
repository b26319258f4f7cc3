Imports System.IO

''' <summary>
''' File and folder helpers of the log file listing (ListLogFiles) and the uploads.
''' </summary>
Public Class FileHelper

    ''' <summary>All folders below Root, at any depth (Root itself not included).</summary>
    Public Function getAllFolders(ByVal Root As String) As String()
        Return Directory.GetDirectories(Root, "*", SearchOption.AllDirectories)
    End Function

    ''' <summary>The number of parts of at most PartSize bytes the file needs (1 = no split).</summary>
    Public Function CheckFileSize(ByVal FileName As String, ByVal PartSize As Long) As Short
        Dim Size As Long = New FileInfo(FileName).Length
        If PartSize <= 0 OrElse Size <= PartSize Then Return 1
        Return CShort(Math.Ceiling(Size / PartSize))
    End Function

    ''' <summary>
    ''' Splits the file at line ends into parts of at most its size / Parts bytes beside it, "name_1.ext",
    ''' "name_2.ext" .., so the parts keep the extension the log files are listed by. The original stays.
    ''' </summary>
    Public Sub SplitFile(ByVal FileName As String, ByVal Parts As Short, ByVal pgb As ToolStripProgressBar)
        Dim PartSize As Long = CLng(Math.Ceiling(New FileInfo(FileName).Length / Parts))
        Dim PartNo As Short = 0
        Dim Written As Long = 0
        Dim Writer As StreamWriter = Nothing
        Dim Line As String
        Dim LineSize As Long

        pgb.Maximum = Parts
        Using Reader As New StreamReader(FileName)
            Line = Reader.ReadLine
            Do While Line IsNot Nothing
                LineSize = Reader.CurrentEncoding.GetByteCount(Line & Environment.NewLine)
                If Writer Is Nothing OrElse (Written > 0 AndAlso Written + LineSize > PartSize) Then
                    If Writer IsNot Nothing Then Writer.Close()
                    PartNo += 1S
                    pgb.Value = Math.Min(PartNo, Parts)
                    Writer = New StreamWriter(Path.Combine(Path.GetDirectoryName(FileName), Path.GetFileNameWithoutExtension(FileName) & "_" & PartNo & Path.GetExtension(FileName)))
                    Written = 0
                End If
                Writer.WriteLine(Line)
                Written += LineSize
                Line = Reader.ReadLine
            Loop
        End Using
        If Writer IsNot Nothing Then Writer.Close()
    End Sub

    ''' <summary>True when the file is not larger than Limit bytes.</summary>
    Public Function CheckFileSizeLimit(ByVal FileName As String, ByVal Limit As Long) As Boolean
        Return New FileInfo(FileName).Length <= Limit
    End Function

End Class
