Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Packs a folder into a .zip archive and unpacks .zip and .gz archives (mdl_ZipFiles).
''' </summary>
Public Class ZipfileClass

    ''' <summary>Packs SourceFolder with its sub-folders into ZipFileName; level is an IO.Compression.CompressionLevel. Returns the archive.</summary>
    Public Function CreateZipFromFolder(ByVal SourceFolder As String, ByVal ZipFileName As String, ByVal level As Integer) As String
        ZipFile.CreateFromDirectory(SourceFolder, ZipFileName, CType(level, CompressionLevel), False)
        Return ZipFileName
    End Function

    ''' <summary>
    ''' Unpacks Archive into TargetFolder, overwriting files of the same name: ".ZIP" every entry with its
    ''' folders, ".GZ" the one file, named as the archive without ".gz". Returns the target folder.
    ''' </summary>
    Public Function UnZipFromFolder(ByVal Archive As String, ByVal TargetFolder As String, ByVal Extension As String) As String
        If Extension.ToUpper = ".GZ" Then
            Using source As FileStream = File.OpenRead(Archive), gz As New GZipStream(source, CompressionMode.Decompress), target As FileStream = File.Create(Path.Combine(TargetFolder, Path.GetFileNameWithoutExtension(Archive)))
                gz.CopyTo(target)
            End Using
        Else
            Using zip As ZipArchive = ZipFile.OpenRead(Archive)
                For Each entry As ZipArchiveEntry In zip.Entries
                    Dim target As String = Path.Combine(TargetFolder, entry.FullName)
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    If entry.Name.Length > 0 Then entry.ExtractToFile(target, True)
                Next
            End Using
        End If
        Return TargetFolder
    End Function

End Class
