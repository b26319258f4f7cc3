' Stand-in for one member of the Visual Basic runtime, compiled into melleLio: My.Computer.FileSystem.CopyFile(
' source, target, UIOption, UICancelOption), with which OneDrive, Dropbox and Nextcloud copy into their sync
' folders. Mono's Microsoft.VisualBasic cannot run it (it calls its directory copy and throws
' DirectoryNotFoundException for the source file). My.Computer.FileSystem gives this class: it copies the file
' with the plain overload, replacing a file of that name (as the shell's dialog answered Yes does); the other
' members melleLio calls are handed to the original My.Computer.FileSystem.
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New FileSystemCopyFile
    End Class

    Friend Class FileSystemCopyFile
        Private ReadOnly Original As MyServices.FileSystemProxy = New Devices.ServerComputer().FileSystem

        Public Sub CopyFile(sourceFileName As String, destinationFileName As String, showUI As UIOption, onUserCancel As UICancelOption)
            Original.CopyFile(sourceFileName, destinationFileName, True)
        End Sub

        Public Sub CopyFile(sourceFileName As String, destinationFileName As String)
            Original.CopyFile(sourceFileName, destinationFileName)
        End Sub

        Public Sub CopyDirectory(sourceDirectoryName As String, destinationDirectoryName As String)
            Original.CopyDirectory(sourceDirectoryName, destinationDirectoryName)
        End Sub

        Public Sub DeleteDirectory(directory As String, onDirectoryNotEmpty As DeleteDirectoryOption)
            Original.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Function GetFileInfo(file As String) As IO.FileInfo
            Return Original.GetFileInfo(file)
        End Function

        Public Function GetFiles(directory As String, searchType As SearchOption, ParamArray wildcards As String()) As ReadOnlyCollection(Of String)
            Return Original.GetFiles(directory, searchType, wildcards)
        End Function

        Public Function OpenTextFileReader(file As String) As IO.StreamReader
            Return Original.OpenTextFileReader(file)
        End Function

        Public Function OpenTextFileWriter(file As String, append As Boolean) As IO.StreamWriter
            Return Original.OpenTextFileWriter(file, append)
        End Function

        Public ReadOnly Property SpecialDirectories As MyServices.SpecialDirectoriesProxy
            Get
                Return Original.SpecialDirectories
            End Get
        End Property
    End Class

End Namespace
