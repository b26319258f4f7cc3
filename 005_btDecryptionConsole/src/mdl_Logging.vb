''' <summary>
''' Sends debug text to a log file, the Windows Application event log, a TCP socket and message
''' boxes. Print2DebugFile is the main sink: it writes to the file only when its flag argument is
''' set, and it also sends to the socket while the module-level DebugTcpSocketOn is set.
''' StoreDebugInfoFile and StoreDebugInfoEvent write a message and up to five non-blank info lines
''' between start and end banner lines. Each socket send reopens the connection through one shared
''' SocketLogger, and any failure clears DebugTcpSocketOn, so later output goes only to the file.
''' Errors in the writers fall back to MsgBox2ScrnBox and StoreDebugInfoFile, which both lead back
''' into Print2DebugFile.
''' </summary>
Module mdl_Logging
    ''' <summary>
    ''' Holds the text of the last exception caught by the print routines, as the message, a line
    ''' break and the stack trace.
    ''' </summary>
    Private DebugMsg As String

    ''' <summary>
    ''' A single SocketLogger that OpenSocket and SendSocket share for the whole life of the module.
    ''' </summary>
    Private Log As New btLogging.SocketLogger

    ''' <summary>
    ''' The DebugOutputOn argument controls only the file output. Socket output depends only on
    ''' DebugTcpSocketOn. A new FileLogger is created on every call.
    ''' </summary>
    Public Sub Print2DebugFile(ByRef DbgMsg As String, ByVal DebugOutputOn As Boolean)

        Try
            If DebugOutputOn Then
                Dim logger As New btLogging.FileLogger(DebugOutputFile)
                logger.LogMinCharacters = True
                logger.WriteLog(DbgMsg, EventLogEntryType.SuccessAudit)
            End If

            ' Runs even when file output is off. SendSocket may clear DebugTcpSocketOn, and then
            ' the socket is skipped on every later call.
            If DebugTcpSocketOn Then
                SendSocket(DbgMsg)
            End If

        Catch ex As Exception
            DebugMsg = ex.Message & vbCrLf
            DebugMsg += ex.StackTrace
            ' Both calls here write through this Sub again, so the file output is switched off first.
            fnc_SyncOLrecords.DebugOutputOn = False
            MsgBox2ScrnBox(DebugMsg, MsgBoxStyle.Critical)
            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try


    End Sub
    ''' <summary>
    ''' Differentiate here what you want to output (File, EventLog, Console or none
    ''' </summary>
    ''' <param name="Message">Your debug message</param>
    ''' <param name="Info1">potential addtional information</param>
    ''' <param name="Info2">potential addtional information</param>
    ''' <param name="Info3">potential addtional information</param>
    ''' <param name="Info4">potential addtional information</param>
    ''' <param name="Info5">potential addtional information</param>
    Public Sub StoreDebugInfoFile(ByVal Message As String, Optional ByVal Info1 As String = "", Optional ByVal Info2 As String = "", Optional ByVal Info3 As String = "", Optional ByVal Info4 As String = "", Optional ByVal Info5 As String = "")

        Dim msg As String
        Try
            msg = "======================== Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            ' Uses the global DebugOutputOn flag, so these lines reach the file only when file
            ' output is switched on globally.
            Print2DebugFile(msg, DebugOutputOn)
            Print2DebugFile(Message, DebugOutputOn)
            If Not Trim(Info1) = "" Then
                msg = "Info line 1: " & Info1
                Print2DebugFile(msg, DebugOutputOn)
            End If
            If Not Trim(Info2) = "" Then
                msg = "Info line 2: " & Info2
                Print2DebugFile(msg, DebugOutputOn)
            End If
            If Not Trim(Info3) = "" Then
                msg = "Info line 3: " & Info3
                Print2DebugFile(msg, DebugOutputOn)
            End If
            If Not Trim(Info4) = "" Then
                msg = "Info line 4: " & Info4
                Print2DebugFile(msg, DebugOutputOn)
            End If
            If Not Trim(Info5) = "" Then
                msg = "Info line 5: " & Info5
                Print2DebugFile(msg, DebugOutputOn)
            End If
            msg = "======================== End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            Print2DebugFile(msg, DebugOutputOn)

        Catch ex As Exception
            msg = "Debug file not defined in Module: StoreDebugInfo"
            MsgBox2ScrnBox(msg, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one Warning entry per call to the Application event log under the source "btLogging".
    ''' On failure it reports through a message box and the file path.
    ''' </summary>
    Public Sub Print2DebugEvent(ByRef DbgMsg As String, ByVal DebugOutputOn As Boolean)

        Try
            If DebugOutputOn Then
                Dim logger As New btLogging.EventLogger("btLogging")
                logger.LogMinCharacters = True
                logger.EventLogs = "Application"
                logger.WriteLog(DbgMsg, EventLogEntryType.Warning)
            End If

        Catch ex As Exception
            DebugMsg = ex.Message & vbCrLf
            DebugMsg += ex.StackTrace
            MsgBox2ScrnBox(DebugMsg, MsgBoxStyle.Critical)
            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same layout as StoreDebugInfoFile but shorter banners, and each line becomes its
    ''' own event log entry.
    ''' </summary>
    Public Sub StoreDebugInfoEvent(ByVal Message As String, Optional ByVal Info1 As String = "", Optional ByVal Info2 As String = "", Optional ByVal Info3 As String = "", Optional ByVal Info4 As String = "", Optional ByVal Info5 As String = "")

        Dim msg As String
        Try
            msg = "Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Print2DebugEvent(msg, DebugOutputOn)
            Print2DebugEvent(Message, DebugOutputOn)
            If Not Trim(Info1) = "" Then
                msg = "Info line 1: " & Info1
                Print2DebugEvent(msg, DebugOutputOn)
            End If
            If Not Trim(Info2) = "" Then
                msg = "Info line 2: " & Info2
                Print2DebugEvent(msg, DebugOutputOn)
            End If
            If Not Trim(Info3) = "" Then
                msg = "Info line 3: " & Info3
                Print2DebugEvent(msg, DebugOutputOn)
            End If
            If Not Trim(Info4) = "" Then
                msg = "Info line 4: " & Info4
                Print2DebugEvent(msg, DebugOutputOn)
            End If
            If Not Trim(Info5) = "" Then
                msg = "Info line 5: " & Info5
                Print2DebugEvent(msg, DebugOutputOn)
            End If
            msg = "End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Print2DebugEvent(msg, DebugOutputOn)

        Catch ex As Exception
            msg = "Debug file not defined in Module: StoreDebugInfo"
            MsgBox2ScrnBox(msg, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Connects the shared logger to this machine's own host name on the given port and returns
    ''' True once ActivateTcpSocket returns without an exception.
    ''' </summary>
    Public Function OpenSocket(ByVal portno As Integer) As Boolean

        Try
            Dim computerName As String = System.Net.Dns.GetHostName()
            Log.ActivateTcpSocket(computerName, portno)
            Return True
        Catch ex As Exception
            ' Cleared before logging so that the Print2DebugFile calls made by StoreDebugInfoFile
            ' do not try the socket again.
            DebugTcpSocketOn = False
            StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reopens the socket on every call, using the global portno. DebugTcpSocketOn is then set to
    ''' whether the send worked, so one failure turns off socket output until a later call succeeds.
    ''' </summary>
    Public Function SendSocket(ByVal t As String) As Boolean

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

        ' No separator is added after Header, so a caller that wants a space must put it in
        ' Header. The result looks like Header, date, " - ", time, " >>> ", msg.
        Dim logMsg As String = Header & Now.ToLongDateString & " - " & Now.ToLongTimeString & " >>> " & msg
        Print2DebugFile(logMsg, DebugOutputOn)

    End Sub

    ''' <summary>
    ''' Writes message boxes to the Debug file
    ''' </summary>
    ''' <param name="Message"></param>
    ''' <param name="Style"></param>
    ''' <remarks></remarks>
    Public Sub MsgBox2ScrnBox(ByRef Message As String, ByRef Style As MsgBoxStyle)
        ' The box is modal, so nothing is logged until the user closes it. The returned answer is
        ' not used.
        Dim Answer As MsgBoxResult = MsgBox(Message, Style)

        Dim msg As String
        msg = "======================== Start Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Print2DebugFile(msg, DebugOutputOn)
        ' Style is joined as its numeric value, so MsgBoxStyle.Critical appears as 16 in the log.
        msg = "Message: " & Message & " +++ Context: " & Style
        Print2DebugFile(msg, DebugOutputOn)
        msg = "======================== End Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Print2DebugFile(msg, DebugOutputOn)

    End Sub

End Module
