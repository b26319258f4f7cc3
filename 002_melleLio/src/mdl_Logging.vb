' Routes debug text to a log file, a TCP socket and the Windows event log, and shows message boxes
' whose text is also written to the file. Print2DebugFile handles file and socket output, and
' StoreDebugInfoFile, Print2LogFile and MsgBox2ScrnBox build lines and pass them through it.
' StoreDebugInfoEvent goes through Print2DebugEvent instead. Output depends on the flags
' DebugOutputOn and DebugTcpSocketOn, which the error paths clear so that logging the error
' through these same routines does not loop. The socket logger in Log is shared and reactivated
' before every send.
Imports System.IO
Imports btLogging

Module mdl_Logging
    ''' <summary>
    ''' Scratch text for the error report built in the Catch blocks; it is shared by the module, not
    ''' local to each call.
    ''' </summary>
    Private DebugMsg As String
    ''' <summary>
    ''' One socket logger for the whole module; OpenSocket activates it and SendSocket writes
    ''' through it.
    ''' </summary>
    Private Log As New btLogging.SocketLogger

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Purpose: This module has the functionality that provides debugging via file.  Use this for internal testing
    '          or for customers that need to send in debug information.

    Public Sub Print2DebugFile(ByRef DbgMsg As String, DebugOutputOn As Boolean)
        Try
            If DebugOutputOn Then
                ' A new FileLogger on DebugOutputFile is built for each message, so no logger
                ' object is kept between calls.
                Dim sw As New FileLogger(DebugOutputFile)
                sw.LogMinCharacters = True
                sw.WriteLog(DbgMsg, EventLogEntryType.SuccessAudit)
            End If

            ' Checked apart from the file flag, so socket output still goes out when file output
            ' is off.
            If DebugTcpSocketOn Then
                SendSocket(DbgMsg)
            End If

        Catch ex As Exception
            ' A debug file that cannot be written turns the file output off, so the lines below do not come back here.
            fnc_SyncOLrecords.DebugOutputOn = False
            DebugMsg = ex.Message & vbCrLf
            DebugMsg += ex.StackTrace
            MsgBox2ScrnBox(DebugMsg, vbCritical)

            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Purpose: Writes a message block with up to five info lines to the debug file.

    Public Sub StoreDebugInfoFile(ByVal Message As String, Optional ByVal Info1 As String = "", Optional ByVal Info2 As String = "", Optional ByVal Info3 As String = "", Optional ByVal Info4 As String = "", Optional ByVal Info5 As String = "")
        Dim DbgMsg As String
        Try
            DbgMsg = "======================== Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            Call Print2DebugFile(DbgMsg, DebugOutputOn)
            Call Print2DebugFile(Message, DebugOutputOn)

            ' Trim skips blank and whitespace-only info lines; the Visual Basic Trim also returns
            ' an empty string for Nothing, so Nothing is skipped too.
            If Trim(Info1) <> "" Then
                DbgMsg = "Info line 1: " & Info1
                Call Print2DebugFile(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info2) <> "" Then
                DbgMsg = "Info line 2: " & Info2
                Call Print2DebugFile(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info3) <> "" Then
                DbgMsg = "Info line 3: " & Info3
                Call Print2DebugFile(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info4) <> "" Then
                DbgMsg = "Info line 4: " & Info4
                Call Print2DebugFile(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info5) <> "" Then
                DbgMsg = "Info line 5: " & Info5
                Call Print2DebugFile(DbgMsg, DebugOutputOn)
            End If

            DbgMsg = "======================== End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            Call Print2DebugFile(DbgMsg, DebugOutputOn)

        Catch ex As Exception
            ' Print2DebugFile catches its own errors, so this handles any other failure while
            ' building the block; the box text is itself written through Print2DebugFile.
            DbgMsg = "Debug file not defined in Module: StoreDebugInfo"
            Call MsgBox2ScrnBox(DbgMsg, vbExclamation)
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Purpose: This module has the functionality that provides debugging via the event log.  Use this for internal
    '          testing or for customers that need to send in debug information.

    Public Sub Print2DebugEvent(ByRef DbgMsg As String, DebugOutputOn As Boolean)
        Try
            If DebugOutputOn Then
                ' Writes to the Application event log under the source btLogging, as Warning
                ' entries; this path sends nothing to the socket.
                Dim sw As New EventLogger("btLogging")
                sw.LogMinCharacters = True
                sw.EventLogs = "Application"
                sw.WriteLog(DbgMsg, EventLogEntryType.Warning)
            End If

        Catch ex As Exception
            DebugMsg = ex.Message & vbCrLf
            DebugMsg += ex.StackTrace
            MsgBox2ScrnBox(DebugMsg, vbCritical)

            ' Errors here are reported to the debug file, not back to the event log, so a failing
            ' event log does not call this Sub again.
            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Purpose: Writes a message block with up to five info lines to the event log.

    Public Sub StoreDebugInfoEvent(ByVal Message As String, Optional ByVal Info1 As String = "", Optional ByVal Info2 As String = "", Optional ByVal Info3 As String = "", Optional ByVal Info4 As String = "", Optional ByVal Info5 As String = "")
        Dim DbgMsg As String
        Try
            ' Same block as StoreDebugInfoFile without the ===== banners, controlled by the same
            ' DebugOutputOn flag.
            DbgMsg = "Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            Call Print2DebugEvent(Message, DebugOutputOn)

            If Trim(Info1) <> "" Then
                DbgMsg = "Info line 1: " & Info1
                Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info2) <> "" Then
                DbgMsg = "Info line 2: " & Info2
                Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info3) <> "" Then
                DbgMsg = "Info line 3: " & Info3
                Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info4) <> "" Then
                DbgMsg = "Info line 4: " & Info4
                Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            End If

            If Trim(Info5) <> "" Then
                DbgMsg = "Info line 5: " & Info5
                Call Print2DebugEvent(DbgMsg, DebugOutputOn)
            End If

            DbgMsg = "End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Call Print2DebugEvent(DbgMsg, DebugOutputOn)

        Catch ex As Exception
            DbgMsg = "Debug file not defined in Module: StoreDebugInfo"
            Call MsgBox2ScrnBox(DbgMsg, vbExclamation)
        End Try
    End Sub

    Public Function OpenSocket(ByVal portno As Integer) As Boolean
        Try
            Dim host As String
            ' The socket is opened to this machine's own host name on the given port.
            host = System.Net.Dns.GetHostName

            Log.ActivateTcpSocket(host, portno)

            Return True

        Catch ex As Exception
            ' Cleared before logging the error, because StoreDebugInfoFile goes through
            ' Print2DebugFile, which would otherwise call SendSocket and OpenSocket again.
            DebugTcpSocketOn = False
            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reactivates the socket with the module-level portno on every call, then sends t. Any failure
    ''' clears DebugTcpSocketOn, so Print2DebugFile stops sending until the flag is set True again,
    ''' as a successful direct call here does.
    ''' </summary>
    Public Function SendSocket(ByVal t As String) As Boolean
        ' Check if Sockeservice is "open"
        If OpenSocket(portno) Then
            If Log.SendSocket(t) Then
                DebugTcpSocketOn = True
                Return True
            Else
                DebugTcpSocketOn = False
                Return False
            End If
        Else
            DebugTcpSocketOn = False
            Return False
        End If
    End Function

    Public Sub Print2LogFile(ByRef Header As String, ByRef msg As String)
        If DevEnviron Then

        End If

        Dim LogMsg As String
        ' Example: Header "Sync: " and msg "done" give "Sync: <long date> - <long time> >>> done".
        LogMsg = Header & Now.ToLongDateString & " - " & Now.ToLongTimeString & " >>> " & msg
        Call Print2DebugFile(LogMsg, DebugOutputOn)
    End Sub

    Public Sub MsgBox2ScrnBox(ByRef Message As String, ByRef Style As MsgBoxStyle)
        ' Here START and END is placed, because the message will not have it if it arrives via a MsgBox
        Dim DbgMsg As String
        Dim m As MsgBoxResult

        ' The box is modal, so the lines below are written only after the user closes it.
        m = MsgBox(Message, Style)

        DbgMsg = "======================== Start Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Call Print2DebugFile(DbgMsg, DebugOutputOn)

        ' Style is joined as its number, e.g. vbCritical gives "+++ Context: 16".
        DbgMsg = "Message: " & Message & " +++ Context: " & Style
        Call Print2DebugFile(DbgMsg, DebugOutputOn)

        DbgMsg = "======================== End Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Call Print2DebugFile(DbgMsg, DebugOutputOn)
    End Sub

End Module
