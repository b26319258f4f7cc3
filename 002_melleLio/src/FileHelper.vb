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
    ''' Splits the file at line ends into Parts files of as many lines each beside it, "name_1.ext" ..
    ''' "name_n.ext", so the parts keep the extension the log files are listed by. The original stays.
    ''' </summary>
    Public Sub SplitFile(ByVal FileName As String, ByVal Parts As Short, ByVal pgb As ToolStripProgressBar)
        Dim LinesPerPart As Long = CLng(Math.Ceiling(File.ReadLines(FileName).LongCount / Parts))
        Dim LineNo As Long = 0
        Dim Writer As StreamWriter = Nothing

        pgb.Maximum = Parts
        For Each Line As String In File.ReadLines(FileName)
            If LineNo Mod LinesPerPart = 0 Then
                If Writer IsNot Nothing Then Writer.Close()
                pgb.Value = CInt(LineNo \ LinesPerPart) + 1
                Writer = New StreamWriter(Path.Combine(Path.GetDirectoryName(FileName), Path.GetFileNameWithoutExtension(FileName) & "_" & pgb.Value & Path.GetExtension(FileName)))
            End If
            Writer.WriteLine(Line)
            LineNo += 1
        Next
        If Writer IsNot Nothing Then Writer.Close()
    End Sub

    ''' <summary>True when the file is not larger than Limit bytes.</summary>
    Public Function CheckFileSizeLimit(ByVal FileName As String, ByVal Limit As Long) As Boolean
        Return New FileInfo(FileName).Length <= Limit
    End Function

End Class
