Namespace btLogging

    ''' <summary>
    ''' Debug output of the library's own callers (006 LMC). It is on while the file DebugOutputFile
    ''' exists in the user's temp folder, the switch the programs use too, and goes into that file.
    ''' </summary>
    Public Module btLogging

        ''' <summary>Name of the debug file in the user's temp folder; a program may set its own.</summary>
        Public DebugOutputFile As String = "btLogging.log"

        ''' <summary>Writes a block like the programs' StoreDebugInfoFile: start marker, message, the non-blank info lines, end marker.</summary>
        Public Sub StoreDebugInfo(ByVal Message As String, Optional ByVal Info1 As String = "", Optional ByVal Info2 As String = "", Optional ByVal Info3 As String = "", Optional ByVal Info4 As String = "", Optional ByVal Info5 As String = "")
            Dim log As New FileLogger(DebugOutputFile) With {.LogMinCharacters = True}
            ' Debug output must not change the caller's result, so a failing write is dropped.
            Try
                If Not IO.File.Exists(log.FileName) Then Return
                log.WriteLog("======================== Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "==========================", EventLogEntryType.SuccessAudit)
                log.WriteLog(Message, EventLogEntryType.SuccessAudit)
                Dim infos As String() = {Info1, Info2, Info3, Info4, Info5}
                For i As Integer = 0 To 4
                    If Trim(infos(i)) <> "" Then log.WriteLog("Info line " & (i + 1) & ": " & infos(i), EventLogEntryType.SuccessAudit)
                Next
                log.WriteLog("======================== End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "==========================", EventLogEntryType.SuccessAudit)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>The line a logger writes: the message alone with LogMinCharacters, else time and entry type before it.</summary>
        Friend Function LogLine(message As String, type As EventLogEntryType, minCharacters As Boolean) As String
            If minCharacters Then Return message
            Return Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & type.ToString() & ": " & message
        End Function

    End Module

    ''' <summary>Appends log lines to a file; a bare file name lies in the user's temp folder, where the debug switch file is.</summary>
    Public Class FileLogger
        Friend ReadOnly FileName As String
        Public Property LogMinCharacters As Boolean

        Public Sub New(path As String)
            FileName = IO.Path.Combine(IO.Path.GetTempPath(), path)
        End Sub

        Public Sub WriteLog(message As String, type As EventLogEntryType)
            IO.File.AppendAllText(FileName, LogLine(message, type, LogMinCharacters) & Environment.NewLine)
        End Sub
    End Class

    ''' <summary>Writes log lines as entries of a Windows event log (EventLogs) under its source.</summary>
    Public Class EventLogger
        Private ReadOnly mSource As String
        Public Property LogMinCharacters As Boolean
        Public Property EventLogs As String = "Application"

        Public Sub New(source As String)
            mSource = source
        End Sub

        Public Sub WriteLog(message As String, type As EventLogEntryType)
            If Not EventLog.SourceExists(mSource) Then EventLog.CreateEventSource(mSource, EventLogs)
            EventLog.WriteEntry(mSource, LogLine(message, type, LogMinCharacters), type)
        End Sub
    End Class

    ''' <summary>Sends log lines over TCP to a listener (host, port).</summary>
    Public Class SocketLogger
        Private mHost As String
        Private mPort As Integer

        ''' <summary>Sets the listener the next sends go to; it connects only when sending.</summary>
        Public Sub ActivateTcpSocket(host As String, port As Integer)
            mHost = host
            mPort = port
        End Sub

        ''' <summary>Sends the line to the listener; False when no listener takes it.</summary>
        Public Function SendSocket(line As String) As Boolean
            Try
                Using client As New Net.Sockets.TcpClient(mHost, mPort)
                    Dim data As Byte() = Text.Encoding.UTF8.GetBytes(line & vbCrLf)
                    client.GetStream().Write(data, 0, data.Length)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
