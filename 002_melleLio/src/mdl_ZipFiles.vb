' Creates timestamped ZIP backups of a log folder and extracts archives into a folder. BackupZIP
' names the archive from the source folder's last path segment and the current tick count. It then
' either zips the whole folder through the shared ZipfileClass helper or adds the folder's
' top-level files one by one with System.IO.Compression. The compression level arrives as text and
' is mapped onto the CompressionLevel enumeration. Each worker catches its own exceptions and
' writes them to the debug file rather than raising them.
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Windows.Forms

Module mdl_ZipFiles

    ''' <summary>
    ''' The folder-zip and unzip routines share this one helper instance for the life of the module.
    ''' </summary>
    Private zipHelper As New ZipfileClass

    ''' <summary>
    ''' func 1 zips the whole folder, and any other value adds only top-level files matching
    ''' Excludepatern. The return value is the archive's file name without TargetFolder, and it
    ''' comes back even when creating the archive failed.
    ''' </summary>
    Public Function BackupZIP(ByVal func As Short,
                              ByVal SourceFolder As String,
                              ByVal TargetFolder As String,
                              ByVal CompressionLevel As String,
                              Optional ByVal Excludepatern As String = "") As String


        Dim res As String
        Dim zFolder As String

        ' Take the last part of the source folder path
        zFolder = Microsoft.VisualBasic.Mid(SourceFolder, InStrRev(SourceFolder, System.IO.Path.DirectorySeparatorChar) + 1)

        ' zFolder is the text after the last directory separator, so a source folder ending in
        ' "logs" yields "logs_" plus the ticks plus ".zip". When there is no separator, InStrRev
        ' returns 0 and the whole string is used.
        res = zFolder & "_" & Now.Ticks.ToString() & ".zip"

        If func = 1 Then
            CreateZipFile_fromFolder(SourceFolder, TargetFolder, res, CompressionLevel)
        Else
            CreateZipFile_fromFiles(SourceFolder, TargetFolder, res, CompressionLevel, Excludepatern)
        End If

        Return res

    End Function

    Private Sub CreateZipFile_fromFolder(ByVal SourceFolder As String, ByVal TargetFolder As String, ByVal TargetFile As String, ByVal CompressionLevel As String)

        Dim result As String = String.Empty

        Try

            Dim zipCompressionLevel As Integer
            ' Only the exact texts "Fastest", "Optimal" and "NoCompression" pick their enumeration
            ' value. Any other text, including a different letter case, falls back to Fastest.
            Select Case CompressionLevel
                Case "Fastest"
                    zipCompressionLevel = IO.Compression.CompressionLevel.Fastest
                Case "Optimal"
                    zipCompressionLevel = IO.Compression.CompressionLevel.Optimal
                Case "NoCompression"
                    zipCompressionLevel = IO.Compression.CompressionLevel.NoCompression
                Case Else
                    zipCompressionLevel = IO.Compression.CompressionLevel.Fastest
            End Select

            result = zipHelper.CreateZipFromFolder(SourceFolder, TargetFolder & System.IO.Path.DirectorySeparatorChar & TargetFile, zipCompressionLevel)

        Catch ex As Exception

            StoreDebugInfoFile("Sub: CreateZipFile_fromFolder - result    : ", result, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFolder - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFolder - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFolder - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

    End Sub

    Private Sub CreateZipFile_fromFiles(ByVal SourceFolder As String, ByVal TargetFolder As String, ByVal TargetFile As String, ByVal CompressionLevel As String, ByVal Excludepatern As String)

        Dim result As String = String.Empty

        Try
            Dim zipCompressionLevel As Integer
            Select Case CompressionLevel
                Case "Fastest"
                    zipCompressionLevel = IO.Compression.CompressionLevel.Fastest
                Case "Optimal"
                    zipCompressionLevel = IO.Compression.CompressionLevel.Optimal
                Case "NoCompression"
                    zipCompressionLevel = IO.Compression.CompressionLevel.NoCompression
                Case Else
                    zipCompressionLevel = IO.Compression.CompressionLevel.Fastest
            End Select

            ' Create mode writes a new archive, and the tick count in the name gives each run a
            ' fresh path.
            Using archive As ZipArchive = ZipFile.Open(TargetFolder & System.IO.Path.DirectorySeparatorChar & TargetFile, ZipArchiveMode.Create)

                ' Directory.GetFiles without a search option lists only the folder's top level, so
                ' subfolders are not archived.
                Dim zFiles() As String = Directory.GetFiles(SourceFolder)
                Dim zFile As String

                For Each filePath In zFiles

                    ' A file is added only when its full path contains the Excludepatern text. Its
                    ' entry name is just the file name, so the archive is flat.
                    If InStr(filePath, Excludepatern) > 0 Then

                        ' this statement is to remove the path portion of the sourcefolder
                        zFile = Microsoft.VisualBasic.Mid(filePath, InStrRev(filePath, System.IO.Path.DirectorySeparatorChar) + 1)
                        ' Add the current file from the source folder to the target file

                        archive.CreateEntryFromFile(filePath, zFile, zipCompressionLevel)

                    End If

                Next

            End Using

        Catch ex As Exception

            StoreDebugInfoFile("Sub: CreateZipFile_fromFiles - result    : ", result, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFiles - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFiles - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: CreateZipFile_fromFiles - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

    End Sub

    Public Sub UnZipFile_fromFolder(ByVal SourceFolder As String,
                                    ByVal TargetFolder As String,
                                    ByVal LogFileExtension As String)

        Dim result As String = String.Empty

        Try

            ' LogFileExtension goes straight to the helper, and any failure is logged and
            ' swallowed.
            result = zipHelper.UnZipFromFolder(SourceFolder, TargetFolder, LogFileExtension)

        Catch ex As Exception

            StoreDebugInfoFile("Sub: UnZipFile_fromFolder - result    : ", result, "", "", "", "")
            StoreDebugInfoFile("Sub: UnZipFile_fromFolder - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: UnZipFile_fromFolder - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: UnZipFile_fromFolder - StackTrace: ", ex.StackTrace, "", "", "", "")

        End Try

    End Sub


End Module
