Imports System.IO

''' <summary>
''' Watches a folder tree for one file pattern and raises the shared AppRestartReqired flag when a
''' matching file changes.
''' </summary>
Public Class cls_FileSystemWatcher

    ''' <summary>
    ''' Holds the watcher from the most recent successful StartFileSystemWatcher call.
    ''' StopFileSystemWatcher acts on this instance.
    ''' </summary>
    Public watchfolder As FileSystemWatcher 'Folderwatching wie z.B. live.sdg soll die Synchnisation triggern

    Public Sub StartFileSystemWatcher(ByVal WatchedFolder As String, ByVal WatchedFile As String)
        '###############################################################################################################
        ' ZWECK: This Function watches a filedirectory an triggers the synch process if a file is changed in the folder
        '###############################################################################################################

        Try
            'Beobachtung des Pfades
            '***********************************************************************
            watchfolder = New FileSystemWatcher(WatchedFolder)

            ' Watch for changes in LastAccess and LastWrite times, and 
            ' the renaming of files or directories. 
            watchfolder.NotifyFilter = (NotifyFilters.FileName Or NotifyFilters.DirectoryName _
              Or NotifyFilters.Attributes Or NotifyFilters.Size Or NotifyFilters.LastWrite _
              Or NotifyFilters.LastAccess Or NotifyFilters.CreationTime Or NotifyFilters.Security)

            ' Add event handlers. 
            AddHandler watchfolder.Changed, AddressOf OnChanged
            ' The handlers are Shared, so they work only through the shared flag and the log, not
            ' through instance state.
            AddHandler watchfolder.Created, AddressOf OnCreated
            AddHandler watchfolder.Deleted, AddressOf OnDeleted
            AddHandler watchfolder.Renamed, AddressOf OnRenamed
            AddHandler watchfolder.Error, AddressOf OnError

            ' WatchedFile is a name pattern, such as one exact file name or a wildcard. Only
            ' matching names raise events, and with IncludeSubdirectories matching files in
            ' subfolders count too.
            watchfolder.Filter = WatchedFile

            'Activate File System Watcher
            watchfolder.IncludeSubdirectories = True
            ' This is set last, so no event fires before the handlers, the filter and the
            ' subfolder setting are in place.
            watchfolder.EnableRaisingEvents = True

            Debug.Print("StartFileSystemWatcher started!")
            StoreDebugInfoFile("Sub: StartFileSystemWatcher - Message   : ", "StartFileSystemWatcher started!", "", "", "", "")
        Catch ex As Exception
            ' If the folder is invalid, the constructor throws, and only the log records it;
            ' watchfolder keeps its previous value.
            StoreDebugInfoFile("Sub: StartFileSystemWatcher - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: StartFileSystemWatcher - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: StartFileSystemWatcher - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
        '***********************************************************************

    End Sub

    ''' <summary>
    ''' Stopping only turns events off. The watcher stays allocated with its handlers attached, and
    ''' a call before any start does nothing because of the null check.
    ''' </summary>
    Public Sub StopFileSystemWatcher()
        Try
            If Not IsNothing(watchfolder) Then
                watchfolder.EnableRaisingEvents = False
            End If
        Catch ex As Exception
            StoreDebugInfoFile("Sub: StopFileSystemWatcher - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: StopFileSystemWatcher - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: StopFileSystemWatcher - StackTrace: ", ex.StackTrace, "", "", "", "")
        End Try
    End Sub

    Private Shared Sub OnChanged(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        ' Only Changed notifications pass this guard and set the flag; any other change type
        ' returns early.
        If e.ChangeType <> WatcherChangeTypes.Changed Then
            Return
        End If

        ' The flag only records that a restart is needed; nothing in this class acts on it.
        AppRestartReqired = True
        Debug.Print(String.Format("Changed: {0}", e.FullPath))
        StoreDebugInfoFile("Sub: OnChanged - Message   : ", String.Format("Changed: {0}", e.FullPath), "", "", "", "")
    End Sub

    Private Shared Sub OnCreated(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        AppRestartReqired = True
        Debug.Print(String.Format("Created: {0}", e.FullPath))
        StoreDebugInfoFile("Sub: OnCreated - Message   : ", String.Format("Created: {0}", e.FullPath), "", "", "", "")
    End Sub

    Private Shared Sub OnDeleted(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        Debug.Print(String.Format("Deleted: {0}", e.FullPath))
        StoreDebugInfoFile("Sub: OnDeleted - Message   : ", String.Format("Deleted: {0}", e.FullPath), "", "", "", "")
        ' Unlike the other handlers, this one sets the flag after logging.
        AppRestartReqired = True
    End Sub

    ''' <summary>
    ''' The rename is logged as three entries: a header, the old path and the new path.
    ''' </summary>
    Private Shared Sub OnRenamed(ByVal sender As Object, ByVal e As RenamedEventArgs)
        Debug.Print("Renamed:")
        Debug.Print(String.Format("    Old: {0}", e.OldFullPath))
        Debug.Print(String.Format("    New: {0}", e.FullPath))

        StoreDebugInfoFile("Sub: OnRenamed - Message   : ", "Renamed:", "", "", "", "")
        StoreDebugInfoFile("Sub: OnRenamed - Message   : ", String.Format("    Old: {0}", e.OldFullPath), "", "", "", "")
        StoreDebugInfoFile("Sub: OnRenamed - Message   : ", String.Format("    New: {0}", e.FullPath), "", "", "", "")

        AppRestartReqired = True
    End Sub

    ''' <summary>
    ''' Watcher errors, such as an internal buffer overflow, are only logged and do not set the
    ''' restart flag.
    ''' </summary>
    Private Shared Sub OnError(ByVal sender As Object, ByVal e As ErrorEventArgs)
        PrintException(e.GetException())
    End Sub

    ''' <summary>
    ''' Recurses through InnerException until it reaches Nothing. An exception with one inner
    ''' exception logs two blocks, and the third call does nothing.
    ''' </summary>
    Private Shared Sub PrintException(ByVal ex As Exception)
        If ex IsNot Nothing Then
            Debug.Print(String.Format("Message: {0}", ex.Message))
            Debug.Print("Stack Trace:")
            Debug.Print(ex.StackTrace)
            Debug.Print("")
            StoreDebugInfoFile("Sub: PrintException - Message   : ", String.Format("Message: {0}", ex.Message), "", "", "", "")
            StoreDebugInfoFile("Sub: PrintException - Message   : ", "Stack Trace:", "", "", "", "")
            StoreDebugInfoFile("Sub: PrintException - Message   : ", ex.StackTrace, "", "", "", "")
            PrintException(ex.InnerException)
        End If
    End Sub
End Class
